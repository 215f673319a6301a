' Shows the named filters returned by dynDynamicFilters in a checked list box and lets the user
' create, edit or delete them. The selection handler unchecks every item but the selected one, so
' edit and delete act on that entry through CheckedItems(0). New and edit both open a modal
' Create_Filter_Form, then dispose it. After each new, edit or delete, LoadProcedure rebuilds the
' list so it matches dynDynamicFilters.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Public Class Edit_Filter_Form
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Edit_Filter_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadProcedure()
    End Sub

    Private Sub ButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEdit.Click
        Call EditFilter()
    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        ' Only the first checked entry is deleted, looked up by its displayed name; with nothing
        ' checked no delete happens, but the list is still reloaded.
        If CheckedListBoxFilters.CheckedItems.Count <> 0 Then
            Call dynDynamicFilters.Delete(CType(CheckedListBoxFilters.CheckedItems.Item(0), String))
        End If
        Call LoadProcedure()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub CheckedListBoxFilters_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBoxFilters.SelectedIndexChanged
        Dim intTemp As Short = 0
        ' When SelectedIndex is -1, no index matches, so every item is unchecked.
        For intTemp = 0 To CheckedListBoxFilters.Items.Count - 1
            If intTemp <> CheckedListBoxFilters.SelectedIndex Then
                Call CheckedListBoxFilters.SetItemChecked(intTemp, False)
            End If
        Next
    End Sub

    Private Sub CheckedListBoxFilters_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBoxFilters.DoubleClick
        Call CheckedListBoxFilters.ResetText()
        ' Checking the double-clicked item makes EditFilter open it; with no selection, EditFilter
        ' uses whatever item is still checked, if any.
        If CheckedListBoxFilters.SelectedIndex >= 0 Then
            Call CheckedListBoxFilters.SetItemChecked(CheckedListBoxFilters.SelectedIndex, True)
        End If
        Call EditFilter()
    End Sub

    Private Sub LoadProcedure()
        ' Filters einlesen
        Dim strFiltersArray() As String

        ' The array is filled by reference; Nothing means there are no filters, and both branches
        ' leave the list holding exactly the current set.
        Call dynDynamicFilters.GetListOfFilters(strFiltersArray)
        If Not strFiltersArray Is Nothing Then
            ' Liste leeren
            Call CheckedListBoxFilters.Items.Clear()
            ' Liste fuellen
            Call CheckedListBoxFilters.Items.AddRange(strFiltersArray)
        Else
            ' Liste leeren
            Call CheckedListBoxFilters.Items.Clear()
        End If
    End Sub

    Private Sub ButtonNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNew.Click
        Dim frmNewFilterForm As New Create_Filter_Form
        Call frmNewFilterForm.ResetFields()
        ' Modal, so the list is reloaded once the new filter has been saved.
        Call frmNewFilterForm.ShowDialog()
        Call frmNewFilterForm.Dispose()
        Call LoadProcedure()
    End Sub

    Private Sub EditFilter()
        ' Neues Fenster anzeigen zum bearbeiten
        If CheckedListBoxFilters.CheckedItems.Count <> 0 Then
            Dim frmNewFilterForm As New Create_Filter_Form
            Call frmNewFilterForm.ResetFields()
            ' Nur Query zeigen
            Call frmNewFilterForm.HideFields()
            ' The filter's code and its name are both keyed by the checked entry's display string.
            frmNewFilterForm.TextBoxSQLQuery.Text = dynDynamicFilters.GetCode(CType(CheckedListBoxFilters.CheckedItems.Item(0), String))
            frmNewFilterForm.TextBoxFiltername.Text = CType(CheckedListBoxFilters.CheckedItems.Item(0), String)
            frmNewFilterForm.ButtonEdit.Text = "Reset"
            Call frmNewFilterForm.ShowDialog()
            Call frmNewFilterForm.Dispose()
            ' Reloading after the modal dialog closes shows any changes it saved.
            Call LoadProcedure()
        End If
    End Sub
End Class
