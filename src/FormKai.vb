Public Class FormKai

    Private mStartKaiName As String
    Public mKaiCopy As Integer

    Private Sub TextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        '0-9,バックスペース以外の時、イベントをキャンセルする
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack Then
            e.Handled = True
        End If
    End Sub

    Private Sub ButtonCopy_Click(sender As Object, e As EventArgs) Handles ButtonCopy.Click
        If IsNumeric(TextBoxKaiCopy.Text) Then
            mKaiCopy = CInt(TextBoxKaiCopy.Text)
        Else
            ' mKaiCopy stays unchanged and the dialog stays open until a number is entered.
            MsgBox("階層を入れてください")
            Return
        End If
        ' Ending the dialog with a result, rather than closing it, keeps mKaiCopy readable by the
        ' caller; Mono's ShowDialog does not return on Hide.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Public Sub SetDefault(ByVal tStartName As String)
        mStartKaiName = tStartName
        ' A dialog closed without a copy leaves 0, so the last copy is not made again.
        mKaiCopy = 0
        LabelStart.Text = mStartKaiName
    End Sub
End Class
