''' <summary>
''' Adds a supplier name to the owner FormBuzai's dtShiire table and appends it as a Shift JIS line
''' to supplier.dat beside the executable. Blank or already listed names are refused.
''' </summary>
Public Class FormShiire

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim tTable As DataTable = CType(Me.Owner, FormBuzai).dtShiire

        If TextBoxShiire.Text = "" Then
            MsgBox("仕入先名を入力してください")
            Exit Sub
        End If
        ' DataRowCollection.Contains looks rows up by primary key, so dtShiire needs one. The name
        ' is stored as both display and value.
        If tTable.Rows.Contains(TextBoxShiire.Text) Then
            MsgBox("同じ名称は使用出来ません。")
            Exit Sub
        End If
        tTable.Rows.Add(TextBoxShiire.Text, TextBoxShiire.Text)

        '仕入先ファイルへ追記
        Dim SW As New System.IO.StreamWriter(Application.StartupPath & "\supplier.dat", True, System.Text.Encoding.GetEncoding("shift_jis"))
        SW.Write(TextBoxShiire.Text & vbCrLf)
        SW.Close()

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
