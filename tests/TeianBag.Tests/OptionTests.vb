''' <summary>Colours, node-name modes, group names, hiding, save and load.</summary>
Public Class OptionTests

    <Fact>
    Public Sub ColourModePaintsARoomAndFormColorAddsAColour()
        Run(Sub()
                Dim f = Start()
                Dim g = f.DataGridViewMain
                Dim row = RowOf(f, 5, 0, 4)
                NewGrid(f, 2)
                f.RoomMain.SetTypeID(g, 1, 0, 0)
                ChooseMode(f, "色設定")
                ' The colour buttons start with 未定, followed by the colours from the colour file.
                Assert.Equal({"未定", "ブラウン", "ベージュ", "ミディアム"}, Buttons(f).Select(Function(b) b.Text))
                Buttons(f)(2).PerformClick()
                CellClick(f, 3, row)
                Assert.Equal("ベージュ", g(3, row).Value)
                ' After button 2 is chosen, a cell click writes the colour name and paints the
                ' cell with its RGB 250, 191, 143.
                Assert.Equal(Color.FromArgb(250, 191, 143).ToArgb(), g(3, row).Style.BackColor.ToArgb())
                ' Closing FormColor without changes leaves painted cells alone.
                Answer(AddressOf f.ButtonColor.PerformClick, Sub(d) d.Close())
                Assert.Equal("ベージュ", g(3, row).Value)

                Dim seen As New List(Of String)
                Answer(AddressOf f.ButtonColor.PerformClick,
                       Sub(d)
                           Dim c = CType(d, FormColor)
                           ' ブラウン typed over ベージュ (typing leaves the selection as it is) is refused.
                           c.ComboBoxColor.SelectedIndex = 1
                           ' Reflection reaches the combo's inner text box by a private field
                           ' name, so this line depends on a ComboBox implementation that has that
                           ' field.
                           GetType(ComboBox).GetField("textbox_ctrl", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(c.ComboBoxColor).Text = "ブラウン"
                           c.ButtonChange.PerformClick()
                           c.ComboBoxColor.Text = "レッド"
                           c.PictureBoxColor.BackColor = Color.FromArgb(255, 0, 0)
                           ' レッド is added with RGB 255, 0, 0 and appended after the existing
                           ' colours, as the file check below shows.
                           c.ButtonAdd.PerformClick()
                           c.ButtonEnd.PerformClick()
                       End Sub, Reply(DialogResult.OK, seen))
                Assert.Equal({"同じ名称は使用出来ません。"}, seen)
                Assert.Contains("ベージュ,250,191,143" & vbCrLf & "ミディアム,191,191,191" & vbCrLf & "レッド,255,0,0", IO.File.ReadAllText(pFilePathColorDat, Text.Encoding.GetEncoding("shift_jis")))
                ' Button 4 is レッド, after 未定 and the three colours before it.
                Buttons(f)(4).PerformClick()
                CellClick(f, 3, row)
                Assert.Equal({"レッド", Color.Red.ToArgb().ToString()}, {g(3, row).Value, g(3, row).Style.BackColor.ToArgb().ToString()})
            End Sub)
    End Sub

    <Fact>
    Public Sub ColoursFromTheTenthOnKeepTheirNamesColoursAndFile()
        Run(Sub()
                ' Eleven colours C01 to C11, each with a red value equal to its number.
                Dim lines = Enumerable.Range(1, 11).Select(Function(i) "C" & i.ToString("00") & "," & i & ",0,0").ToArray()
                IO.File.WriteAllLines(IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "Color.dat"), lines)
                Dim f = Start()
                ChooseMode(f, "色設定")
                Assert.Equal({"未定"}.Concat(lines.Select(Function(l) l.Split(","c)(0))), Buttons(f).Select(Function(b) b.Text))
                ' Button 11, the eleventh colour, keeps red 11 and is not replaced or dropped.
                Assert.Equal(Color.FromArgb(11, 0, 0).ToArgb(), Buttons(f)(11).BackColor.ToArgb())
                Answer(AddressOf f.ButtonColor.PerformClick, Sub(d) CType(d, FormColor).ButtonEnd.PerformClick())
                ' Closing FormColor rewrites the file, here with the same eleven lines.
                Assert.Equal(lines, IO.File.ReadAllLines(pFilePathColorDat))

                ' A blank name is not listed, and the colours after it keep their own values.
                IO.File.WriteAllLines(pFilePathColorDat, {"R,255,0,0", ",0,255,0", "B,0,0,255"})
                f.RoomMain.LoadColor()
                Answer(AddressOf f.ButtonColor.PerformClick, Sub(d) CType(d, FormColor).ButtonEnd.PerformClick())
                ' The line with a blank name is dropped when the file is rewritten, and B keeps 0,
                ' 0, 255.
                Assert.Equal({"R,255,0,0", "B,0,0,255"}, IO.File.ReadAllLines(pFilePathColorDat))
            End Sub)
    End Sub

    <Fact>
    Public Sub NodeModeButtonsComeFromTheOptFileWhichOptionSettingCreates()
        Run(Sub()
                Dim opt = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, "オプション.opt")
                IO.File.WriteAllText(opt, "壁紙A" & vbCrLf & "壁紙B" & vbCrLf, Text.Encoding.GetEncoding("shift_jis"))
                Dim f = Start()
                Dim g = f.DataGridViewMain
                NewGrid(f, 2)
                ChooseMode(f, "オプション")
                ' Each line of the opt file becomes one button in the オプション mode.
                Assert.Equal({"壁紙A", "壁紙B"}, Buttons(f).Select(Function(b) b.Text))
                Buttons(f)(1).PerformClick()
                CellClick(f, 3, RowOf(f, 5, 0, 8))
                ' A cell click in node row 8 writes the chosen option name.
                Assert.Equal("壁紙B", g(3, RowOf(f, 5, 0, 8)).Value)

                IO.File.Delete(opt)
                ' The README's test command puts stubs/ on PATH, where the stand-in notepad.exe lies.
                f.ButtonColor.PerformClick()
                ' With the opt file deleted, ButtonColor in this mode creates it again and sets
                ' the edit mode back to 編集.
                Assert.True(IO.File.Exists(opt))
                Assert.Equal("編集", f.ComboBoxEditMode.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub GroupNamesAreRenamedAndADuplicateIsRefused()
        Run(Sub()
                Dim f = Start()
                Dim seen As New List(Of String)
                NewGrid(f, 2)
                Edit(f.DataGridViewMain, 3, RowOf(f, 5, 0, 2), "5")
                Answer(AddressOf f.ButtonGroupNameChange.PerformClick,
                       Sub(d)
                           Dim n = CType(d, FormGroupName)
                           ' 床下地 is already group 0's name, so the first OK refuses it. Giving
                           ' rows 1 and 8 both 床材 is refused too. Once row 8 is blanked the rename
                           ' goes through.
                           n.DataGridViewName(0, 1).Value = "床下地"
                           n.ButtonOK.PerformClick()
                           n.DataGridViewName(0, 1).Value = "床材"
                           n.DataGridViewName(0, 8).Value = "床材"
                           n.ButtonOK.PerformClick()
                           n.DataGridViewName(0, 8).Value = ""
                           n.DataGridViewName(1, 1).Value = "数量"
                           n.ButtonOK.PerformClick()
                       End Sub, Reply(DialogResult.OK, seen), Reply(DialogResult.OK, seen))
                Assert.Equal({"同じ名称は使用出来ません。", "同じ名称は使用出来ません。"}, seen)
                ' The renamed group shows on its check box and in the grid, the node rename shows
                ' in column 2, and the entered 5 is kept.
                Assert.Equal({"床材", "床材", "数量", "5"}, {f.CheckBoxBui1.Text, f.DataGridViewMain(0, RowOf(f, 5, 0, 7)).Value, f.DataGridViewMain(2, RowOf(f, 5, 0, 7)).Value, f.DataGridViewMain(3, RowOf(f, 5, 0, 2)).Value})
            End Sub)
    End Sub

    <Fact>
    Public Sub UncheckedGroupsHideAndMaterialsNeedAShownGroup()
        Run(Sub()
                Dim f = Start()
                Dim g = f.DataGridViewMain
                NewGrid(f, 2)
                f.ButtonSave.PerformClick()
                Raise(f.CheckBoxBui0, "OnClick", EventArgs.Empty)
                ' Unchecking group 0 hides its rows while rows of other groups stay visible, and
                ' 部材設定 stays enabled.
                Assert.Equal({False, False, True}, {g.Rows(RowOf(f, 5, 0, 2)).Visible, g.Rows(RowOf(f, 5, 0, 4)).Visible, g.Rows(RowOf(f, 5, 0, 7)).Visible})
                Assert.True(f.ButtonBuzai.Enabled)
                For Each box In {f.CheckBoxBui1, f.CheckBoxBui2, f.CheckBoxBui3, f.CheckBoxBui4, f.CheckBoxBui5, f.CheckBoxBui6, f.CheckBoxBui7}
                    Raise(box, "OnClick", EventArgs.Empty)
                Next
                ' With every group unchecked, 部材設定 is disabled.
                Assert.False(f.ButtonBuzai.Enabled)
                ' 読込 brings back the saved groups, and with them 部材設定.
                Answer(AddressOf f.ButtonLoad.PerformClick, Reply(DialogResult.Yes, New List(Of String)))
                Assert.True(f.ButtonBuzai.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub SaveWritesTheFilesAndLoadShowsTheSavedState()
        Run(Sub()
                Dim f = Start()
                Dim g = f.DataGridViewMain
                Dim seen As New List(Of String)
                Dim row = RowOf(f, 5, 2, 2)
                NewGrid(f, 2)
                f.RoomMain.SetTypeID(g, 1, 2, 1)
                Edit(g, 4, row, "8")
                f.ButtonSave.PerformClick()
                Assert.True(IO.File.Exists(pFilePathBagData) And IO.File.Exists(pFilePathBagType))
                Edit(g, 4, row, "1")
                f.RoomMain.SetTypeID(g, 0, 2, 1)
                Answer(AddressOf f.ButtonLoad.PerformClick, Reply(DialogResult.Yes, seen))
                ' Loading with Yes brings back the saved type A and the value 8, undoing both
                ' changes made after the save.
                Assert.Equal({"A", "8"}, {g(4, RowOf(f, 5, 2, 1)).Value, g(4, row).Value})

                ' A layer file that cannot be written is told of, and 確定 then keeps the window open.
                seen.Clear()
                IO.File.Delete(pFilePathBagData)
                ' A directory under the layer file's name makes writing it fail.
                IO.Directory.CreateDirectory(pFilePathBagData)
                Answer(AddressOf f.ButtonSave.PerformClick, Reply(DialogResult.OK, seen))
                Answer(AddressOf f.ButtonEnd.PerformClick, Reply(DialogResult.OK, seen), Reply(DialogResult.OK, seen))
                Dim failed = "保存できませんでした。ファイルを開いている場合閉じてから実行してください。"
                ' The save reports the failure. 確定 asks its confirm question, then hits the same
                ' failure and leaves the window open.
                Assert.Equal({failed, "設定を保存し、確定します。", failed}, seen)
                Assert.True(f.Visible)
            End Sub)
    End Sub
End Class
