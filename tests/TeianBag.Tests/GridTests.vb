''' <summary>The main window, its grid and the floors dialog.</summary>
Public Class GridTests

    <Fact>
    Public Sub StartShowsMaskedGroupsAndReopensTheSavedGrid()
        Run(Sub()
                ' keepPaths lets the second Start below read the files that this save writes.
                Dim f = Start("1 5 10100000 0", keepPaths:=True)
                ' Two group boxes show for this start mask, named 床下地 and 巾木, and the third is
                ' hidden.
                Assert.Equal({True, True, False}, {f.CheckBoxBui0.Visible, f.CheckBoxBui1.Visible, f.CheckBoxBui2.Visible})
                Assert.Equal({"床下地", "巾木"}, {f.CheckBoxBui0.Text, f.CheckBoxBui1.Text})
                NewGrid(f, 2)
                Edit(f.DataGridViewMain, 3, RowOf(f, 5, 0, 2), "12.5")
                f.ButtonSave.PerformClick()
                f.Dispose()

                f = Start("1 5 10100000 0", keepPaths:=True)
                ' The entered 12.5 is read back after a restart, and the first row is labelled 5F.
                Assert.Equal("12.5", f.DataGridViewMain(3, RowOf(f, 5, 0, 2)).Value)
                Assert.Equal("5F", f.DataGridViewMain(1, 0).Value)
            End Sub)
    End Sub

    <Fact>
    Public Sub FloorsDialogBuildsTheGridAndResizesItKeepingEntries()
        Run(Sub()
                Dim f = Start("2 4 11111111 0")
                Dim g = f.DataGridViewMain
                Answer(AddressOf f.ButtonNew.PerformClick,
                       Sub(d)
                           Dim n = CType(d, FormNew)
                           ' The start "2 4" reaches FormNew as floor count 4 from floor 2,
                           ' through SetDefault's command-line branch.
                           Assert.Equal({"4", "2"}, {n.TextBoxKai.Text, n.TextBoxStart.Text})
                           n.TextBoxHeya.Text = "3"
                           n.ButtonOK.PerformClick()
                       End Sub)
                ' Three fixed columns plus one per room: 3 rooms give 6 columns, and 5 rooms later
                ' give 8.
                Assert.Equal(6, g.ColumnCount)
                ' Rows run from 5F at the top down to 2F, four floors in all.
                Assert.Equal({"5F", "2F"}, {g(1, 0).Value, g(1, RowOf(f, 4, 0, 0)).Value})
                f.RoomMain.SetTypeID(g, 1, 1, 1)
                Assert.Equal("302", g(4, RowOf(f, 4, 1, 0)).Value)
                ' The value 7 is entered so the resize below can show it kept.
                Edit(g, 4, RowOf(f, 4, 1, 7), "7")

                Answer(AddressOf f.ButtonNew.PerformClick,
                       Sub(d)
                           Dim n = CType(d, FormNew)
                           n.TextBoxHeya.Text = "5"
                           n.TextBoxStart.Text = "2"
                           ' Adding 備考 raises the node count by one, which shifts the rows of
                           ' later groups as the next comment describes.
                           n.DataGridViewNode.Rows.Add("備考")
                           n.ButtonOK.PerformClick()
                       End Sub)
                Assert.Equal(8, g.ColumnCount)
                ' Group 0 now has five nodes, so group 1 starts at offset 8: 面積, オプション, 備考.
                Assert.Equal({"A", "7", "備考"}, {g(4, RowOf(f, 4, 1, 1)).Value, g(4, RowOf(f, 4, 1, 8)).Value, g(2, RowOf(f, 4, 1, 10)).Value})
                ' The new node name also becomes a choice in the edit-mode combo.
                Assert.Contains("備考", f.ComboBoxEditMode.Items.Cast(Of String)())

                ' A wide grid, past 651 rooms, has a column per room beside the three fixed ones.
                NewGrid(f, 700)
                ' Shrinking from 700 rooms to 660 leaves 3 + 660 = 663 columns.
                NewGrid(f, 660)
                Assert.Equal(663, g.ColumnCount)
            End Sub)
    End Sub

    <Fact>
    Public Sub BadCountIsRefusedAndCancelChangesNothing()
        Run(Sub()
                Dim f = Start()
                Dim rows = f.DataGridViewMain.RowCount
                Dim seen As New List(Of String)
                Answer(AddressOf f.ButtonNew.PerformClick,
                       Sub(d)
                           Dim n = CType(d, FormNew)
                           ' 0 fails FormNew's positive check, so the message is shown and the
                           ' dialog stays open. Cancel then leaves the grid's row count as it was.
                           n.TextBoxHeya.Text = "0"
                           n.ButtonOK.PerformClick()
                           Assert.True(n.Visible)
                           n.ButtonCancel.PerformClick()
                       End Sub, Reply(DialogResult.OK, seen))
                Assert.Equal({"部屋数、階層数、開始階を入れてください"}, seen)
                Assert.Equal(rows, f.DataGridViewMain.RowCount)
            End Sub)
    End Sub

    <Fact>
    Public Sub EntrySumsDeletesAndRefusesCommaAndEmptyFloorName()
        Run(Sub()
                Dim f = Start()
                Dim g = f.DataGridViewMain
                NewGrid(f, 2)
                Dim row = RowOf(f, 5, 0, 2)
                Edit(g, 3, row, "2")
                Edit(g, 4, row, "3.5")
                ' Column 1 shows the row's sum as a Decimal: 2 + 3.5 gives 5.5.
                Assert.Equal(5.5D, g(1, row).Value)

                g.CurrentCell = g(4, row)
                Raise(g, "OnKeyDown", New KeyEventArgs(Keys.Delete))
                ' Delete empties the current cell, and the sum drops back to 2.
                Assert.Equal({"", "2"}, {g(4, row).Value, CStr(g(1, row).Value)})

                g.BeginEdit(True)
                Dim comma As New KeyPressEventArgs(","c)
                Raise(g.EditingControl, "OnKeyPress", comma)
                ' A comma typed in the cell editor is swallowed through Handled.
                Assert.True(comma.Handled)
                g.CancelEdit()

                Edit(g, 1, 0, "")
                ' An empty floor name is refused and 5F comes back, while RF is accepted.
                Assert.Equal("5F", g(1, 0).Value)
                Edit(g, 1, 0, "RF")
                Assert.Equal("RF", g(1, 0).Value)
            End Sub)
    End Sub
End Class
