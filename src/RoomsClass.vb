''' <summary>
''' Keeps layers of rooms, their groups, room types and Buzai lines in memory, draws them into a
''' DataGridView, reads edits back, and saves and loads them as Shift-JIS comma-separated files.
''' Each layer takes a block of NodeMax + 2 grid rows: a name row, a type row, then every group's
''' node rows and one state row, with layer 0 at the bottom. Group definitions must be set before
''' CreateALL or ReCreateALL size the rooms and before ShowALL draws them, since StartRow and all
''' row arithmetic come from NodeMax. Room TypeIDs and states live only in memory, while names and
''' node values come back through GetDGVData.
''' </summary>
Public Class RoomsClass
    Implements IDisposable

    Private Structure LayerType '階層
        Dim Name As String
        ''' <summary>
        ''' Sized with one spare slot by ReDim (LayerRoomCount); only 0 to LayerRoomCount - 1 are
        ''' used.
        ''' </summary>
        Dim Rooms() As RoomType
        ''' <summary>
        ''' First grid row of this layer's block. CreateALL and ReCreateALL put layer 0 in the last
        ''' block, so with 3 layers and NodeMax 37 the blocks of layers 0, 1 and 2 start at rows 78,
        ''' 39 and 0.
        ''' </summary>
        Dim StartRow As Integer
    End Structure
    Private Structure RoomType
        Dim Index As Integer
        ''' <summary>
        ''' 0 means no type: the room is drawn grey, its state is reset to 0 and it is left out of
        ''' counts and percentages. GetTypeName looks other values up by TypeID, but SetTypeID and
        ''' SetKaiBuzai take them as position + 1, so a type's TypeID has to equal its position + 1.
        ''' </summary>
        Dim TypeID As Integer '部屋タイプ
        Dim Name As String '部屋名称
        ''' <summary>
        ''' One entry per group, by group position, with one spare slot; filled by CreateALL.
        ''' </summary>
        Dim Main() As GroupMainType
        Dim EnabledFlag As Boolean
    End Structure

    Private Structure GroupMainType '部材区分
        ''' <summary>
        ''' Index into StateMain, where StateCount - 1 is the completed level. It is never read back
        ''' from the grid; StateClick and the loaders set it in memory.
        ''' </summary>
        Dim StateLevel As Integer
        Dim GroupID As Integer
        ''' <summary>
        ''' One text per node of the group, indexed by node position and sized to NodeCount + 1.
        ''' </summary>
        Dim Value() As String
    End Structure
    Private Structure GroupType
        Dim GroupID As Integer
        Dim Name As String
        ''' <summary>
        ''' Held as text; every loop bound and sum that uses it relies on implicit conversion to a
        ''' number, with CDbl written out in a few places.
        ''' </summary>
        Dim NodeCount As String
        ''' <summary>
        ''' Labels of the group's node rows. In the layouts LoadGroup and psbCreateNode build, index
        ''' 0 is the unit label, group 0's index 2 is the カラー row, and the last is 完了日, which
        ''' SetTypeID, StateClick and HideTypeCreate treat specially.
        ''' </summary>
        Dim NodeName() As String
        ''' <summary>
        ''' False hides the group's rows in the layer grid, its node columns in the type grid and
        ''' its lines in SetTypeBuzai. LoadGroup and TypeFileLoad load a blank group name as False.
        ''' </summary>
        Dim VisibleFlag As Boolean
    End Structure
    Private LayerCount As Integer
    ''' <summary>
    ''' Every layer holds this many rooms; the room columns of the grid start at column 3.
    ''' </summary>
    Private LayerRoomCount As Integer
    Private LayerMain() As LayerType
    Private GroupCount As Integer
    Private GroupMain() As GroupType
    ''' <summary>
    ''' Indexed (group, reference column 0 to 4, type). TypeFileSave, TypeFileLoad and the reference
    ''' grid methods address types from 1 to TypeCount.
    ''' </summary>
    Private GroupReference(,,) As String
    ''' <summary>
    ''' Five column headings per group, paired with GroupReference.
    ''' </summary>
    Private GroupReferenceName(,) As String

    ''' <summary>
    ''' Sum of NodeCount + 1 over all groups, which counts every node row and one state row per
    ''' group. A layer block is NodeMax + 2 rows; the LoadGroup defaults give (4 + 1) + 8 × (3 + 1)
    ''' = 37, so 39-row blocks.
    ''' </summary>
    Public NodeMax As Integer
    Public DrawLine As Integer

    ''' <summary>
    ''' 0-based position of the group that the reference and name grids edit. SetGroupID sets it
    ''' from a 1-based number, and GetBuiName(-1) reads it.
    ''' </summary>
    Private GroupID As Integer '選択部分

    '状況
    Private Structure StateType
        Dim Name As String
        Dim MenuName As String
        ''' <summary>
        ''' Equals the entry's index in StateMain, as LoadState fills it.
        ''' </summary>
        Dim Level As Integer
        ''' <summary>
        ''' RGB value used as an OLE colour and passed through ColorTranslator.FromOle when drawn.
        ''' </summary>
        Dim Color As Integer
    End Structure
    Private StateCount As Integer
    Private StateMain() As StateType

    Private Structure TypeBuzaiType

        ''' <summary>
        ''' 1-based group position; SetTypeBuzai, TypeBuzaiPlus and CreateGenkaCSV map it to group
        ''' BuiID - 1.
        ''' </summary>
        Dim BuiID As Integer
        Dim Name As String '部材名称
        Dim Suryou As Single
        Dim Tani As String
        ''' <summary>
        ''' CreateGenkaCSV compares it with 0 and 1 to pick the section. Together with BuiID, Name
        ''' and Shiire, it forms the key that matches type lines to AllBuzai entries.
        ''' </summary>
        Dim Flag As Integer
        Dim Kihon As Integer
        Dim Bugakari As String
        Dim Shiire As String
        Dim Tanka As Single
        Dim Ros As Single
        Dim Genka As Single
        Dim Konkyo As Single
    End Structure
    Private Structure TypeType
        Dim TypeID As Integer
        Dim Name As String
        ''' <summary>
        ''' Node values copied into a room when this type is assigned, one entry per group, laid out
        ''' as in RoomType.
        ''' </summary>
        Dim Main() As GroupMainType
        ''' <summary>
        ''' Display order: the row GetTypeCombo and the reference grids use for the type, and the
        ''' value shown in ShowTypeCreate.
        ''' </summary>
        Dim ShowID As Integer
        ''' <summary>
        ''' Number of Buzai entries in use; Buzai is sized one larger.
        ''' </summary>
        Dim BuzaiCount As Integer
        Dim Buzai() As TypeBuzaiType
    End Structure

    Private TypeCount As Integer
    Private TypeMain() As TypeType
    ''' <summary>
    ''' Maps a colour name to "position,OLE value" text, filled by LoadColor.
    ''' </summary>
    Private htColor As New Hashtable

    '資材
    Private AllBuzaiCount As Integer
    ''' <summary>
    ''' Combined Buzai list. AllBuzaiCount entries are in use and the array holds AllBuzaiLimit + 1
    ''' slots, grown in steps of 100.
    ''' </summary>
    Private AllBuzai() As TypeBuzaiType
    Private AllBuzaiLimit As Integer

    ''' <summary>
    ''' 0 gives room names with the layer number in front and shows each layer's assigned-room
    ''' count. Any other value gives two-digit names only.
    ''' </summary>
    Private SyugouFlag As Integer
    ''' <summary>
    ''' Rebuilds the whole layer grid from memory. It sizes rows and columns, writes the fixed
    ''' labels of every layer block, then lets ShowLayer fill the room columns and totals. Column 0
    ''' holds group names, column 1 totals and layer names, column 2 row labels, and rooms start at
    ''' column 3.
    ''' </summary>
    Public Sub ShowALL(ByVal tDGV As DataGridView)
        Dim zYY, zXX, zNode, zRow As Integer
        ' Mono's grid fails to remove the row that holds the current cell, so it is let go first.
        tDGV.CurrentCell = Nothing
        ' Setting RowCount to 0 first drops every old row, so no value or cell style from an
        ' earlier layout survives.
        tDGV.RowCount = 0
        ' NodeMax + 2 rows per layer: 3 layers with NodeMax 37 give 117 rows.
        tDGV.RowCount = LayerCount * (NodeMax + 2)
        ' For wide grids, columns are added one at a time with FillWeight 1. With the default
        ' weight of 100 they would reach the grid's total FillWeight limit of 65535. The grid
        ' already holds at least one column once it has rows, so columns are added from its
        ' count, and a larger grid is cut down first.
        If LayerRoomCount + 3 > 654 Then
            If tDGV.ColumnCount > LayerRoomCount + 3 Then tDGV.ColumnCount = LayerRoomCount + 3
            For zXX = tDGV.ColumnCount To LayerRoomCount + 2
                tDGV.ColumnCount += 1
                tDGV.Columns(zXX).FillWeight = 1
            Next
        Else
            tDGV.ColumnCount = LayerRoomCount + 3 '部屋名、部屋タイプ
        End If

        ' Clears any read-only setting and background colour left on the whole grid by an earlier
        ' call, before the per-column settings below.
        tDGV.ReadOnly = False
        tDGV.DefaultCellStyle.BackColor = Color.White
        tDGV.Columns(0).ReadOnly = True
        ' Column 1 is made read-only cell by cell: Mono's BeginEdit refuses every cell of a
        ' read-only column, even the layer name cell opened again below.
        For zRow = 0 To tDGV.RowCount - 1
            tDGV.Item(1, zRow).ReadOnly = True
        Next
        tDGV.Columns(2).ReadOnly = True


        tDGV.Columns(0).DefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(234, 234, 234))
        tDGV.Columns(1).DefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(234, 234, 234))
        tDGV.Columns(2).DefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(234, 234, 234))
        tDGV.Columns(2).Frozen = True

        ' Walks each block in the same order GetLayerAndGroup and GetDGVData assume: name row,
        ' type row, then for each group its node rows and its state row.
        For zYY = 0 To LayerCount - 1
            zRow = LayerMain(zYY).StartRow
            tDGV.Item(0, zRow).Value = "部位"
            tDGV.Item(1, zRow).Value = LayerMain(zYY).Name
            tDGV.Item(1, zRow).ReadOnly = False '階層名ユーザーがかえれれるように
            tDGV.Item(2, zRow).Value = "番号"
            zRow += 1
            tDGV.Item(2, zRow).Value = "タイプ" '部屋タイプ
            ' The type row is read-only; types change only through SetTypeID.
            tDGV.Rows(zRow).ReadOnly = True
            zRow += 1


            For zXX = 0 To GroupCount - 1
                '区分の項目描画
                tDGV.Item(0, zRow).Value = GroupMain(zXX).Name '区分の名称
                For zNode = 0 To GroupMain(zXX).NodeCount - 1
                    ' Visibility is set for each node row. ShowLayer later overrides it for group
                    ' 0's カラー row.
                    tDGV.Rows(zRow).Visible = GroupMain(zXX).VisibleFlag
                    tDGV.Item(2, zRow).Value = GroupMain(zXX).NodeName(zNode)
                    zRow += 1
                Next

                '状況の項目
                tDGV.Item(2, zRow).Value = "状況"
                ' State rows are read-only in the grid; StateClick is what changes them.
                tDGV.Rows(zRow).ReadOnly = True '読み取り専用
                tDGV.Rows(zRow).Visible = GroupMain(zXX).VisibleFlag
                zRow += 1

            Next
            ' ShowLayer runs after this layer's labels are in place, because it writes room cells
            ' and totals into these same rows.
            ShowLayer(tDGV, zYY) '一回り完成

        Next

        '区切り線
        For zXX = 0 To GroupCount - 1
            For zNode = 0 To GroupMain(zXX).NodeCount - 1
                If GroupMain(zXX).VisibleFlag = False Then
                    DrawLine += 1
                Else
                    DrawLine = 0
                End If
            Next
            If DrawLine > 0 Then
                DrawLine += 1
            End If
        Next

        tDGV.Columns(0).Width = 70 '幅設定
        tDGV.Columns(1).Width = 100 '幅設定
        tDGV.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        tDGV.Columns(2).Width = 120 '幅設定
        ' Room columns start at 3.
        For zYY = 0 To LayerRoomCount - 1
            tDGV.Columns(zYY + 3).Width = 100 '幅設定
            tDGV.Columns(zYY + 3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next
    End Sub
    ''' <summary>
    ''' Selects every cell of column tCol in the layer block that holds tRow. With NodeMax 37 a
    ''' block is 39 rows, so tRow 50 gives first row Int(50 / 39) × 39 = 39, and rows 39 to 77 are
    ''' selected.
    ''' </summary>
    Public Sub SelectRoom(ByVal tDGV As DataGridView, ByVal tCol As Integer, ByVal tRow As Integer)

        Dim zYY, zFirstRow, zEnd As Integer

        zFirstRow = Int(tRow / (NodeMax + 2)) * (NodeMax + 2)
        zEnd = zFirstRow + NodeMax + 2
        For zYY = 0 To zEnd - zFirstRow - 1
            tDGV.Item(tCol, zFirstRow + zYY).Selected = True
        Next

    End Sub
    ''' <summary>
    ''' Reads layer names, non-blank room names and node values from the grid back into LayerMain,
    ''' walking each block in the order ShowALL wrote it. Type and state rows are skipped, because
    ''' TypeID and StateLevel are held only in memory.
    ''' </summary>
    Public Sub GetDGVData(ByVal tDGV As DataGridView)
        '部屋
        Dim zYY, zXX, zNode, zRow, zSS, zNN As Integer
        ' These are the sizes ShowALL sets, so a grid it drew keeps its rows and columns.
        tDGV.RowCount = LayerCount * (NodeMax + 2)
        tDGV.ColumnCount = LayerRoomCount + 3 '部屋名、部屋タイプ

        For zYY = 0 To LayerCount - 1
            zSS = LayerMain(zYY).StartRow
            LayerMain(zYY).Name = tDGV.Item(1, zSS).Value '階層ユーザーがかえれるように
            For zXX = 0 To LayerRoomCount - 1
                zRow = 0
                ' A blank cell keeps the stored name. This matters because ShowLayer blanks the
                ' numeric names of unassigned rooms.
                If tDGV.Item(3 + zXX, zSS + zRow).Value <> "" Then
                    LayerMain(zYY).Rooms(zXX).Name = tDGV.Item(3 + zXX, zSS + zRow).Value
                End If
                zRow += 1 '部屋タイプ
                zRow += 1 '選択番号
                For zNN = 0 To GroupCount - 1
                    For zNode = 0 To GroupMain(zNN).NodeCount - 1
                        LayerMain(zYY).Rooms(zXX).Main(zNN).Value(zNode) = tDGV.Item(3 + zXX, zSS + zRow).Value
                        zRow += 1
                    Next
                    ' Steps over the group's state row.
                    zRow += 1
                Next

            Next
        Next

    End Sub
    ''' <summary>
    ''' Reads a grid whose groups each have tNodeSa fewer node rows than GroupMain now defines, and
    ''' spreads the values over the longer node lists. Old rows keep their positions, the last old
    ''' row moves to the new last node, and the nodes in between are left blank.
    ''' </summary>
    Public Sub GetDGVDataOldLayout(ByVal tDGV As DataGridView, ByVal tNodeSa As Integer)
        '末行節が異なる場合
        Dim zLastValue As String = ""

        Dim zYY, zXX, zNode, zRow, zSS, zNN, zKan As Integer
        For zYY = 0 To LayerCount - 1
            zSS = LayerMain(zYY).StartRow
            LayerMain(zYY).Name = tDGV.Item(1, zSS).Value '階層ユーザーがかえれるように
            For zXX = 0 To LayerRoomCount - 1
                zRow = 0
                If tDGV.Item(3 + zXX, zSS + zRow).Value <> "" Then
                    LayerMain(zYY).Rooms(zXX).Name = tDGV.Item(3 + zXX, zSS + zRow).Value
                End If
                zRow += 1 '部屋タイプ
                zRow += 1 '選択番号
                For zNN = 0 To GroupCount - 1
                    zNode = 0
                    For zKan = 0 To GroupMain(zNN).NodeCount - tNodeSa - 1

                        ' With tNodeSa of 1 or more, every old row passes this test and zNode ends
                        ' at NodeCount - tNodeSa. With tNodeSa 0 only the last row fails, and it
                        ' arrives through zLastValue below, which gives a plain copy.
                        If zKan < GroupMain(zNN).NodeCount - 1 Then
                            LayerMain(zYY).Rooms(zXX).Main(zNN).Value(zNode) = tDGV.Item(3 + zXX, zSS + zRow).Value
                            zNode = zNode + 1
                        End If
                        ' The group's last old row, kept so it can be moved to the end.
                        If zKan = GroupMain(zNN).NodeCount - tNodeSa - 1 Then

                            zLastValue = tDGV.Item(3 + zXX, zSS + zRow).Value
                        End If


                        zRow += 1

                    Next

                    ' Example with NodeCount 5 and tNodeSa 2: old rows 0 to 2 fill Value(0) to
                    ' Value(2) and zNode is 3. Value(2) and Value(3) are then blanked, and
                    ' Value(4) gets old row 2.
                    If tNodeSa > 0 Then
                        '183のの節を入れて
                        ReDim Preserve LayerMain(zYY).Rooms(zXX).Main(zNN).Value(GroupMain(zNN).NodeCount)
                        For zKan = 0 To tNodeSa - 1
                            LayerMain(zYY).Rooms(zXX).Main(zNN).Value(zNode - 1 + zKan) = ""
                        Next


                        LayerMain(zYY).Rooms(zXX).Main(zNN).Value(zNode - 1 + tNodeSa) = zLastValue
                    Else
                        LayerMain(zYY).Rooms(zXX).Main(zNN).Value(zNode) = zLastValue
                    End If
                    ' Steps over the group's state row.
                    zRow += 1

                Next

            Next

        Next

    End Sub


    ''' <summary>
    ''' Saves the rooms to the layer file, then the type files through TypeFileSave. False when a
    ''' runtime error stopped the save, after a message.
    ''' </summary>
    Public Function GetDataGridData(ByVal tDGV As DataGridView) As Boolean
        On Error GoTo ErrorHandler
        ' With no layers or no rooms there is nothing to write: True is returned and the files
        ' stay as they are.
        If LayerCount = 0 Or LayerRoomCount = 0 Then
            Return True
        End If

        ' Grid edits reach LayerMain before it is written.
        GetDGVData(tDGV)


        Dim zYY, zXX, zSS, zNode As Integer
        Dim SW As New System.IO.StreamWriter(pFilePathBagData, False, System.Text.Encoding.GetEncoding("shift_jis"))

        Dim tData As String

        ' Header fields: layer count, room count, colour flag as 1 or 0, and group 1's NodeCount
        ' minus 2, which is 1 with the LoadGroup defaults. When no reference file exists,
        ' TypeFileLoad adds the 2 back to rebuild the node layout.
        tData = LayerCount & "," & LayerRoomCount
        If FormMain.pColorUseFlag = True Then
            tData = tData & ",1," & CDbl(GroupMain(1).NodeCount) - 2 & vbCrLf

        Else
            tData = tData & ",0," & CDbl(GroupMain(1).NodeCount) - 2 & vbCrLf
        End If
        SW.Write(tData)
        ' Column headings: four leading fields, then each group's node names followed by one blank
        ' field for its state column. This is the layout the fallback in TypeFileLoad walks.
        tData = "階層,番号,タイプ,,"
        For zXX = 0 To GroupCount - 1
            For zNode = 0 To GroupMain(zXX).NodeCount - 1
                tData = tData & GroupMain(zXX).NodeName(zNode) & ","
            Next
            tData = tData & ","
        Next
        tData = tData & vbCrLf
        SW.Write(tData)


        ' One line per room, layers from 0 upward: layer name, room name, type name, TypeID, then
        ' for each group its node values and StateLevel. SetDataGridData reads the same order and
        ' skips the type name.
        For zYY = 0 To LayerCount - 1
            For zSS = 0 To LayerRoomCount - 1
                tData = ""
                tData = tData & LayerMain(zYY).Name & ","
                tData = tData & LayerMain(zYY).Rooms(zSS).Name & ","
                tData = tData & GetTypeName(LayerMain(zYY).Rooms(zSS).TypeID) & ","
                tData = tData & LayerMain(zYY).Rooms(zSS).TypeID & ","

                For zXX = 0 To GroupCount - 1
                    For zNode = 0 To GroupMain(zXX).NodeCount - 1
                        tData = tData & LayerMain(zYY).Rooms(zSS).Main(zXX).Value(zNode) & ","
                    Next
                    tData = tData & LayerMain(zYY).Rooms(zSS).Main(zXX).StateLevel & ","

                Next
                tData = tData & vbCrLf
                SW.Write(tData)
            Next
        Next

        ' The layer file is closed before TypeFileSave writes the other files. A runtime error in
        ' TypeFileSave also lands in ErrorHandler, so the function returns False.
        SW.Close()

        TypeFileSave()

        Return True
