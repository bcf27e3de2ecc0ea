''' <summary>
''' Edits the room count, floor count, start floor and list of node names used to build the main
''' grid. SetDefault must run before the dialog is shown: it fills the boxes and loads the current
''' names from FormMain.RoomMain, keeping their count in mNodeCount. OK validates the entries and
''' copies them into the public fields for the caller. It then sends the non-blank names back
''' through psbCreateNode and stores in mNodeSa how far the name count moved.
''' </summary>
Public Class FormNew

    ''' <summary>
    ''' These public fields are written only by ButtonOK_Click, so they hold accepted values only
    ''' after the dialog returns OK.
    ''' </summary>
    Public mHeya As Integer
    Public mKai As Integer
    Public mStart As Integer
    Public mUnder As Boolean
    Public mColorFlag As Boolean
    Public mNodeSa As Integer
    Private mNodeCount As Integer

    Public Sub SetDefault(ByVal tHeya As Integer, ByVal tKai As Integer, ByVal tStart As Integer, ByVal tStartFlag As Boolean, ByVal tColorFlag As Boolean)
        Dim tNode() As String

        TextBoxHeya.Text = tHeya
        If tStartFlag = True Then
            ' From the command line tKai is the start floor plus the floor count, and tStart the
            ' floor count, so the start floor is fixed to their difference.
            TextBoxKai.Text = tStart
            ' For example, tKai 6 and tStart 4 show 4 floors starting at floor 2, which is what a
            ' start of "2 4" gives.
            TextBoxStart.Text = tKai - tStart
        Else
            TextBoxKai.Text = tKai
            TextBoxStart.Text = tStart
        End If
        TextBoxStart.ReadOnly = tStartFlag
        CheckBoxUnder.Checked = False
        CheckBoxColor.Checked = tColorFlag

        '工種名称を表示
        ReDim tNode(0)
        FormMain.RoomMain.psbGetNode(mNodeCount, tNode)
        ' Clearing first keeps a repeated SetDefault from appending the names a second time.
        DataGridViewNode.Rows.Clear()
        For tCount As Integer = 0 To mNodeCount - 1
            DataGridViewNode.Rows.Add(tNode(tCount))
        Next
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim tNode() As String
        Dim tNodeCount As Integer

        ' The short-circuits let CInt run only once all three texts are numeric. CInt rounds, so
        ' an entry of 0.4 becomes 0 and is refused like any value below 1.
        If Not (IsNumeric(TextBoxHeya.Text) AndAlso IsNumeric(TextBoxKai.Text) AndAlso IsNumeric(TextBoxStart.Text)) OrElse CInt(TextBoxHeya.Text) <= 0 OrElse CInt(TextBoxKai.Text) <= 0 OrElse CInt(TextBoxStart.Text) <= 0 Then
            MsgBox("部屋数、階層数、開始階を入れてください")
            Return
        End If
        mHeya = CInt(TextBoxHeya.Text)
        mKai = CInt(TextBoxKai.Text)
        mStart = CInt(TextBoxStart.Text)
        mUnder = CheckBoxUnder.Checked
        mColorFlag = CheckBoxColor.Checked

        '空欄以外の工種名称を渡す
        ReDim tNode(DataGridViewNode.RowCount)
        ' The array has RowCount + 1 slots, enough for every row. tNodeCount counts only the names
        ' kept, so unused slots at the end stay Nothing.
        tNodeCount = 0
        For Each tRow As DataGridViewRow In DataGridViewNode.Rows
            ' Trim turns the Nothing value of an untouched or placeholder row into "", so those
            ' rows are skipped with the blank ones.
            If Trim(tRow.Cells(0).Value) <> "" Then
                ' For example, a name typed as "A,B" is passed on as "AB".
                tNode(tNodeCount) = Replace(tRow.Cells(0).Value, ",", "")
                tNodeCount = tNodeCount + 1
            End If
        Next
        FormMain.RoomMain.psbCreateNode(tNodeCount, tNode)
        ' For example, 4 names before and 5 after give 1, and a blanked name makes the result
        ' negative.
        mNodeSa = tNodeCount - mNodeCount

        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
