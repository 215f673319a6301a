Imports System.Text
Imports System.Web.Security
Imports System.IO
Imports System.Security.Cryptography


Module CalculateLicence
    Public Function CalculateLicense(ByVal in_string As String) As String
        ' Encode and digest to produce a license string
        Try
            Return MD5(Obfuscate(in_string)).Substring(0, 13)
        Catch ex As Exception
            Return "#error#"
        End Try
    End Function

    Private Function Obfuscate(ByVal in_string As String) As String
        ' "Obfuscate" a string so that it doesn't print out if it gets carelessly copied to a screen or similar. This is not an encrypting routine, though.
        Try
            Dim the_string As Char() = in_string.ToCharArray
            Dim i As Int16
            Dim XOR3 As Int16 = &H3
            For i = 0 To the_string.Length - 1
                ' make sure it doesn't contain nasty Latin-1 or control tricks
                If Asc(the_string(i)) > 127 Or Asc(the_string(i)) < 32 Then
                    the_string(i) = "2"
                End If
                '  Xor3 improves obfuscation and also prevents simple substitution tricks
                the_string(i) = Chr(Asc(the_string(i)) - XOR3)
                XOR3 -= 1
                If XOR3 = 0 Then
                    XOR3 = 3
                End If
            Next
            Return the_string
        Catch ex As Exception
            Return "#error#"
        End Try
    End Function

    Private Function MD5(ByVal in_string As String) As String
        ' Digest a string to an MD5 hash for use as a license key
        Try
            Dim hashed_string As String
            hashed_string = FormsAuthentication.HashPasswordForStoringInConfigFile(in_string, "MD5")
            'Lowercase the result to make it nicer
            hashed_string = hashed_string.Replace("A", "a")
            hashed_string = hashed_string.Replace("B", "b")
            hashed_string = hashed_string.Replace("C", "c")
            hashed_string = hashed_string.Replace("D", "d")
            hashed_string = hashed_string.Replace("E", "e")
            hashed_string = hashed_string.Replace("F", "f")
            Return hashed_string
        Catch ex As Exception
            Return "#error#"
        End Try
    End Function

    Public Function DESEncrypt(ByVal strText As String, ByVal strEncrKey As String) As String
        Dim byKey() As Byte
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}

        Try
            ReDim byKey(System.Text.Encoding.UTF8.GetBytes(Microsoft.VisualBasic.Left(strEncrKey, 8)).Length - 1)
            byKey = System.Text.Encoding.UTF8.GetBytes(Microsoft.VisualBasic.Left(strEncrKey, 8))

            Dim des As New DESCryptoServiceProvider()
            Dim inputByteArray() As Byte = Encoding.UTF8.GetBytes(strText)
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateEncryptor(byKey, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Return Convert.ToBase64String(ms.ToArray())

        Catch e As Exception
            Return e.Message
        End Try
    End Function

    Public Function DESDecrypt(ByVal strText As String, ByVal sDecrKey As String) As String
        Dim byKey() As Byte = {}
        Dim IV() As Byte = {&H12, &H34, &H56, &H78, &H90, &HAB, &HCD, &HEF}
        Dim inputByteArray(strText.Length) As Byte

        Try
            byKey = System.Text.Encoding.UTF8.GetBytes(Microsoft.VisualBasic.Left(sDecrKey, 8))
            Dim des As New DESCryptoServiceProvider()
            inputByteArray = Convert.FromBase64String(strText)
            Dim ms As New MemoryStream()
            Dim cs As New CryptoStream(ms, des.CreateDecryptor(byKey, IV), CryptoStreamMode.Write)
            cs.Write(inputByteArray, 0, inputByteArray.Length)
            cs.FlushFinalBlock()
            Dim encoding As System.Text.Encoding = System.Text.Encoding.UTF8
            Return encoding.GetString(ms.ToArray)
        Catch e As Exception
            Return e.Message
        End Try
    End Function


End Module