ErrorHandler:
        If Not SW Is Nothing Then SW.Close()
        MsgBox("保存できませんでした。ファイルを開いている場合閉じてから実行してください。", MsgBoxStyle.OkOnly, "保存")
        Return False
    End Function
    ''' <summary>
    ''' Writes the reference file, then the type file, then the combined Buzai file through
    ''' CreateGenkaCSV, all in Shift-JIS. TypeFileLoad and CreateBuzaiList read them back field by
    ''' field in these orders.
    ''' </summary>
    Public Sub TypeFileSave()
        Dim SW As System.IO.StreamWriter
        Dim zGroupNo, zIndex, zColumn, zTypeNo As Integer
        SW = New System.IO.StreamWriter(pFilePathTypeReference, False, System.Text.Encoding.GetEncoding("shift_jis"))
        Dim tData As String

        'タイプ名称----------------------------------------------------------------------------


        tData = "2" & vbCrLf
        SW.Write(tData)


        ' Then for each group: a line with GroupID, Name, VisibleFlag as True or False, and
        ' NodeCount; a line of node names; a line of the five reference headings; then TypeCount
        ' lines of references, with types numbered from 1.
        tData = GroupCount & "," & TypeCount & vbCrLf
        SW.Write(tData)
        For zGroupNo = 0 To GroupCount - 1

            tData = GroupMain(zGroupNo).GroupID & ","
            tData = tData & GroupMain(zGroupNo).Name & ","
            tData = tData & GroupMain(zGroupNo).VisibleFlag & ","
            tData = tData & GroupMain(zGroupNo).NodeCount & ","

            tData = tData & vbCrLf
            SW.Write(tData)

            tData = ""
            For zIndex = 0 To GroupMain(zGroupNo).NodeCount - 1
                tData = tData & GroupMain(zGroupNo).NodeName(zIndex) & ","

            Next
            tData = tData & vbCrLf
            SW.Write(tData)

            tData = ""
            For zColumn = 0 To 4 '名称5つ
                tData = tData & GroupReferenceName(zGroupNo, zColumn) & ","
            Next

            tData = tData & vbCrLf
            SW.Write(tData)


            For zTypeNo = 0 To TypeCount - 1
                tData = ""
                For zColumn = 0 To 4
                    tData = tData & GroupReference(zGroupNo, zColumn, zTypeNo + 1) & ","
                Next
                tData = tData & vbCrLf
                SW.Write(tData)
            Next

        Next
        SW.Close()

        '新一覧表 ----------------------------------------------------------------------------

        Dim zGroupID, zNodeID, zTypeID As Integer
        ' Type file: TypeCount, a heading line of node names without state columns, one line per
        ' type, then the Buzai section.
        Dim zSW As New System.IO.StreamWriter(pFilePathBagType, False, System.Text.Encoding.GetEncoding("shift_jis"))

        tData = TypeCount & vbCrLf
        zSW.Write(tData)

        tData = ",,部屋タイプ," '部位  部屋番号  タイプ名称
        For zGroupID = 0 To GroupCount - 1
            For zNodeID = 0 To GroupMain(zGroupID).NodeCount - 1
                tData = tData & GroupMain(zGroupID).NodeName(zNodeID) & ","
            Next
        Next
        tData = tData & vbCrLf

        zSW.Write(tData)

        For zTypeID = 0 To TypeCount - 1
            tData = ""
            ' TypeID, ShowID, Name, then node values group by group, the order TypeFileLoad reads.
            tData = tData & TypeMain(zTypeID).TypeID & ","
            tData = tData & TypeMain(zTypeID).ShowID & ","
            tData = tData & TypeMain(zTypeID).Name & ","
            For zGroupID = 0 To GroupCount - 1
                For zNodeID = 0 To GroupMain(zGroupID).NodeCount - 1
                    tData = tData & TypeMain(zTypeID).Main(zGroupID).Value(zNodeID) & ","
                Next
            Next
            tData = tData & vbCrLf
            zSW.Write(tData)
        Next

        ' Buzai section version. TypeFileLoad sees a single numeric field here and reads Ros and
        ' Genka only when the version is above 1.
        tData = 2
        tData = tData & vbCrLf
        zSW.Write(tData)
        ' For each type, a line of TypeID and BuzaiCount, then one line per Buzai entry.
        ' TypeFileLoad finds the type at TypeID - 1, so TypeID must equal position + 1.
        For zTypeID = 0 To TypeCount - 1
            tData = TypeMain(zTypeID).TypeID & ","
            tData = tData & TypeMain(zTypeID).BuzaiCount
            tData = tData & vbCrLf
            zSW.Write(tData)
            For zIndex = 0 To TypeMain(zTypeID).BuzaiCount - 1

                ' Fields: TypeID, BuiID, Name, Suryou, Tani, Tanka, Shiire, Flag, Kihon, Ros,
                ' Genka, and a trailing comma. TypeFileLoad takes Ros and Genka from fields 9 and
                ' 10.
                tData = TypeMain(zTypeID).TypeID & ","

                tData = tData & TypeMain(zTypeID).Buzai(zIndex).BuiID & ","


                tData = tData & TypeMain(zTypeID).Buzai(zIndex).Name & ","
                tData = tData & TypeMain(zTypeID).Buzai(zIndex).Suryou & ","
                tData = tData & TypeMain(zTypeID).Buzai(zIndex).Tani & ","
                tData = tData & TypeMain(zTypeID).Buzai(zIndex).Tanka & ","
                tData = tData & TypeMain(zTypeID).Buzai(zIndex).Shiire & ","
                tData = tData & TypeMain(zTypeID).Buzai(zIndex).Flag & ","
                tData = tData & TypeMain(zTypeID).Buzai(zIndex).Kihon & ","
                tData = tData & TypeMain(zTypeID).Buzai(zIndex).Ros & ","
                tData = tData & TypeMain(zTypeID).Buzai(zIndex).Genka & ","
                tData = tData & vbCrLf
                zSW.Write(tData)
            Next

        Next
        zSW.Close()

        ' Refreshes the combined Buzai file that CreateBuzaiList reads during the next
        ' TypeFileLoad.
        Call CreateGenkaCSV(pFilePathBuzaiTmp)
    End Sub
    ''' <summary>
    ''' Loads the type file, then the layer file, rebuilds LayerMain from them and redraws the grid.
    ''' The order matters: TypeFileLoad sets GroupCount and NodeMax, which CreateALL needs to size
    ''' the rooms and place StartRow. tLayerCount and tRoomCount return the counts read.
    ''' </summary>
    Public Sub SetDataGridData(ByVal tDGV As DataGridView, ByRef tLayerCount As Integer, ByRef tRoomCount As Integer)
        On Error GoTo ErrorHandler:

        Dim zYY, zXX, zlineIndex, zNode As Integer
        Dim zNN As Integer
        ' Without a layer file it returns, and memory and grid stay unchanged.
        If Dir(pFilePathBagData, FileAttribute.Normal) = "" Then Exit Sub


        ' Without a type file, the current groups and types stay in use after the message.
        If Dir(pFilePathBagType, FileAttribute.Normal) = "" Then
            MsgBox("タイプデータがありません", MsgBoxStyle.OkOnly, "読込")
        Else
            Call TypeFileLoad(pFilePathBagType)
        End If


        Dim SR As New System.IO.StreamReader(pFilePathBagData, System.Text.Encoding.GetEncoding(932))
        Dim tLine As String
        Dim tCSV() As String

        tLine = SR.ReadLine
        ' Header written by GetDataGridData: layers, rooms, colour flag and extra node count. The
        ' node count is used only by TypeFileLoad.
        tCSV = Split(tLine, ",") '階層数、部屋数

        LayerCount = CInt(tCSV(0))
        LayerRoomCount = CInt(tCSV(1))
        ' A two-field header leaves pColorUseFlag as it is.
        If tCSV.Count > 2 Then
            If CDbl(tCSV(2)) = 0 Then
                FormMain.pColorUseFlag = False
            Else
                FormMain.pColorUseFlag = True
            End If
        End If
        tLayerCount = LayerCount
        tRoomCount = LayerRoomCount
        ' Starts every room at default names, TypeID 0 and state 0; the lines read below overwrite
        ' them.
        CreateALL(LayerRoomCount, LayerCount, 1, False) 'お試し
        '部屋数階層数を作る

        tLine = SR.ReadLine '項目読込
        zlineIndex = 0

        ' The heading line is read only to move past it.
        tCSV = Split(tLine, ",") '項目

        For zYY = 0 To LayerCount - 1

            For zXX = 0 To LayerRoomCount - 1

                tLine = SR.ReadLine
                tCSV = Split(tLine, ",")

                zlineIndex = 0
                ' A blank line ends this layer's rooms early and leaves the rest at CreateALL's
                ' defaults. Reading then goes on with the next layer.
                If tLine = "" Then Exit For

                LayerMain(zYY).Name = tCSV(zlineIndex)
                zlineIndex = zlineIndex + 1
                LayerMain(zYY).Rooms(zXX).Name = tCSV(zlineIndex)
                zlineIndex = zlineIndex + 1

                ' Field 2 is the type name and is skipped; the TypeID in field 3 decides the type.
                zlineIndex = zlineIndex + 1
                LayerMain(zYY).Rooms(zXX).TypeID = tCSV(zlineIndex)
                zlineIndex = zlineIndex + 1


                For zNN = 0 To GroupCount - 1
                    For zNode = 0 To GroupMain(zNN).NodeCount - 1



                        ' Lines shorter than the current node layout get blank values and
                        ' StateLevel 0, so files saved with fewer nodes still load.
                        If tCSV.Count > zlineIndex Then
                            LayerMain(zYY).Rooms(zXX).Main(zNN).Value(zNode) = tCSV(zlineIndex)
                        Else
                            LayerMain(zYY).Rooms(zXX).Main(zNN).Value(zNode) = ""
                        End If

                        zlineIndex = zlineIndex + 1
                    Next
                    If tCSV.Count > zlineIndex Then
                        If IsNumeric(tCSV(zlineIndex)) Then
                            LayerMain(zYY).Rooms(zXX).Main(zNN).StateLevel = tCSV(zlineIndex)
                        Else
                            LayerMain(zYY).Rooms(zXX).Main(zNN).StateLevel = 0
                        End If

                    Else
                        LayerMain(zYY).Rooms(zXX).Main(zNN).StateLevel = 0
                    End If
                    zlineIndex = zlineIndex + 1
                Next


            Next

        Next
        SR.Close()

        Call ShowALL(tDGV)


        Dim zRowCount As Integer
        ' Scrolls to the last visible row. Name rows are never hidden, so the search stops within
        ' layer 0's block at the bottom.
        zRowCount = tDGV.Rows.Count - 1

        Do Until tDGV.Rows(zRowCount).Visible = True
            zRowCount = zRowCount - 1
        Loop

        tDGV.FirstDisplayedScrollingRowIndex = zRowCount


        Exit Sub
