Imports System.Collections.ObjectModel
Imports System.Reflection
Imports TeianBag.My

''' <summary>
''' Drives the program's own forms on one thread, since My.Forms keeps its default instances per
''' thread, and answers the modal windows that open on the way.
''' </summary>
Module Ui
    Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)
    Private ReadOnly Worker As Threading.Thread = StartWorker()
    Private ReadOnly DataFiles As String() = {"BagData.csv", "BagType.nstt", "BagTypeReference.nstr", "BuzaiGenka.csv", "BuzaiGenkaTmp.dat", "Color.dat", "supplier.dat", "オプション.opt"}

    Private Function StartWorker() As Threading.Thread
        Dim t As New Threading.Thread(Sub()
                                          For Each a In Work.GetConsumingEnumerable()
                                              a()
                                          Next
                                      End Sub)
        t.IsBackground = True
        t.SetApartmentState(Threading.ApartmentState.STA)
        t.Start()
        Return t
    End Function

    ''' <summary>Runs a test on the forms' thread, then closes the program and removes its files.</summary>
    Sub Run(body As Action)
        Dim err As Exception = Nothing
        Using done As New Threading.ManualResetEventSlim
            Work.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             err = ex
                         Finally
                             MyProject.Forms.FormMain.Dispose()
                             For Each name In DataFiles
                                 IO.File.Delete(IO.Path.Combine(System.Windows.Forms.Application.StartupPath, name))
                             Next
                             done.Set()
                         End Try
                     End Sub)
            If Not done.Wait(TimeSpan.FromSeconds(60)) Then Throw New TimeoutException("the forms thread is still busy")
        End Using
        If err IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    ''' <summary>
    ''' Starts the program with the README's arguments. Unless keepPaths is set, the module's file
    ''' paths then point at a new temporary folder.
    ''' </summary>
    Function Start(Optional args As String = "1 5 11111111 0", Optional keepPaths As Boolean = False) As FormMain
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .SetValue(MyProject.Application, New ReadOnlyCollection(Of String)(args.Split(" "c)))
        Dim f = MyProject.Forms.FormMain
        f.Show()
        If Not keepPaths Then
            Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "teianbag-" & Guid.NewGuid().ToString("N"))
            IO.Directory.CreateDirectory(dir)
            pFilePathBagData = dir & "\BagData.csv"
            pFilePathColorDat = dir & "\Color.dat"
            pFilePathBagType = dir & "\BagType.nstt"
            pFilePathTypeReference = dir & "\BagTypeReference.nstr"
            pFilePathBuzaiGenka = dir & "\BuzaiGenka.csv"
            pFilePathBuzaiTmp = dir & "\BuzaiGenkaTmp.dat"
        End If
        Return f
    End Function

    ''' <summary>
    ''' Runs act; each modal window that opens meanwhile, a message box included, is handed to the
    ''' next handler in turn. A handler must close its window.
    ''' </summary>
    Sub Answer(act As Action, ParamArray handlers() As Action(Of Form))
        Dim queue As New Queue(Of Action(Of Form))(handlers)
        Dim handled As New HashSet(Of Form)
        Dim tm As New Timer With {.Interval = 20}
        AddHandler tm.Tick, Sub()
                                handled.RemoveWhere(Function(o) o.IsDisposed OrElse Not o.Visible)
                                Dim top = System.Windows.Forms.Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(o) o.Modal AndAlso o.Visible AndAlso Not handled.Contains(o))
                                If top Is Nothing OrElse queue.Count = 0 Then Return
                                handled.Add(top)
                                ' Run from the window's own message loop, so the timer ticks on in
                                ' the windows the handler opens.
                                Dim handler = queue.Dequeue()
                                top.BeginInvoke(New Action(Sub() handler(top)))
                            End Sub
        tm.Start()
        Try
            act()
        Finally
            tm.Dispose()
        End Try
        Assert.Empty(queue)
    End Sub

    ''' <summary>Answers a message box with result, after adding its text to seen.</summary>
    Function Reply(result As DialogResult, seen As List(Of String)) As Action(Of Form)
        Return Sub(box)
                   seen.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                   box.DialogResult = result
               End Sub
    End Function

    ''' <summary>A new grid through 階層指定 with the dialog's defaults but for the room count.</summary>
    Sub NewGrid(f As FormMain, rooms As Integer)
        Answer(AddressOf f.ButtonNew.PerformClick,
               Sub(d)
                   Dim n = CType(d, FormNew)
                   n.TextBoxHeya.Text = rooms
                   n.ButtonOK.PerformClick()
               End Sub)
    End Sub

    ''' <summary>Grid row of a floor's block: offset 0 is the room number row, 1 the type row.</summary>
    Function RowOf(f As FormMain, floors As Integer, layer As Integer, offset As Integer) As Integer
        Return (floors - layer - 1) * (f.RoomMain.NodeMax + 2) + offset
    End Function

    ''' <summary>What FormMain's MouseDown keeps of a right click before its menu opens.</summary>
    Sub RightClick(f As FormMain, col As Integer, row As Integer)
        GetType(FormMain).GetField("HitCellCol", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, col)
        GetType(FormMain).GetField("HitCellRow", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, row)
        f.DataGridViewMain.CurrentCell = f.DataGridViewMain(col, row)
    End Sub

    ''' <summary>Raises a control's protected On… event method, as a click or key would.</summary>
    Sub Raise(target As Object, method As String, args As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {args.GetType()}, Nothing).Invoke(target, {args})
    End Sub

    ''' <summary>
    ''' A click on a room cell as Mono makes it: the cell becomes current, and a click on the
    ''' current cell opens its editor, which ends when the grid is left.
    ''' </summary>
    Sub CellClick(f As FormMain, col As Integer, row As Integer)
        f.DataGridViewMain.CurrentCell = f.DataGridViewMain(col, row)
        f.DataGridViewMain.BeginEdit(True)
        Raise(f.DataGridViewMain, "OnCellClick", New DataGridViewCellEventArgs(col, row))
        f.DataGridViewMain.EndEdit()
    End Sub

    ''' <summary>Types text into a cell through its editing control.</summary>
    Sub Edit(grid As DataGridView, col As Integer, row As Integer, text As String)
        grid.CurrentCell = grid(col, row)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        ' What a key typed into the editing control tells the grid.
        grid.NotifyCurrentCellDirty(True)
        grid.EndEdit()
    End Sub

    Sub ChooseMode(f As FormMain, mode As String)
        f.ComboBoxEditMode.SelectedItem = mode
    End Sub

    ''' <summary>The visible selection buttons of the left panel.</summary>
    Function Buttons(f As FormMain) As List(Of Button)
        Return f.PanelLeft.Controls.OfType(Of Button)().Where(Function(b) b.Visible AndAlso b.Name.StartsWith("Button") AndAlso b IsNot f.ButtonPage AndAlso b IsNot f.ButtonPageMae).ToList()
    End Function
End Module
