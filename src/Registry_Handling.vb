Imports Microsoft.Win32

Module Registry_Handling


    ''' <summary>
    ''' Returns 0 after storing the value and 1 when Value is Nothing or the write failed. In the
    ''' first two cases the subkey is opened for writing or created first.
    ''' </summary>
    Public Function WriteRegistry(ByVal ParentKey As RegistryKey, ByVal SubKey As String, _
                                  ByVal ValueName As String, ByVal Value As Object) As Short
        Try
            Dim RegKeyTemp As RegistryKey

            RegKeyTemp = ParentKey.OpenSubKey(SubKey, True)

            If RegKeyTemp Is Nothing Then
                RegKeyTemp = ParentKey.CreateSubKey(SubKey)
            End If

            If Value Is Nothing Then
                RegKeyTemp.Close()
                Return 1
            Else
                RegKeyTemp.SetValue(ValueName, Value)
                RegKeyTemp.Close()
                Return 0
            End If

        Catch ex As Exception
            Exception_Procedure(ex)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Returns 0 and sets Value on success. Returns 1 and leaves Value untouched when the subkey or
    ''' the value is missing, when the value is DBNull, or when the read failed.
    ''' </summary>
    Public Function ReadRegistry(ByVal ParentKey As RegistryKey, ByVal SubKey As String, _
                                 ByVal ValueName As String, ByRef Value As Object) As Short
        Try
            Dim RegKeyTemp As RegistryKey
            Dim ReadData As Object

            RegKeyTemp = ParentKey.OpenSubKey(SubKey, False)

            If RegKeyTemp Is Nothing Then
                Return 1
            End If

            ReadData = RegKeyTemp.GetValue(ValueName)
            RegKeyTemp.Close()

            If ReadData Is Nothing Then
                Return 1
            ElseIf ReadData.GetType Is System.Type.GetType("System.DBNull") Then
                Return 1
            Else
                Value = ReadData
                Return 0
            End If
        Catch ex As Exception
            Exception_Procedure(ex)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Fills Values with the value names under SubKey and returns 0. Returns 1 when the subkey is
    ''' missing.
    ''' </summary>
    Public Function ListRegistryValues(ByVal ParentKey As RegistryKey, ByVal SubKey As String, _
                                       ByRef Values() As String) As Short
        Dim RegKeyTemp As RegistryKey

        Try
            RegKeyTemp = ParentKey.OpenSubKey(SubKey, False)

            If RegKeyTemp Is Nothing Then
                Return 1
            End If

            Values = RegKeyTemp.GetValueNames()
            RegKeyTemp.Close()
            Return 0
        Catch ex As Exception
            ' Unlike the other helpers, errors here show a message box and return 1 instead of
            ' going to Exception_Procedure.
            MsgBox("Skit: " & ex.ToString)
            Return 1
        End Try
    End Function

End Module