ErrorHandler:
        SR.Close()
        MsgBox("読み込めないファイルです", MsgBoxStyle.OkOnly, "読込")

    End Sub


    ''' <summary>
    ''' Loads group definitions from the reference file, or from the layer file's header when there
    ''' is none. It then loads the types and their Buzai lines from tFileName and rebuilds AllBuzai.
    ''' Any error closes the open readers and shows a message, keeping whatever was read so far.
    ''' </summary>
    Public Sub TypeFileLoad(ByVal tFileName As String)
        On Error GoTo ErrorHandler:
        ' A missing type file changes nothing.
        If Dir(tFileName, FileAttribute.Normal) = "" Then Exit Sub

        Dim tLine As String
        Dim tCSV() As String
        Dim zXX, zYY, zColumn, zNode, zField As Integer
        Dim zOpened As Boolean
        Dim zBuzaiCount, zNo, zBuzaiVersion As Integer
        Dim zIndex As Integer
        Dim zGroupNo As Integer
        Dim SR2, SR3 As System.IO.StreamReader


        If Dir(pFilePathTypeReference, FileAttribute.Normal) <> "" Then
            Dim zReferenceVersion As Decimal
            SR2 = New System.IO.StreamReader(pFilePathTypeReference, System.Text.Encoding.GetEncoding(932))
            tLine = SR2.ReadLine
            tCSV = Split(tLine, ",")
            ' Version 1 files carry one node name per group; later versions carry NodeCount names.
            zReferenceVersion = CDec(tCSV(0))

            tLine = SR2.ReadLine
            tCSV = Split(tLine, ",") 'グループと階層
            GroupCount = tCSV(0)
            Dim tTypeCount As Integer
            tTypeCount = tCSV(1)

            ' Preserve keeps each group's earlier NodeName array until it is resized below.
            ReDim Preserve GroupMain(GroupCount)
            ReDim GroupReference(GroupCount, 5, tTypeCount)
            ReDim GroupReferenceName(GroupCount, 5)

            ' NodeMax is rebuilt as the sum of NodeCount + 1 over the groups read.
            NodeMax = 0

            For zGroupNo = 0 To GroupCount - 1
                tLine = SR2.ReadLine '項目読込
                tCSV = Split(tLine, ",") '項目
                GroupMain(zGroupNo).GroupID = tCSV(0)
                GroupMain(zGroupNo).Name = tCSV(1)
                If GroupMain(zGroupNo).Name = "" Then
                    GroupMain(zGroupNo).VisibleFlag = False
                Else
                    ' The True or False text written by TypeFileSave, converted implicitly.
                    GroupMain(zGroupNo).VisibleFlag = tCSV(2)
                End If

                GroupMain(zGroupNo).NodeCount = tCSV(3)

                NodeMax = NodeMax + CDbl(GroupMain(zGroupNo).NodeCount) + 1
                ReDim Preserve GroupMain(zGroupNo).NodeName(GroupMain(zGroupNo).NodeCount)

                tLine = SR2.ReadLine
                tCSV = Split(tLine, ",")

                If zReferenceVersion = 1 Then
                    GroupMain(zGroupNo).NodeName(0) = tCSV(0)

                Else
                    For zIndex = 0 To CDbl(GroupMain(zGroupNo).NodeCount) - 1
                        GroupMain(zGroupNo).NodeName(zIndex) = tCSV(zIndex)
                    Next

                End If
                tLine = SR2.ReadLine

                tCSV = Split(tLine, ",")


                For zColumn = 0 To 4
                    GroupReferenceName(zGroupNo, zColumn) = tCSV(zColumn)
                Next

                ' References are stored under type numbers 1 to tTypeCount.
                For zIndex = 0 To tTypeCount - 1
                    tLine = SR2.ReadLine

                    tCSV = Split(tLine, ",")
                    For zColumn = 0 To 4
                        GroupReference(zGroupNo, zColumn, zIndex + 1) = tCSV(zColumn)
                    Next
                Next
            Next
            SR2.Close()

        Else '-------------------------------------


            ' Without a reference file, the node layout comes from the layer file's header, and
            ' the nine groups keep their names from memory.
            SR3 = New System.IO.StreamReader(pFilePathBagData, System.Text.Encoding.GetEncoding(932))
            Dim tNodeCount As Integer

            tLine = SR3.ReadLine
            tCSV = Split(tLine, ",")
            ' A two-field header carries no node count, so the groups stay as they are.
            If tCSV.Count > 2 Then
                ' Field 3 is the extra node count GetDataGridData wrote. Group 0 gets that count +
                ' 3 nodes and groups 1 to 8 get it + 2, the layout psbCreateNode builds; a count
                ' of 1 gives 4 and 3, the LoadGroup defaults.
                tNodeCount = CInt(tCSV(3)) + 2

                GroupCount = 9
                NodeMax = 0


                tLine = SR3.ReadLine
                tCSV = Split(tLine, ",")
                ' zField walks the heading line, where group 0's first node name is field 4. Each
                ' group steps one past its first name, reads nodes 1 to NodeCount - 2, then skips
                ' its last node and its state column. With group 0 at 5 nodes, fields 5 to 7 are
                ' read, and group 1, which starts at field 10, is read from 11.
                zField = 4

                For zGroupNo = 0 To GroupCount - 1
                    GroupMain(zGroupNo).GroupID = zGroupNo + 1
                    If GroupMain(zGroupNo).Name = "" Then
                        GroupMain(zGroupNo).VisibleFlag = False
                    Else
                        GroupMain(zGroupNo).VisibleFlag = True
                    End If
                    If zGroupNo = 0 Then
                        GroupMain(zGroupNo).NodeCount = tNodeCount + 1
                    Else
                        GroupMain(zGroupNo).NodeCount = tNodeCount
                    End If
                    NodeMax = NodeMax + GroupMain(zGroupNo).NodeCount + 1
                    ReDim Preserve GroupMain(zGroupNo).NodeName(GroupMain(zGroupNo).NodeCount)
                    zField = zField + 1

                    For zNode = 0 To GroupMain(zGroupNo).NodeCount - 3
                        GroupMain(zGroupNo).NodeName(zNode) = tCSV(zField)
                        zField = zField + 1
                    Next

                    zField = zField + 1 '状況
                    zField = zField + 1
                Next

            End If

            SR3.Close()

        End If

        Dim SR As New System.IO.StreamReader(tFileName, System.Text.Encoding.GetEncoding(932))
        ' zOpened becomes True only after SR is opened, so the error handler closes SR only then.
        zOpened = True


        tLine = SR.ReadLine
        tCSV = Split(tLine, ",")

        TypeCount = tCSV(0)

        ' Sized with one spare slot.
        ReDim TypeMain(TypeCount)

        tLine = SR.ReadLine '項目読込
        tCSV = Split(tLine, ",") '項目

        ' Type lines: TypeID, ShowID, Name, then node values. A blank line stops early, and a
        ' short line leaves the later values unset.
        For zIndex = 0 To TypeCount - 1
            tLine = SR.ReadLine '項目読込
            tCSV = Split(tLine, ",") '項目

            zField = 0
            If tLine = "" Then Exit For

            TypeMain(zIndex).TypeID = tCSV(zField)
            zField = zField + 1

            TypeMain(zIndex).ShowID = tCSV(zField)
            zField = zField + 1
            TypeMain(zIndex).Name = tCSV(zField)
            zField = zField + 1

            ' Node arrays follow the group layout just loaded, so the types match the rooms that
            ' CreateALL builds afterwards.
            ReDim TypeMain(zIndex).Main(GroupCount)
            For zXX = 0 To GroupCount - 1
                ReDim TypeMain(zIndex).Main(zXX).Value(GroupMain(zXX).NodeCount)
                For zYY = 0 To GroupMain(zXX).NodeCount - 1
                    TypeMain(zIndex).Main(zXX).GroupID = zXX + 1
                    If tCSV.Count > zField Then
                        TypeMain(zIndex).Main(zXX).Value(zYY) = tCSV(zField)
                    End If
                    zField = zField + 1
                Next
            Next
        Next

        ' After the type lines comes either a single version number or, in version 1 files, the
        ' first Buzai block line itself. A single non-numeric field counts as version 1 and is
        ' passed over.
        tLine = SR.ReadLine
        tCSV = Split(tLine, ",")
        If tCSV.Count = 1 Then
            If IsNumeric(tLine) Then
                zBuzaiVersion = CInt(tLine)
            Else
                zBuzaiVersion = 1
            End If
            tLine = SR.ReadLine
        Else
            zBuzaiVersion = 1
        End If


        ' Each block is a line "TypeID,count" followed by count lines, and the TypeID is taken as
        ' position + 1. A blank line ends the section, and so does end of file, where ReadLine
        ' gives Nothing, which compares equal to "".
        Do Until tLine = ""

            tCSV = Split(tLine, ",") 'インデックス 部材数
            zNo = CInt(tCSV(0)) - 1
            zBuzaiCount = CInt(tCSV(1))
            TypeMain(zNo).BuzaiCount = zBuzaiCount
            ReDim TypeMain(zNo).Buzai(zBuzaiCount)

            For zIndex = 0 To zBuzaiCount - 1
                tLine = SR.ReadLine '項目読込
                tCSV = Split(tLine, ",") '項目

                ' Field 0 repeats the TypeID and field 8 holds Kihon; neither is read here.
                TypeMain(zNo).Buzai(zIndex).BuiID = tCSV(1)
                TypeMain(zNo).Buzai(zIndex).Name = tCSV(2)
                TypeMain(zNo).Buzai(zIndex).Suryou = tCSV(3)
                TypeMain(zNo).Buzai(zIndex).Tani = tCSV(4)
                TypeMain(zNo).Buzai(zIndex).Tanka = tCSV(5)
                ' A blank Shiire gets the same fixed default text that CreateBuzaiList uses, so
                ' the match keys agree.
                If tCSV(6) = "" Then
                    TypeMain(zNo).Buzai(zIndex).Shiire = "営業企画部"
                Else
                    TypeMain(zNo).Buzai(zIndex).Shiire = tCSV(6)
                End If
                TypeMain(zNo).Buzai(zIndex).Flag = tCSV(7)
                ' Version 1 lines, and lines with fewer than eleven fields, get Ros 3 and Genka
                ' equal to Tanka.
                If zBuzaiVersion > 1 AndAlso tCSV.Count > 10 Then
                    TypeMain(zNo).Buzai(zIndex).Ros = tCSV(9)
                    TypeMain(zNo).Buzai(zIndex).Genka = tCSV(10)
                Else
                    TypeMain(zNo).Buzai(zIndex).Ros = 3
                    TypeMain(zNo).Buzai(zIndex).Genka = TypeMain(zNo).Buzai(zIndex).Tanka
                End If

            Next
            tLine = SR.ReadLine
        Loop

        ' Without a reference file, the reference arrays are recreated blank for the loaded groups
        ' and types.
        If Dir(pFilePathTypeReference, FileAttribute.Normal) = "" Then

            ReDim GroupReferenceName(GroupCount, 5)
            ReDim GroupReference(GroupCount, 5, TypeCount)

            For zNo = 0 To GroupCount - 1
                For zColumn = 0 To 4
                    GroupReferenceName(zNo, zColumn) = ""
                    For zIndex = 0 To TypeCount - 1
                        GroupReference(zNo, zColumn, zIndex) = ""
                    Next
                Next
            Next
        End If

        ' AllBuzai is rebuilt only after the types are in place, because it appends every type
        ' line not yet listed.
        CreateBuzaiList()
        SR.Close()

        Exit Sub
ErrorHandler:
        If zOpened = True Then SR.Close()
        ' The reference and layer files are let go of as well.
        If Not SR2 Is Nothing Then SR2.Close()
        If Not SR3 Is Nothing Then SR3.Close()
        MsgBox("部屋タイプファイルが不正です。ファイルを開いている場合閉じてから実行してください。", MsgBoxStyle.OkOnly, "読込")
        Exit Sub

    End Sub
    ''' <summary>
    ''' Fills one layer block's room columns from LayerMain: names, type names, node values with
    ''' state or colour backgrounds, and state names, then the totals in column 1. Unassigned rooms
    ''' are painted AppWorkspace grey and their states are reset to 0.
    ''' </summary>
    Private Sub ShowLayer(ByVal tDGV As DataGridView, ByVal tIndex As Integer)
        Dim zXX, zYY, zNode, zRow, zRowStart As Integer
        Dim tUnassigned As Boolean
        zRowStart = LayerMain(tIndex).StartRow


        For zXX = 0 To LayerRoomCount - 1

            zRow = 0
            If LayerMain(tIndex).Rooms(zXX).TypeID = 0 Then
                tUnassigned = True
            Else
                tUnassigned = False
            End If

            If tUnassigned = True Then
                tDGV.Item(3 + zXX, zRowStart + zRow).Style.BackColor = SystemColors.AppWorkspace
                ' Numeric names, such as CreateALL's defaults, are hidden on unassigned rooms;
                ' GetDGVData keeps the stored name while the cell is blank.
                If IsNumeric(LayerMain(tIndex).Rooms(zXX).Name) Then
                    tDGV.Item(3 + zXX, zRowStart + zRow).Value = ""
                Else
                    tDGV.Item(3 + zXX, zRowStart + zRow).Value = LayerMain(tIndex).Rooms(zXX).Name
                End If

            Else
                tDGV.Item(3 + zXX, zRowStart + zRow).Value = LayerMain(tIndex).Rooms(zXX).Name

                tDGV.Item(3 + zXX, zRowStart + zRow).Style.BackColor = ColorTranslator.FromOle(RGB(234, 234, 234))


            End If


            zRow = zRow + 1

            ' GetTypeName gives "-" for 0 or for a TypeID that matches no type.
            tDGV.Item(3 + zXX, zRowStart + zRow).Value = GetTypeName(LayerMain(tIndex).Rooms(zXX).TypeID)

            If tUnassigned = True Then
                tDGV.Item(3 + zXX, zRowStart + zRow).Style.BackColor = SystemColors.AppWorkspace
            Else
                tDGV.Item(3 + zXX, zRowStart + zRow).Style.BackColor = ColorTranslator.FromOle(RGB(234, 234, 234))
            End If

            zRow = zRow + 1


            For zYY = 0 To GroupCount - 1
                '区分の項目描画
                For zNode = 0 To GroupMain(zYY).NodeCount - 1


                    tDGV.Item(3 + zXX, zRowStart + zRow).Value = LayerMain(tIndex).Rooms(zXX).Main(zYY).Value(zNode)

                    If tUnassigned = True Then
                        tDGV.Item(3 + zXX, zRowStart + zRow).Style.BackColor = SystemColors.AppWorkspace

                        ' Group 0 node 2 is the colour row. That row shows only while the colour
                        ' flag is on and group 0 is shown.
                        If zYY = 0 And zNode = 2 Then
                            tDGV.Rows(zRowStart + zRow).Visible = FormMain.pColorUseFlag And GroupMain(0).VisibleFlag
                        End If

                    Else
                        If zYY = 0 And zNode = 2 Then

                            ' The カラー row takes the background of the colour named in its cell, or
                            ' white when the name is unknown.
                            tDGV.Item(3 + zXX, zRowStart + zRow).Style.BackColor = ColorTranslator.FromOle(GetColor(LayerMain(tIndex).Rooms(zXX).Main(zYY).Value(zNode)))
                            tDGV.Rows(zRowStart + zRow).Visible = FormMain.pColorUseFlag And GroupMain(0).VisibleFlag

                        Else
                            If IsNumeric(LayerMain(tIndex).Rooms(zXX).Main(zYY).StateLevel) Then

                                ' The other node cells take the colour of the group's state, so a
                                ' whole group column changes colour with its state.
                                tDGV.Item(3 + zXX, zRowStart + zRow).Style.BackColor = ColorTranslator.FromOle(StateMain(LayerMain(tIndex).Rooms(zXX).Main(zYY).StateLevel).Color)
                            Else
                                tDGV.Item(3 + zXX, zRowStart + zRow).Style.BackColor = ColorTranslator.FromOle(StateMain(0).Color)

                            End If
                        End If


                    End If

                    zRow = zRow + 1
                Next
                If IsNumeric(LayerMain(tIndex).Rooms(zXX).Main(zYY).StateLevel) Then
                    tDGV.Item(3 + zXX, zRowStart + zRow).Value = StateMain(LayerMain(tIndex).Rooms(zXX).Main(zYY).StateLevel).Name

                    tDGV.Item(3 + zXX, zRowStart + zRow).Style.BackColor = ColorTranslator.FromOle(StateMain(LayerMain(tIndex).Rooms(zXX).Main(zYY).StateLevel).Color)
                Else
                    tDGV.Item(3 + zXX, zRowStart + zRow).Value = StateMain(0).Name
                    tDGV.Item(3 + zXX, zRowStart + zRow).Style.BackColor = ColorTranslator.FromOle(StateMain(0).Color)
                End If

                '新規
                If tUnassigned = True Then
                    ' An unassigned room's state goes back to 0, so a type assigned later starts
                    ' at the first level.
                    LayerMain(tIndex).Rooms(zXX).Main(zYY).StateLevel = 0
                    tDGV.Item(3 + zXX, zRowStart + zRow).Value = ""
                    tDGV.Item(3 + zXX, zRowStart + zRow).Style.BackColor = SystemColors.AppWorkspace
                End If

                zRow = zRow + 1

            Next

        Next
        ' Back to the first node row for the totals pass; the type row just above gets the
        ' assigned-room count.
        zRow = 2
        If SyugouFlag = 0 Then

            ShowRoomEnabled(tDGV, zRowStart + 1, tIndex)
        End If

        For zYY = 0 To GroupCount - 1
            '区分の項目描画
            For zNode = 0 To GroupMain(zYY).NodeCount - 1
                ' ShowGoukei itself skips the name and type rows of a block.
                ShowGoukei(tDGV, zRowStart + zRow)
                zRow = zRow + 1
            Next
            '状況の合計
            ShowStatePercent(tDGV, zRowStart + zRow, tIndex, zYY)

            zRow = zRow + 1

        Next
    End Sub
    ''' <summary>
    ''' Sets the state of one room's group, then recolours that group's cells and refreshes its
    ''' completion percentage. tRow is taken as the group's state row, so tRow - 1 is the group's
    ''' last node, the 完了日 row.
    ''' </summary>
    Public Sub StateClick(ByVal tDGV As DataGridView, ByVal tCol As Integer, ByVal tRow As Integer, ByVal tLevel As String)
        Dim zLayer, zGroup, zIndex As Integer
        GetLayerAndGroup(tRow, zLayer, zGroup, zIndex)
        ' Name and type rows give a group of -1.
        If zGroup < 0 Then Exit Sub
        ' An unassigned room has no state to change.
        If LayerMain(zLayer).Rooms(tCol - 3).TypeID = 0 Then Exit Sub

        Dim zXX, zNextLevel As Integer

        ' An empty tLevel advances one level, and after the last level wraps back to 0, which
        ' counts as leaving the last level below. Otherwise tLevel may be a MenuName or the level
        ' number as text. No match gives level 0, and the last match wins.
        If tLevel = "" Then
            zNextLevel = (LayerMain(zLayer).Rooms(tCol - 3).Main(zGroup).StateLevel + 1) Mod StateCount
        Else
            zNextLevel = 0
            For zXX = 0 To StateCount - 1
                If tLevel = StateMain(zXX).MenuName Or tLevel = zXX.ToString Then
                    zNextLevel = zXX
                End If

            Next
        End If
        ' Leaving the last level needs a Yes and then clears the date; any other answer changes
        ' nothing.
        If LayerMain(zLayer).Rooms(tCol - 3).Main(zGroup).StateLevel = StateCount - 1 Then
            If zNextLevel < StateCount - 1 Then
                If vbYes <> MsgBox("この項目は完了しています、変更を行いますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "状況変更確認") Then Exit Sub
                tDGV.Item(tCol, tRow - 1).Value = ""
            End If
        End If

        ' Mod keeps the level within 0 to StateCount - 1.
        LayerMain(zLayer).Rooms(tCol - 3).Main(zGroup).StateLevel = zNextLevel Mod StateCount
        tDGV.Item(tCol, tRow).Value = StateMain(LayerMain(zLayer).Rooms(tCol - 3).Main(zGroup).StateLevel).Name


        ' Reaching the last level writes today's date as yyyy/MM/dd, unless a date is already
        ' there.
        If LayerMain(zLayer).Rooms(tCol - 3).Main(zGroup).StateLevel = StateCount - 1 Then

            If tDGV.Item(tCol, tRow - 1).Value = "" Then
                tDGV.Item(tCol, tRow - 1).Value = Date.Today.ToString("yyyy/MM/dd")
            End If

        End If


        ' Recolours NodeCount + 1 rows, from the state row up through node 0, but skips group 0's
        ' カラー row. With NodeCount 4 these are rows tRow to tRow - 4, and tRow - 2 is left as it
        ' is.
        For zXX = 0 To CInt(GroupMain(zGroup).NodeCount)

            If zXX <> CDbl(GroupMain(zGroup).NodeCount) - 2 Or zGroup <> 0 Then

                tDGV.Item(tCol, tRow - zXX).Style.BackColor = ColorTranslator.FromOle(StateMain(LayerMain(zLayer).Rooms(tCol - 3).Main(zGroup).StateLevel).Color)
            End If
        Next
        tDGV.ClearSelection()

        ShowStatePercent(tDGV, tRow, zLayer, zGroup)
        Exit Sub
    End Sub
    ''' <summary>
    ''' Writes into column 1 the sum of the numeric room cells of a node row, or a blank when none
    ''' is numeric. Cells "10", "abc" and "2.5" give 12.5.
    ''' </summary>
    Public Sub ShowGoukei(ByVal tDGV As DataGridView, ByVal tRow As Integer)
        Dim zVal As Decimal = 0
        Dim zOK As Boolean = False
        Dim zXX As Integer
        ' Offsets 0 and 1 in a block are the name and type rows, whose column 1 holds other text.
        If (tRow Mod (NodeMax + 2)) < 2 Then Exit Sub

        For zXX = 0 To LayerRoomCount - 1
            If IsNumeric(tDGV.Item(3 + zXX, tRow).Value) Then
                zVal += tDGV.Item(3 + zXX, tRow).Value
                zOK = True
            End If
        Next
        If zOK = True Then
            tDGV.Item(1, tRow).Value = zVal
        Else
            tDGV.Item(1, tRow).Value = ""
        End If

    End Sub
    ''' <summary>
    ''' Writes into column 1 of a state row the truncated share of assigned rooms whose group is at
    ''' the last level. 2 of 3 gives Int(66.66…) = 66, shown as "66%"; with no assigned room it
    ''' shows "-".
    ''' </summary>
    Private Sub ShowStatePercent(ByVal tDGV As DataGridView, ByVal tRow As Integer, ByVal tLayer As Integer, ByVal tGroup As Integer)
        Dim zXX As Integer
        Dim zValue As Integer = 0
        Dim zCount As Integer

        For zXX = 0 To LayerRoomCount - 1
            If LayerMain(tLayer).Rooms(zXX).TypeID > 0 Then

                If LayerMain(tLayer).Rooms(zXX).Main(tGroup).StateLevel = StateCount - 1 Then
                    zValue = zValue + 1
                End If
                zCount = zCount + 1
            End If
        Next

        If zCount > 0 Then

            tDGV.Item(1, tRow).Value = Int(zValue / zCount * 100) & "%"
        Else
            tDGV.Item(1, tRow).Value = "-"
        End If

    End Sub
    ''' <summary>
    ''' Writes the number of rooms that have a type into column 1 of the type row, with 戸 appended,
    ''' for example "3戸".
    ''' </summary>
    Private Sub ShowRoomEnabled(ByVal tDGV As DataGridView, ByVal tRow As Integer, ByVal tLayer As Integer)
        Dim zXX As Integer
        Dim zValue As Integer = 0

        For zXX = 0 To LayerRoomCount - 1
            If LayerMain(tLayer).Rooms(zXX).TypeID > 0 Then
                zValue = zValue + 1
            End If
        Next

        tDGV.Item(1, tRow).Value = zValue & "戸"
    End Sub
    ''' <summary>
    ''' Maps a grid row to its layer, its group and its position within the group; an rIndex equal
    ''' to NodeCount means the group's state row. rGroup is -1 on a name or type row.
    ''' </summary>
    Public Sub GetLayerAndGroup(ByVal tRow As Integer, ByRef rLayer As Integer, ByRef rGroup As Integer, ByRef rIndex As Integer)

        Dim zRow, zOffset As Integer

        ' Offset within the block. Offsets 0 and 1 are the name and type rows, so group rows start
        ' at offset 2.
        zRow = tRow Mod (NodeMax + 2)
        zOffset = zRow - 2
        rLayer = GetLayer(tRow)


        If zOffset < 0 Then
            rGroup = -1
            Exit Sub
        End If


        For rGroup = 0 To GroupCount - 1
            ' zOffset equal to NodeCount is the group's state row. With NodeCount 4 in group 0,
            ' offsets 0 to 3 are its nodes, 4 is its state row, and 5 becomes offset 0 of group 1.
            ' A row past every group leaves rGroup at GroupCount and rIndex unchanged.
            If zOffset <= GroupMain(rGroup).NodeCount Then
                rIndex = zOffset
                Exit For
            End If
            zOffset = zOffset - GroupMain(rGroup).NodeCount - 1
        Next

    End Sub
    ''' <summary>
    ''' Rebuilds LayerMain from scratch for tY layers of tX rooms, with default names, TypeID 0,
    ''' state 0 and empty node values sized to the current groups. Groups and NodeMax must therefore
    ''' already be set.
    ''' </summary>
    Public Sub CreateALL(ByVal tX As Integer, ByVal tY As Integer, ByVal tStartKai As Integer, ByVal tUnderFlag As Boolean)
        Dim zXX, zYY, zStartKai, zGroup As Integer

        LayerCount = tY
        LayerRoomCount = tX

        '階層
        zStartKai = tStartKai
        ReDim LayerMain(LayerCount)
        For zXX = 0 To LayerCount - 1
            ' Layers are numbered from tStartKai upward, with B in front while tUnderFlag holds.
            ' For example, tStartKai 2 with tUnderFlag over four layers gives B2F, B1F, 1F, 2F,
            ' because reaching 0 jumps to 1 and ends the B run.
            LayerMain(zXX).Name = zStartKai & "F"
            If tUnderFlag = True Then
                LayerMain(zXX).Name = "B" & LayerMain(zXX).Name
            End If
            ' Layer 0 goes to the bottom block; GetLayer reverses this.
            LayerMain(zXX).StartRow = (LayerCount - zXX - 1) * (NodeMax + 2)
            ReDim LayerMain(zXX).Rooms(LayerRoomCount)

            For zYY = 0 To LayerRoomCount - 1

                LayerMain(zXX).Rooms(zYY).Index = zYY

                LayerMain(zXX).Rooms(zYY).TypeID = 0
                If SyugouFlag = 0 Then
                    ' With SyugouFlag 0 the layer number goes before a two-digit room number:
                    ' layer number 3 and room index 0 give "301".
                    LayerMain(zXX).Rooms(zYY).Name = zStartKai & Format(zYY + 1, "00")
                Else
                    LayerMain(zXX).Rooms(zYY).Name = Format(zYY + 1, "00")
                End If

                LayerMain(zXX).Rooms(zYY).EnabledFlag = True
                ' One slot per group plus a spare, each group's Value sized to its NodeCount + 1.
                ReDim LayerMain(zXX).Rooms(zYY).Main(GroupCount)

                For zGroup = 0 To GroupCount - 1
                    LayerMain(zXX).Rooms(zYY).Main(zGroup).StateLevel = 0
                    LayerMain(zXX).Rooms(zYY).Main(zGroup).GroupID = zGroup + 1

                    ReDim LayerMain(zXX).Rooms(zYY).Main(zGroup).Value(GroupMain(zGroup).NodeCount)
                Next
            Next

            If tUnderFlag = True Then
                zStartKai = zStartKai - 1
                If zStartKai = 0 Then
                    zStartKai = 1
                    tUnderFlag = False
                End If
            Else
                zStartKai = zStartKai + 1
            End If


        Next

    End Sub

    ''' <summary>
    ''' Resizes LayerMain to tY layers of tX rooms while keeping each surviving room's TypeID,
    ''' state, name and node values. Only blank names get defaults, while layer names and StartRow
    ''' are recomputed as in CreateALL. Node arrays follow the current NodeCount, so shrinking a
    ''' group drops its last nodes.
    ''' </summary>
    Public Sub ReCreateALL(ByVal tX As Integer, ByVal tY As Integer, ByVal tStartKai As Integer, ByVal tUnderFlag As Boolean)
        Dim zXX, zYY, zStartKai, zGroup As Integer

        LayerCount = tY
        LayerRoomCount = tX

        '階層
        zStartKai = tStartKai
        ' Preserve keeps the existing layers; new layers start without rooms and are filled below.
        ReDim Preserve LayerMain(LayerCount)
        For zXX = 0 To LayerCount - 1
            LayerMain(zXX).Name = zStartKai & "F"
            If tUnderFlag = True Then
                LayerMain(zXX).Name = "B" & LayerMain(zXX).Name
            End If
            LayerMain(zXX).StartRow = (LayerCount - zXX - 1) * (NodeMax + 2)
            ReDim Preserve LayerMain(zXX).Rooms(LayerRoomCount)

            For zYY = 0 To LayerRoomCount - 1

                LayerMain(zXX).Rooms(zYY).Index = zYY
                If LayerMain(zXX).Rooms(zYY).Name = "" Then
                    If SyugouFlag = 0 Then
                        LayerMain(zXX).Rooms(zYY).Name = zStartKai & Format(zYY + 1, "00")
                    Else
                        LayerMain(zXX).Rooms(zYY).Name = Format(zYY + 1, "00")
                    End If
                End If

                LayerMain(zXX).Rooms(zYY).EnabledFlag = True
                ReDim Preserve LayerMain(zXX).Rooms(zYY).Main(GroupCount)

                For zGroup = 0 To GroupCount - 1
                    LayerMain(zXX).Rooms(zYY).Main(zGroup).GroupID = zGroup + 1

                    ReDim Preserve LayerMain(zXX).Rooms(zYY).Main(zGroup).Value(GroupMain(zGroup).NodeCount)
                Next
            Next

            If tUnderFlag = True Then
                zStartKai = zStartKai - 1
                If zStartKai = 0 Then
                    zStartKai = 1
                    tUnderFlag = False
                End If
            Else
                zStartKai = zStartKai + 1
            End If


        Next

    End Sub


    ''' <summary>
    ''' Copies each room's TypeID and node values from tLayer to the tCount layers above it,
    ''' stopping at the top layer, and redraws each one. Names and states are not copied. tLayer 0
    ''' with tCount 5 in a 3-layer grid fills layers 1 and 2.
    ''' </summary>
    Public Sub LayerCopy(ByVal tDGV As DataGridView, ByVal tLayer As Integer, ByVal tCount As Integer)

        Dim zXX, zSXX As Integer


        For zXX = 1 To tCount
            If tLayer + zXX >= LayerCount Then Exit For
            For zSXX = 0 To LayerRoomCount - 1
                LayerMain(tLayer + zXX).Rooms(zSXX).TypeID = LayerMain(tLayer).Rooms(zSXX).TypeID
                For zGroup = 0 To GroupCount - 1
                    For zID = 0 To GroupMain(zGroup).NodeCount - 1
                        LayerMain(tLayer + zXX).Rooms(zSXX).Main(zGroup).Value(zID) = LayerMain(tLayer).Rooms(zSXX).Main(zGroup).Value(zID)
                    Next
                Next

            Next

            ShowLayer(tDGV, tLayer + zXX)

        Next

    End Sub
    ''' <summary>
    ''' Builds the nine default groups. A third command-line argument of exactly eight characters is
    ''' a mask in which each 1 picks one of eight fixed groups; without one, none is picked. Group 0
    ''' gets four nodes including カラー and groups 1 to 8 get three, so NodeMax comes to 37.
    ''' </summary>
    Public Sub LoadGroup()

        Dim zStr As String
        Dim zSS As Integer
        Dim zZZ As Integer
        Dim zCnt As Integer

        Dim zGroupTmp(9, 1) As String

        zSS = 3
        GroupCount = 9
        ReDim GroupMain(GroupCount)
        NodeMax = 0


        zStr = "00000000"
        If My.Application.CommandLineArgs.Count > 2 Then
            If My.Application.CommandLineArgs(2).Length = 8 Then zStr = My.Application.CommandLineArgs(2)
        End If

        zCnt = 0
        For zZZ = 0 To GroupCount - 2 'カラーのぶん
            zGroupTmp(zZZ, 0) = ""
            zGroupTmp(zZZ, 1) = ""
            ' Picked groups are packed to the front in slot zCnt. Mask "10100000" puts the first
            ' and third fixed groups into slots 0 and 1, and slots 2 to 8 stay blank and hidden.
            If "1" = zStr.Substring(zZZ, 1) Then
                Select Case zZZ
                    Case 0
                        zGroupTmp(zCnt, 0) = "床下地"
                        zGroupTmp(zCnt, 1) = "面積㎡"
                    Case 1
                        zGroupTmp(zCnt, 0) = "床仕上"
                        zGroupTmp(zCnt, 1) = "面積㎡"
                    Case 2
                        zGroupTmp(zCnt, 0) = "巾木"
                        zGroupTmp(zCnt, 1) = "長さｍ"
                    Case 3
                        zGroupTmp(zCnt, 0) = "壁下地"
                        zGroupTmp(zCnt, 1) = "面積㎡"

                    Case 4
                        zGroupTmp(zCnt, 0) = "耐火遮音"
                        zGroupTmp(zCnt, 1) = "面積㎡"

                    Case 5
                        zGroupTmp(zCnt, 0) = "壁仕上"
                        zGroupTmp(zCnt, 1) = "面積㎡"

                    Case 6
                        zGroupTmp(zCnt, 0) = "天井下地"
                        zGroupTmp(zCnt, 1) = "面積㎡"
                    Case 7
                        zGroupTmp(zCnt, 0) = "天井仕上"
                        zGroupTmp(zCnt, 1) = "面積㎡"

                End Select
                zCnt = zCnt + 1
            End If

        Next
        ' Slot 8 is left blank whatever the mask, so group 8 starts hidden.
        zGroupTmp(8, 0) = ""
        zGroupTmp(8, 1) = ""
        GroupMain(0).GroupID = 1
        GroupMain(0).Name = zGroupTmp(0, 0)
        ' Group 0's nodes: unit label, オプション, カラー, 完了日; the other groups have no カラー node.
        GroupMain(0).NodeCount = zSS + 1
        NodeMax = NodeMax + GroupMain(0).NodeCount + 1
        ReDim GroupMain(0).NodeName(GroupMain(0).NodeCount)
        GroupMain(0).NodeName(0) = zGroupTmp(0, 1)
        GroupMain(0).NodeName(1) = "オプション"
        GroupMain(0).NodeName(2) = "カラー"
        GroupMain(0).NodeName(zSS) = "完了日"
        If zGroupTmp(0, 0) = "" Then
            GroupMain(0).VisibleFlag = False
        Else
            GroupMain(0).VisibleFlag = True
        End If
        For zZZ = 1 To GroupCount - 1
            GroupMain(zZZ).GroupID = zZZ + 1
            GroupMain(zZZ).Name = zGroupTmp(zZZ, 0)
            GroupMain(zZZ).NodeCount = zSS
            NodeMax = NodeMax + GroupMain(zZZ).NodeCount + 1
            ReDim GroupMain(zZZ).NodeName(GroupMain(zZZ).NodeCount)
            GroupMain(zZZ).NodeName(0) = zGroupTmp(zZZ, 1)
            GroupMain(zZZ).NodeName(1) = "オプション"
            GroupMain(zZZ).NodeName(zSS - 1) = "完了日"
            If zGroupTmp(zZZ, 0) = "" Then
                GroupMain(zZZ).VisibleFlag = False
            Else
                GroupMain(zZZ).VisibleFlag = True
            End If
        Next

    End Sub
    ''' <summary>
    ''' Rebuilds every group's node layout for tNodeCount user node names, with node 0 keeping its
    ''' label. Group 0 gets tNodeCount + 3 nodes (first name, カラー, the other names, 完了日) and groups
    ''' 1 to 8 get tNodeCount + 2 (all names, 完了日); NodeMax and the types' node arrays follow.
    ''' tNodeCount 2 gives 5 and 4 nodes and NodeMax 6 + 8 × 5 = 46.
    ''' </summary>
    Public Sub psbCreateNode(ByVal tNodeCount As Integer, ByVal tNodeName() As String)

        Dim zNN As Integer
        Dim zZ As Integer
        Dim zGroup As Integer


        GroupMain(0).NodeCount = tNodeCount + 3
        NodeMax = GroupMain(0).NodeCount + 1
        ReDim Preserve GroupMain(0).NodeName(GroupMain(0).NodeCount)
        GroupMain(0).NodeName(1) = tNodeName(0)
        GroupMain(0).NodeName(2) = "カラー"
        For zNN = 1 To tNodeCount - 1
            GroupMain(0).NodeName(2 + zNN) = tNodeName(zNN)
        Next
        ' After the loop zNN is tNodeCount, so this writes node tNodeCount + 2, the last one.
        GroupMain(0).NodeName(2 + zNN) = "完了日"

        For zZ = 1 To 8
            GroupMain(zZ).NodeCount = tNodeCount + 2
            NodeMax = NodeMax + GroupMain(zZ).NodeCount + 1
            ReDim Preserve GroupMain(zZ).NodeName(GroupMain(zZ).NodeCount)
            For zNN = 0 To tNodeCount - 1
                GroupMain(zZ).NodeName(1 + zNN) = tNodeName(zNN)
            Next
            ' After this loop zNN is tNodeCount, so this writes node tNodeCount + 1, the last one.
            GroupMain(zZ).NodeName(1 + zNN) = "完了日"
        Next
        For zZ = 0 To TypeCount - 1
            For zGroup = 0 To GroupCount - 1
                ReDim Preserve TypeMain(zZ).Main(zGroup).Value(GroupMain(zGroup).NodeCount)
            Next
        Next
    End Sub
    ''' <summary>
    ''' Returns the user node count as group 1's NodeCount minus 2, the reverse of the count
    ''' psbCreateNode sets, and a name array of that many slots plus one.
    ''' </summary>
    Public Sub psbGetNode(ByRef tNodeCount As Integer, ByRef tNodeName() As String)
        Dim zNN As Integer

        tNodeCount = GroupMain(1).NodeCount - 2
        ReDim tNodeName(tNodeCount)
        For zNN = 1 To tNodeCount
            tNodeName(zNN - 1) = GroupMain(zNN).NodeName(zNN)
        Next
    End Sub
    Public Function GetNodeCount(ByVal tGroupID) As Integer
        Return GroupMain(tGroupID).NodeCount
    End Function
    ''' <summary>
    ''' Replaces all types with a single type: TypeID 1, ShowID 1, name A, node 0 of every group "0"
    ''' and the other nodes blank. It also clears the reference arrays.
    ''' </summary>
    Public Sub DefaultType()
        Dim zXX, zYY, zNode As Integer
        TypeCount = 1
        ReDim TypeMain(TypeCount)
        '各種類の個数を呼んで
        For zXX = 0 To TypeCount - 1
            ReDim TypeMain(zXX).Main(GroupCount)
            For zYY = 0 To GroupCount - 1
                TypeMain(zXX).Main(zYY).GroupID = zYY + 1
                ReDim TypeMain(zXX).Main(zYY).Value(GroupMain(zYY).NodeCount)

            Next
        Next
        TypeMain(0).TypeID = 1
        TypeMain(0).ShowID = 1
        TypeMain(0).Name = "A"
        For zYY = 0 To GroupCount - 1 '種類全部
            TypeMain(0).Main(zYY).Value(0) = "0"  '状況＝未着手

            For zNode = 1 To GroupMain(zYY).NodeCount - 1
                TypeMain(0).Main(zYY).Value(zNode) = ""
            Next
        Next

        ReDim GroupReference(GroupCount, 5, TypeCount)
        ReDim GroupReferenceName(GroupCount, 5)

    End Sub
    ''' <summary>
    ''' Looks the type up by TypeID, not by position; "-" when nothing matches, which includes 0.
    ''' </summary>
    Private Function GetTypeName(ByVal tID As Integer) As String
        Dim zXX As Integer
        GetTypeName = "-" 'ERROR

        For zXX = 0 To TypeCount - 1
            If TypeMain(zXX).TypeID = tID Then
                GetTypeName = TypeMain(zXX).Name
                Exit Function
            End If
        Next

    End Function
    ''' <summary>
    ''' tGroupID is 0-based. Returns "" when the type is missing or tIndex is past the group's
    ''' nodes.
    ''' </summary>
    Public Function GetTypeData(ByVal tID As Integer, ByVal tGroupID As Integer, ByVal tIndex As Integer) As String
        Dim zYY As Integer
        GetTypeData = "" 'ERROR

        For zYY = 0 To TypeCount - 1
            If TypeMain(zYY).TypeID = tID Then
                If tIndex < GroupMain(tGroupID).NodeCount Then

                    GetTypeData = TypeMain(zYY).Main(tGroupID).Value(tIndex)
                End If
                Exit Function
            End If
        Next


    End Function
    ''' <summary>
    ''' Fills tType by ShowID, with the TypeID in column 0 and the name in column 1, so the row
    ''' order is the display order. Rows run from 0 to TypeCount, and a row no ShowID reaches stays
    ''' Nothing.
    ''' </summary>
    Public Function GetTypeCombo(ByRef tType(,) As String) As Integer
        Dim zXX As Integer
        ReDim tType(TypeCount, 2)
        For zXX = 0 To TypeCount - 1
            tType(TypeMain(zXX).ShowID, 0) = TypeMain(zXX).TypeID
            tType(TypeMain(zXX).ShowID, 1) = TypeMain(zXX).Name
        Next
        Return TypeCount

    End Function
    Public Function GetTypeID(ByVal tLayerID As Integer, ByVal tRoomID As Integer) As Integer

        Return LayerMain(tLayerID).Rooms(tRoomID).TypeID
    End Function
    ''' <summary>
    ''' Assigns type tTypeID to one room, copying the type's node values into it (or blanking them
    ''' for 0), then redraws the layer. Nodes named 完了日 keep their value either way, and a room
    ''' index past the last room does nothing.
    ''' </summary>
    Public Sub SetTypeID(ByVal tDGV As DataGridView, ByVal tTypeID As Integer, ByVal tLayerID As Integer, ByVal tRoomID As Integer)
        Dim zXX, zNode As Integer

        If tRoomID >= LayerRoomCount Then Exit Sub
        ' Pending grid edits are read first, or the redraw below would discard them. An open
        ' editor (Mono opens one on a click of the current cell) is ended first, or it would write
        ' its old text back over the new values.
        tDGV.EndEdit()
        GetDGVData(tDGV)


        LayerMain(tLayerID).Rooms(tRoomID).TypeID = tTypeID
        LayerMain(tLayerID).Rooms(tRoomID).EnabledFlag = True
        For zXX = 0 To GroupCount - 1
            For zNode = 0 To GroupMain(zXX).NodeCount - 1
                If GroupMain(zXX).NodeName(zNode) = "完了日" Then
                Else
                    If tTypeID > 0 Then '0なら白紙に戻す
                        ' The type is taken at position tTypeID - 1.
                        LayerMain(tLayerID).Rooms(tRoomID).Main(zXX).Value(zNode) = TypeMain(tTypeID - 1).Main(zXX).Value(zNode)
                    Else
                        LayerMain(tLayerID).Rooms(tRoomID).Main(zXX).Value(zNode) = ""
                    End If
                End If
            Next

        Next

        ShowLayer(tDGV, tLayerID)
    End Sub
    ''' <summary>
    ''' Lays out the type grid: a hidden ID column, name, ShowID, then one column per node of every
    ''' group. NodeMax counts one state row per group, so NodeMax + 3 - GroupCount is 3 plus all
    ''' nodes: 37 + 3 - 9 = 31 with the defaults.
    ''' </summary>
    Public Sub ShowTypeCreate(ByVal tDGV As DataGridView)
        Dim zXX, zYY, zNode, zCol As Integer
        tDGV.RowCount = TypeCount
        tDGV.ColumnCount = NodeMax + 3 - GroupCount

        tDGV.Columns(0).HeaderText = "ID"
        tDGV.Columns(0).Visible = False
        tDGV.Columns(1).HeaderText = "タイプ名称"
        tDGV.Columns(2).HeaderText = "表示順序"

        zCol = 3
        For zXX = 0 To GroupCount - 1
            For zNode = 0 To GroupMain(zXX).NodeCount - 1
                If zNode = 0 Then
                    tDGV.Columns(zCol).HeaderText = GroupMain(zXX).Name & ":" & GroupMain(zXX).NodeName(zNode)
                Else
                    tDGV.Columns(zCol).HeaderText = GroupMain(zXX).NodeName(zNode)
                End If
                zCol = zCol + 1
            Next
        Next
        For zXX = 0 To TypeCount - 1
            tDGV.Item(0, zXX).Value = TypeMain(zXX).TypeID 'idの表示
            tDGV.Item(1, zXX).Value = TypeMain(zXX).Name 'nameの表示
            ' With more than nine types, ShowID is padded to two digits, so 3 shows as "03".
            If TypeCount > 9 Then

                tDGV.Item(2, zXX).Value = Format(TypeMain(zXX).ShowID, "00")
            Else
                tDGV.Item(2, zXX).Value = TypeMain(zXX).ShowID.ToString
            End If
            '区分の項目描画
            zCol = 3
            For zYY = 0 To GroupCount - 1
                '区分の名称
                For zNode = 0 To GroupMain(zYY).NodeCount - 1
                    tDGV.Item(zCol, zXX).Value = TypeMain(zXX).Main(zYY).Value(zNode)
                    zCol = zCol + 1
                Next
            Next

        Next
    End Sub
    ''' <summary>
    ''' Copies the type grid back into TypeMain, first growing TypeMain and GroupReference when the
    ''' grid has more rows than there are types. Preserve can change only the last dimension, and in
    ''' GroupReference that is the type dimension.
    ''' </summary>
    Public Sub SetTypeCreate(ByVal tDGV As DataGridView)
        Dim zYY, zXX, zZZ, zCol As Integer
        If TypeCount < tDGV.RowCount Then '増えた
            ReDim Preserve TypeMain(tDGV.RowCount)
            For zXX = TypeCount To tDGV.RowCount - 1
                ReDim TypeMain(zXX).Main(GroupCount)
                For zYY = 0 To GroupCount - 1
                    TypeMain(zXX).Main(zYY).GroupID = zYY + 1
                    ReDim TypeMain(zXX).Main(zYY).Value(GroupMain(zYY).NodeCount)
                Next
            Next
            TypeCount = tDGV.RowCount
            ReDim Preserve GroupReference(GroupCount, 5, TypeCount)
        End If
        '再
        For zXX = 0 To TypeCount - 1
            ' ID, name and ShowID come from columns 0 to 2, and node values from column 3 onward
            ' in ShowTypeCreate's order.
            TypeMain(zXX).TypeID = tDGV.Item(0, zXX).Value

            TypeMain(zXX).Name = tDGV.Item(1, zXX).Value
            TypeMain(zXX).ShowID = tDGV.Item(2, zXX).Value
            zCol = 3
            For zYY = 0 To GroupCount - 1
                '区分の名称
                For zZZ = 0 To GroupMain(zYY).NodeCount - 1
                    TypeMain(zXX).Main(zYY).Value(zZZ) = tDGV.Item(zCol, zXX).Value
                    zCol = zCol + 1
                Next
            Next

        Next
    End Sub
    ''' <summary>
    ''' In the type grid, hides the node columns of hidden groups and every 完了日 column. zCol starts
    ''' at 0 as a fresh local and is offset by the three leading columns.
    ''' </summary>
    Public Sub HideTypeCreate(ByVal tDGV As DataGridView)
        Dim zYY, zZZ, zCol As Integer
        For zYY = 0 To GroupCount - 1
            '区分の名称
            For zZZ = 0 To GroupMain(zYY).NodeCount - 1
                tDGV.Columns(zCol + 3).Visible = GroupMain(zYY).VisibleFlag
                If GroupMain(zYY).NodeName(zZZ) = "完了日" Then
                    tDGV.Columns(zCol + 3).Visible = False
                End If
                zCol = zCol + 1
            Next
        Next
    End Sub
    ''' <summary>
    ''' tFlag needs at least GroupCount entries, indexed by group position.
    ''' </summary>
    Public Sub SetTypeHide(ByVal tFlag() As Boolean)
        Dim zXX As Integer
        For zXX = 0 To GroupCount - 1
            GroupMain(zXX).VisibleFlag = tFlag(zXX)
        Next
    End Sub
    Public Sub GetTypeHide(ByRef tFlag() As Boolean)
        Dim zXX As Integer
        For zXX = 0 To GroupCount - 1
            tFlag(zXX) = GroupMain(zXX).VisibleFlag
        Next
    End Sub
    ''' <summary>
    ''' -1 names the group chosen by SetGroupID; any other value is a 0-based group position.
    ''' </summary>
    Public Function GetBuiName(ByVal tIndex As Integer) As String
        If tIndex = -1 Then
            GetBuiName = GroupMain(GroupID).Name
        Else
            GetBuiName = GroupMain(tIndex).Name
        End If
        Return GetBuiName
    End Function
    Public Function GetBuiNodeName(ByVal tIndex As Integer) As String
        Return GroupMain(tIndex).NodeName(0)
    End Function
    ''' <summary>
    ''' Takes a 1-based group number, the form GetBuiID returns.
    ''' </summary>
    Public Sub SetGroupID(ByVal tBuiID As Integer)
        GroupID = tBuiID - 1
    End Sub

    ''' <summary>
    ''' 1-based position of the first group with this name, or 0 when none matches.
    ''' </summary>
    Public Function GetBuiID(ByVal tName As String) As Integer
        Dim zXX As Integer

        GetBuiID = 0
        For zXX = 0 To GroupCount - 1
            If tName = GroupMain(zXX).Name Then
                GetBuiID = zXX + 1
                Exit Function

            End If


        Next

    End Function
    Public Function GetGroupReferenceName(ByVal tGroupID As Integer, ByVal tIndex As Integer) As String
        GetGroupReferenceName = GroupReferenceName(tGroupID, tIndex)
    End Function
    ''' <summary>
    ''' tTypeID is 1-based, matching how the reference arrays are filled.
    ''' </summary>
    Public Function GetGroupReference(ByVal tGroupID As Integer, ByVal tTypeID As Integer, ByVal tIndex As Integer) As String
        GetGroupReference = GroupReference(tGroupID, tIndex, tTypeID)
    End Function
    ''' <summary>
    ''' Resizes the type dimension to TypeCount and keeps the entries that still fit.
    ''' </summary>
    Public Sub ReGroupReference()
        ReDim Preserve GroupReference(GroupCount, 5, TypeCount)

    End Sub
    ''' <summary>
    ''' Shows the selected group's references. Row 0 holds the five headings, and each type sits on
    ''' the row given by its ShowID, headed by its name; ShowIDs must lie between 1 and TypeCount to
    ''' fit the TypeCount + 1 rows.
    ''' </summary>
    Public Sub SetGroupReferenceDataGridView(ByVal tDGV As DataGridView)
        Dim zXX, zYY As Integer

        tDGV.ColumnCount = 5
        tDGV.RowCount = TypeCount + 1
        For zXX = 0 To 4
            tDGV.Item(zXX, 0).Value = GroupReferenceName(GroupID, zXX)

        Next

        For zYY = 1 To TypeCount
            tDGV.Rows(TypeMain(zYY - 1).ShowID).HeaderCell.Value = TypeMain(zYY - 1).Name
            For zXX = 0 To 4
                tDGV.Item(zXX, TypeMain(zYY - 1).ShowID).Value = GroupReference(GroupID, zXX, zYY)

            Next
        Next

    End Sub
    ''' <summary>
    ''' Reads the same layout back into the selected group's entries.
    ''' </summary>
    Public Sub GetGroupReferenceDataGridView(ByVal tDGV As DataGridView)
        Dim zXX, zYY As Integer
        For zXX = 0 To 4
            GroupReferenceName(GroupID, zXX) = tDGV.Item(zXX, 0).Value
        Next

        For zYY = 1 To TypeCount
            For zXX = 0 To 4
                GroupReference(GroupID, zXX, zYY) = tDGV.Item(zXX, TypeMain(zYY - 1).ShowID).Value
            Next

        Next

    End Sub
    ''' <summary>
    ''' Column 0 shows the group name and column 1 its node 0 label; GetGroupNameDataGridView writes
    ''' both back.
    ''' </summary>
    Public Sub SetGroupNameDataGridView(ByVal tDGV As DataGridView)
        Dim zXX As Integer
        tDGV.RowCount = GroupCount
        For zXX = 0 To GroupCount - 1
            tDGV.Item(0, zXX).Value = GroupMain(zXX).Name
            tDGV.Item(1, zXX).Value = GroupMain(zXX).NodeName(0)
        Next

    End Sub
    Public Sub GetGroupNameDataGridView(ByVal tDGV As DataGridView)
        Dim zXX As Integer
        For zXX = 0 To GroupCount - 1
            GroupMain(zXX).Name = tDGV.Item(0, zXX).Value
            GroupMain(zXX).NodeName(0) = tDGV.Item(1, zXX).Value
        Next
    End Sub
    ''' <summary>
    ''' Lists the Buzai lines of the type at position tTypeID. Columns 0 to 6 hold Name, Suryou,
    ''' Tani, Shiire, Tanka, Flag and BuiID, and rows of hidden groups are hidden.
    ''' </summary>
    Public Sub SetTypeBuzai(ByVal tDGV As DataGridView, ByVal tTypeID As Integer)
        Dim zXX As Integer

        tDGV.RowCount = TypeMain(tTypeID).BuzaiCount

        For zXX = 0 To TypeMain(tTypeID).BuzaiCount - 1
            tDGV.Item(0, zXX).Value = TypeMain(tTypeID).Buzai(zXX).Name 'nameの表示
            tDGV.Item(1, zXX).Value = TypeMain(tTypeID).Buzai(zXX).Suryou.ToString()
            tDGV.Item(3, zXX).Value = TypeMain(tTypeID).Buzai(zXX).Shiire
            tDGV.Item(4, zXX).Value = TypeMain(tTypeID).Buzai(zXX).Tanka
            tDGV.Item(2, zXX).Value = TypeMain(tTypeID).Buzai(zXX).Tani
            tDGV.Item(5, zXX).Value = TypeMain(tTypeID).Buzai(zXX).Flag

            tDGV.Item(6, zXX).Value = TypeMain(tTypeID).Buzai(zXX).BuiID
            tDGV.Rows(zXX).Visible = GroupMain(TypeMain(tTypeID).Buzai(zXX).BuiID - 1).VisibleFlag
        Next

    End Sub
    ''' <summary>
    ''' Replaces the type's Buzai lines with the grid rows, using the columns of SetTypeBuzai. A
    ''' blank name becomes "-" and a non-numeric Suryou 0; Kihon, Ros and Genka are not in the grid,
    ''' so after the ReDim they are 0.
    ''' </summary>
    Public Sub GetTypeBuzai(ByVal tDGV As DataGridView, ByVal tTypeID As Integer)

        Dim zXX As Integer

        TypeMain(tTypeID).BuzaiCount = tDGV.RowCount
        ReDim TypeMain(tTypeID).Buzai(TypeMain(tTypeID).BuzaiCount)

        For zXX = 0 To TypeMain(tTypeID).BuzaiCount - 1

            If tDGV.Item(0, zXX).Value = "" Then
                TypeMain(tTypeID).Buzai(zXX).Name = "-"
            Else
                TypeMain(tTypeID).Buzai(zXX).Name = tDGV.Item(0, zXX).Value 'nameの表示
            End If

            If IsNumeric(tDGV.Item(1, zXX).Value) Then
                TypeMain(tTypeID).Buzai(zXX).Suryou = tDGV.Item(1, zXX).Value
            Else
                TypeMain(tTypeID).Buzai(zXX).Suryou = 0
            End If

            TypeMain(tTypeID).Buzai(zXX).Shiire = tDGV.Item(3, zXX).Value

            TypeMain(tTypeID).Buzai(zXX).Tanka = tDGV.Item(4, zXX).Value
            TypeMain(tTypeID).Buzai(zXX).Tani = tDGV.Item(2, zXX).Value
            TypeMain(tTypeID).Buzai(zXX).Flag = tDGV.Item(5, zXX).Value

            TypeMain(tTypeID).Buzai(zXX).BuiID = tDGV.Item(6, zXX).Value

        Next

    End Sub

    ''' <summary>
    ''' Rebuilds AllBuzai from the combined Buzai file, then appends every type line whose BuiID,
    ''' Name, Shiire and Flag match no entry yet. Suryou and Konkyo start at 0 for every entry.
    ''' </summary>
    Public Sub CreateBuzaiList()
        Dim zXX, zYY, zZZ As Integer

        AllBuzaiCount = 0

        ' 1001 slots to start. The check before each write adds 100 once AllBuzaiCount passes the
        ' limit, which keeps index AllBuzaiCount inside the array.
        AllBuzaiLimit = 1000
        ReDim AllBuzai(AllBuzaiLimit)

        If Dir(pFilePathBuzaiTmp, FileAttribute.Normal) <> "" Then '本番

            Dim SR As New System.IO.StreamReader(pFilePathBuzaiTmp, System.Text.Encoding.GetEncoding(932))
            Dim tLine As String
            Dim zCSV() As String
            ' The first line, the heading CreateGenkaCSV writes first, is read and passed over.
            ' Later heading lines have too few fields and are skipped by the length test.
            tLine = SR.ReadLine

            zCSV = Split(tLine, ",")

            tLine = SR.ReadLine

            ' Reading stops at the first blank line or at end of file.
            Do Until tLine = ""

                zCSV = Split(tLine, ",")
                If zCSV.Length > 7 Then
                    If zCSV(1) <> "" Then
                        If AllBuzaiCount > AllBuzaiLimit Then
                            AllBuzaiLimit = AllBuzaiLimit + 100
                            ReDim Preserve AllBuzai(AllBuzaiLimit)
                        End If
                        AllBuzai(AllBuzaiCount).BuiID = zCSV(0)
                        AllBuzai(AllBuzaiCount).Name = zCSV(1)
                        AllBuzai(AllBuzaiCount).Tani = zCSV(2)
                        AllBuzai(AllBuzaiCount).Kihon = zCSV(3)

                        ' Field 4 holds Suryou and field 9 Konkyo; neither is taken, since
                        ' CreateGenkaCSV recomputes both.
                        AllBuzai(AllBuzaiCount).Suryou = 0

                        AllBuzai(AllBuzaiCount).Shiire = zCSV(5)

                        AllBuzai(AllBuzaiCount).Tanka = zCSV(6)
                        AllBuzai(AllBuzaiCount).Flag = zCSV(7)

                        AllBuzai(AllBuzaiCount).Bugakari = zCSV(8)


                        AllBuzai(AllBuzaiCount).Konkyo = 0

                        ' Ros and Genka are read only from lines with at least twelve fields, as
                        ' CreateGenkaCSV's trailing comma produces.
                        If zCSV.Length > 11 Then

                            AllBuzai(AllBuzaiCount).Ros = zCSV(10)
                            AllBuzai(AllBuzaiCount).Genka = zCSV(11)

                        End If

                        AllBuzaiCount = AllBuzaiCount + 1


                    End If

                End If

                tLine = SR.ReadLine

            Loop
            SR.Close()
        End If
        For zXX = 0 To TypeCount - 1
            For zYY = 0 To TypeMain(zXX).BuzaiCount - 1
                For zZZ = 0 To AllBuzaiCount - 1
                    If AllBuzai(zZZ).BuiID = TypeMain(zXX).Buzai(zYY).BuiID And AllBuzai(zZZ).Name = TypeMain(zXX).Buzai(zYY).Name And AllBuzai(zZZ).Shiire = TypeMain(zXX).Buzai(zYY).Shiire And AllBuzai(zZZ).Flag = TypeMain(zXX).Buzai(zYY).Flag Then Exit For
                Next
                ' zZZ equals AllBuzaiCount only when the search found no match.
                If zZZ = AllBuzaiCount Then
                    If AllBuzaiCount > AllBuzaiLimit Then
                        AllBuzaiLimit = AllBuzaiLimit + 100
                        ReDim Preserve AllBuzai(AllBuzaiLimit)
                    End If

                    AllBuzai(AllBuzaiCount).BuiID = TypeMain(zXX).Buzai(zYY).BuiID

                    AllBuzai(AllBuzaiCount).Name = TypeMain(zXX).Buzai(zYY).Name
                    AllBuzai(AllBuzaiCount).Tani = TypeMain(zXX).Buzai(zYY).Tani
                    AllBuzai(AllBuzaiCount).Kihon = TypeMain(zXX).Buzai(zYY).Kihon

                    AllBuzai(AllBuzaiCount).Flag = TypeMain(zXX).Buzai(zYY).Flag

                    AllBuzai(AllBuzaiCount).Tanka = TypeMain(zXX).Buzai(zYY).Tanka
                    AllBuzai(AllBuzaiCount).Suryou = 0
                    AllBuzai(AllBuzaiCount).Konkyo = 0
                    AllBuzai(AllBuzaiCount).Bugakari = 1
                    If TypeMain(zXX).Buzai(zYY).Shiire = "" Then
                        AllBuzai(AllBuzaiCount).Shiire = "営業企画部"
                    Else
                        AllBuzai(AllBuzaiCount).Shiire = TypeMain(zXX).Buzai(zYY).Shiire
                    End If
                    AllBuzai(AllBuzaiCount).Ros = TypeMain(zXX).Buzai(zYY).Ros
                    AllBuzai(AllBuzaiCount).Genka = TypeMain(zXX).Buzai(zYY).Genka
                    AllBuzaiCount = AllBuzaiCount + 1
                End If

            Next

        Next

    End Sub
    ''' <summary>
    ''' Columns 0 to 9 hold Name, Tani, Shiire, Genka, Tanka, Bugakari, Ros, Kihon, Flag and BuiID;
    ''' GetBuzaiList reads the same layout.
    ''' </summary>
    Public Sub SetBuzaiList(ByVal tDGV As DataGridView)
        Dim zYY As Integer
        tDGV.RowCount = AllBuzaiCount
        For zYY = 0 To AllBuzaiCount - 1
            tDGV.Item(0, zYY).Value = AllBuzai(zYY).Name 'セット
            tDGV.Item(1, zYY).Value = AllBuzai(zYY).Tani 'セット

            tDGV.Item(2, zYY).Value = AllBuzai(zYY).Shiire
            tDGV.Item(3, zYY).Value = AllBuzai(zYY).Genka
            tDGV.Item(4, zYY).Value = AllBuzai(zYY).Tanka.ToString
            tDGV.Item(5, zYY).Value = AllBuzai(zYY).Bugakari
            tDGV.Item(6, zYY).Value = AllBuzai(zYY).Ros
            tDGV.Item(7, zYY).Value = AllBuzai(zYY).Kihon
            tDGV.Item(8, zYY).Value = AllBuzai(zYY).Flag 'クラスキー
            tDGV.Item(9, zYY).Value = AllBuzai(zYY).BuiID 'クラスキー

        Next

    End Sub
    Public Sub GetBuzaiList(ByVal tDGV As DataGridView)
        Dim zYY As Integer

        AllBuzaiCount = tDGV.RowCount
        If AllBuzaiCount > AllBuzaiLimit Then
            AllBuzaiLimit = AllBuzaiCount + 100
            ' ReDim without Preserve works because every entry up to AllBuzaiCount is refilled
            ' below. After it, though, a non-numeric Genka or Tanka cell leaves 0 rather than the
            ' old value.
            ReDim AllBuzai(AllBuzaiLimit)
        End If

        For zYY = 0 To AllBuzaiCount - 1
            AllBuzai(zYY).Name = tDGV.Item(0, zYY).Value 'セット
            AllBuzai(zYY).Tani = tDGV.Item(1, zYY).Value 'セット
            AllBuzai(zYY).Shiire = tDGV.Item(2, zYY).Value 'セット

            If IsNumeric(tDGV.Item(3, zYY).Value) Then AllBuzai(zYY).Genka = tDGV.Item(3, zYY).Value 'セット
            If IsNumeric(tDGV.Item(4, zYY).Value) Then AllBuzai(zYY).Tanka = tDGV.Item(4, zYY).Value 'セット
            AllBuzai(zYY).Bugakari = tDGV.Item(5, zYY).Value 'セット

            AllBuzai(zYY).Ros = tDGV.Item(6, zYY).Value 'セット

            AllBuzai(zYY).Kihon = tDGV.Item(7, zYY).Value 'クラスキー
            AllBuzai(zYY).Flag = tDGV.Item(8, zYY).Value 'クラスキー

            AllBuzai(zYY).BuiID = tDGV.Item(9, zYY).Value 'クラスキー

        Next

    End Sub
    ''' <summary>
    ''' Reverse of StartRow. With 3 layers and 39-row blocks, row 80 is in block Int(80 / 39) = 2,
    ''' which is layer 3 - 2 - 1 = 0.
    ''' </summary>
    Public Function GetLayer(ByVal tRow As Integer) As Integer
        Return LayerCount - Int(tRow / (NodeMax + 2)) - 1
    End Function
    Public Function GetLayerName(ByVal tLayer As Integer) As String
        Return LayerMain(tLayer).Name
    End Function
    ''' <summary>
    ''' Next room index, or -1 after the last room: with 4 rooms, 3 gives -1.
    ''' </summary>
    Public Function GetNextRoom(ByVal tRoomID) As Integer
        tRoomID = tRoomID + 1
        If tRoomID > LayerRoomCount - 1 Then tRoomID = -1
        Return tRoomID
    End Function

    ''' <summary>
    ''' Six states, 0 to 5. The last, StateCount - 1, counts as completed in StateClick and
    ''' ShowStatePercent. Name is shown in the grid, while MenuName is matched against typed input.
    ''' Level 0 shows blank.
    ''' </summary>
    Public Sub LoadState(ByVal tContextMenuStripGrid As ContextMenuStrip)
        StateCount = 6
        ReDim StateMain(StateCount)

        StateMain(0).Level = 0
        StateMain(0).Name = ""
        StateMain(0).MenuName = "未着手"
        StateMain(0).Color = RGB(255, 255, 255)

        StateMain(1).Level = 1
        StateMain(1).Name = "発注依頼"
        StateMain(1).MenuName = "発注依頼"
        StateMain(1).Color = RGB(176, 224, 230)

        StateMain(2).Level = 2
        StateMain(2).Name = "発注完了"
        StateMain(2).MenuName = "発注完了"

        StateMain(2).Color = RGB(255, 250, 205)
        StateMain(3).Level = 3
        StateMain(3).Name = "納材確認"
        StateMain(3).MenuName = "納材確認"


        StateMain(3).Color = RGB(152, 251, 152)

        StateMain(4).Level = 4
        StateMain(4).Name = "施工完了"
        StateMain(4).MenuName = "施工完了"


        StateMain(4).Color = RGB(211, 211, 211)

        StateMain(5).Level = 5
        StateMain(5).Name = "検査完了"
        StateMain(5).MenuName = "検査完了"
        StateMain(5).Color = RGB(255, 222, 173)

        '右クリックメニューに状況を追加
        For zXX As Integer = 0 To StateCount - 1
            ' Adds one menu item per state in level order, each wired to FormMain.StateLevel;
            ' every call adds another full set.
            AddHandler tContextMenuStripGrid.Items.Add(StateMain(zXX).MenuName).Click, AddressOf FormMain.StateLevel
        Next
    End Sub
    Public Function GetStateMenuName(ByVal tLevel As Integer) As String
        GetStateMenuName = StateMain(tLevel).MenuName
    End Function
    Public Function GetStateCount() As Integer
        GetStateCount = StateCount
    End Function
    Public Function GetStateColor(ByVal tLevel As Integer) As Integer
        GetStateColor = StateMain(tLevel).Color
    End Function
    ''' <summary>
    ''' Each colour name maps to its position and its OLE value, separated by a comma. Example:
    ''' "ブラウン" at position 1 gives "1," &amp; RGB(151, 71, 60) = "1,3950487".
    ''' </summary>
    Public Sub LoadColor()


        htColor.Clear()


        ' With no colour file, three defaults are loaded and written out as name,R,G,B lines, the
        ' format read below.
        If Dir(pFilePathColorDat, FileAttribute.Normal) = "" Then

            htColor.Add("ブラウン", "1," & RGB(151, 71, 60))
            htColor.Add("ベージュ", "2," & RGB(250, 191, 143))
            htColor.Add("ミディアム", "3," & RGB(191, 191, 191))

            Dim SW As System.IO.StreamWriter
            SW = New System.IO.StreamWriter(pFilePathColorDat, False, System.Text.Encoding.GetEncoding("shift_jis"))
            Dim zSS As String

            zSS = "ブラウン,151,71,60" & vbCrLf
            SW.Write(zSS)
            zSS = "ベージュ,250,191,143" & vbCrLf
            SW.Write(zSS)
            zSS = "ミディアム,191,191,191" & vbCrLf
            SW.Write(zSS)

            SW.Close()

        Else
            Dim zZZ As Integer
            Dim SR As New System.IO.StreamReader(pFilePathColorDat, System.Text.Encoding.GetEncoding("shift_jis"))
            Dim tLine As String
            Dim zCSV() As String
            ' Positions count from 1 in file order; GetColorName treats 0 as no colour.
            zZZ = 1
            Try
                Do While SR.Peek() > -1

                    tLine = SR.ReadLine
                    zCSV = Split(tLine, ",")

                    ' Each line is name,R,G,B. A repeated name makes Hashtable.Add throw, and a
                    ' short line throws on indexing; either one ends LoadColor with the exception.
                    htColor.Add(zCSV(0), zZZ & "," & RGB(zCSV(1), zCSV(2), zCSV(3)))

                    zZZ = zZZ + 1
                Loop
            Finally
                ' The file is let go of even when a line ends the load.
                SR.Close()
            End Try

        End If
    End Sub
    Public Sub ClearColor()
        htColor.Clear()
    End Sub
    ''' <summary>
    ''' Returns the OLE value for a colour name, or white for Nothing or an unknown name.
    ''' </summary>
    Public Function GetColor(ByVal tColorName As String) As Long

        If IsNothing(tColorName) Then
            Return RGB(255, 255, 255)
        End If

        If htColor.ContainsKey(tColorName) = False Then
            Return RGB(255, 255, 255)
        End If

        ' Drops the position, so "1,3950487" gives 3950487.
        Return CLng(Split(htColor(tColorName), ",")(1))
    End Function
    ''' <summary>
    ''' Finds the colour name at a position; "0" or a position with no match gives 未定. With the
    ''' defaults, "2" gives ベージュ.
    ''' </summary>
    Public Function GetColorName(ByVal tIndex As String) As String
        GetColorName = "未定"

        If tIndex = 0 Then

        Else
            For Each de As DictionaryEntry In htColor
                If tIndex = Split(de.Value, ",")(0) Then
                    GetColorName = de.Key
                    Exit For
                End If

            Next

        End If
    End Function
    Public Function GetColorCount() As Integer
        Return htColor.Count
    End Function
    ''' <summary>
    ''' Recomputes Suryou and Konkyo of every AllBuzai entry from the assigned rooms, then writes
    ''' the list to tBuzaiSaveFileName in two sections: Flag 0 under 材料費 and Flag 1 under 労務費, each
    ''' ordered by group. For pFilePathBuzaiGenka hidden groups are left out; CreateBuzaiList reads
    ''' this layout back.
    ''' </summary>
    Public Sub CreateGenkaCSV(ByVal tBuzaiSaveFileName As String)
        Dim zYY, zXX, zID As Integer
        Dim zSou As Single 'ファイル用
        Dim zTable As String
        For zYY = 0 To AllBuzaiCount - 1
            AllBuzai(zYY).Suryou = 0
            AllBuzai(zYY).Konkyo = 0
        Next

        Call SetBukkenBuzai()

        Dim SW As New System.IO.StreamWriter(tBuzaiSaveFileName, False, System.Text.Encoding.GetEncoding("shift_jis"))

        For zID = 0 To 1
            zTable = ""
            ' zSou stays -1 until the section heading is written, so a section with no lines
            ' writes nothing at all.
            zSou = -1
            For zXX = 1 To GroupCount
                If tBuzaiSaveFileName = pFilePathBuzaiGenka Then
                    If GroupMain(zXX - 1).VisibleFlag = False Then Continue For
                End If

                For zYY = 0 To AllBuzaiCount - 1
                    If AllBuzai(zYY).Flag = zID And AllBuzai(zYY).BuiID = zXX Then
                        If zSou = -1 Then
                            Select Case zID
                                Case 0
                                    zTable = "材料費"
                                Case 1
                                    zTable = "労務費"
                            End Select

                            zTable = zTable & vbCrLf
                            SW.Write(zTable)
                            zSou = 0
                        End If
                        ' Field order: BuiID, Name, Tani, Kihon, Suryou, Shiire, Tanka, Flag,
                        ' Bugakari, Konkyo, Ros, Genka.
                        zTable = AllBuzai(zYY).BuiID & ","
                        zTable = zTable & AllBuzai(zYY).Name & ","
                        zTable = zTable & AllBuzai(zYY).Tani & ","
                        zTable = zTable & AllBuzai(zYY).Kihon & ","

                        zTable = zTable & AllBuzai(zYY).Suryou & ","
                        zTable = zTable & AllBuzai(zYY).Shiire & ","

                        zTable = zTable & AllBuzai(zYY).Tanka & ","

                        zTable = zTable & AllBuzai(zYY).Flag & ","

                        zTable = zTable & AllBuzai(zYY).Bugakari & ","

                        zTable = zTable & AllBuzai(zYY).Konkyo & ","
                        zTable = zTable & AllBuzai(zYY).Ros & ","
                        zTable = zTable & AllBuzai(zYY).Genka & ","

                        zTable = zTable & vbCrLf
                        SW.Write(zTable)
                        zSou = zSou + AllBuzai(zYY).Suryou
                    End If

                Next
            Next

        Next
        SW.Close()

    End Sub
    ''' <summary>
    ''' Adds every layer's assigned rooms into AllBuzai; CreateGenkaCSV zeroes the totals
    ''' beforehand.
    ''' </summary>
    Public Sub SetBukkenBuzai()
        Dim zYY As Integer
        For zYY = 0 To LayerCount - 1
            Call SetKaiBuzai(zYY)
        Next

    End Sub

    ''' <summary>
    ''' Each assigned room adds its type's lines once, so three rooms of one type add that type's
    ''' Suryou three times.
    ''' </summary>
    Public Sub SetKaiBuzai(ByVal tLayer As Integer)
        Dim zYY, zTypeID As Integer
        For zYY = 0 To LayerRoomCount - 1
            zTypeID = LayerMain(tLayer).Rooms(zYY).TypeID
            If zTypeID > 0 Then
                Call TypeBuzaiPlus(zTypeID - 1)
            End If
        Next

    End Sub

    ''' <summary>
    ''' tTypeID is the 0-based type position. Lines are matched to AllBuzai on group, name, supplier
    ''' and Flag, as CreateBuzaiList tells them apart.
    ''' </summary>
    Private Sub TypeBuzaiPlus(ByVal tTypeID As Integer)
        Dim zZZ, zZZZ As Integer
        Dim zKonkyo As String
        For zZZ = 0 To TypeMain(tTypeID).BuzaiCount - 1
            For zZZZ = 0 To AllBuzaiCount - 1
                If AllBuzai(zZZZ).BuiID = TypeMain(tTypeID).Buzai(zZZ).BuiID And AllBuzai(zZZZ).Name = TypeMain(tTypeID).Buzai(zZZ).Name And AllBuzai(zZZZ).Shiire = TypeMain(tTypeID).Buzai(zZZ).Shiire And AllBuzai(zZZZ).Flag = TypeMain(tTypeID).Buzai(zZZ).Flag Then
                    ' A line with Suryou 2 in a type used by three rooms sums to 6.
                    AllBuzai(zZZZ).Suryou = AllBuzai(zZZZ).Suryou + TypeMain(tTypeID).Buzai(zZZ).Suryou
                    ' Konkyo adds the type's node 0 value in the line's group when that value is
                    ' numeric. If that node 0 reads "12.5", each room of the type adds 12.5.
                    zKonkyo = GetTypeData(tTypeID + 1, TypeMain(tTypeID).Buzai(zZZ).BuiID - 1, 0)

                    If IsNumeric(zKonkyo) = False Then Exit For
                    AllBuzai(zZZZ).Konkyo = AllBuzai(zZZZ).Konkyo + zKonkyo
                    Exit For
                End If
            Next
            ' A line not yet listed is appended with this room's quantity.
            If zZZZ = AllBuzaiCount Then
                If AllBuzaiCount > AllBuzaiLimit Then
                    AllBuzaiLimit = AllBuzaiLimit + 100
                    ReDim Preserve AllBuzai(AllBuzaiLimit)
                End If
                AllBuzai(zZZZ).BuiID = TypeMain(tTypeID).Buzai(zZZ).BuiID
                AllBuzai(zZZZ).Name = TypeMain(tTypeID).Buzai(zZZ).Name
                AllBuzai(zZZZ).Tani = TypeMain(tTypeID).Buzai(zZZ).Tani
                AllBuzai(zZZZ).Suryou = TypeMain(tTypeID).Buzai(zZZ).Suryou
                AllBuzai(zZZZ).Kihon = TypeMain(tTypeID).Buzai(zZZ).Kihon
                AllBuzai(zZZZ).Flag = TypeMain(tTypeID).Buzai(zZZ).Flag
                AllBuzai(zZZZ).Bugakari = 1

                AllBuzai(zZZZ).Shiire = TypeMain(tTypeID).Buzai(zZZ).Shiire

                AllBuzai(zZZZ).Tanka = TypeMain(tTypeID).Buzai(zZZ).Tanka
                AllBuzai(zZZZ).Ros = TypeMain(tTypeID).Buzai(zZZ).Ros
                AllBuzai(zZZZ).Genka = TypeMain(tTypeID).Buzai(zZZ).Genka
                AllBuzaiCount = AllBuzaiCount + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' True when tDelName appears in column 0 of the grid or as a Buzai name in any type; the match
    ''' is on the name only.
    ''' </summary>
    Public Function CheckDelBuzaiList(ByVal tDGV As DataGridView, ByVal tDelName As String) As Boolean
        'True ならば
        Dim zIndex, zXX As Integer
        CheckDelBuzaiList = False
        For zIndex = 0 To tDGV.RowCount - 1
            If tDelName = tDGV.Item(0, zIndex).Value Then
                CheckDelBuzaiList = True
                Exit Function
            End If
        Next

        For zXX = 0 To TypeCount - 1
            For zIndex = 0 To TypeMain(zXX).BuzaiCount - 1
                If tDelName = TypeMain(zXX).Buzai(zIndex).Name Then
                    CheckDelBuzaiList = True
                    Exit Function
                End If
            Next

        Next

    End Function
    ''' <summary>
    ''' Renames matching Buzai lines in every type; AllBuzai is left as it is.
    ''' </summary>
    Public Sub ChangeBuzaiName(ByVal tMotoName As String, ByVal tAtoName As String)
        Dim zXX, zYY As Integer

        For zXX = 0 To TypeCount - 1
            For zYY = 0 To TypeMain(zXX).BuzaiCount - 1
                If tMotoName = TypeMain(zXX).Buzai(zYY).Name Then
                    TypeMain(zXX).Buzai(zYY).Name = tAtoName
                End If
            Next

        Next
    End Sub
    ''' <summary>
    ''' Sets Tanka on every type line with this name; a non-numeric tTanka changes nothing.
    ''' </summary>
    Public Sub ChangeBuzaiTanka(ByVal tName As String, ByVal tTanka As String)
        If IsNumeric(tTanka) = False Then Exit Sub
        Dim zXX, zYY As Integer

        For zXX = 0 To TypeCount - 1
            For zYY = 0 To TypeMain(zXX).BuzaiCount - 1
                If tName = TypeMain(zXX).Buzai(zYY).Name Then

                    TypeMain(zXX).Buzai(zYY).Tanka = tTanka

                End If

            Next

        Next

    End Sub


    ''' <summary>
    ''' Finds type lines by the key CreateBuzaiList uses (BuiID, name, Shiire, and Flag as
    ''' tMotoKamoku), then rewrites name, Tani, Shiire and Flag. Tanka is written only when tTanka
    ''' is numeric.
    ''' </summary>
    Public Sub ChangeBuzaiAll(ByVal tBuiID As Integer, ByVal tMotoName As String, ByVal tMotoShiire As String, ByVal tMotoKamoku As String, ByVal tName As String, ByVal tTani As String, ByVal tShiire As String, ByVal tKamoku As String, ByVal tTanka As String)
        Dim zXX, zYY As Integer

        For zXX = 0 To TypeCount - 1
            For zYY = 0 To TypeMain(zXX).BuzaiCount - 1
                If TypeMain(zXX).Buzai(zYY).BuiID = tBuiID And tMotoName = TypeMain(zXX).Buzai(zYY).Name And tMotoShiire = TypeMain(zXX).Buzai(zYY).Shiire And tMotoKamoku = TypeMain(zXX).Buzai(zYY).Flag Then
                    TypeMain(zXX).Buzai(zYY).Name = tName
                    TypeMain(zXX).Buzai(zYY).Tani = tTani
                    TypeMain(zXX).Buzai(zYY).Shiire = tShiire
                    TypeMain(zXX).Buzai(zYY).Flag = tKamoku
                    If IsNumeric(tTanka) Then
                        TypeMain(zXX).Buzai(zYY).Tanka = tTanka
                    End If
                End If
            Next

        Next

    End Sub


    ''' <summary>
    ''' Adds each Shiire of AllBuzai not yet in the table as a row holding the value in its first
    ''' two columns. Rows.Contains searches the table's primary key, so the table needs one.
    ''' </summary>
    Public Sub SetShiireTuika(ByVal tDataTable As DataTable)
        Dim zX As Integer
        For zX = 0 To AllBuzaiCount - 1
            If tDataTable.Rows.Contains(AllBuzai(zX).Shiire) = False Then
                tDataTable.Rows.Add(AllBuzai(zX).Shiire, AllBuzai(zX).Shiire)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Replaces a Shiire in every type line that has it.
    ''' </summary>
    Public Sub ChangeShiire(ByVal tMotoName As String, ByVal tChangeName As String)
        Dim zXX, zYY As Integer
        For zXX = 0 To TypeCount - 1
            For zYY = 0 To TypeMain(zXX).BuzaiCount - 1
                If tMotoName = TypeMain(zXX).Buzai(zYY).Shiire Then
                    TypeMain(zXX).Buzai(zYY).Shiire = tChangeName
                End If
            Next
        Next

    End Sub
    ''' <summary>
    ''' True when any type line matches name, Shiire and Flag, with tKamoku compared to Flag after
    ''' implicit conversion.
    ''' </summary>
    Public Function CheckBuzaiUse(ByVal tName As String, ByVal tShiire As String, ByVal tKamoku As String) As Boolean
        Dim zXX, zYY As Integer
        CheckBuzaiUse = False
        For zXX = 0 To TypeCount - 1
            For zYY = 0 To TypeMain(zXX).BuzaiCount - 1
                If tName = TypeMain(zXX).Buzai(zYY).Name And tShiire = TypeMain(zXX).Buzai(zYY).Shiire And tKamoku = TypeMain(zXX).Buzai(zYY).Flag Then
                    CheckBuzaiUse = True
                    Exit Function
                End If
            Next

        Next
    End Function
    ''' <summary>
    ''' Affects names made later by CreateALL, ReCreateALL and MoveRoom, and whether ShowLayer
    ''' writes room counts.
    ''' </summary>
    Public Sub SetSyugouFlag(ByVal tFlag As Integer)
        SyugouFlag = tFlag
    End Sub
    ''' <summary>
    ''' Shifts rooms from tRoomID toward the nearest unassigned room in one direction, which frees
    ''' tRoomID. tHoukou -1 searches to the right and moves rooms right, while +1 searches to the
    ''' left and moves them left. The freed room gets a default name and is cleared through
    ''' SetTypeID with type 0.
    ''' </summary>
    Public Sub MoveRoom(ByVal tDGV As DataGridView, ByVal tHoukou As Integer, ByVal tLayerID As Integer, ByVal tRoomID As Integer)
        Dim zXX, zYY As Integer

        Dim zFirst As Integer
        Dim zLast As Integer
        ' Grid edits are read first, so they move along with their rooms.
        GetDGVData(tDGV)

        zFirst = tRoomID
        zLast = -1


        Dim zNode As Integer
        If tHoukou = -1 Then
            For zXX = tRoomID + 1 To LayerRoomCount - 1
                If LayerMain(tLayerID).Rooms(zXX).TypeID = 0 Then
                    zLast = zXX
                    Exit For
                End If
            Next
        Else
            For zXX = tRoomID - 1 To 0 Step -1
                If LayerMain(tLayerID).Rooms(zXX).TypeID = 0 Then
                    zLast = zXX
                    Exit For
                End If
            Next

        End If


        ' With no unassigned room in that direction, nothing moves.
        If zLast = -1 Then
            MsgBox("移動できません", MsgBoxStyle.OkOnly, "部屋移動")
            Exit Sub
        End If


        ' Copying starts at the empty room and walks back toward tRoomID, so each room is copied
        ' before it is overwritten. tRoomID 1 with room 3 empty and tHoukou -1: room 3 takes room
        ' 2, then room 2 takes room 1.
        For zXX = 0 To Math.Abs(zFirst - zLast) - 1
            '部屋の情報
            LayerMain(tLayerID).Rooms(zLast + zXX * tHoukou).TypeID = LayerMain(tLayerID).Rooms(zLast + zXX * tHoukou + tHoukou).TypeID
            LayerMain(tLayerID).Rooms(zLast + zXX * tHoukou).Name = LayerMain(tLayerID).Rooms(zLast + zXX * tHoukou + tHoukou).Name
            LayerMain(tLayerID).Rooms(zLast + zXX * tHoukou).EnabledFlag = LayerMain(tLayerID).Rooms(zLast + zXX * tHoukou + tHoukou).EnabledFlag
            For zYY = 0 To GroupCount - 1
                LayerMain(tLayerID).Rooms(zLast + zXX * tHoukou).Main(zYY).StateLevel = LayerMain(tLayerID).Rooms(zLast + zXX * tHoukou + tHoukou).Main(zYY).StateLevel
                LayerMain(tLayerID).Rooms(zLast + zXX * tHoukou).Main(zYY).GroupID = LayerMain(tLayerID).Rooms(zLast + zXX * tHoukou + tHoukou).Main(zYY).GroupID

                For zNode = 0 To GroupMain(zYY).NodeCount - 1
                    LayerMain(tLayerID).Rooms(zLast + zXX * tHoukou).Main(zYY).Value(zNode) = LayerMain(tLayerID).Rooms(zLast + zXX * tHoukou + tHoukou).Main(zYY).Value(zNode)
                Next
            Next

        Next
        '部屋番号入れ替え
        If SyugouFlag = 0 Then
            ' Layer 0, room index 1 gives "102".
            LayerMain(tLayerID).Rooms(tRoomID).Name = tLayerID + 1 & Format((tRoomID + 1), "00")
        Else
            LayerMain(tLayerID).Rooms(tRoomID).Name = Format((tRoomID + 1), "00")
        End If

        ' ShowALL redraws everything before SetTypeID reads the grid back and clears the freed
        ' room.
        Call ShowALL(tDGV)
        FormMain.RoomMain.SetTypeID(tDGV, 0, tLayerID, tRoomID)


    End Sub
#Region "IDisposable Support"
    Private disposedValue As Boolean
    ''' <summary>
    ''' Nothing is released; the call only sets the disposed flag.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

            End If

        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
