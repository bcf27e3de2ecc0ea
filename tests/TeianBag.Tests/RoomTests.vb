''' <summary>Room types, floor copy, room moves and work states.</summary>
Public Class RoomTests

    ''' <summary>
    ''' Maps a floor layer and a block offset to a grid row through RowOf with five floors fixed.
    ''' Layer 0 is therefore the bottom block, starting at row 4*(NodeMax+2), and each higher layer
    ''' sits NodeMax+2 rows further up. Offset 1 is the type row, 0 the room number row, and larger
    ''' offsets reach the block's further rows.
    ''' </summary>
    Private Shared Function TypeRow(f As FormMain, layer As Integer, Optional offset As Integer = 1) As Integer
        Return RowOf(f, 5, layer, offset)
    End Function

    <Fact>
    Public Sub TypeModeButtonsGiveAndTakeARoomsType()
        ' Run executes the body on the shared STA forms thread, and afterward disposes FormMain
        ' and deletes the data files, so no state carries into the next test.
        Run(Sub()
                Dim f = Start()
                Dim g = f.DataGridViewMain
                NewGrid(f, 2)
                ChooseMode(f, "タイプ設定")
                Dim b = Buttons(f)
                ' Button captions hold the type name before a carriage return, so only that first
                ' part is compared.
                Assert.Equal({"タイプなし", "A"}, b.Select(Function(x) x.Text.Split(ChrW(13))(0)))
                Assert.Equal("1/1", f.LabelPage.Text)
                ' The chosen button sets the type that later cell clicks give.
                b(1).PerformClick()
                ' A click on a lower row of the block (offset 7) still types the room of that
                ' column.
                CellClick(f, 3, TypeRow(f, 0, 7))
                Assert.Equal({"A", "0"}, {g(3, TypeRow(f, 0)).Value, g(3, TypeRow(f, 0, 2)).Value})
                ' The first button removes the type: the type row goes back to "-", offset 2
                ' empties and turns grey.
                b(0).PerformClick()
                CellClick(f, 3, TypeRow(f, 0, 2))
                Assert.Equal({"-", ""}, {g(3, TypeRow(f, 0)).Value, g(3, TypeRow(f, 0, 2)).Value})
                Assert.Equal(SystemColors.AppWorkspace, g(3, TypeRow(f, 0, 2)).Style.BackColor)
                ' The buttons of a page are let go of when the panel is rebuilt.
                ChooseMode(f, "編集")
                ' b still holds the earlier page's buttons, so disposal can be checked after the
                ' panel is rebuilt.
                Assert.True(b.All(Function(x) x.IsDisposed))
            End Sub)
    End Sub

    <Fact>
    Public Sub TypeChangeDialogTypesOneRoomOrAWholeFloor()
        Run(Sub()
                Dim f = Start()
                Dim g = f.DataGridViewMain
                NewGrid(f, 3)
                ' Builds a handler that checks the listed types, picks one by index and confirms.
                ' The cast lets it pass as an Action(Of Form) to Answer.
                Dim choose = Function(index As Integer) CType(Sub(d)
                                                                  Dim t = CType(d, FormTypeChage)
                                                                  Assert.Equal({"タイプなし", "A"}, t.ListBoxType.Items.Cast(Of String)())
                                                                  t.ListBoxType.SelectedIndex = index
                                                                  t.ButtonOK.PerformClick()
                                                              End Sub, Action(Of Form))
                ' RightClick stores the hit cell that the menu items read, here column 4 of layer
                ' 1.
                RightClick(f, 4, TypeRow(f, 1, 2))
                Answer(AddressOf f.タイプ変更ToolStripMenuItem.PerformClick, choose(1))
                ' A single-room change touches only column 4; columns 3 and 5 stay "-".
                Assert.Equal({"-", "A", "-"}, {g(3, TypeRow(f, 1)).Value, g(4, TypeRow(f, 1)).Value, g(5, TypeRow(f, 1)).Value})

                ' Any row of a floor's block picks that floor, here offset 9 of layer 2.
                RightClick(f, 5, TypeRow(f, 2, 9))
                Answer(AddressOf f.階層タイプ指定ToolStripMenuItem.PerformClick, choose(1))
                Assert.Equal({"A", "A", "A"}, {g(3, TypeRow(f, 2)).Value, g(4, TypeRow(f, 2)).Value, g(5, TypeRow(f, 2)).Value})

                RightClick(f, 4, TypeRow(f, 1, 2))
                ' Index 0, the untyped entry, takes the type away again.
                Answer(AddressOf f.タイプ変更ToolStripMenuItem.PerformClick, choose(0))
                Assert.Equal("-", g(4, TypeRow(f, 1)).Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub FloorCopyGoesToTheNextFloorsUpAndRefusesANonNumber()
        Run(Sub()
                Dim f = Start()
                Dim g = f.DataGridViewMain
                Dim seen As New List(Of String)
                NewGrid(f, 2)
                f.RoomMain.SetTypeID(g, 1, 0, 0)
                ' A value in the offset-2 row, which the floor copy carries along with the type.
                Edit(g, 3, TypeRow(f, 0, 2), "9")
                RightClick(f, 3, TypeRow(f, 0, 2))
                Answer(AddressOf f.階層タイプコピーToolStripMenuItem.PerformClick,
                       Sub(d)
                           Dim k = CType(d, FormKai)
                           ' An empty floor count is refused with a message box, which the queued
                           ' Reply answers and records.
                           k.TextBoxKaiCopy.Text = ""
                           k.ButtonCopy.PerformClick()
                           ' A count of 2 copies to layers 1 and 2 only; layer 3 stays "-".
                           k.TextBoxKaiCopy.Text = "2"
                           k.ButtonCopy.PerformClick()
                       End Sub, Reply(DialogResult.OK, seen))
                Assert.Equal({"階層を入れてください"}, seen)
                Assert.Equal({"A", "9", "A", "9", "-"}, {g(3, TypeRow(f, 1)).Value, g(3, TypeRow(f, 1, 2)).Value, g(3, TypeRow(f, 2)).Value, g(3, TypeRow(f, 2, 2)).Value, g(3, TypeRow(f, 3)).Value})
                ' Closed with ×, the dialog copies nothing.
                f.RoomMain.SetTypeID(g, 0, 1, 0)
                Answer(AddressOf f.階層タイプコピーToolStripMenuItem.PerformClick, Sub(d) d.Close())
                Assert.Equal("-", g(3, TypeRow(f, 1)).Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub RoomsMoveIntoTheNearestUntypedRoom()
        Run(Sub()
                Dim f = Start()
                Dim g = f.DataGridViewMain
                Dim seen As New List(Of String)
                NewGrid(f, 3)
                f.RoomMain.SetTypeID(g, 1, 0, 0)
                f.RoomMain.SetTypeID(g, 1, 0, 1)
                ' Column 4 is typed and given 5, so the move must push both typed rooms.
                Edit(g, 4, TypeRow(f, 0, 2), "5")
                RightClick(f, 3, TypeRow(f, 0, 2))
                ' The typed run shifts one cell right into the nearest untyped room, column 5.
                ' Column 3's room lands in column 4 as 101, and column 4's room, its 5 included,
                ' lands in column 5 as 102.
                f.右へ移動ToolStripMenuItem.PerformClick()
                Assert.Equal({"-", "A", "A"}, {g(3, TypeRow(f, 0)).Value, g(4, TypeRow(f, 0)).Value, g(5, TypeRow(f, 0)).Value})
                Assert.Equal({"101", "102", "5"}, {g(4, TypeRow(f, 0, 0)).Value, g(5, TypeRow(f, 0, 0)).Value, g(5, TypeRow(f, 0, 2)).Value})

                ' With column 5 typed and no column beyond it, column 4 has no free room to its
                ' right, so a message is shown instead.
                RightClick(f, 4, TypeRow(f, 0, 2))
                Answer(AddressOf f.右へ移動ToolStripMenuItem.PerformClick, Reply(DialogResult.OK, seen))
                Assert.Equal({"移動できません"}, seen)
            End Sub)
    End Sub

    <Fact>
    Public Sub StateMenuSetsStateColourDateAndPercent()
        Run(Sub()
                Dim f = Start()
                Dim g = f.DataGridViewMain
                Dim seen As New List(Of String)
                ' Finds a context menu entry by its exact text; Single throws if there are none or
                ' several.
                Dim item = Function(text As String) f.ContextMenuStripGrid.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = text)
                NewGrid(f, 2)
                f.RoomMain.SetTypeID(g, 1, 0, 0)
                ' The state sits at offset 6, its date one row above, and the percent in column 1
                ' of the same row.
                Dim state = TypeRow(f, 0, 6)
                RightClick(f, 3, state)
                item("発注依頼").PerformClick()
                Assert.Equal("発注依頼", g(3, state).Value)
                ' Compared as ARGB, because Color equality also weighs how the colour was named.
                Assert.Equal(Color.FromArgb(176, 224, 230).ToArgb(), g(3, state).Style.BackColor.ToArgb())
                item("検査完了").PerformClick()
                Assert.Equal({Date.Today.ToString("yyyy/MM/dd"), "100%"}, {g(3, state - 1).Value, g(1, state).Value})
                ' Leaving a completed state asks first; answering No keeps it.
                Answer(AddressOf item("未着手").PerformClick, Reply(DialogResult.No, seen))
                Assert.Equal({"この項目は完了しています、変更を行いますか？"}, seen)
                Assert.Equal("検査完了", g(3, state).Value)

                ' Column 4 has no type, so choosing a state leaves its cell empty.
                RightClick(f, 4, state)
                item("発注依頼").PerformClick()
                Assert.Equal("", g(4, state).Value)

                ' Saves, clears the room in memory, then loads with Yes. The state showing again
                ' proves it came back from the file.
                f.ButtonSave.PerformClick()
                f.RoomMain.SetTypeID(g, 0, 0, 0)
                Answer(AddressOf f.ButtonLoad.PerformClick, Reply(DialogResult.Yes, seen))
                Assert.Equal("検査完了", g(3, state).Value)

                ' Advancing past the last state leaves it too: it asks, and the date is cleared.
                Answer(Sub() f.RoomMain.StateClick(g, 3, state, ""), Reply(DialogResult.Yes, seen))
                Assert.Equal("この項目は完了しています、変更を行いますか？", seen.Last())
                Assert.Equal({"", ""}, {g(3, state).Value, g(3, state - 1).Value})
            End Sub)
    End Sub

    <Fact>
    Public Sub RoomTypesAreAddedOnConfirmAndKeptOnCancel()
        Run(Sub()
                Dim f = Start()
                NewGrid(f, 2)
                Answer(AddressOf f.ButtonTypeCreate.PerformClick,
                       Sub(d)
                           Dim t = CType(d, FormTypeCreate)
                           ' The added row is row 1. The name goes in column 1, and column 3 holds
                           ' the value GetTypeData later returns for type 2.
                           t.ButtonAdd.PerformClick()
                           t.DataGridViewTypeCreate(1, 1).Value = "B"
                           t.DataGridViewTypeCreate(3, 1).Value = "12"
                           t.ButtonOK.PerformClick()
                       End Sub)
                ' OK writes all three type files into the temporary folder Start set.
                Assert.True(IO.File.Exists(pFilePathBagType) And IO.File.Exists(pFilePathTypeReference) And IO.File.Exists(pFilePathBuzaiTmp))
                ChooseMode(f, "タイプ設定")
                Assert.Equal({"タイプなし", "A", "B"}, Buttons(f).Select(Function(x) x.Text.Split(ChrW(13))(0)))
                Assert.Equal("12", f.RoomMain.GetTypeData(2, 0, 0))

                Answer(AddressOf f.ButtonTypeCreate.PerformClick,
                       Sub(d)
                           Dim t = CType(d, FormTypeCreate)
                           t.ButtonAdd.PerformClick()
                           ' Cancel discards the added row, so the next opening still shows only
                           ' the two rows A and B.
                           t.ButtonCancel.PerformClick()
                       End Sub)
                Answer(AddressOf f.ButtonTypeCreate.PerformClick,
                       Sub(d)
                           Dim t = CType(d, FormTypeCreate)
                           Assert.Equal(2, t.DataGridViewTypeCreate.RowCount)
                           t.ButtonCancel.PerformClick()
                       End Sub)
                ' The cancelled dialogs added no button: there are still the untyped one, A and B.
                Assert.Equal(3, Buttons(f).Count)
            End Sub)
    End Sub
End Class
