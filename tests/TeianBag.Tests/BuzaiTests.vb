''' <summary>Materials of a type, new materials and suppliers, references, confirm.</summary>
Public Class BuzaiTests

    ''' <summary>
    ''' This is the same encoding FormShiire writes supplier.dat with, and the tests below read the
    ''' type and cost files with it.
    ''' </summary>
    Private Shared ReadOnly ShiftJis As Text.Encoding = Text.Encoding.GetEncoding("shift_jis")

    ''' <summary>Starts with one supplier on file, a grid of rooms and type A's area set.</summary>
    Private Shared Function StartWithArea(rooms As Integer, area As String) As FormMain
        ' The file is written before Start, so the supplier list already holds 営業企画部 when
        ' materials are added. AddMaterial never touches the supplier combo, so its materials get
        ' this supplier, as the type file check in the first test shows.
        IO.File.WriteAllText(IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "supplier.dat"), "営業企画部" & vbCrLf, ShiftJis)
        Dim f = Start()
        NewGrid(f, rooms)
        Answer(AddressOf f.ButtonTypeCreate.PerformClick,
               Sub(d)
                   Dim t = CType(d, FormTypeCreate)
                   ' Row 0 is type A. Its column 3 is the area that LabelMenseki1 shows later, and
                   ' column 7 takes the same text.
                   t.DataGridViewTypeCreate(3, 0).Value = area
                   t.DataGridViewTypeCreate(7, 0).Value = area
                   t.ButtonOK.PerformClick()
               End Sub)
        Return f
    End Function

    ''' <summary>
    ''' Returns a handler for the FormAdd dialog that a following ButtonNewBuzai click opens. The
    ''' yield goes into the box FormAdd reads with Val. category is a value of the category combo: 0
    ''' for the default, 1 for the labour category.
    ''' </summary>
    Private Shared Function AddMaterial(name As String, cost As String, yield As String, Optional category As Integer = 0) As Action(Of Form)
        Return Sub(d)
                   Dim a = CType(d, FormAdd)
                   a.TextBoxName.Text = name
                   a.TextBoxGenka.Text = cost
                   a.TextBoxBugakari.Text = yield
                   ' SelectedValue is matched against the combo's Value column, so category must
                   ' be a value present in the owner's category table.
                   a.ComboBoxKamoku.SelectedValue = category
                   a.ButtonOK.PerformClick()
               End Sub
    End Function

    ''' <summary>Selects the list's last rows and moves them into the type with ＜＜.</summary>
    Private Shared Sub TakeLast(b As FormBuzai, count As Integer)
        ' Clearing first means only the chosen rows move. For example, count 2 selects rows
        ' RowCount-1 and RowCount-2, the two materials added last.
        b.DataGridViewList.ClearSelection()
        For i = 1 To count
            b.DataGridViewList.Rows(b.DataGridViewList.RowCount - i).Selected = True
        Next
        b.ButtonBuzaiAdd.PerformClick()
    End Sub

    <Fact>
    Public Sub TypeMaterialsTakeYieldTimesReferenceAndFollowTheList()
        Run(Sub()
                Dim f = StartWithArea(2, "4")
                Dim seen As New List(Of String)
                Answer(AddressOf f.ButtonBuzai.PerformClick,
                       Sub(d)
                           Dim b = CType(d, FormBuzai)
                           Dim list = b.DataGridViewList
                           Assert.Equal("4", b.LabelMenseki1.Text)
                           b.ButtonNewBuzai.PerformClick()
                           b.ButtonNewBuzai.PerformClick()
                           ' Two materials were just added, so 合板 is second to last and 石膏ボード is
                           ' last.
                           Dim board = list.RowCount - 2
                           list.ClearSelection()
                           list.Rows(board).Selected = True
                           b.ButtonBuzaiAdd.PerformClick()
                           ' The quantity is type A's area times the yield: 4 × 1.5 gives 6.00.
                           Assert.Equal({"合板", "6.00"}, {b.DataGridViewBuzai(0, 0).Value, b.DataGridViewBuzai(1, 0).Value})
                           Edit(list, 0, board, "合板2")
                           Assert.Equal("合板2", b.DataGridViewBuzai(0, 0).Value)
                           ' An empty name, a name already used by another row and a non-numeric
                           ' cost are each refused. The three messages appear in that order in
                           ' seen, and the assert below shows the old values kept.
                           Edit(list, 0, board, "")
                           Edit(list, 0, board + 1, "合板2")
                           Edit(list, 4, board + 1, "abc")
                           Assert.Equal({"合板2", "石膏ボード", "900"}, {list(0, board).Value, list(0, board + 1).Value, list(4, board + 1).Value})
                           ' A changed cost in the list is carried into column 4 of the type's
                           ' grid.
                           Edit(list, 4, board, "1300")
                           Assert.Equal("1300", b.DataGridViewBuzai(4, 0).Value)
                           ' A category chosen in the combo editor (Mono fails to parse its text).
                           list.CurrentCell = list(8, board)
                           list.BeginEdit(True)
                           CType(list.EditingControl, ComboBox).SelectedValue = 1
                           list.EndEdit()
                           ' The cell keeps the value 1, shows it as 労務費, and the type's grid
                           ' takes the same category value in column 5.
                           Assert.Equal({"1", "労務費", "1"}, {CStr(list(8, board).Value), CStr(list(8, board).FormattedValue), CStr(b.DataGridViewBuzai(5, 0).Value)})
                           ' Mono deletes the selected rows on Delete without UserDeletingRow.
                           list.ClearSelection()
                           list.Rows(board).Selected = True
                           Raise(list, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                           ' The row is still there because the material is used in the type. This
                           ' produces the first of the two refusal messages.
                           Assert.Equal("合板2", list(0, board).Value)
                           ' .NET asks through UserDeletingRow about the row being deleted, wherever the current cell is.
                           list.CurrentCell = list(0, board + 1)
                           Dim deleting As New DataGridViewRowCancelEventArgs(list.Rows(board))
                           Raise(list, "OnUserDeletingRow", deleting)
                           ' The second refusal message comes from here: the deletion is cancelled
                           ' even with the current cell on another row.
                           Assert.True(deleting.Cancel)
                           b.ButtonEnd.PerformClick()
                       End Sub, AddMaterial("合板", "1200", "1.5"), AddMaterial("石膏ボード", "900", "1"),
                       Reply(DialogResult.OK, seen), Reply(DialogResult.OK, seen), Reply(DialogResult.OK, seen), Reply(DialogResult.OK, seen), Reply(DialogResult.OK, seen), Reply(DialogResult.Yes, seen))
                Assert.Equal({"部材名を入力してください", "部材名が重複しています", "原価を入力してください", "使用されている部材は削除できません", "使用されている部材は削除できません", "変更を反映しますか？"}, seen)
                ' The saved type line carries the new name, quantity 6, cost 1300, the supplier
                ' from supplier.dat and category 1.
                Assert.Contains(",合板2,6,本,1300,営業企画部,1,", IO.File.ReadAllText(pFilePathBagType, ShiftJis))

                ' A line deleted from the type's grid counts as a change.
                Answer(AddressOf f.ButtonBuzai.PerformClick,
                       Sub(d)
                           Dim b = CType(d, FormBuzai)
                           ' The line is removed from the type's grid, and Yes to the closing
                           ' question writes the type file without it.
                           b.DataGridViewBuzai.Rows(0).Selected = True
                           Raise(b.DataGridViewBuzai, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                           b.ButtonEnd.PerformClick()
                       End Sub, Reply(DialogResult.Yes, seen))
                Assert.DoesNotContain(",合板2,", IO.File.ReadAllText(pFilePathBagType, ShiftJis))

                ' A material list of more than 1001 lines, as a load reads it, is listed whole.
                IO.File.WriteAllLines(pFilePathBuzaiTmp, {"材料費"}.Concat(Enumerable.Range(1, 1002).Select(Function(i) "1,M" & i & ",枚,1,0,営業企画部,100,0,1,0,3,100,")), ShiftJis)
                f.RoomMain.CreateBuzaiList()
                Answer(AddressOf f.ButtonBuzai.PerformClick,
                       Sub(d)
                           Assert.Equal(1002, CType(d, FormBuzai).DataGridViewList.RowCount)
                           CType(d, FormBuzai).ButtonEnd.PerformClick()
                       End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub NewMaterialAndSupplierAreListedAndKept()
        Run(Sub()
                Dim f = StartWithArea(2, "1")
                Dim seen As New List(Of String)
                Answer(AddressOf f.ButtonBuzai.PerformClick,
                       Sub(d)
                           Dim b = CType(d, FormBuzai)
                           ' Each click opens its own FormShiire, answered in order by the next
                           ' two handlers. The first adds 山田建材. The second tries an empty name,
                           ' then the same name again, then cancels.
                           b.ButtonNewShiire.PerformClick()
                           b.ButtonNewShiire.PerformClick()
                           b.ButtonNewBuzai.PerformClick()
                           Dim last = b.DataGridViewList.RowCount - 1
                           ' Column 9 holds 1 after FormAdd returns, and the new row is visible
                           ' under the current part.
                           Assert.Equal({"合板", "山田建材", "1"}, {b.DataGridViewList(0, last).Value, b.DataGridViewList(2, last).Value, CStr(b.DataGridViewList(9, last).Value)})
                           Assert.True(b.DataGridViewList.Rows(last).Visible)
                           ' Opening the supplier's combo editor and leaving it changes nothing.
                           b.DataGridViewList.CurrentCell = b.DataGridViewList(2, last)
                           b.DataGridViewList.BeginEdit(True)
                           b.DataGridViewList.EndEdit()
                           Assert.Equal("山田建材", b.DataGridViewList(2, last).Value)
                           b.ButtonEnd.PerformClick()
                       End Sub,
                       Sub(d)
                           CType(d, FormShiire).TextBoxShiire.Text = "山田建材"
                           CType(d, FormShiire).ButtonOK.PerformClick()
                       End Sub,
                       Sub(d)
                           Dim s = CType(d, FormShiire)
                           s.ButtonOK.PerformClick()
                           s.TextBoxShiire.Text = "山田建材"
                           s.ButtonOK.PerformClick()
                           s.ButtonCancel.PerformClick()
                       End Sub, Reply(DialogResult.OK, seen), Reply(DialogResult.OK, seen),
                       Sub(d)
                           Dim a = CType(d, FormAdd)
                           ' An empty name and the cost "x" are refused before the valid entry
                           ' with the new supplier is accepted. The two Reply handlers that follow
                           ' answer those two messages.
                           a.ButtonOK.PerformClick()
                           a.TextBoxName.Text = "合板"
                           a.TextBoxGenka.Text = "x"
                           a.ButtonOK.PerformClick()
                           a.TextBoxGenka.Text = "1200"
                           a.ComboBoxShiire.SelectedValue = "山田建材"
                           a.ButtonOK.PerformClick()
                       End Sub, Reply(DialogResult.OK, seen), Reply(DialogResult.OK, seen))

                Answer(AddressOf f.ButtonBuzai.PerformClick,
                       Sub(d)
                           Dim b = CType(d, FormBuzai)
                           ' The material and the supplier are still listed when the window is
                           ' opened again.
                           Assert.Equal("合板", b.DataGridViewList(0, b.DataGridViewList.RowCount - 1).Value)
                           Assert.True(b.dtShiire.Rows.Contains("山田建材"))
                           b.ButtonNewBuzai.PerformClick()
                           b.ButtonEnd.PerformClick()
                       End Sub,
                       Sub(d)
                           Dim a = CType(d, FormAdd)
                           a.TextBoxName.Text = "合板"
                           a.TextBoxGenka.Text = "1"
                           a.ComboBoxShiire.SelectedValue = "山田建材"
                           ' Same name, supplier and default category as the saved row, so FormAdd
                           ' refuses it as a duplicate and the dialog is cancelled.
                           a.ButtonOK.PerformClick()
                           a.ButtonCancel.PerformClick()
                       End Sub, Reply(DialogResult.OK, seen))
                ' Messages come in this order: both from FormShiire, then the two FormAdd
                ' validations, then the duplicate.
                Assert.Equal({"仕入先名を入力してください", "同じ名称は使用出来ません。", "部材名を入力してください", "原価を入力してください", "部材名が重複しています"}, seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub ReferenceValuesAreKeptAndShownBesideTheRadioButtons()
        Run(Sub()
                Dim f = StartWithArea(2, "4")
                ' Type B, area 6, is put first in the display order, as a click on the name header does.
                Answer(AddressOf f.ButtonTypeCreate.PerformClick,
                       Sub(d)
                           Dim t = CType(d, FormTypeCreate)
                           t.ButtonAdd.PerformClick()
                           t.DataGridViewTypeCreate(1, 1).Value = "B"
                           t.DataGridViewTypeCreate(3, 1).Value = "6"
                           ' Sorting names in descending order puts B before A, which sets the
                           ' order in which the materials window lists types.
                           t.DataGridViewTypeCreate.Sort(t.DataGridViewTypeCreate.Columns(1), ComponentModel.ListSortDirection.Descending)
                           t.ButtonOK.PerformClick()
                       End Sub)
                Dim setReference = Sub(d As Form)
                                       Dim r = CType(d, FormGroupReference)
                                       r.DataGridViewReference(0, 0).Value = "壁面積"
                                       r.DataGridViewReference(0, 1).Value = "8"
                                       r.ButtonOK.PerformClick()
                                   End Sub
                Answer(AddressOf f.ButtonBuzai.PerformClick,
                       Sub(d)
                           Dim b = CType(d, FormBuzai)
                           ' The type combo follows that order, so B and its area 6 come first,
                           ' and index 1 is A with area 4.
                           Assert.Equal({"B", "6"}, {b.ComboBoxType.Text, b.LabelMenseki1.Text})
                           b.ComboBoxType.SelectedIndex = 1
                           Assert.Equal({"A", "4"}, {b.ComboBoxType.Text, b.LabelMenseki1.Text})
                           b.ComboBoxType.SelectedIndex = 0
                           b.ButtonSetReference.PerformClick()
                           ' The reference dialog's name and value appear beside RadioAtai2, which
                           ' becomes visible once a reference is set.
                           Assert.Equal({"True", "壁面積", "8"}, {b.RadioAtai2.Visible.ToString(), b.RadioAtai2.Text, b.LabelMenseki2.Text})
                           b.RadioAtai2.Checked = True
                           b.ButtonNewBuzai.PerformClick()
                           TakeLast(b, 1)
                           ' With RadioAtai2 checked, the reference value replaces the area: 8 ×
                           ' 1.5 gives 12.00.
                           Assert.Equal("12.00", b.DataGridViewBuzai(1, 0).Value)
                           b.ButtonEnd.PerformClick()
                       End Sub, setReference, AddMaterial("合板", "1200", "1.5"), Reply(DialogResult.Yes, New List(Of String)))
                Answer(AddressOf f.ButtonBuzai.PerformClick,
                       Sub(d)
                           Dim b = CType(d, FormBuzai)
                           ' The reference name and value survive closing and reopening the
                           ' window.
                           Assert.Equal({"壁面積", "8"}, {b.RadioAtai2.Text, b.LabelMenseki2.Text})
                           b.ButtonEnd.PerformClick()
                       End Sub)
            End Sub)
    End Sub

    <Fact>
    Public Sub ConfirmWritesCostFileWithQuantitiesSummedOverTypedRooms()
        Run(Sub()
                Dim f = StartWithArea(3, "1")
                Dim g = f.DataGridViewMain
                Dim seen As New List(Of String)
                Answer(AddressOf f.ButtonBuzai.PerformClick,
                       Sub(d)
                           Dim b = CType(d, FormBuzai)
                           b.ButtonNewBuzai.PerformClick()
                           b.ButtonNewBuzai.PerformClick()
                           ' 合板 with yield 2 and 施工費 with yield 1 in the labour category both go
                           ' into the first part.
                           TakeLast(b, 2)
                           ' 合板 again, in 床仕上: its quantity is summed apart from 床下地's.
                           b.ComboBoxBui.SelectedIndex = 1
                           ' FormAdd only checks visible rows for duplicates, so 合板 can be added
                           ' again under the second part.
                           b.ButtonNewBuzai.PerformClick()
                           TakeLast(b, 1)
                           b.ButtonEnd.PerformClick()
                       End Sub, AddMaterial("合板", "1200", "2"), AddMaterial("施工費", "500", "1", 1), AddMaterial("合板", "1200", "1"), Reply(DialogResult.Yes, seen))
                For room = 0 To 2
                    ' Type 1 is set on all three rooms of layer 0, each with area 1.
                    f.RoomMain.SetTypeID(g, 1, 0, room)
                Next
                ' One OK answers the confirm message from ButtonEnd. The window then closes after
                ' writing the cost file.
                Answer(AddressOf f.ButtonEnd.PerformClick, Reply(DialogResult.OK, seen))
                Assert.True(f.IsDisposed)
                Dim lines = IO.File.ReadAllLines(pFilePathBuzaiGenka, ShiftJis)
                ' Only fields 0, 1 and 4 of each line are kept. Quantities are yield × area ×
                ' rooms: 合板 2 × 1 × 3 gives 6 and 1 × 1 × 3 gives 3, listed apart, and 施工費 1 × 1 ×
                ' 3 gives 3 under 労務費.
                Assert.Equal({"材料費", "1,合板,6", "2,合板,3", "労務費", "1,施工費,3"}, lines.Select(Function(l) String.Join(",", l.Split(","c).Where(Function(x, i) i < 2 OrElse i = 4))))
            End Sub)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowAsksBeforeDiscarding()
        Run(Sub()
                Dim f = Start()
                Dim seen As New List(Of String)
                ' Cancel on the discard question keeps the window open, and OK then disposes it.
                Answer(AddressOf f.Close, Reply(DialogResult.Cancel, seen))
                Assert.Equal({"終了します、保存していない設定は破棄されます。"}, seen)
                Assert.True(f.Visible)
                Answer(AddressOf f.Close, Reply(DialogResult.OK, seen))
                Assert.True(f.IsDisposed)
            End Sub)
    End Sub
End Class
