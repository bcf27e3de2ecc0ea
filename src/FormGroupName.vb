''' <summary>
''' Passes a one-column grid of group names to RoomMain on load, and passes it again on OK only when
''' no two non-blank cells hold the same name.
''' </summary>
Public Class FormGroupName

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim i As Integer
        Dim j As Integer
        For i = 0 To DataGridViewName.RowCount - 1
            For j = i + 1 To DataGridViewName.RowCount - 1
                ' Blank cells are skipped, so several empty rows are allowed. Each pair of rows is
                ' compared once, with j always after i.
                If DataGridViewName(0, i).Value <> "" Then
                    If DataGridViewName(0, i).Value = DataGridViewName(0, j).Value Then
                        MsgBox("同じ名称は使用出来ません。")
                        Exit Sub
                    End If
                End If
            Next
        Next
        FormMain.RoomMain.GetGroupNameDataGridView(DataGridViewName)
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub FormGroupName_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FormMain.RoomMain.SetGroupNameDataGridView(DataGridViewName)
    End Sub
End Class
