' Lets the user edit the type list held by FormMain.RoomMain in a grid. On load the grid is filled
' and sorted by column 2, and the stored hide flags are applied to both the grid and eight check
' boxes. OK renumbers column 2 in the grid's current row order, sorts by column 0, writes the grid
' back to RoomMain and saves the type file. Cancel closes without writing anything. The hide
' button sends the check box states to RoomMain and applies them to the grid again.
Imports System.ComponentModel
Public Class FormTypeCreate
    Private Sub FormTypeCreate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Caps the dialog's height at the main form's height so it is never taller than the main
        ' window.
        If FormMain.Height < Me.Height Then
            Me.Height = FormMain.Height
        End If
        'データグリッドビューに表示を行う
        FormMain.RoomMain.ShowTypeCreate(DataGridViewTypeCreate)
        'データグリッドビューを並び替える
        DataGridSort(2)
        'データの並び替えを行う
        Dim tHides(8) As Boolean
        ' GetTypeHide fills tHides, and the same values are passed straight back to SetTypeHide
        ' before HideTypeCreate applies them to the grid. Only indices 0 to 7 are copied into the
        ' check boxes below.
        FormMain.RoomMain.GetTypeHide(tHides)
        FormMain.RoomMain.SetTypeHide(tHides)
        'データグリッドビューにあったデータをメインに格納する
        FormMain.RoomMain.HideTypeCreate(DataGridViewTypeCreate)
        'コントロール類の更新
        CheckBoxYuka.Checked = tHides(0)
        CheckBoxYukaShita.Checked = tHides(1)
        CheckBoxHabaki.Checked = tHides(2)
        CheckBoxKabe.Checked = tHides(3)
        CheckBoxBord.Checked = tHides(4)
        CheckBoxKabeShita.Checked = tHides(5)
        CheckBoxTen.Checked = tHides(6)
        CheckBoxTenShita.Checked = tHides(7)
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        'ナンバー列を現在の順番に振り直し
        For index As Integer = 0 To (DataGridViewTypeCreate.RowCount - 1)
            ' Stores each row's 1-based display position in column 2. For example, the row shown
            ' third gets 3, so the order the user sees becomes the stored order before the grid is
            ' re-sorted by column 0.
            DataGridViewTypeCreate(2, index).Value = (index + 1)
        Next
        'ソート
        DataGridSort(0)
        'データグリッドビューにあったデータをメインに格納する
        FormMain.RoomMain.SetTypeCreate(DataGridViewTypeCreate)
        '変更した内容を記録
        FormMain.RoomMain.TypeFileSave()
        ' The dialog closes only after the grid has been written back and saved.
        Me.Close()
    End Sub
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub
    Private Sub ButtonTypeHide_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTypeHide.Click
        'コントロール類のデータを配列に格納する
        Dim tHides(7) As Boolean
        tHides(0) = CheckBoxYuka.Checked
        tHides(1) = CheckBoxYukaShita.Checked
        tHides(2) = CheckBoxHabaki.Checked
        tHides(3) = CheckBoxKabe.Checked
        tHides(4) = CheckBoxBord.Checked
        tHides(5) = CheckBoxKabeShita.Checked
        tHides(6) = CheckBoxTen.Checked
        tHides(7) = CheckBoxTenShita.Checked
        'データの並び替えを行う
        FormMain.RoomMain.SetTypeHide(tHides)
        'データグリッドビューに反映
        FormMain.RoomMain.HideTypeCreate(DataGridViewTypeCreate)
    End Sub
    ''' <summary>
    ''' Sorts ascending by the given column index. Load sorts by column 2 for display, and OK sorts
    ''' by column 0 before saving.
    ''' </summary>
    Private Sub DataGridSort(ByVal tCol As Integer)
        '指定列をソート
        Dim Col As DataGridViewColumn = _
            DataGridViewTypeCreate.Columns(tCol)
        DataGridViewTypeCreate.Sort(Col, System.ComponentModel.ListSortDirection.Ascending)
    End Sub

    Private Sub ButtonAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        ' Finds a new ID one above the largest value in column 0. For example, IDs 1, 4 and 2 give
        ' 5, and an empty grid gives 1.
        Dim tNewID As Integer = 1
        For index As Integer = 0 To (DataGridViewTypeCreate.RowCount - 1)
            If DataGridViewTypeCreate(0, index).Value >= tNewID Then
                'タイプナンバー＞＝tNewIDの場合+1してtNewIDに渡す
                tNewID = DataGridViewTypeCreate(0, index).Value + 1
            End If
        Next
        ' Raising RowCount appends one row, whose index is then RowCount - 1.
        DataGridViewTypeCreate.RowCount = (DataGridViewTypeCreate.RowCount + 1)
        DataGridViewTypeCreate.Item(0, (DataGridViewTypeCreate.RowCount - 1)).Value = tNewID
        DataGridViewTypeCreate.Item(1, (DataGridViewTypeCreate.RowCount - 1)).Value = "新規タイプ"
        ' Column 2 starts equal to the new ID, so the row sorts last until it is renumbered on OK.
        ' Columns 6 and 9 are left unset.
        DataGridViewTypeCreate.Item(2, (DataGridViewTypeCreate.RowCount - 1)).Value = tNewID.ToString
        DataGridViewTypeCreate.Item(3, (DataGridViewTypeCreate.RowCount - 1)).Value = "0"
        DataGridViewTypeCreate.Item(4, (DataGridViewTypeCreate.RowCount - 1)).Value = ""
        DataGridViewTypeCreate.Item(5, (DataGridViewTypeCreate.RowCount - 1)).Value = ""
        DataGridViewTypeCreate.Item(7, (DataGridViewTypeCreate.RowCount - 1)).Value = "0"
        DataGridViewTypeCreate.Item(8, (DataGridViewTypeCreate.RowCount - 1)).Value = ""
        DataGridViewTypeCreate.Item(10, (DataGridViewTypeCreate.RowCount - 1)).Value = "0"
        DataGridViewTypeCreate.Item(11, (DataGridViewTypeCreate.RowCount - 1)).Value = ""
    End Sub

    Private Sub DataGridViewTypeCreate_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridViewTypeCreate.EditingControlShowing
        ' コントロールがDataGridViewTextBoxEditingControlであれば
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then

            'コントロール上でキーが押されたときに発生するイベントに対し
            'ハンドラの登録
            Dim tb As DataGridViewTextBoxEditingControl _
                = CType(e.Control, DataGridViewTextBoxEditingControl)
            ' Removing the handler before adding it keeps a reused editing control from running
            ' the handler twice per key.
            RemoveHandler tb.KeyPress, AddressOf dataGridViewTextBox_KeyPress
            AddHandler tb.KeyPress, AddressOf dataGridViewTextBox_KeyPress

        End If
    End Sub
    Private Sub dataGridViewTextBox_KeyPress( _
    ByVal sender As Object, ByVal e As KeyPressEventArgs)

        ' KeyCharが対象のコマ区切り‘,’であればイベントをキャンセル
        If e.KeyChar = "," Then
            ' Marking the key handled drops the typed comma, so it never reaches the cell text.
            e.Handled = True
        End If

    End Sub
   
End Class
