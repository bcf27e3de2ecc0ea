''' <summary>
''' Assigns a type to a single room, or to a run of rooms on one floor. SetDefault stores the grid,
''' mode and room and resolves the floor. In mode 1 it takes the floor from a grid row through
''' GetLayer. It fills the list from GetTypeCombo behind a leading no-type entry. OK maps the chosen
''' list index back to a type ID, with 0 for no type. It then applies that ID through
''' RoomMain.SetTypeID, in mode 1 for each room GetNextRoom yields until it returns -1.
''' </summary>
Public Class FormTypeChage

    Private mDGV As DataGridView
    Private mMode As Integer
    Private mLayer As Integer
    Private mRoom As Integer
    ''' <summary>
    ''' List index i reads its type ID from mTypeList(i, 0) and its name from mTypeList(i, 1). Row 0
    ''' is never used, because list index 0 is the no-type entry.
    ''' </summary>
    Private mTypeList(,) As String

    ''' <summary>
    ''' tMode 0 is one room: floor tLayerOrRow, room tRoom. tMode 1 is every room of the floor that
    ''' holds grid row tLayerOrRow, from room tRoom on.
    ''' </summary>
    Public Sub SetDefault(ByVal tDGV As DataGridView, ByVal tMode As Integer, ByVal tLayerOrRow As Integer, ByVal tRoom As Integer)
        mDGV = tDGV
        mMode = tMode
        mRoom = tRoom
        If tMode = 0 Then
            mLayer = tLayerOrRow
        Else
            mLayer = FormMain.RoomMain.GetLayer(tLayerOrRow)
        End If

        'タイプ一覧　(0はタイプなし)
        ReDim mTypeList(0, 0)
        Dim tListMax As Integer = FormMain.RoomMain.GetTypeCombo(mTypeList)
        ListBoxType.Items.Clear()
        ListBoxType.Items.Add("タイプなし")
        For tCount As Integer = 1 To tListMax
            ListBoxType.Items.Add(mTypeList(tCount, 1))
        Next
        ListBoxType.SelectedIndex = 0
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Dim tTypeID As Integer = 0
        Dim tRoom As Integer

        If ListBoxType.SelectedIndex > 0 Then
            ' For example, picking the second list item (index 1) takes the ID in mTypeList(1, 0).
            ' Leaving the first item selected keeps tTypeID at 0.
            tTypeID = CInt(mTypeList(ListBoxType.SelectedIndex, 0))
        End If
        If mMode = 0 Then
            FormMain.RoomMain.SetTypeID(mDGV, tTypeID, mLayer, mRoom)
        Else
            '階層の全部屋
            tRoom = mRoom
            Do Until tRoom = -1
                FormMain.RoomMain.SetTypeID(mDGV, tTypeID, mLayer, tRoom)
                tRoom = FormMain.RoomMain.GetNextRoom(tRoom)
            Loop
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub
End Class
