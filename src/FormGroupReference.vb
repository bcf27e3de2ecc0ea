''' <summary>
''' Shows a grid filled from FormMain.RoomMain when loaded, then copies the grid back into RoomMain
''' when OK closes the dialog.
''' </summary>
Public Class FormGroupReference

    Private Sub FormGroupReference_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LabelName.Text = FormMain.RoomMain.GetBuiName(-1)
        FormMain.RoomMain.SetGroupReferenceDataGridView(DataGridViewReference)
        ' This needs the fill above to leave at least one row, and it centers only the first row.
        DataGridViewReference.Rows(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewReference.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)

    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' Copying back before setting DialogResult keeps edits, since setting it closes the
        ' dialog.
        FormMain.RoomMain.GetGroupReferenceDataGridView(DataGridViewReference)
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
