' Edits the named colours that FormMain.RoomMain supplies. The combo box items and the array
' mColor are kept in step: the item at index n always has its colour as an OLE colour integer in
' mColor(n), so every add, delete or rename updates both. The picture box shows the selected
' colour and holds the colour being edited. ButtonEnd writes all items to the colour data file and
' returns OK.
Imports System.IO
Public Class FormColor
    Private mColor() As Integer
    Private mSelectIndex As Integer

    Private Sub FormColor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim tColorCount As Integer = FormMain.RoomMain.GetColorCount
        ' ReDim with the count gives tColorCount + 1 slots, so every listed colour fits even when
        ' no names are blank.
        ReDim mColor(tColorCount)
        ComboBoxColor.Items.Clear()
        For i As Integer = 0 To tColorCount - 1
            ' Colour names are numbered from 1; blank names are not listed, so each colour is kept
            ' at its item's index.
            Dim tColorName As String = FormMain.RoomMain.GetColorName(i + 1)
            If tColorName <> "" Then
                ComboBoxColor.Items.Add(tColorName)
                mColor(ComboBoxColor.Items.Count - 1) = FormMain.RoomMain.GetColor(tColorName)
            End If
        Next
        If ComboBoxColor.Items.Count > 0 Then
            ComboBoxColor.SelectedIndex = 0
        End If
    End Sub

    Private Sub ComboBoxColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxColor.SelectedIndexChanged
        mSelectIndex = ComboBoxColor.SelectedIndex
        ' FromOle reads the integer with red in the low byte, so 255 gives pure red.
        PictureBoxColor.BackColor = ColorTranslator.FromOle(mColor(mSelectIndex))
    End Sub

    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        If ComboBoxColor.Text = "" Then Exit Sub
        Dim i As Integer
        Dim tFind As Boolean = False
        For i = 0 To ComboBoxColor.Items.Count - 1
            ' When a match ends the loop early, i keeps the matching index for the reselect below.
            If ComboBoxColor.Text = ComboBoxColor.Items(i) Then
                tFind = True
                Exit For
            End If
        Next
        If tFind = True Then
            ComboBoxColor.SelectedIndex = i
        Else
            ComboBoxColor.Items.Add(ComboBoxColor.Text)
            ' As in Load, the array keeps one slot beyond the last item.
            ReDim Preserve mColor(ComboBoxColor.Items.Count)
            ' RGB packs R + G*256 + B*65536, e.g. (0,128,255) gives 0 + 32768 + 16711680 =
            ' 16744448.
            mColor(ComboBoxColor.Items.Count - 1) = RGB(PictureBoxColor.BackColor.R, PictureBoxColor.BackColor.G, PictureBoxColor.BackColor.B)
        End If
    End Sub

    Private Sub ButtonDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDel.Click
        Dim i As Integer
        Dim j As Integer
        Dim tFind As Boolean = False
        For i = 0 To ComboBoxColor.Items.Count - 1
            If ComboBoxColor.Text = ComboBoxColor.Items(i) Then
                tFind = True
                Exit For
            End If
        Next
        ComboBoxColor.Items.Remove(ComboBoxColor.Text)
        ' Later colours shift down one slot so they stay aligned with their items. Deleting B (i =
        ' 1) from A,B,C leaves a count of 2, and j = 1 copies C's colour into slot 1.
        For j = i To ComboBoxColor.Items.Count - 1
            mColor(j) = mColor(j + 1)
        Next
        If ComboBoxColor.Items.Count > 0 Then
            ComboBoxColor.SelectedIndex = 0
        Else
            ComboBoxColor.Text = ""
        End If
    End Sub

    Private Sub ButtonChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonChange.Click
        ' SelectedIndex reports -1 when nothing is selected, and this check skips that case.
        If mSelectIndex > -1 Then
            ' A name that another colour holds is refused, since LoadColor cannot read a name twice.
            Dim i As Integer = ComboBoxColor.Items.IndexOf(ComboBoxColor.Text)
            If i > -1 And i <> mSelectIndex Then
                MsgBox("同じ名称は使用出来ません。")
                Exit Sub
            End If
            ' The item is renamed in place, so its index and its colour slot stay paired.
            mColor(mSelectIndex) = RGB(PictureBoxColor.BackColor.R, PictureBoxColor.BackColor.G, PictureBoxColor.BackColor.B)
            ComboBoxColor.Items(mSelectIndex) = ComboBoxColor.Text
        End If
    End Sub

    Private Sub PictureBoxColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBoxColor.Click
        ColorDialog.Color = PictureBoxColor.BackColor
        ' The dialog result is ignored. On Cancel the Color property keeps the value set above, so
        ' the picture is unchanged.
        ColorDialog.ShowDialog()
        PictureBoxColor.BackColor = ColorDialog.Color
    End Sub

    Private Sub ButtonEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEnd.Click
        Dim i As Integer
        ' False overwrites the whole file. It is written in Shift_JIS as one "name,R,G,B" line per
        ' item.
        Dim tWriter As New IO.StreamWriter(pFilePathColorDat, False, System.Text.Encoding.GetEncoding("shift_jis"))
        For i = 0 To ComboBoxColor.Items.Count - 1
            ' The picture box is used to split the integer into R, G and B, so it is left showing
            ' the last colour written.
            PictureBoxColor.BackColor = ColorTranslator.FromOle(mColor(i))
            Dim tText As String = ComboBoxColor.Items(i) & "," & _
                PictureBoxColor.BackColor.R & "," & _
                PictureBoxColor.BackColor.G & "," & _
                PictureBoxColor.BackColor.B & vbCrLf
            tWriter.Write(tText)
        Next
        tWriter.Close()
        ' OK tells FormMain to read the rewritten file again.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

End Class
