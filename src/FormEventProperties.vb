''' <summary>
''' Dialog for one event that steps the selection of the main list's ListView1 and keeps its screen
''' position between openings.
''' </summary>
Public Class FormEventProperties
	Inherits System.Windows.Forms.Form

    Private Sub FormEventProperties_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Restore the previous top and left position of the form
        Me.Top = Main_Program.[Global].intFormEventPropertiesTopPos
        Me.Left = Main_Program.[Global].intFormEventPropertiesLeftPos

    End Sub

    Private Sub FormEventProperties_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        'Save the current top and left position of the form
        Main_Program.[Global].intFormEventPropertiesTopPos = CShort(Me.Top)
        Main_Program.[Global].intFormEventPropertiesLeftPos = CShort(Me.Left)

    End Sub

    ''' <summary>
    ''' KeyPreview is set in the designer, so Up and Down reach the form even when a text box has
    ''' focus.
    ''' </summary>
    Private Sub FormEventProperties_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        'Check for the Up key
        If e.KeyValue = System.Windows.Forms.Keys.Up Then

            Call MoveUp()

        End If

        'Check for the Down key
        If e.KeyValue = System.Windows.Forms.Keys.Down Then

            Call MoveDown()

        End If

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

        'Close the form
        Me.Close()

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        'Close the form
        Me.Close()

    End Sub

    Private Sub ButtonUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUp.Click

        Call MoveUp()

    End Sub

    Private Sub ButtonDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDown.Click

        Call MoveDown()

    End Sub

    Private Sub ButtonCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCopy.Click

        Call Main_Program.CopyRow()

    End Sub

    ''' <summary>
    ''' This runs on both show and hide, so the icon is reloaded each time.
    ''' </summary>
    Private Sub FormEventProperties_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged

        'Change the icon in the picture box
        Call ChangeIcon()

    End Sub

    Private Sub MoveUp()

        Dim lngCurrentRowIndex As Integer
        Dim oRow As ListViewItem

        ' With no row selected, nothing happens, and the icon is not refreshed either.
        If Main_Program.f.ListView1.SelectedItems.Count = 0 Then

        Else

            'Get the index of the current row
            lngCurrentRowIndex = Main_Program.f.ListView1.SelectedItems(0).Index

            'If on the first row, do nothing
            If lngCurrentRowIndex = 0 Then
            Else

                'Get the row one above the current
                oRow = Main_Program.f.ListView1.Items(lngCurrentRowIndex - 1)

                'Unselect the current row
                Main_Program.f.ListView1.Items(lngCurrentRowIndex).Selected = False

                'Select the row one above the current
                Main_Program.f.ListView1.Items(lngCurrentRowIndex - 1).Selected = True

                'Show the event properties
                Call Main_Program.f.ShowEventProperties(oRow)

            End If

            ' This also runs on the first row, so the icon always matches the current severity
            ' text.
            Call ChangeIcon()

        End If

    End Sub

    Private Sub MoveDown()

        Dim lngCurrentRowIndex As Integer
        Dim oRow As ListViewItem

        If Main_Program.f.ListView1.SelectedItems.Count = 0 Then
        Else

            'Get the index of the current row
            lngCurrentRowIndex = Main_Program.f.ListView1.SelectedItems(0).Index

            'If on the last row, do nothing
            If lngCurrentRowIndex = Main_Program.f.ListView1.Items.Count - 1 Then
            Else

                'Get the row one below the current
                oRow = Main_Program.f.ListView1.Items(lngCurrentRowIndex + 1)

                'Unselect the current row
                Main_Program.f.ListView1.Items(lngCurrentRowIndex).Selected = False

                'Select the row one below the current
                Main_Program.f.ListView1.Items(lngCurrentRowIndex + 1).Selected = True

                'Show the event properties
                Call Main_Program.f.ShowEventProperties(oRow)
            End If

            Call ChangeIcon()

        End If

    End Sub

    ''' <summary>
    ''' Any severity other than the four named, including an empty box, gets the error icon.
    ''' </summary>
    Private Sub ChangeIcon()

        ' The image about to be replaced is released first.
        If Not PictureBoxIcon.Image Is Nothing Then PictureBoxIcon.Image.Dispose()

        With TextBoxSeverity

            If .Text = "Debug" Or .Text = "Information" Then
                PictureBoxIcon.Image = System.Drawing.Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("SyslogView.information_icon.gif"))
            ElseIf .Text = "Notice" Or .Text = "Warning" Then
                PictureBoxIcon.Image = System.Drawing.Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("SyslogView.warning_icon.gif"))
            Else
                PictureBoxIcon.Image = System.Drawing.Image.FromStream(System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("SyslogView.error_icon.gif"))
            End If

        End With

    End Sub

End Class
