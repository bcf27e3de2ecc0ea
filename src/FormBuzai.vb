''' <summary>
''' Edits the materials of each type part by part. DataGridViewList holds the material catalogue and
''' DataGridViewBuzai holds the selected type's materials with their quantities, and both grids are
''' filtered to the part chosen in ComboBoxBui through a part ID column. Load builds the combo
''' tables, fills the type combo and the catalogue from FormMain.RoomMain, then selects the first
''' type and the first part, whose handlers fill and filter the grids. ButtonBuzaiAdd copies
''' selected catalogue rows into the type grid, scaled by the reference value of the checked radio
''' button. Catalogue edits are checked against a snapshot taken in CellBeginEdit and then passed on
''' to the type grid and to RoomMain.ChangeBuzaiAll. mChangeFlag tracks type grid edits not yet
''' written back through GetTypeBuzai.
''' </summary>
Public Class FormBuzai

    ''' <summary>
    ''' Type list from RoomMain.GetTypeCombo, used from row 1 to ComboCount. Column 0 holds the type
    ''' ID and column 1 holds the text shown in ComboBoxType.
    ''' </summary>
    Private ComboStr(,) As String
    Private ComboCount As Integer
    ''' <summary>
    ''' Type whose materials are in DataGridViewBuzai. GetTypeBuzai writes the grid back under this
    ''' value, so it must still name the old type whenever pending changes are saved.
    ''' </summary>
    Private mTypeID As Integer
    ''' <summary>
    ''' True while DataGridViewBuzai has edits not yet written back through GetTypeBuzai. Edits,
    ''' deletions and ButtonBuzaiAdd set it; saving and loading a type clear it.
    ''' </summary>
    Private mChangeFlag As Boolean
    ''' <summary>
    ''' Values of the catalogue row as they were when its edit began, set in
    ''' DataGridViewList_CellBeginEdit. CellEndEdit uses them to revert bad input and to skip
    ''' unchanged values. For name, supplier and category they also serve as the old key of the
    ''' material. The category is held as text such as "0", not as an Integer.
    ''' </summary>
    Private mChangeBuzaiName As String
    Private mChangeBuzaiTani As String
    Private mChangeBuzaiShiire As String
    Private mChangeBuzaiKamoku As String
    Private mChangeBuzaiTanka As String
    ''' <summary>
    ''' Part shown in both grids, matched against DataGridViewList column 9 and DataGridViewBuzai
    ''' column 6. A value of 0 means no part and makes ChangeReference stop early.
    ''' </summary>
    Private mBuiID As Integer
    ''' <summary>
    ''' Category table with values 0 and 1, shared by DataGridViewBuzai column 5 and
    ''' DataGridViewList column 8. DataGridView_CellFormatting finds these columns by this very
    ''' instance.
    ''' </summary>
    Public dtKamoku As New DataTable
    Public dtShiire As New DataTable
    Public dtTani As New DataTable
    ''' <summary>
    ''' Entries for ComboBoxBugakari, indexed by its selected position in ShowDataGridViewBugakari.
    ''' </summary>
    Private mBugakari() As TypeBugakariMain
    Private mBugakariCount As Long
    Private mBugakariLimit As Long

    ''' <summary>
    ''' One entry shown in DataGridViewBugakari. Bugakari holds its rows and BuzaiCount sets how
    ''' many of them are shown.
    ''' </summary>
    Private Structure TypeBugakariMain
        Dim TypeID As Integer
        Dim Name As String
        Dim BuzaiCount As Integer
        Dim Bugakari() As TypeBugakariOne
    End Structure

    ''' <summary>
    ''' One row of an entry. ShowDataGridViewBugakari shows Name, Kihon, Suryou and Tani in grid
    ''' columns 0 to 3; Goukei and Kaisu are not shown there.
    ''' </summary>
    Private Structure TypeBugakariOne
        Dim Name As String
        Dim Kihon As Integer
        Dim Suryou As String
        Dim Tani As String
        Dim Goukei As Single
        Dim Kaisu As Integer
    End Structure

    ''' <summary>
    ''' Order matters here. The combo columns get their tables before any rows are loaded, and the
    ''' type combo is set while mBuiID is still 0. Only the last line selects a part, and its
    ''' handler sets mBuiID, shows the reference values and filters both grids. Setting
    ''' ComboBoxBui.SelectedIndex to 0 needs at least one listed part.
    ''' </summary>
    Private Sub FormBuzai_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim comboColumn As DataGridViewComboBoxColumn
        Dim ColumnShiire As DataGridViewComboBoxColumn
        Dim ColumnTankaType As DataGridViewComboBoxColumn
        Dim ColumnTani As DataGridViewComboBoxColumn
        Dim dtTbl As DataTable
        Dim FilePath As String
        Dim buf As String
        Dim count As Integer
        Dim isHide(8) As Boolean
        '部位コンボボックスセット
        ComboBoxBui.Items.Clear()
        FormMain.RoomMain.GetTypeHide(isHide)
        ' Only parts whose flag is True and whose name is not empty are listed. Combo indices
        ' therefore do not follow part numbers, which is why ComboBoxBui_SelectedIndexChanged
        ' looks the ID up by name.
        For count = 0 To 8
            If isHide(count) = True Then
                buf = FormMain.RoomMain.GetBuiName(count)
                If buf <> "" Then
                    ComboBoxBui.Items.Add(buf)
                End If
            End If
        Next

        'DataGridViewList測定区分コンボボックスセット
        dtTbl = New DataTable
        ' Each combo column stores the Value in its cells and shows the Display text. Here column
        ' 7 holds a measurement kind of 0 or 1.
        dtTbl.Columns.Add("Display", GetType(String))
        dtTbl.Columns.Add("Value", GetType(Integer))
        dtTbl.Rows.Add("面積", 0)
        dtTbl.Rows.Add("巾木", 1)
        comboColumn = DirectCast(DataGridViewList.Columns(7), DataGridViewComboBoxColumn)
        comboColumn.DataSource = dtTbl
        comboColumn.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
        comboColumn.ValueMember = "Value"
        comboColumn.DisplayMember = "Display"

        dtKamoku.Columns.Add("Display", GetType(String))
        dtKamoku.Columns.Add("Value", GetType(Integer))
        dtKamoku.Rows.Add("材料費", 0)
        dtKamoku.Rows.Add("労務費", 1)
        'DataGridViewBuzai単価コンボボックスセット
        ColumnTankaType = DirectCast(DataGridViewBuzai.Columns(5), DataGridViewComboBoxColumn)
        ColumnTankaType.DataSource = dtKamoku
        ColumnTankaType.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
        ColumnTankaType.ValueMember = "Value"
        ColumnTankaType.DisplayMember = "Display"
        'DataGridViewList単価コンボボックスセット
        ColumnTankaType = DirectCast(DataGridViewList.Columns(8), DataGridViewComboBoxColumn)
        ColumnTankaType.DataSource = dtKamoku
        ColumnTankaType.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
        ColumnTankaType.ValueMember = "Value"
        ColumnTankaType.DisplayMember = "Display"

        'DataGridViewList仕入先コンボボックスセット
        dtShiire.Columns.Add("Display", GetType(String))
        dtShiire.Columns.Add("Value", GetType(String))
        ' Suppliers are read from supplier.dat next to the executable, one name per line in
        ' Shift_JIS, and each name serves as both display and value. If the file is missing, the
        ' table stays empty.
        FilePath = Application.StartupPath & "\supplier.dat"
        If System.IO.File.Exists(FilePath) Then
            Dim sr As New System.IO.StreamReader(FilePath, System.Text.Encoding.GetEncoding("shift_jis"))
            Dim tLine As String = Nothing
            Do While sr.Peek() > -1
                tLine = sr.ReadLine
                dtShiire.Rows.Add(tLine, tLine)
            Loop
            sr.Close()
        End If
        ' The key on the name column keeps supplier names unique. A repeated line in the file
        ' makes this assignment raise an exception.
        dtShiire.PrimaryKey = New DataColumn() {dtShiire.Columns(0)}

        ColumnShiire = DirectCast(DataGridViewList.Columns(2), DataGridViewComboBoxColumn)
        ColumnShiire.DataSource = dtShiire
        ColumnShiire.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
        ColumnShiire.ValueMember = "Value"
        ColumnShiire.DisplayMember = "Display"
        ' RoomMain receives the table after it is bound. ButtonNewShiire_Click passes it again
        ' after a new supplier is entered.
        FormMain.RoomMain.SetShiireTuika(dtShiire)

        ColumnTani = DirectCast(DataGridViewList.Columns(1), DataGridViewComboBoxColumn)
        dtTani.Columns.Add("Display", GetType(String))
        dtTani.Columns.Add("Value", GetType(String))
        ' Each unit's value is the same string as its display text, so a unit cell holds plain
        ' text that ButtonBuzaiAdd copies into DataGridViewBuzai column 2.
        dtTani.Rows.Add("本", "本")
        dtTani.Rows.Add("㎡", "㎡")
        dtTani.Rows.Add("ｹｰｽ", "ｹｰｽ")
        dtTani.Rows.Add("個", "個")
        dtTani.Rows.Add("戸", "戸")
        dtTani.Rows.Add("箱", "箱")
        dtTani.Rows.Add("m", "m")
        dtTani.Rows.Add("mm", "mm")
        dtTani.Rows.Add("式", "式")
        dtTani.Rows.Add("枚", "枚")
        dtTani.Rows.Add("ｾｯﾄ", "ｾｯﾄ")
        dtTani.Rows.Add("kg", "kg")
        dtTani.Rows.Add("ヶ所", "ヶ所")
        dtTani.Rows.Add("缶", "缶")
        ColumnTani.DataSource = dtTani
        ColumnTani.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
        ColumnTani.ValueMember = "Value"
        ColumnTani.DisplayMember = "Display"

        DataGridViewList.TopLeftHeaderCell.Value = "選択"

        mBugakariCount = 0
        mBugakariLimit = 10
        ' ReDim takes an upper bound, so this makes 11 entries with indices 0 to 10.
        ReDim mBugakari(mBugakariLimit)

        ' Cleared before the type combo is set, so loading the first type asks no question.
        mChangeFlag = False

        'タイプコンボボックスセット
        ReDim ComboStr(0, 0)
        ComboCount = FormMain.RoomMain.GetTypeCombo(ComboStr)
        ComboBoxType.Items.Clear()
        For count = 1 To ComboCount
            ComboBoxType.Items.Add(ComboStr(count, 1))
        Next
        ' Passing through -1 makes the move to 0 a real change, so
        ' ComboBoxType_SelectedIndexChanged runs and loads the first type. The -1 step itself
        ' returns at the handler's first line. At least one type must be listed.
        ComboBoxType.SelectedIndex = -1
        ComboBoxType.SelectedIndex = 0

        ' The catalogue is loaded after the type, so the filter applied by the type handler is
        ' redone by the part selection on the next line.
        FormMain.RoomMain.SetBuzaiList(Me.DataGridViewList)
        ComboBoxBui.SelectedIndex = 0
    End Sub

    Private Sub ComboBoxType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxType.SelectedIndexChanged
        If ComboBoxType.SelectedIndex = -1 Then Exit Sub
        ' Pending changes are saved under the old mTypeID before it is replaced. Answering Cancel
        ' drops them, because the new type is loaded over the grid.
        If mChangeFlag = True Then
            If MsgBoxResult.Ok = MsgBox("変更を反映しますか？", MsgBoxStyle.OkCancel, "保存確認") Then
                FormMain.RoomMain.GetTypeBuzai(DataGridViewBuzai, mTypeID)
            End If
        End If
        ' Item i shows row i + 1 of ComboStr; mTypeID is the type's 0-based position, its ID - 1.
        mTypeID = CInt(ComboStr(ComboBoxType.SelectedIndex + 1, 0)) - 1
        ' Fills DataGridViewBuzai with the new type, then refreshes the reference values and the
        ' part filter. The flag is cleared last because loading counts as no change.
        FormMain.RoomMain.SetTypeBuzai(DataGridViewBuzai, mTypeID)
        ChangeReference()
        BuiShow()
        mChangeFlag = False
    End Sub

    ''' <summary>
    ''' Shows the reference values of the current part for the current type. LabelMenseki1 with
    ''' RadioAtai1 holds the part's own value, and up to five group references fill LabelMenseki2 to
    ''' 6 in turn. The checked radio button picks the factor that ButtonBuzaiAdd_Click uses.
    ''' </summary>
    Private Sub ChangeReference()
        Dim ref As String
        Dim Count As Integer
        Dim Count2 As Integer
        Dim targetLabel As Label
        Dim TargetRadioButton As RadioButton

        Count2 = 0
        targetLabel = LabelMenseki1
        TargetRadioButton = RadioAtai1
        ' Every extra label and button starts hidden so values of a previous part or type do not
        ' linger. With no part selected, nothing more is shown.
        LabelMenseki2.Visible = False
        LabelMenseki3.Visible = False
        LabelMenseki4.Visible = False
        LabelMenseki5.Visible = False
        LabelMenseki6.Visible = False
        RadioAtai2.Visible = False
        RadioAtai3.Visible = False
        RadioAtai4.Visible = False
        RadioAtai5.Visible = False
        RadioAtai6.Visible = False

        If mBuiID = 0 Then Exit Sub

        LabelMenseki1.Text = FormMain.RoomMain.GetTypeData(mTypeID + 1, mBuiID - 1, 0)
        ' An empty value becomes "0" so CSng in ButtonBuzaiAdd_Click can read it. A zero factor
        ' then gives added rows a quantity of 0.
        If LabelMenseki1.Text = "" Then LabelMenseki1.Text = "0"

        RadioAtai1.Text = FormMain.RoomMain.GetBuiNodeName(mBuiID - 1)
        ' Count walks the five reference slots and Count2 points to the next free label. A slot is
        ' shown only when it has a name and a numeric value, and shown slots are packed. For
        ' example, if only slots 0 and 2 qualify, LabelMenseki2 shows slot 0 and LabelMenseki3
        ' shows slot 2.
        For Count = 0 To 4
            ref = FormMain.RoomMain.GetGroupReference(mBuiID - 1, mTypeID + 1, Count)
            If FormMain.RoomMain.GetGroupReferenceName(mBuiID - 1, Count) <> "" Then
                If IsNumeric(ref) Then
                    Select Case Count2
                        Case 0
                            targetLabel = LabelMenseki2
                            TargetRadioButton = RadioAtai2
                        Case 1
                            targetLabel = LabelMenseki3
                            TargetRadioButton = RadioAtai3
                        Case 2
                            targetLabel = LabelMenseki4
                            TargetRadioButton = RadioAtai4
                        Case 3
                            targetLabel = LabelMenseki5
                            TargetRadioButton = RadioAtai5
                        Case 4
                            targetLabel = LabelMenseki6
                            TargetRadioButton = RadioAtai6
                    End Select
                    targetLabel.Visible = True
                    TargetRadioButton.Visible = True
                    TargetRadioButton.Text = FormMain.RoomMain.GetGroupReferenceName(mBuiID - 1, Count)
                    targetLabel.Text = ref
                    Count2 += 1
                End If
            End If
        Next

        ' If the checked button is now hidden, or none is checked, the choice falls back to
        ' RadioAtai1, so the factor comes from a shown value.
        If Not ((RadioAtai2.Visible AndAlso RadioAtai2.Checked) OrElse (RadioAtai3.Visible AndAlso RadioAtai3.Checked) OrElse _
                (RadioAtai4.Visible AndAlso RadioAtai4.Checked) OrElse (RadioAtai5.Visible AndAlso RadioAtai5.Checked) OrElse _
                (RadioAtai6.Visible AndAlso RadioAtai6.Checked)) Then
            If RadioAtai1.Visible Then
                RadioAtai1.Checked = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Answering Yes writes pending type edits. With either answer, the catalogue is still written
    ''' back through GetBuzaiList and TypeFileSave is called before closing. TypeFileSave is called
    ''' only here, so ButtonSave_Click alone does not reach it.
    ''' </summary>
    Private Sub ButtonEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEnd.Click
        If mChangeFlag = True Then
            If MsgBoxResult.Yes = MsgBox("変更を反映しますか？", MsgBoxStyle.YesNo, "保存確認") Then
                FormMain.RoomMain.GetTypeBuzai(DataGridViewBuzai, mTypeID)
            End If
        End If
        FormMain.RoomMain.GetBuzaiList(Me.DataGridViewList)
        FormMain.RoomMain.TypeFileSave()
        Me.Close()
    End Sub

    Private Sub DataGridViewBuzai_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewBuzai.CellEndEdit
        mChangeFlag = True
    End Sub

    Private Sub DataGridViewBuzai_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles DataGridViewBuzai.UserDeletingRow
        mChangeFlag = True
    End Sub

    Private Sub DataGridViewBuzai_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridViewBuzai.KeyDown
        ' Mono deletes the selected rows on Delete without raising UserDeletingRow.
        If e.KeyCode = Keys.Delete Then mChangeFlag = True
    End Sub

    Private Sub ComboBoxBugakari_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxBugakari.SelectedIndexChanged
        ShowDataGridViewBugakari(ComboBoxBugakari.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Shows entry tID of mBugakari. RowCount is set first so the loop fills exactly BuzaiCount
    ''' rows. tID must lie within the array, which has indices 0 to 10 as sized in Load.
    ''' </summary>
    Private Sub ShowDataGridViewBugakari(ByVal tID As Integer)
        Dim Count As Integer
        DataGridViewBugakari.RowCount = mBugakari(tID).BuzaiCount
        For Count = 0 To DataGridViewBugakari.RowCount - 1
            DataGridViewBugakari.Item(0, Count).Value = mBugakari(tID).Bugakari(Count).Name
            DataGridViewBugakari.Item(1, Count).Value = mBugakari(tID).Bugakari(Count).Kihon
            DataGridViewBugakari.Item(2, Count).Value = mBugakari(tID).Bugakari(Count).Suryou.ToString
            DataGridViewBugakari.Item(3, Count).Value = mBugakari(tID).Bugakari(Count).Tani
        Next
    End Sub

    ''' <summary>
    ''' New type rows start with unit, supplier and category set to 0. A 0 in column 5 shows as the
    ''' first category through DataGridView_CellFormatting.
    ''' </summary>
    Private Sub DataGridViewBuzai_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridViewBuzai.DefaultValuesNeeded
        e.Row.Cells(2).Value = 0
        e.Row.Cells(3).Value = 0
        e.Row.Cells(5).Value = 0
    End Sub

    ''' <summary>
    ''' New catalogue rows get a default supplier, zero numbers, the first measurement kind and
    ''' category, and the current part ID in column 9 so that BuiShow keeps them under this part.
    ''' </summary>
    Private Sub DataGridViewList_DefaultValuesNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles DataGridViewList.DefaultValuesNeeded
        e.Row.Cells(2).Value = "営業企画部"
        e.Row.Cells(3).Value = 0
        e.Row.Cells(4).Value = 0
        e.Row.Cells(5).Value = 0
        e.Row.Cells(6).Value = 0
        e.Row.Cells(7).Value = 0
        e.Row.Cells(9).Value = mBuiID
    End Sub

    ''' <summary>
    ''' Adds each selected, visible catalogue row to the type grid. The quantity is the row's column
    ''' 5 factor (1 when not numeric) times the checked reference value (1 when none is checked),
    ''' rounded to two decimals. A material already in the type grid under the current part gets
    ''' that amount added instead of a new row.
    ''' </summary>
    Private Sub ButtonBuzaiAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBuzaiAdd.Click
        Dim Sc As Single
        Dim dgvRow As DataGridViewRow
        Dim newRow As Integer
        Dim selectRow As Integer
        Dim existRow As Integer
        Dim f As Single, r1, r2 As Single

        For Each dgvRow In DataGridViewList.SelectedRows()
            If DataGridViewList.Rows(dgvRow.Index).Visible = False Then Continue For
            selectRow = dgvRow.Index

            f = 1
            ' A checked button counts only while it is shown, since ChangeReference hides unused
            ' ones.
            If RadioAtai1.Visible And RadioAtai1.Checked Then f = CSng(LabelMenseki1.Text)
            If RadioAtai2.Visible And RadioAtai2.Checked Then f = CSng(LabelMenseki2.Text)
            If RadioAtai3.Visible And RadioAtai3.Checked Then f = CSng(LabelMenseki3.Text)
            If RadioAtai4.Visible And RadioAtai4.Checked Then f = CSng(LabelMenseki4.Text)
            If RadioAtai5.Visible And RadioAtai5.Checked Then f = CSng(LabelMenseki5.Text)
            If RadioAtai6.Visible And RadioAtai6.Checked Then f = CSng(LabelMenseki6.Text)

            For existRow = 0 To DataGridViewBuzai.RowCount - 1
                ' Only visible rows match, so rows of other parts are never merged. Unlike
                ' SetBuzaiValue, this match looks at the name only and ignores supplier and
                ' category.
                If DataGridViewBuzai(0, existRow).Visible And DataGridViewBuzai(0, existRow).Value = DataGridViewList(0, selectRow).Value Then
                    If IsNumeric(DataGridViewList(5, selectRow).Value) Then
                        Sc = DataGridViewList(5, selectRow).Value
                    Else
                        Sc = 1
                    End If
                    ' A matched row with part ID 0, or a zero factor f, keeps its quantity
                    ' unchanged.
                    If DataGridViewBuzai(6, existRow).Value = 0 Then Exit For
                    If f = 0 Then
                        Exit For
                    End If
                    r1 = DataGridViewBuzai(1, existRow).Value
                    ' Example: Sc 2 and f 12.5 give "25.00", so an existing quantity of 10 becomes
                    ' 35. An Sc of 0 adds 0 here, while a new row with Sc 0 gets 1.
                    r2 = Format(Sc * f, "0.00")
                    DataGridViewBuzai(1, existRow).Value = r1 + r2
                    Exit For
                End If
            Next

            ' existRow reaches RowCount only when the loop ran to the end without a name match. A
            ' matched row never adds a new row, even when its part ID or f is 0 and its quantity
            ' is left as is.
            If existRow = DataGridViewBuzai.RowCount Then

                ' Grows the grid by one row and copies name, supplier, cost, unit, category and
                ' part ID from catalogue columns 0, 2, 4, 1, 8 and 9.
                newRow = DataGridViewBuzai.RowCount
                DataGridViewBuzai.RowCount = DataGridViewBuzai.RowCount + 1
                DataGridViewBuzai(0, newRow).Value = DataGridViewList(0, selectRow).Value
                DataGridViewBuzai(3, newRow).Value = DataGridViewList(2, selectRow).Value
                DataGridViewBuzai(4, newRow).Value = DataGridViewList(4, selectRow).Value
                DataGridViewBuzai(2, newRow).Value = DataGridViewList(1, selectRow).Value
                DataGridViewBuzai(5, newRow).Value = DataGridViewList(8, selectRow).Value
                DataGridViewBuzai(6, newRow).Value = DataGridViewList(9, selectRow).Value

                If IsNumeric(DataGridViewList(5, selectRow).Value) Then
                    Sc = DataGridViewList(5, selectRow).Value
                Else
                    Sc = 1
                End If

                ' Quantity rules, checked in order: part ID 0 or f of 0 gives 0, Sc of 0 gives a
                ' fixed 1, and otherwise Sc times f is rounded to two decimals. For example, Sc
                ' 1.1 and f 20 give 22.00.
                If DataGridViewBuzai(6, newRow).Value = 0 Then
                    DataGridViewBuzai(1, newRow).Value = 0
                ElseIf f = 0 Then
                    DataGridViewBuzai(1, newRow).Value = 0
                ElseIf Sc = 0 Then
                    DataGridViewBuzai(1, newRow).Value = 1
                Else
                    DataGridViewBuzai(1, newRow).Value = Format(Sc * f, "0.00")
                End If

            End If
        Next
        ' Set even when no row was added.
        mChangeFlag = True
    End Sub

    ''' <summary>
    ''' Writes the type grid into RoomMain's data for the current type. The catalogue and
    ''' TypeFileSave are reached only through ButtonEnd_Click.
    ''' </summary>
    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click
        FormMain.RoomMain.GetTypeBuzai(DataGridViewBuzai, mTypeID)
        mChangeFlag = False
    End Sub

    ''' <summary>
    ''' Because this event is handled, the grid does not show its default error dialog, for example
    ''' when a cell value is missing from its combo table. Mono's combo cell does not map the chosen
    ''' text to its value, so committing a category fails here: the editor's value is then set and
    ''' the edit ended, as a commit would.
    ''' </summary>
    Private Sub DataGridViewList_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridViewList.DataError
        Dim tCombo As ComboBox = TryCast(DataGridViewList.EditingControl, ComboBox)
        If tCombo IsNot Nothing AndAlso (e.Context And DataGridViewDataErrorContexts.Commit) <> 0 Then
            ' CancelEdit drops the failed edit, then the editor's SelectedValue is written
            ' directly. CellEndEdit is called by hand so the change still reaches
            ' DataGridViewBuzai and ChangeBuzaiAll.
            Dim tValue As Object = tCombo.SelectedValue
            DataGridViewList.CancelEdit()
            DataGridViewList(e.ColumnIndex, e.RowIndex).Value = tValue
            DataGridViewList_CellEndEdit(sender, New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex))
        End If
    End Sub

    ''' <summary>
    ''' Mono's combo cell shows its value as it is, so a category is shown here by its name.
    ''' </summary>
    Private Sub DataGridView_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles DataGridViewList.CellFormatting, DataGridViewBuzai.CellFormatting
        Dim tColumn As DataGridViewComboBoxColumn = TryCast(DirectCast(sender, DataGridView).Columns(e.ColumnIndex), DataGridViewComboBoxColumn)
        ' Only the category columns of either grid are translated. Values are compared as text, so
        ' an Integer 1 and a string "1" both show the second category.
        If tColumn Is Nothing OrElse tColumn.DataSource IsNot dtKamoku Then Exit Sub
        For Each tRow As DataRow In dtKamoku.Rows
            If CStr(tRow("Value")) = CStr(e.Value) Then
                e.Value = tRow("Display")
                e.FormattingApplied = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes tValue into column tColumn of the type's lines of the edited material.
    ''' DataGridViewBuzai rows are matched on the old key in their columns 0, 3 and 5, and only rows
    ''' of the current part are updated.
    ''' </summary>
    Private Sub SetBuzaiValue(ByVal tColumn As Integer, ByVal tValue As Object)
        Dim Count As Integer
        For Count = 0 To DataGridViewBuzai.RowCount - 1
            If DataGridViewBuzai(0, Count).Visible And mChangeBuzaiName = DataGridViewBuzai(0, Count).Value And _
               mChangeBuzaiShiire = DataGridViewBuzai(3, Count).Value And _
               mChangeBuzaiKamoku = DataGridViewBuzai(5, Count).Value Then
                DataGridViewBuzai(tColumn, Count).Value = tValue
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks an edited catalogue cell against the values saved in CellBeginEdit and reverts it on
    ''' bad or duplicate input. Otherwise it copies the new value into matching type grid rows and
    ''' passes the old key and the row's new values to RoomMain.ChangeBuzaiAll. Name, supplier and
    ''' category together form the key that must be unique among shown rows; unit and cost are not
    ''' part of it.
    ''' </summary>
    Private Sub DataGridViewList_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewList.CellEndEdit

        Dim dgv As DataGridView
        Dim targetRow As DataGridViewRow
        Dim otherRow As DataGridViewRow

        dgv = DataGridViewList
        targetRow = dgv.Rows(e.RowIndex)

        Select Case e.ColumnIndex

            Case 0

                ' An empty name restores the old one and stops before any update.
                If IsNothing(targetRow.Cells(0).Value) Or targetRow.Cells(0).Value = "" Then
                    MessageBox.Show("部材名を入力してください")
                    targetRow.Cells(0).Value = mChangeBuzaiName
                    Exit Sub
                End If

                '部材名重複confirm
                For Each otherRow In dgv.Rows
                    If Not otherRow.IsNewRow Then
                        If targetRow.Index <> otherRow.Index AndAlso (otherRow.Cells(0).Visible And otherRow.Cells(0).Value.ToString() = targetRow.Cells(0).Value.ToString() And _
                           otherRow.Cells(2).Value.ToString() = targetRow.Cells(2).Value.ToString() And otherRow.Cells(8).Value.ToString() = targetRow.Cells(8).Value.ToString()) Then
                            MessageBox.Show("部材名が重複しています")
                            targetRow.Cells(0).Value = mChangeBuzaiName
                            Exit Sub
                        End If
                    End If
                Next

                'DataGridViewBuzai更新
                SetBuzaiValue(0, DataGridViewList(e.ColumnIndex, e.RowIndex).Value)

            Case 1  '単位変更

                ' The unit is not part of the key, so no duplicate check is needed. An unchanged
                ' value returns without calling ChangeBuzaiAll.
                If mChangeBuzaiTani = DataGridViewList(e.ColumnIndex, e.RowIndex).Value Then Exit Sub

                'DataGridViewBuzai更新
                SetBuzaiValue(2, DataGridViewList(e.ColumnIndex, e.RowIndex).Value)

            Case 2  '仕入先変更

                ' A new supplier changes the key, so the same duplicate check runs and the old
                ' supplier is restored on a clash.
                If mChangeBuzaiShiire = DataGridViewList(e.ColumnIndex, e.RowIndex).Value Then Exit Sub

                '重複confirm
                For Each otherRow In dgv.Rows
                    If Not otherRow.IsNewRow Then
                        If targetRow.Index <> otherRow.Index AndAlso (otherRow.Cells(0).Visible And otherRow.Cells(0).Value.ToString() = targetRow.Cells(0).Value.ToString() And _
                           otherRow.Cells(2).Value.ToString() = targetRow.Cells(2).Value.ToString() And otherRow.Cells(8).Value.ToString() = targetRow.Cells(8).Value.ToString()) Then
                            MessageBox.Show("部材名が重複しています")
                            targetRow.Cells(2).Value = mChangeBuzaiShiire
                            Exit Sub
                        End If
                    End If
                Next

                'DataGridViewBuzai更新
                SetBuzaiValue(3, DataGridViewList(e.ColumnIndex, e.RowIndex).Value)

            Case 4

                ' A non-numeric cost is reverted. A changed cost is copied into DataGridViewBuzai,
                ' as the unit is, and into the saved types through ChangeBuzaiAll.
                If Not IsNumeric(DataGridViewList(e.ColumnIndex, e.RowIndex).Value) Then
                    MessageBox.Show("原価を入力してください")
                    targetRow.Cells(4).Value = mChangeBuzaiTanka
                    Exit Sub
                End If

                If mChangeBuzaiTanka = DataGridViewList(e.ColumnIndex, e.RowIndex).Value Then Exit Sub

                'DataGridViewBuzai更新
                SetBuzaiValue(4, DataGridViewList(e.ColumnIndex, e.RowIndex).Value)

            Case 8

                ' A new category also changes the key, so it goes through the same duplicate
                ' check.
                If mChangeBuzaiKamoku = DataGridViewList(e.ColumnIndex, e.RowIndex).Value Then Exit Sub
                '重複confirm
                For Each otherRow In dgv.Rows
                    If Not otherRow.IsNewRow Then
                        If targetRow.Index <> otherRow.Index AndAlso (otherRow.Cells(0).Visible And otherRow.Cells(0).Value.ToString() = targetRow.Cells(0).Value.ToString() And _
                           otherRow.Cells(2).Value.ToString() = targetRow.Cells(2).Value.ToString() And otherRow.Cells(8).Value.ToString() = targetRow.Cells(8).Value.ToString()) Then
                            MessageBox.Show("部材名が重複しています")
                            ' The snapshot holds the category as text, so it is turned back into
                            ' the Integer used by the combo column's table.
                            DataGridViewList(8, e.RowIndex).Value = CInt(mChangeBuzaiKamoku)
                            Exit Sub
                        End If
                    End If
                Next

                'DataGridViewBuzai更新
                SetBuzaiValue(5, DataGridViewList(e.ColumnIndex, e.RowIndex).Value)

            ' Other columns, such as the column 5 factor and the column 7 measurement kind, change
            ' only this grid and are not passed on.
            Case Else
                Exit Sub
        End Select

        ' Passes the part, the old key of name, supplier and category, and the row's new name,
        ' unit, supplier, category and cost.
        FormMain.RoomMain.ChangeBuzaiAll(mBuiID, _
                                         mChangeBuzaiName, _
                                         mChangeBuzaiShiire, _
                                         mChangeBuzaiKamoku, _
                                         DataGridViewList(0, e.RowIndex).Value, _
                                         DataGridViewList(1, e.RowIndex).Value, _
                                         DataGridViewList(2, e.RowIndex).Value, _
                                         DataGridViewList(8, e.RowIndex).Value, _
                                         DataGridViewList(4, e.RowIndex).Value)

    End Sub

    Private Sub DataGridViewList_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridViewBuzai.EditingControlShowing, DataGridViewList.EditingControlShowing
        ' The grid reuses its text editor, so the handler is removed before it is added. This
        ' keeps a single KeyPress handler on the editor.
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then

            Dim tb As DataGridViewTextBoxEditingControl
            tb = DirectCast(e.Control, DataGridViewTextBoxEditingControl)

            ' 一旦イベントハンドラを削除 
            RemoveHandler tb.KeyPress, AddressOf dataGridViewTextBox_KeyPress
            ' イベントハンドラを追加 
            AddHandler tb.KeyPress, AddressOf dataGridViewTextBox_KeyPress
        End If
        ' Mono does not set a combo editor to the cell's value when its column has a DataSource.
        If TypeOf e.Control Is ComboBox Then
            DirectCast(e.Control, ComboBox).SelectedValue = DirectCast(sender, DataGridView).CurrentCell.Value
        End If
    End Sub

    ''' <summary>
    ''' Rejects typed commas in every text cell of both grids.
    ''' </summary>
    Private Sub dataGridViewTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If e.KeyChar = ","c Then
            ' カンマ入力を拒否する
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Cancels the deletion when RoomMain.CheckDelBuzaiList reports the material as used. Only the
    ''' row's name is passed, together with the type grid.
    ''' </summary>
    Private Sub DataGridViewList_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles DataGridViewList.UserDeletingRow
        Dim buf As String
        buf = DataGridViewList.Item(0, e.Row.Index).Value
        If FormMain.RoomMain.CheckDelBuzaiList(DataGridViewBuzai, buf) = True Then
            MessageBox.Show("使用されている部材は削除できません")
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Mono deletes the selected rows on Delete without raising UserDeletingRow, so the same check
    ''' runs here on each selected row. Letting go of the selection keeps every row.
    ''' </summary>
    Private Sub DataGridViewList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridViewList.KeyDown
        If e.KeyCode <> Keys.Delete Then Exit Sub
        For Each tRow As DataGridViewRow In DataGridViewList.SelectedRows
            If FormMain.RoomMain.CheckDelBuzaiList(DataGridViewBuzai, tRow.Cells(0).Value) = True Then
                MessageBox.Show("使用されている部材は削除できません")
                DataGridViewList.ClearSelection()
                e.Handled = True
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Snapshot taken before editing. Cells are read into Strings, so the Integer category becomes
    ''' text.
    ''' </summary>
    Private Sub DataGridViewList_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridViewList.CellBeginEdit
        mChangeBuzaiName = DataGridViewList(0, e.RowIndex).Value
        mChangeBuzaiTani = DataGridViewList(1, e.RowIndex).Value
        mChangeBuzaiShiire = DataGridViewList(2, e.RowIndex).Value
        mChangeBuzaiKamoku = DataGridViewList(8, e.RowIndex).Value
        mChangeBuzaiTanka = DataGridViewList(4, e.RowIndex).Value
    End Sub

    ''' <summary>
    ''' The part ID is looked up by the shown name. Selection is cleared because
    ''' DataGridViewList_KeyDown checks every selected row, hidden ones included.
    ''' </summary>
    Private Sub ComboBoxBui_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxBui.SelectedIndexChanged
        mBuiID = FormMain.RoomMain.GetBuiID(ComboBoxBui.SelectedItem)
        ChangeReference()
        DataGridViewList.ClearSelection()
        BuiShow()
    End Sub

    ''' <summary>
    ''' Shows only rows whose part ID equals mBuiID: column 9 in the catalogue and column 6 in the
    ''' type grid. Visibility then stands for membership of the current part in
    ''' ButtonBuzaiAdd_Click, SetBuzaiValue and the duplicate checks.
    ''' </summary>
    Private Sub BuiShow()
        Dim Count As Integer
        If DataGridViewList.RowCount > 0 Then
            'DataGridViewList非表示
            For Count = 0 To DataGridViewList.RowCount - 1
                If DataGridViewList(9, Count).Value = mBuiID Then
                    DataGridViewList.Rows(Count).Visible = True
                Else
                    DataGridViewList.Rows(Count).Visible = False
                End If
            Next
        End If
        'DataGridViewBuzai非表示
        For Count = 0 To DataGridViewBuzai.RowCount - 1
            If DataGridViewBuzai(6, Count).Value = mBuiID Then
                DataGridViewBuzai.Rows(Count).Visible = True
            Else
                DataGridViewBuzai.Rows(Count).Visible = False
            End If
        Next
    End Sub

    ''' <summary>
    ''' After FormAdd closes with OK, the last catalogue row is given the current part ID.
    ''' </summary>
    Private Sub ButtonNewBuzai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewBuzai.Click
        Dim Fm As New FormAdd
        Fm.Owner = Me
        If DialogResult.OK = Fm.ShowDialog(Me) Then
            DataGridViewList(9, DataGridViewList.RowCount - 1).Value = mBuiID
        End If
        Fm.Dispose()
    End Sub

    ''' <summary>
    ''' After FormShiire closes with OK, dtShiire is passed to RoomMain again.
    ''' </summary>
    Private Sub ButtonNewShiire_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNewShiire.Click
        Dim Fm As New FormShiire
        Fm.Owner = Me
        If DialogResult.OK = Fm.ShowDialog(Me) Then
            FormMain.RoomMain.SetShiireTuika(dtShiire)
        End If
        Fm.Dispose()
    End Sub

    Private Sub ButtonSetReference_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSetReference.Click
        ' The current part is passed to RoomMain before FormGroupReference opens. On OK, the
        ' reference values are rebuilt.
        FormMain.RoomMain.SetGroupID(mBuiID)
        Dim Fm As New FormGroupReference
        Fm.Owner = Me
        If DialogResult.OK = Fm.ShowDialog(Me) Then
            ChangeReference()
        End If
        Fm.Dispose()
    End Sub

    Private Sub DataGridViewList_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewList.CellContentClick

    End Sub

End Class
