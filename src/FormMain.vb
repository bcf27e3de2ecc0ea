' Drives the main grid editor for a layered room layout. The form builds file paths under the
' startup folder and has one RoomsClass instance load groups, types, states and colours. It then
' fills a DataGridView whose first three columns are fixed and whose later columns are rooms.
' Every handler works through RoomMain, usually capturing the grid with GetDGVData before a dialog
' and redrawing with ShowALL afterwards so typed values survive. A left panel holds a paged
' palette of generated buttons chosen by pEditMode, and grid clicks apply the selected entry;
' ENDFlag links the save, confirm and close handlers.
Imports System.ComponentModel


Public Class FormMain
    Public RoomMain As RoomsClass       '階層構造体クラス
    Dim HitCellCol As Integer           '右クリックされた部分の列を保持
    Dim HitCellRow As Integer           '右クリックされた部分の行を保持
    Dim RoomCount As Integer            '部屋数を保持
    Dim LayerCount As Integer           '階層数を保持
    Dim BaseFolder As String            'ファイルの基本フォルダを保持
    ''' <summary>
    ''' Holds the palette choice applied by grid clicks: in type mode it is the type number taken
    ''' from the button's Tag, in the other modes the entry's position in its list.
    ''' </summary>
    Dim SelectTypeIndex As Integer      'ボタンが選択されているインデックス
    ''' <summary>
    ''' Set only by the edit-mode combo; values 1 to 4 pick which palette TypeButtonsCreate builds
    ''' and how CellClick applies it.
    ''' </summary>
    Public pEditMode As Integer         '編集モード設定
    '0:無し 1:タイプ 2:状態   3:色   4:工種別　のいづれかを保持
    Public pShowMode As Integer         '表示モード設定
    '0:無し 
    Public pColorUseFlag As Boolean     '色の使用有無を読込
    ''' <summary>
    ''' Rebuilt by TypeButtonsCreate; after a rebuild with entries it holds exactly ButtonCount
    ''' buttons, one per palette slot, with unused slots kept as hidden buttons.
    ''' </summary>
    Dim mButtons() As Button            'タイプ設定表示用　ボタンの型を保持
    Dim ButtonCount As Integer          'ボタン数を　保持
    ''' <summary>
    ''' Zero-based palette page, kept between rebuilds and wrapped into range each time the page
    ''' count is recomputed.
    ''' </summary>
    Dim PageCount As Integer            'ボタンのページを　保持
    ''' <summary>
    ''' 0 after loading; 1 after a close was cancelled at the prompt; 2 after a save that followed
    ''' such a cancel, or after ButtonEnd commits. At 2 the close prompt is skipped.
    ''' </summary>
    Dim ENDFlag As Integer              '工事状況画面へ移行するか　の判定
    Dim mNodeSetName() As String        '工種別の情報を一時的に保持
    ''' <summary>
    ''' Position of the current node among RoomMain.psbGetNode's names, used as a row offset by
    ''' node-mode grid clicks.
    ''' </summary>
    Dim mNodeSetIndex As Integer        '選択されている工種のインデックスを保持
    Dim mNodeSetMax As Integer          '工種の数を保持

    ''' <summary>
    ''' Closing asks with an OK/Cancel box (style 1, where OK returns 1) unless ENDFlag is 2.
    ''' Cancelling keeps the form open and sets ENDFlag to 1, so a following save can raise it to 2.
    ''' RoomMain is disposed only when the close goes ahead.
    ''' </summary>
    Private Sub FormMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If ENDFlag = 0 Or ENDFlag = 1 Then
            If MsgBox("終了します、保存していない設定は破棄されます。", 1, "終了確認") <> 1 Then
                ENDFlag = 1
                e.Cancel = True
                Exit Sub
            End If
        End If
        RoomMain.Dispose()
    End Sub
    Private Sub FormMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every data file path below is built from this folder, so the files are expected beside
        ' the executable.
        BaseFolder = Application.StartupPath
        pColorUseFlag = True
        ' RoomMain must exist before any other handler runs, since they all call into it.
        RoomMain = New RoomsClass()

        '工事状態設定(未ロード)
        If My.Application.CommandLineArgs.Count > 3 Then
            ' The fourth command-line argument, when numeric, sets the flag; a missing or
            ' non-numeric argument gives 0.
            If IsNumeric(My.Application.CommandLineArgs(3)) = True Then
                RoomMain.SetSyugouFlag(CInt(My.Application.CommandLineArgs(3)))
            Else
                RoomMain.SetSyugouFlag(0)
            End If
        Else
            RoomMain.SetSyugouFlag(0)
        End If

        '右クリックメニュー設定
        DataGridViewMain.ContextMenuStrip = ContextMenuStripGrid

        'プロジェクトフォルダ内のファイルへのパス保持
        pFilePathBagData = BaseFolder & "\BagData.csv"
        pFilePathColorDat = BaseFolder & "\Color.dat"
        pFilePathBagType = BaseFolder & "\BagType.nstt"
        pFilePathTypeReference = BaseFolder & "\BagTypeReference.nstr"
        pFilePathBuzaiGenka = BaseFolder & "\BuzaiGenka.csv"
        pFilePathBuzaiTmp = BaseFolder & "\BuzaiGenkaTmp.dat"

        '工種情報読込
        RoomMain.LoadGroup()

        'タイプ設定読込
        RoomMain.DefaultType()
        ' Groups and types are loaded before states and colours, and all of them before the grid
        ' is filled below.
        RoomMain.LoadState(Me.ContextMenuStripGrid)

        '色設定読込
        RoomMain.LoadColor()

        '前の状態を読込
        If Dir$(pFilePathBagData) <> "" Then
            '最後の状態を表示
            RoomMain.SetDataGridData(DataGridViewMain, LayerCount, RoomCount)
        Else
            'データファイルが無い場合、タイプ設定ファイルを読込
            If Dir$(pFilePathBagType) <> "" Then
                ' Reached only when no BagData file exists: the grid stays empty and RoomCount and
                ' LayerCount are not touched, so ButtonNew later sees them as 0 and treats the
                ' data as new.
                RoomMain.TypeFileLoad(pFilePathBagType)
            End If
        End If

        'タイプ表示設定を読込
        Dim tHides(8) As Boolean
        ' GetTypeHide fills nine flags, one per CheckBoxBui box, at indexes 0 to 8.
        RoomMain.GetTypeHide(tHides)
        CheckBoxBui0.Checked = tHides(0)
        CheckBoxBui1.Checked = tHides(1)
        CheckBoxBui2.Checked = tHides(2)
        CheckBoxBui3.Checked = tHides(3)
        CheckBoxBui4.Checked = tHides(4)
        CheckBoxBui5.Checked = tHides(5)
        CheckBoxBui6.Checked = tHides(6)
        CheckBoxBui7.Checked = tHides(7)
        CheckBoxBui8.Checked = tHides(8)
        ButtonBuzai.Enabled = False
        ' The parts button ends up enabled when at least one of the nine flags is set, and
        ' disabled when none are.
        For tBuiCount As Integer = 0 To 8
            '部材設定ボタンの表示設定を読込
            If tHides(tBuiCount) = True Then
                ButtonBuzai.Enabled = True
            End If
        Next
        'タイプボタン設定
        ReDim mButtons(0)         'タイプ選択の台帳作成
        ' 115 is 1 × 105 + 10, already a snapped width for SplitterMoved, which also returns early
        ' while the form is not yet visible.
        SplitContainer.SplitterDistance = 115

        '編集モード　を設定
        Me.ComboBoxEditMode.Items.Add("編集")
        Me.ComboBoxEditMode.Items.Add("タイプ設定")
        ' The colour mode is offered only when colours are in use; pColorUseFlag is always True at
        ' this point in Load.
        If pColorUseFlag = True Then
            Me.ComboBoxEditMode.Items.Add("色設定")
        End If

        '階層が持っているグループの数によって編集モードを設定
        Dim tType() As String
        Dim tTypeIndex As Integer
        ReDim tType(0)
        RoomMain.psbGetNode(tTypeIndex, tType)
        ' Node names become extra modes after the fixed ones. Blank names are skipped, so combo
        ' positions need not match node positions, which is why sbCreateNodeName looks the index
        ' up by name.
        For tNodeCount As Integer = 0 To tTypeIndex - 1
            '工種がNullではないとき
            'NULLの工種は表示されません。
            If Trim(tType(tNodeCount)) <> "" Then
                ComboBoxEditMode.Items.Add(tType(tNodeCount))
            End If
        Next
        ' Selecting the first item raises SelectedIndexChanged, which sets pEditMode to 0 and
        ' clears the palette.
        ComboBoxEditMode.SelectedIndex = 0

        'フォーカス取得　とその他　設定
        CheckBoxBuiNameSet()
        Me.DataGridViewMain.Focus()
        ' Reset last, so the close confirmation applies from this point on.
        ENDFlag = 0

    End Sub
    ''' <summary>
    ''' Asks FormNew for room and layer counts, then either resizes the existing data or creates
    ''' fresh data, redraws the grid and rebuilds the edit-mode list. A zero RoomCount or LayerCount
    ''' means nothing has been loaded or created yet, so defaults come from the command line.
    ''' </summary>
    Private Sub ButtonNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNew.Click

        Dim tUseStartValueFlag As Boolean   '開始数を使用するのかを保持
        Dim tNewFlag As Boolean     '新規作成かどうか
        Dim tStartValue As Integer  '開始数を保持
        Dim tLayerStartValue As Long        '階層開始数を所持
        Dim tLayerCountDefault As Long      '階層数を所持

        Dim tNodeSa As Integer  '工種の数の前後差を格納
        Dim tUnderDefault As Boolean    '地階を使用しているかのフラグ

        '前回の情報を読み込んだのかの判定
        If RoomCount = 0 Or LayerCount = 0 Then
            tNewFlag = True
            tLayerStartValue = 1
            tLayerCountDefault = 0

            'コマンドラインを使用するかの判定
            If My.Application.CommandLineArgs.Count > 1 Then
                '引数1(階層開始数)の取得
                If IsNumeric(My.Application.CommandLineArgs(0)) = True Then
                    tLayerStartValue = CLng(My.Application.CommandLineArgs(0))
                End If
                '引数2(階層表示数)の取得
                If IsNumeric(My.Application.CommandLineArgs(1)) = True Then
                    tLayerCountDefault = CLng(My.Application.CommandLineArgs(1))
                End If
            End If
            ' Both the first and second arguments are read only when more than one argument
            ' exists. Example: arguments 3 and 5 give tLayerStartValue 3 and tLayerCountDefault 5,
            ' so tStartValue becomes 5 with the flag on, and FormNew receives 3 + 5 = 8 as its
            ' layer value. A missing or non-positive count gives a start value of 1 with the flag
            ' off.
            If tLayerCountDefault > 0 Then
                tStartValue = tLayerCountDefault
                tUseStartValueFlag = True
            Else
                tStartValue = 1
                tUseStartValueFlag = False
            End If

        Else
            '前の情報を表示している場合の処理
            tStartValue = 1
            ' With data present, tUseStartValueFlag is never assigned here, so it keeps its
            ' default of False.
            tNewFlag = False
        End If

        If tNewFlag = False Then
            FormNew.SetDefault(RoomCount, LayerCount, tStartValue, tUseStartValueFlag, pColorUseFlag)
        Else
            FormNew.SetDefault(RoomCount, tLayerStartValue + tLayerCountDefault, tStartValue, tUseStartValueFlag, pColorUseFlag)
        End If

        ' All results are read from the dialog before Close is called on it.
        If FormNew.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            '部屋数を取得
            RoomCount = FormNew.mHeya

            '階層数を取得
            LayerCount = FormNew.mKai

            tStartValue = FormNew.mStart

            tUnderDefault = FormNew.mUnder

            '工種の数の前後差を格納
            tNodeSa = FormNew.mNodeSa

            '色の使用有無を取得
            pColorUseFlag = FormNew.mColorFlag

            FormNew.Close()

            ' Zero in either returned count leaves the data and the grid unchanged.
            If RoomCount > 0 And LayerCount > 0 Then
                '内部データに最新データを付与する
                If tNewFlag = False Then
                    ' When the node count did not change, the grid is captured as it is. Otherwise
                    ' GetDGVDataOldLayout is given the difference so it can read the grid as laid
                    ' out before the change. ReCreateALL then copies the data out to the new
                    ' counts.
                    If tNodeSa = 0 Then
                        RoomMain.GetDGVData(Me.DataGridViewMain)
                    Else
                        RoomMain.GetDGVDataOldLayout(Me.DataGridViewMain, tNodeSa)
                    End If
                    '全データ倍数コピー
                    RoomMain.ReCreateALL(RoomCount, LayerCount, tStartValue, tUnderDefault)

                Else
                    '全データ単体生成（初期化データないに本生成）
                    RoomMain.CreateALL(RoomCount, LayerCount, tStartValue, tUnderDefault)
                End If

                '作成したデータを表示
                RoomMain.ShowALL(DataGridViewMain)

                Dim tDefaultVisible As Integer

                '末尾の行を表示状態に設定
                tDefaultVisible = Me.DataGridViewMain.Rows.Count - 1
                ' Steps back from the last row to the last visible one and scrolls there, so the
                ' grid opens at its bottom.
                Do While DataGridViewMain.Rows.Item(tDefaultVisible).Visible = False
                    tDefaultVisible = tDefaultVisible - 1
                Loop
                Me.DataGridViewMain.FirstDisplayedScrollingRowIndex = tDefaultVisible
            End If
        Else
            FormNew.Close()
        End If

        '編集モードリストの再設定
        ComboBoxEditMode.Items.Clear()

        '編集モード　を設定
        Me.ComboBoxEditMode.Items.Add("編集")
        ' The mode list is rebuilt the same way as in Load, because FormNew can change
        ' pColorUseFlag and the node set.
        Me.ComboBoxEditMode.Items.Add("タイプ設定")
        ' The colour mode follows the flag just returned by FormNew; with the flag off, the combo
        ' gets no colour entry.
        If pColorUseFlag = True Then
            Me.ComboBoxEditMode.Items.Add("色設定")
        End If

        '階層が持っているグループの数によって編集モードを設定
        Dim tType() As String
        Dim tTypeIndex As Integer
        ReDim tType(0)
        RoomMain.psbGetNode(tTypeIndex, tType)
        For tNodeCount As Integer = 0 To tTypeIndex - 1
            '工種がNullではないとき
            'NULLの工種は表示されません。
            If Trim(tType(tNodeCount)) <> "" Then
                ComboBoxEditMode.Items.Add(tType(tNodeCount))
            End If
        Next
        ' Resetting to index 0 switches back to plain editing and clears the palette.
        ComboBoxEditMode.SelectedIndex = 0

        'フォーカス設定
        Me.DataGridViewMain.Focus()

    End Sub

    ''' <summary>
    ''' Applies the selected palette entry to the clicked cell according to pEditMode. Room columns
    ''' start at index 3, so the room index passed to RoomMain is ColumnIndex - 3. Mode 0 does
    ''' nothing here.
    ''' </summary>
    Private Sub DataGridViewMain_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewMain.CellClick
        '選択されている場所を表す為行と列を取得
        Dim TempRow As Integer

        Dim iGroup As Integer       '選択状態枠内の工種番号
        Dim iLayer As Integer       '選択状態枠内の階層番号
        Dim iNodeIndex As Integer   '工種内の行番号(return用)

        ' Clicks in the three fixed columns are ignored in every mode.
        If e.ColumnIndex < 3 Then
            Exit Sub
        End If
        '選択枠以外であることを確認

        '入力された部屋番号を求める
        RoomMain.GetLayerAndGroup(e.RowIndex, iLayer, iGroup, iNodeIndex)

        '選択されているボタンをデータ数分のカウントで一部屋のデータを入力済みの判定用に使用
        Select Case Me.pEditMode
            Case 1 'タイプ設定
                'タイプ設定をおこなう
                RoomMain.SetTypeID(DataGridViewMain, SelectTypeIndex, iLayer, e.ColumnIndex - 3)
            ' Mode 2 targets a row counted from the group's first row. With e.RowIndex 10,
            ' iNodeIndex 1 and GetNodeCount 3, the row is 10 - 1 + 3 = 12. Rows of group -1 are
            ' skipped after the calculation.
            Case 2 '状態設定

                '状態設定を行う
                TempRow = e.RowIndex - iNodeIndex + RoomMain.GetNodeCount(iGroup)
                If iGroup <> -1 Then
                    RoomMain.StateClick(DataGridViewMain, e.ColumnIndex, TempRow, SelectTypeIndex)
                End If
            Case 3 '色設定
                'セルが空、それ以外の場合遷移

                If iGroup >= 1 Or RoomMain.GetTypeID(iLayer, e.ColumnIndex - 3) <= 0 Then
                    Exit Sub
                End If

                '選択されている色の色番号の取得
                Dim TempColorName As String
                TempColorName = RoomMain.GetColorName(SelectTypeIndex)

                ' For a group -1 row, the lookup is repeated two rows down and must land in group
                ' 0. The 2 taken from iNodeIndex makes the next line give (row + 2) - m + 2, the
                ' same target as a lookup made from that lower row.
                If iGroup = -1 Then
                    RoomMain.GetLayerAndGroup(e.RowIndex + 2, iLayer, iGroup, iNodeIndex)
                    If iGroup <> 0 Then
                        Exit Sub
                    End If
                    iNodeIndex = iNodeIndex - 2
                End If

                ' Targets index 2 of the group: a click on row 7 at index 0 writes to row 9.
                TempRow = e.RowIndex - iNodeIndex + 2

                ' The cell stores the colour name, and the back colour is taken from GetColor's
                ' OLE value for that name. An open editor is ended first, as in SetTypeID.
                DataGridViewMain.EndEdit()
                DataGridViewMain.Item(e.ColumnIndex, TempRow).Value = TempColorName
                '選択色指定を行う
                DataGridViewMain.Item(e.ColumnIndex, TempRow).Style.BackColor = ColorTranslator.FromOle(RoomMain.GetColor(TempColorName))

            ' Mode 4 writes the chosen node name into the row for the current node; rows with a
            ' negative group are left alone.
            Case 4 '工種表示モード

                If iGroup < 0 Then
                Else
                    ' Example: row 20 at index 3 with mNodeSetIndex 2 gives 20 - 3 + 2 + 1 = 20,
                    ' and in group 0 one row further, 21.
                    TempRow = e.RowIndex - iNodeIndex + mNodeSetIndex + 1

                    If iGroup = 0 And mNodeSetIndex > 0 Then
                        TempRow = TempRow + 1
                    End If

                    DataGridViewMain.EndEdit()
                    DataGridViewMain.Item(e.ColumnIndex, TempRow).Value = mNodeSetName(SelectTypeIndex)

                End If

        End Select


    End Sub

    ''' <summary>
    ''' ShowGoukei runs for every committed edit, whatever the edit mode, so the row's total follows
    ''' typed values.
    ''' </summary>
    Private Sub DataGridViewMain_CellEndEdit(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewMain.CellEndEdit

        '合計欄の表示
        RoomMain.ShowGoukei(DataGridViewMain, e.RowIndex)

        '色設定時のセルへと反映される色の表示
        Dim TempiLayer As Integer
        Dim TempiGroup As Integer
        Dim TempiIndex As Integer

        RoomMain.GetLayerAndGroup(DataGridViewMain.CurrentCell.RowIndex, TempiLayer, TempiGroup, TempiIndex)
        ' Only when the row's index in its group is 2 is the edited text treated as a colour name
        ' and painted as the cell's back colour.
        If TempiIndex = 2 Then
            DataGridViewMain.Item(e.ColumnIndex, e.RowIndex).Style.BackColor = ColorTranslator.FromOle(RoomMain.GetColor(DataGridViewMain.Item(e.ColumnIndex, e.RowIndex).Value))
        End If

    End Sub

    ''' <summary>
    ''' Delete empties the current cell only when it is editable, in a room column, and in a row
    ''' whose group is 0 or more. It then refreshes that row's total, as CellEndEdit would. Other
    ''' keys pass through.
    ''' </summary>
    Private Sub DataGridViewMain_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DataGridViewMain.KeyDown
        If e.KeyCode = Keys.Delete Then

            Dim TempiLayer As Integer
            Dim TempiIndex As Integer
            Dim TempiGroup As Integer

            '入力された部屋番号を求める
            RoomMain.GetLayerAndGroup(DataGridViewMain.CurrentCell.RowIndex, TempiLayer, TempiGroup, TempiIndex)

            If DataGridViewMain.Item(DataGridViewMain.CurrentCell.ColumnIndex, DataGridViewMain.CurrentCell.RowIndex).ReadOnly = False And DataGridViewMain.CurrentCell.ColumnIndex > 2 And TempiGroup >= 0 Then
                DataGridViewMain.Item(DataGridViewMain.CurrentCell.ColumnIndex, DataGridViewMain.CurrentCell.RowIndex).Value = ""
                RoomMain.ShowGoukei(DataGridViewMain, DataGridViewMain.CurrentCell.RowIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws a black line under every (NodeMax + 2)th row, shifted by DrawLine. Example: NodeMax 3
    ''' and DrawLine 1 give a period of 5 and a target remainder of 4, so rows 3, 8 and 13 get the
    ''' line.
    ''' </summary>
    Private Sub DataGridViewMain_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DataGridViewMain.RowPostPaint
        Dim dgv As DataGridView = CType(sender, DataGridView)

        If (e.RowIndex + 1) Mod (RoomMain.NodeMax + 2) = (RoomMain.NodeMax + 2 - RoomMain.DrawLine) Mod (RoomMain.NodeMax + 2) Then


            Dim p As Pen = Pens.Black

            Dim x1, y, x2 As Integer
            ' The line starts after the row headers when they are shown. It ends at the right edge
            ' of the visible columns, moved left by the horizontal scroll so it stays under the
            ' cells.
            x1 = CInt(IIf(dgv.RowHeadersVisible, dgv.RowHeadersWidth, 0))
            y = (e.RowBounds.Top + e.RowBounds.Height - 1)
            x2 = x1 + dgv.Columns.GetColumnsWidth(DataGridViewElementStates.Visible) - dgv.HorizontalScrollingOffset

            'セルの下の線描画
            e.Graphics.DrawLine(p, x1, y, x2, y)
        End If

    End Sub

    ''' <summary>
    ''' Saves through GetDataGridData, which reports success as a Boolean; on failure ENDFlag is
    ''' left as it is. A save after a cancelled close (ENDFlag 1) sets ENDFlag to 2, so the next
    ''' close skips the prompt.
    ''' </summary>
    Private Sub ButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSave.Click

        If Not RoomMain.GetDataGridData(DataGridViewMain) Then Exit Sub
        If ENDFlag = 1 Then
            ENDFlag = 2
        End If
    End Sub

    ''' <summary>
    ''' After a Yes, reloads the saved grid and re-syncs the nine check boxes from RoomMain.
    ''' TypeHide then writes the same flags back and updates the parts button.
    ''' </summary>
    Private Sub ButtonLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLoad.Click
        If MsgBox("保存されている状態に戻ります、よろしいですか？", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            RoomMain.SetDataGridData(DataGridViewMain, LayerCount, RoomCount)
            'タイプ表示設定を読込
            Dim tHides(8) As Boolean
            RoomMain.GetTypeHide(tHides)
            CheckBoxBui0.Checked = tHides(0)
            CheckBoxBui1.Checked = tHides(1)
            CheckBoxBui2.Checked = tHides(2)
            CheckBoxBui3.Checked = tHides(3)
            CheckBoxBui4.Checked = tHides(4)
            CheckBoxBui5.Checked = tHides(5)
            CheckBoxBui6.Checked = tHides(6)
            CheckBoxBui7.Checked = tHides(7)
            CheckBoxBui8.Checked = tHides(8)
            TypeHide()
            Me.DataGridViewMain.Refresh()
        End If
    End Sub

    Private Sub ButtonEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEnd.Click
        ' Only OK continues. The grid is saved and the cost CSV is written before ENDFlag is set
        ' to 2; a failed save leaves the window open.
        If MsgBox("設定を保存し、確定します。", 1, "確定確認") <> 1 Then
            Exit Sub
        End If
        If Not RoomMain.GetDataGridData(DataGridViewMain) Then Exit Sub
        RoomMain.CreateGenkaCSV(pFilePathBuzaiGenka)
        ENDFlag = 2
        Me.Close()
    End Sub

    ''' <summary>
    ''' Records the cell under any mouse button for the context-menu handlers, even outside the
    ''' cells, where the indexes are -1. A right click also moves the current cell, so the menu
    ''' actions and key handlers act on the right-clicked cell.
    ''' </summary>
    Private Sub DataGridViewMain_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridViewMain.MouseDown

        'マウスが押された位置のセルを調べる
        Dim hti As DataGridView.HitTestInfo = Me.DataGridViewMain.HitTest(e.X, e.Y)
        DataGridViewMain.SelectionMode = DataGridViewSelectionMode.CellSelect

        HitCellCol = hti.ColumnIndex
        HitCellRow = hti.RowIndex

        '範囲内か調べる
        If hti.RowIndex < 0 Or hti.ColumnIndex < 0 Then
            ' A negative column keeps HitCellCol below 3, so ContextMenuStripGrid_Opening cancels
            ' the menu.
            Return
        End If

        'クリックされた位置のマウスボタンが右か調べる
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.DataGridViewMain.CurrentCell = Me.DataGridViewMain.Rows(hti.RowIndex).Cells(hti.ColumnIndex)
        End If

    End Sub

    ''' <summary>
    ''' Opens the type dialog in mode 0 for the single room under the right click. The layer comes
    ''' from the row and the room index from the column minus 3. The selection made by SelectRoom is
    ''' cleared when the dialog closes.
    ''' </summary>
    Private Sub タイプ変更ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles タイプ変更ToolStripMenuItem.Click
        'タイプ変更メニュー
        Dim tHitLayer As Integer

        tHitLayer = RoomMain.GetLayer(HitCellRow)
        RoomMain.SelectRoom(DataGridViewMain, HitCellCol, HitCellRow)
        FormTypeChage.SetDefault(DataGridViewMain, 0, tHitLayer, HitCellCol - 3)
        FormTypeChage.ShowDialog(Me)
        DataGridViewMain.ClearSelection()
    End Sub

    ''' <summary>
    ''' Layer-wide variant: the selection starts at the first room column, and the dialog gets mode
    ''' 1 with the raw hit row instead of a layer number.
    ''' </summary>
    Private Sub 階層タイプ指定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 階層タイプ指定ToolStripMenuItem.Click
        DataGridViewMain.ClearSelection()
        RoomMain.SelectRoom(DataGridViewMain, 3, HitCellRow)
        FormTypeChage.SetDefault(DataGridViewMain, 1, HitCellRow, 0)
        FormTypeChage.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Captures the grid before the copy dialog, so the copy starts from what is on screen.
    ''' FormKai's mKaiCopy above 0 triggers LayerCopy; 0 or less does nothing.
    ''' </summary>
    Private Sub 階層タイプコピーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 階層タイプコピーToolStripMenuItem.Click

        Dim tKaiCopy As Integer
        'メニュー表示
        RoomMain.GetDGVData(Me.DataGridViewMain)

        Dim TempiLayer As Integer
        TempiLayer = RoomMain.GetLayer(HitCellRow)

        FormKai.SetDefault(RoomMain.GetLayerName(TempiLayer))
        FormKai.ShowDialog(Me)
        tKaiCopy = FormKai.mKaiCopy
        FormKai.Close()
        If tKaiCopy > 0 Then
            RoomMain.LayerCopy(DataGridViewMain, TempiLayer, tKaiCopy)
        End If

    End Sub

    ''' <summary>
    ''' Has an event-handler signature but no Handles clause. The state is identified by the
    ''' sender's ToString text and applied to the right-clicked cell through StateClick.
    ''' </summary>
    Public Sub StateLevel(sender As Object, ByVal e As System.EventArgs)

        Dim TempStateName As String
        TempStateName = sender.ToString
        RoomMain.StateClick(DataGridViewMain, HitCellCol, HitCellRow, TempStateName)

    End Sub

    ''' <summary>
    ''' Suppresses the grid menu over the three fixed columns and outside the cells.
    ''' </summary>
    Private Sub ContextMenuStripGrid_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripGrid.Opening
        If HitCellCol < 3 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Captures the grid before the type editor. Afterwards the check boxes, palette, grid and
    ''' group reference are all refreshed from RoomMain, so the screen reflects what RoomMain holds
    ''' after the dialog.
    ''' </summary>
    Private Sub ButtonTypeCreate_Click(sender As System.Object, e As System.EventArgs) Handles ButtonTypeCreate.Click
        RoomMain.GetDGVData(Me.DataGridViewMain)

        FormTypeCreate.ShowDialog(Me)

        'タイプ表示設定を読込
        Dim tHides(8) As Boolean
        RoomMain.GetTypeHide(tHides)
        CheckBoxBui0.Checked = tHides(0)
        CheckBoxBui1.Checked = tHides(1)
        CheckBoxBui2.Checked = tHides(2)
        CheckBoxBui3.Checked = tHides(3)
        CheckBoxBui4.Checked = tHides(4)
        CheckBoxBui5.Checked = tHides(5)
        CheckBoxBui6.Checked = tHides(6)
        CheckBoxBui7.Checked = tHides(7)
        CheckBoxBui8.Checked = tHides(8)


        TypeButtonsCreate(0)
        RoomMain.ShowALL(Me.DataGridViewMain)
        RoomMain.ReGroupReference()

    End Sub

    ''' <summary>
    ''' Disposing after the modal dialog makes the next access to the default FormBuzai instance
    ''' create a fresh form.
    ''' </summary>
    Private Sub ButtonBuzai_Click(sender As System.Object, e As System.EventArgs) Handles ButtonBuzai.Click

        FormBuzai.ShowDialog(Me)
        FormBuzai.Dispose()

    End Sub

    Private Sub ButtonColor_Click(sender As System.Object, e As System.EventArgs) Handles ButtonColor.Click
        If pEditMode = 3 Then
            ' The grid is captured before the dialog, so edits survive the redraw; colours are
            ' reloaded only on OK. The buttons and grid are redrawn either way.
            RoomMain.GetDGVData(Me.DataGridViewMain)
            If FormColor.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                RoomMain.LoadColor()
            End If
            TypeButtonsCreate(0)
            RoomMain.ShowALL(Me.DataGridViewMain)
        End If
        ' In node modes, the node's .opt file is created empty if absent and opened in Notepad.
        ' The path is built from the combo text before the combo is reset to plain editing, which
        ' also triggers a palette rebuild. Edited names are read again the next time that node
        ' mode is selected.
        If pEditMode > 3 Then
            '工種設定ボタン編集
            If System.IO.File.Exists(Application.StartupPath & "\" & ComboBoxEditMode.Text & ".opt") = False Then
                Using sw As System.IO.FileStream = System.IO.File.Create(Application.StartupPath & "\" & ComboBoxEditMode.Text & ".opt")
                End Using
            End If
            Process.Start("notepad.exe", """" & Application.StartupPath & "\" & ComboBoxEditMode.Text & ".opt" & """")
            ComboBoxEditMode.SelectedIndex = 0

        End If
    End Sub

    ''' <summary>
    ''' Rejects an empty value only in rows whose group is negative: it shows an error on the row,
    ''' cancels the edit and keeps focus in the cell. Rows of other groups, unchanged cells and the
    ''' new row pass without checks.
    ''' </summary>
    Private Sub DataGridViewMain_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles DataGridViewMain.CellValidating

        Dim dgv As DataGridView = CType(sender, DataGridView)

        Dim iLayer As Integer
        Dim iGroup As Integer        'Namdが所持しているデータの番号
        Dim iNodeID As Integer       '所持している機能の番号(-1の時旧部屋情報)


        ' 入力された値を調べるセルが新規行のものでないことを確認する
        If e.RowIndex <> dgv.NewRowIndex Then
            ' セルが変更されており、コミットされていないことを確認する
            ' Mono never sets IsCurrentCellDirty, so a changed value in the editor counts as well.
            If dgv.IsCurrentCellDirty OrElse (dgv.IsCurrentCellInEditMode AndAlso CStr(e.FormattedValue) <> CStr(dgv.Item(e.ColumnIndex, e.RowIndex).FormattedValue)) Then

                '入力された部屋番号を求める
                RoomMain.GetLayerAndGroup(e.RowIndex, iLayer, iGroup, iNodeID)

                If iGroup < 0 AndAlso e.FormattedValue.ToString = "" Then
                    'iGroup が未設定である場合処理を中断
                    dgv.Rows(e.RowIndex).ErrorText = "値が入力されていません。"
                    '入力された変換を取り消す
                    dgv.CancelEdit()
                    e.Cancel = True
                End If
            Else
                Exit Sub
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clears any error text left by CellValidating once the cell passes.
    ''' </summary>
    Private Sub DataGridViewMain_CellValidated(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridViewMain.CellValidated
        Dim dgv As DataGridView = CType(sender, DataGridView)
        dgv.Rows(e.RowIndex).ErrorText = Nothing
    End Sub

    ''' <summary>
    ''' The same editing control is reused between cells, so the KeyPress handler is removed before
    ''' being added, which keeps exactly one attached.
    ''' </summary>
    Private Sub DataGridViewMain_EditingControlShowing(ByVal sender As Object, _
     ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) _
     Handles DataGridViewMain.EditingControlShowing

        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then

            Dim tb As DataGridViewTextBoxEditingControl = _
                CType(e.Control, DataGridViewTextBoxEditingControl)

            'KeyPressイベントハンドラを削除してから追加する
            RemoveHandler tb.KeyPress, AddressOf dataGridViewTextBox_KeyPress
            AddHandler tb.KeyPress, AddressOf dataGridViewTextBox_KeyPress

        End If

    End Sub

    ''' <summary>
    ''' Blocks typed commas in grid cells; sbCreateNodeName likewise strips commas from node names
    ''' read from .opt files.
    ''' </summary>
    Private Sub dataGridViewTextBox_KeyPress(ByVal sender As Object, _
        ByVal e As System.Windows.Forms.KeyPressEventArgs)

        If e.KeyChar = ","c Then
            'コンマが入力された時は無効にする
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Copies the nine check boxes into RoomMain via SetTypeHide and enables the parts button when
    ''' at least one is checked. CheckBoxBuiNameSet always unchecks hidden boxes, so they add
    ''' nothing here.
    ''' </summary>
    Private Sub TypeHide()
        Dim tHides(8) As Boolean

        tHides(0) = CheckBoxBui0.Checked
        tHides(1) = CheckBoxBui1.Checked
        tHides(2) = CheckBoxBui2.Checked
        tHides(3) = CheckBoxBui3.Checked
        tHides(4) = CheckBoxBui4.Checked
        tHides(5) = CheckBoxBui5.Checked
        tHides(6) = CheckBoxBui6.Checked
        tHides(7) = CheckBoxBui7.Checked
        tHides(8) = CheckBoxBui8.Checked
        'ユーザー設定を反映
        RoomMain.SetTypeHide(tHides)

        ButtonBuzai.Enabled = False
        For tBuiCount As Integer = 0 To 8
            '部材設定ボタンの表示設定を読込
            If tHides(tBuiCount) = True Then
                ButtonBuzai.Enabled = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Captures the grid before TypeHide and ShowALL redraw it, so values typed since the last
    ''' capture are kept.
    ''' </summary>
    Private Sub ButtonTypeHide_Click(sender As System.Object, e As System.EventArgs) Handles ButtonTypeHide.Click


        RoomMain.GetDGVData(Me.DataGridViewMain)
        TypeHide()
        RoomMain.ShowALL(Me.DataGridViewMain)
        TypeButtonsCreate(0)

    End Sub

    ''' <summary>
    ''' All nine boxes share this handler. A click applies at once, in the same capture, apply and
    ''' redraw order as ButtonTypeHide.
    ''' </summary>
    Private Sub CheckBoxBui_Click(sender As System.Object, e As System.EventArgs) Handles CheckBoxBui2.Click, CheckBoxBui1.Click, CheckBoxBui0.Click, CheckBoxBui3.Click, CheckBoxBui4.Click, CheckBoxBui5.Click, CheckBoxBui6.Click, CheckBoxBui7.Click, CheckBoxBui8.Click
        RoomMain.GetDGVData(Me.DataGridViewMain)
        TypeHide()
        RoomMain.ShowALL(Me.DataGridViewMain)
        TypeButtonsCreate(0)
    End Sub

    ''' <summary>
    ''' Rebuilds the palette for the current pEditMode. tPageNext 1 goes to the next page and -1 to
    ''' the previous. 0 keeps the page, wrapped to the new page count.
    ''' </summary>
    Private Sub TypeButtonsCreate(ByVal tPageNext As Integer)
        Dim tIndex As Integer           '削除するボタンの番号

        Dim tCurrentCount As Integer    'タイプ、状態、工種の配置カウント
        Dim tWidth As Integer = 100
        Dim tHeight As Integer          '横幅高さ

        Dim i As Integer                '行カウント
        Dim j As Integer                '列カウント
        Dim tPageTop As Integer         'ページ先頭の番号を所持

        Dim tTypeList(,) As String
        Dim tPageMax As Integer
        Dim tListMax As Integer
        Dim tRowCount As Integer
        Dim tColumnCount As Integer

        ' The old buttons are removed and disposed using the previous ButtonCount, before it is
        ' recalculated for the new layout.
        For tIndex = 0 To ButtonCount - 1
            PanelLeft.Controls.Remove(mButtons(tIndex))
            mButtons(tIndex).Dispose()
        Next

        ' Mode 0 sets ButtonCount to 0, so the next rebuild removes nothing.
        If pEditMode = 0 Then
            ButtonCount = 0
            LabelPage.Visible = False
            ButtonPage.Visible = False
            ButtonPageMae.Visible = False
            Exit Sub
        Else
            LabelPage.Visible = True
            ButtonPage.Visible = True
            ButtonPageMae.Visible = True
        End If
        Select Case pEditMode
            Case 1 'タイプ
                tHeight = 75
            Case 2 '状態
                tHeight = 50
            Case 3 '色
                tHeight = 30
            Case 4 '工種
                tHeight = 30
        End Select

        ' Columns fit 100-pixel buttons with 5-pixel gaps, and rows start 72 pixels down. Example:
        ' a 215 by 400 panel in type mode gives Int(215 / 105) = 2 columns and Int(328 / 80) = 4
        ' rows, so 8 buttons per page.
        tColumnCount = Int(PanelLeft.Width / (tWidth + 5))   '行(一行に配置できるボタン数)
        tRowCount = Int((PanelLeft.Height - 72) / (tHeight + 5)) '列(一列に配置できるボタン数)
        ' At least one column and one row is kept, so ButtonCount is never 0 and the page division
        ' below never divides by 0.
        If tColumnCount <= 0 Then
            tColumnCount = 1
        End If
        If tRowCount <= 0 Then
            tRowCount = 1
        End If

        ButtonCount = tColumnCount * tRowCount  '一ページに表示できる数 

        ReDim tTypeList(0, 0)

        Select Case pEditMode
            Case 1 'タイプ
                ' Types and colours count one more than their getters return. In type mode,
                ' position 0 becomes the 'タイプなし' button.
                tListMax = RoomMain.GetTypeCombo(tTypeList) + 1
            Case 2 '状態
                tListMax = RoomMain.GetStateCount()
            Case 3 '色
                tListMax = RoomMain.GetColorCount() + 1
            Case 4 '工種
                tListMax = Me.mNodeSetMax
        End Select

        ' With nothing to show, ButtonCount is set to 0 so the next rebuild removes nothing, and
        ' the selection frame is hidden. The buttons removed above are not replaced.
        If tListMax = 0 Then
            ButtonCount = 0
            LabelShape1.Visible = False
            LabelShape2.Visible = False
            LabelShape3.Visible = False
            LabelShape4.Visible = False
            Exit Sub
        Else
            LabelShape1.Visible = True
            LabelShape2.Visible = True
            LabelShape3.Visible = True
            LabelShape4.Visible = True
        End If

        '最大ページ数を決定
        tPageMax = Int(tListMax / ButtonCount)
        If tListMax Mod ButtonCount > 0 Then
            tPageMax = tPageMax + 1
        End If


        'ページ切り替え動作をおこなう
        If tPageNext = 1 Then
            '次へを押す
            PageCount = (PageCount + 1) Mod tPageMax
        ElseIf tPageNext = -1 Then
            '前へを押す
            If PageCount > 0 Then
                PageCount = PageCount - 1
            Else
                PageCount = tPageMax - 1
            End If
        Else
            PageCount = PageCount Mod tPageMax
        End If

        ' With 3 pages, next from page 2 wraps to 0 and previous from page 0 wraps to 2. tPageTop
        ' is the list index of this page's first button, and the label shows the page one-based,
        ' such as '2/3'.
        tPageTop = PageCount * ButtonCount

        LabelPage.Text = PageCount + 1 & "/" & tPageMax

        ' The paging buttons are disabled when everything fits on one page.
        If tPageMax = 1 Then
            ButtonPage.Enabled = False
            ButtonPageMae.Enabled = False

        Else
            ButtonPage.Enabled = True
            ButtonPageMae.Enabled = True
        End If

        ' Rebuilding resets the selection to the page's first entry. In type mode that is the type
        ' number in column 0 of the list, which need not equal the position; in the other modes it
        ' is the position itself.
        If pEditMode = 1 Then
            'タイプ情報は任意の番号が義務付けられている為
            SelectTypeIndex = CInt(tTypeList(tPageTop, 0))
        Else
            SelectTypeIndex = tPageTop
        End If

        ' Every slot is reassigned below, so the preserved contents are replaced. The length now
        ' matches ButtonCount for the next removal loop.
        ReDim Preserve mButtons(ButtonCount - 1)

        ' Layout is suspended while the buttons are created, and they are added in one AddRange.
        Me.PanelLeft.SuspendLayout()


        ''工種情報を保持したボタンの台帳を生成
        For i = 1 To tRowCount
            For j = 1 To tColumnCount

                ' Slot number in reading order: with 2 columns, row 3 and column 2 give (3 - 1) ×
                ' 2 + 2 - 1 = 5.
                tCurrentCount = (i - 1) * tColumnCount + j - 1    'コントロールの場所を判定する為のカウントを生成

                ' Slots past the end of the list get hidden buttons, so the array holds no Nothing
                ' when it is added to the panel.
                If tListMax - 1 < tPageTop + tCurrentCount Then
                    'データが無い場合
                    mButtons(tCurrentCount) = New System.Windows.Forms.Button
                    '名前をボタン#にセット、位置決定、大きさ決定

                    mButtons(tCurrentCount).Name = "Button" & (tCurrentCount + 1).ToString
                    mButtons(tCurrentCount).Visible = False

                Else
                    'データがあるとき
                    mButtons(tCurrentCount) = New System.Windows.Forms.Button
                    '名前をボタン#にセット、位置決定、大きさ決定

                    mButtons(tCurrentCount).Name = "Button" & (tCurrentCount + 1).ToString

                    Select Case pEditMode
                        Case 1
                            'テキスト生成
                            If tPageTop + tCurrentCount = 0 Then
                                mButtons(tCurrentCount).Text = "タイプなし"
                                mButtons(tCurrentCount).Tag = 0
                            Else
                                '上段タイプNO<ー>下段タイプ情報内容フラグ
                                mButtons(tCurrentCount).Tag = tTypeList(tPageTop + tCurrentCount, 0)
                                mButtons(tCurrentCount).Text = tTypeList(tPageTop + tCurrentCount, 1) & vbCrLf & vbCrLf & RoomMain.GetTypeData(CInt(tTypeList(tPageTop + tCurrentCount, 0)), 0, 1)

                            End If
                            mButtons(tCurrentCount).BackColor = Color.White
                        Case 2
                            'テキスト生成
                            Select Case tPageTop + tCurrentCount
                                Case 0
                                    '"未着手"
                                    mButtons(tCurrentCount).Text = "未着手"
                                    mButtons(tCurrentCount).BackColor = ColorTranslator.FromOle(RGB(&HFF, &HFF, &HFF))
                                Case 1
                                    '"材料手配済み"
                                    mButtons(tCurrentCount).Text = "材料手配済み"
                                    mButtons(tCurrentCount).BackColor = ColorTranslator.FromOle(RGB(&HB0, &HE0, &HE6))
                                Case 2
                                    '"納材確認"
                                    mButtons(tCurrentCount).Text = "納材確認"
                                    mButtons(tCurrentCount).BackColor = ColorTranslator.FromOle(RGB(&H98, &HFB, &H98))
                                Case 3
                                    '"施工中"
                                    mButtons(tCurrentCount).Text = "施工中"
                                    mButtons(tCurrentCount).BackColor = ColorTranslator.FromOle(RGB(&HFF, &HFA, &HCD))
                                Case 4
                                    '"施工完了"
                                    mButtons(tCurrentCount).Text = "施工完了"
                                    mButtons(tCurrentCount).BackColor = ColorTranslator.FromOle(RGB(&HD3, &HD3, &HD3))
                                Case 5
                                    '"検査完了"
                                    mButtons(tCurrentCount).Text = "検査完了"
                                    mButtons(tCurrentCount).BackColor = ColorTranslator.FromOle(RGB(&HFF, &HDE, &HAD))
                            End Select
                            ' State text and colour come from RoomMain by index, and the Tag is
                            ' that same index.
                            mButtons(tCurrentCount).Text = RoomMain.GetStateMenuName(tPageTop + tCurrentCount)
                            mButtons(tCurrentCount).BackColor = ColorTranslator.FromOle(RoomMain.GetStateColor(tPageTop + tCurrentCount))
                            mButtons(tCurrentCount).Tag = tPageTop + tCurrentCount
                        Case 3
                            '色表示
                            mButtons(tCurrentCount).Text = RoomMain.GetColorName(tPageTop + tCurrentCount)
                            ' Colour buttons show the colour name and are painted with the OLE
                            ' colour that RoomMain gives for that name.
                            mButtons(tCurrentCount).BackColor = ColorTranslator.FromOle(RoomMain.GetColor(RoomMain.GetColorName(tPageTop + tCurrentCount)))
                            mButtons(tCurrentCount).Tag = tPageTop + tCurrentCount

                        ' Node buttons use the names read by sbCreateNodeName. The Tag is the
                        ' index into mNodeSetName that CellClick writes to the grid.
                        Case 4
                            '工種選択
                            mButtons(tCurrentCount).Text = mNodeSetName(tPageTop + tCurrentCount)
                            mButtons(tCurrentCount).BackColor = ColorTranslator.FromOle(RGB(&HFF, &HFF, &HFF))
                            mButtons(tCurrentCount).Tag = tPageTop + tCurrentCount

                    End Select

                    mButtons(tCurrentCount).Size = New System.Drawing.Size(tWidth, tHeight)

                    ' Example: with tHeight 75, column 2 of row 3 is placed at x = 1 × 105 + 5 =
                    ' 110 and y = 2 × 80 + 72 = 232.
                    mButtons(tCurrentCount).Location = New System.Drawing.Point((j - 1) * (tWidth + 5) + 5, (i - 1) * (tHeight + 5) + 72)
                    mButtons(tCurrentCount).TextAlign = ContentAlignment.MiddleCenter
                    mButtons(tCurrentCount).Visible = True
                    ' Only buttons with data get the click handler.
                    AddHandler mButtons(tCurrentCount).Click, AddressOf SelectButton_Click

                End If

            Next
        Next

        '選択されているシェイプに関する設定
        LabelShape1.Left = mButtons(0).Left - 1
        ' The four labels form a frame around the first button, which is the initial selection:
        ' left edge, top edge, right edge and bottom edge, in that order. Their sizes are set here
        ' from that button, and SelectButton_Click only moves them.
        LabelShape1.Top = mButtons(0).Top - 1
        LabelShape1.Height = mButtons(0).Height


        LabelShape2.Left = mButtons(0).Left - 1
        LabelShape2.Top = mButtons(0).Top - 1
        LabelShape2.Width = mButtons(0).Width + 2

        LabelShape3.Left = mButtons(0).Left + mButtons(0).Width - 3
        LabelShape3.Top = mButtons(0).Top + 2
        LabelShape3.Height = mButtons(0).Height - 1

        LabelShape4.Left = mButtons(0).Left - 1
        LabelShape4.Top = mButtons(0).Top + mButtons(0).Height - 3
        LabelShape4.Width = mButtons(0).Width + 2

        ' The hidden placeholders are added too, so the panel holds every slot that the next
        ' rebuild removes.
        Me.PanelLeft.Controls.AddRange(mButtons)

        ' ResumeLayout(False) does not force an immediate layout pass.
        Me.PanelLeft.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Stores the clicked button's Tag as the selection and moves the four frame labels to that
    ''' button. Sizes are not changed because every button on the palette has the same size.
    ''' </summary>
    Private Sub SelectButton_Click(sender As System.Object, e As System.EventArgs)
        Dim tButton As Button = CType(sender, Button)
        Me.SelectTypeIndex = CInt(tButton.Tag)

        LabelShape1.Left = tButton.Left - 1
        LabelShape1.Top = tButton.Top - 1

        LabelShape2.Left = tButton.Left - 1
        LabelShape2.Top = tButton.Top - 1

        LabelShape3.Left = tButton.Left + tButton.Width - 3
        LabelShape3.Top = tButton.Top + 2

        LabelShape4.Left = tButton.Left - 1
        LabelShape4.Top = tButton.Top + tButton.Height - 3

        PanelLeft.Refresh()
    End Sub

    ''' <summary>
    ''' Snaps the splitter to whole button columns of 105 pixels plus a 10-pixel margin, rounding up
    ''' when more than 50 pixels of a further column are shown. Example: 260 gives 2 columns with 50
    ''' left, so 220; 270 leaves 60, so 3 columns and 325. A snapped value maps to itself, so
    ''' running this again does not move the splitter.
    ''' </summary>
    Private Sub SplitContainer_SplitterMoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles SplitContainer.SplitterMoved
        'スプリットコンテナの移動
        If Me.Visible = False Then
            Exit Sub
        End If

        Dim tColumns As Integer
        Dim tRemainder As Integer


        tColumns = Int(SplitContainer.SplitterDistance / 105)
        tRemainder = SplitContainer.SplitterDistance - tColumns * 105
        '新しい数値で行/列を再設定　50を超えたら次の数へ増加
        If tRemainder > 50 Then
            tColumns = tColumns + 1
        End If
        ' At least one column is kept, so the splitter never goes below 115.
        If tColumns = 0 Then
            tColumns = 1
        End If
        SplitContainer.SplitterDistance = (tColumns * 105) + 10
        ' The palette is rebuilt only when a palette mode is active.
        If pEditMode > 0 Then
            TypeButtonsCreate(0)
        End If

    End Sub

    ''' <summary>
    ''' Panel size decides the columns and rows, so the palette is rebuilt on every form resize in
    ''' palette modes.
    ''' </summary>
    Private Sub FormMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        '画面倍率の変化に対応
        If pEditMode > 0 Then
            TypeButtonsCreate(0)
        End If
    End Sub

    ''' <summary>
    ''' Next and previous pass 1 and -1, and TypeButtonsCreate wraps at both ends.
    ''' </summary>
    Private Sub ButtonPage_Click(sender As Object, e As EventArgs) Handles ButtonPage.Click
        TypeButtonsCreate(1)
    End Sub

    Private Sub ButtonPageMae_Click(sender As Object, e As EventArgs) Handles ButtonPageMae.Click
        TypeButtonsCreate(-1)
    End Sub

    ''' <summary>
    ''' Maps the combo text to pEditMode. Any text not matched, such as a node name, gives mode 4
    ''' and loads that node's names through sbCreateNodeName.
    ''' </summary>
    Private Sub ComboBoxEditMode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxEditMode.SelectedIndexChanged

        Select Case ComboBoxEditMode.Text
            Case "編集"
                Me.pEditMode = 0
            Case "タイプ設定"
                Me.pEditMode = 1
            Case "状況設定"
                Me.pEditMode = 2
            Case "色設定"
                If pColorUseFlag = True Then
                    Me.pEditMode = 3
                Else
                    Me.pEditMode = 4
                End If
            Case Else
                '工種割り当て



                Me.pEditMode = 4
                'カスタムボタン内容追加
                Call sbCreateNodeName()

        End Select

        ' The selection frame is shown in every palette mode; TypeButtonsCreate may hide it again
        ' when the list is empty.
        If pEditMode = 0 Then
            LabelShape1.Visible = False
            LabelShape2.Visible = False
            LabelShape3.Visible = False
            LabelShape4.Visible = False
        Else
            LabelShape1.Visible = True
            LabelShape2.Visible = True
            LabelShape3.Visible = True
            LabelShape4.Visible = True
        End If
        TypeButtonsCreate(0)

    End Sub

    ''' <summary>
    ''' Reads the node names for the current combo entry from '&lt;name&gt;.opt' in the startup
    ''' folder. The file is read as Shift_JIS text, one name per line with commas removed, up to 100
    ''' names. It then finds the node's position among RoomMain's node names.
    ''' </summary>
    Private Sub sbCreateNodeName()
        Dim tModeNode As String

        Dim tFilePath As String

        tModeNode = ComboBoxEditMode.Text
        tFilePath = Application.StartupPath & "\" & tModeNode & ".opt"

        ' mNodeSetMax starts at 0, so a missing file gives an empty palette.
        mNodeSetMax = 0

        Dim TempFile As IO.StreamReader
        If System.IO.File.Exists(tFilePath) Then

            TempFile = New IO.StreamReader(tFilePath, System.Text.Encoding.GetEncoding("shift_jis"))
            ' The array has 101 slots (0 to 100), but reading stops at 100 names.
            ReDim mNodeSetName(100)
            Do While TempFile.Peek() > -1 '読み込む文字が存在しなくなるまで繰り返す
                Dim TempLine As String
                TempLine = TempFile.ReadLine
                mNodeSetName(mNodeSetMax) = TempLine.Replace(",", "")
                mNodeSetMax = mNodeSetMax + 1
                '使用端末の処理能力を超える様な　エリアには格納しない
                If Me.mNodeSetMax = 100 Then
                    Exit Do
                End If
            Loop

            TempFile.Close()

        End If


        Dim tNode() As String
        Dim tNodeMax As Integer

        ReDim tNode(0)
        RoomMain.psbGetNode(tNodeMax, tNode)


        ' The last matching name wins; without a match, mNodeSetIndex keeps its earlier value.
        For i As Integer = 0 To tNodeMax - 1
            If tNode(i) = tModeNode Then
                mNodeSetIndex = i
            End If
        Next


    End Sub

    ''' <summary>
    ''' Uses a fresh dialog instance with this form as owner and captures the grid first. On OK it
    ''' refreshes the check box labels before TypeHide, so renamed or blanked parts reach RoomMain
    ''' before the redraw.
    ''' </summary>
    Private Sub ButtonGroupNameChange_Click(sender As Object, e As EventArgs) Handles ButtonGroupNameChange.Click
        Dim FormGroupName As New FormGroupName
        FormGroupName.Owner = Me
        RoomMain.GetDGVData(Me.DataGridViewMain)


        If FormGroupName.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            CheckBoxBuiNameSet()

            TypeHide()
            RoomMain.ShowALL(Me.DataGridViewMain)
        End If
        FormGroupName.Dispose()

    End Sub

    ''' <summary>
    ''' Shows one check box per named part from RoomMain.GetBuiName(0) to (8). An empty name hides
    ''' the box and unchecks it, so TypeHide never sends a hidden part as checked.
    ''' </summary>
    Private Sub CheckBoxBuiNameSet()
        Dim tName As String
        tName = RoomMain.GetBuiName(0)
        If tName = "" Then
            CheckBoxBui0.Checked = False
            CheckBoxBui0.Visible = False
        Else
            CheckBoxBui0.Visible = True
            CheckBoxBui0.Text = tName
        End If

        tName = RoomMain.GetBuiName(1)
        If tName = "" Then
            CheckBoxBui1.Checked = False
            CheckBoxBui1.Visible = False
        Else
            CheckBoxBui1.Visible = True
            CheckBoxBui1.Text = tName
        End If

        tName = RoomMain.GetBuiName(2)
        If tName = "" Then
            CheckBoxBui2.Checked = False
            CheckBoxBui2.Visible = False
        Else
            CheckBoxBui2.Visible = True
            CheckBoxBui2.Text = tName
        End If
        tName = RoomMain.GetBuiName(3)
        If tName = "" Then
            CheckBoxBui3.Checked = False
            CheckBoxBui3.Visible = False
        Else
            CheckBoxBui3.Visible = True
            CheckBoxBui3.Text = tName
        End If

        tName = RoomMain.GetBuiName(4)
        If tName = "" Then
            CheckBoxBui4.Checked = False
            CheckBoxBui4.Visible = False
        Else
            CheckBoxBui4.Visible = True
            CheckBoxBui4.Text = tName
        End If

        tName = RoomMain.GetBuiName(5)
        If tName = "" Then
            CheckBoxBui5.Checked = False
            CheckBoxBui5.Visible = False
        Else
            CheckBoxBui5.Visible = True
            CheckBoxBui5.Text = tName
        End If

        tName = RoomMain.GetBuiName(6)
        If tName = "" Then
            CheckBoxBui6.Checked = False
            CheckBoxBui6.Visible = False
        Else
            CheckBoxBui6.Visible = True
            CheckBoxBui6.Text = tName
        End If

        tName = RoomMain.GetBuiName(7)
        If tName = "" Then
            CheckBoxBui7.Checked = False
            CheckBoxBui7.Visible = False
        Else
            CheckBoxBui7.Visible = True
            CheckBoxBui7.Text = tName
        End If

        tName = RoomMain.GetBuiName(8)
        If tName = "" Then
            CheckBoxBui8.Checked = False
            CheckBoxBui8.Visible = False
        Else
            CheckBoxBui8.Visible = True
            CheckBoxBui8.Text = tName
        End If

    End Sub

    ''' <summary>
    ''' The right-move item passes -1 and the left-move item passes 1 as MoveRoom's second argument.
    ''' The layer comes from the right-clicked row and the room index from its column minus 3.
    ''' </summary>
    Private Sub 右へ移動ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 右へ移動ToolStripMenuItem.Click
        '部屋移動メニュー
        Dim tHitLayer As Integer

        tHitLayer = RoomMain.GetLayer(HitCellRow)
        RoomMain.MoveRoom(DataGridViewMain, -1, tHitLayer, HitCellCol - 3)

    End Sub

    Private Sub 左へ移動ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles 左へ移動ToolStripMenuItem.Click
        '部屋移動メニュー
        Dim tHitLayer As Integer

        tHitLayer = RoomMain.GetLayer(HitCellRow)
        RoomMain.MoveRoom(DataGridViewMain, 1, tHitLayer, HitCellCol - 3)

    End Sub

End Class
