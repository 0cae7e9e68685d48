Imports EQJEstr
Imports Microsoft.Win32

''' <summary>One test for each of the program's jobs, through the shown main window.</summary>
Public Class JobTests
    Implements IDisposable
    ''' <summary>
    ''' MakeEq writes three header lines, then these lines out of ID order (3, 1, 2, 5, 4), so the
    ''' grid test can check sorting by ID. xUnit builds a new instance for each test, so each test
    ''' gets a fresh install folder.
    ''' </summary>
    Private ReadOnly dir As String = MakeEq("3 The fight begins.", "1 Hello, %1.", "2 You receive %1.", "5 Five", "4 Bye")

    ''' <summary>
    ''' xUnit calls this after each test. CloseAll zeroes the action index before disposing, so no
    ''' unsaved-edits prompt blocks the run.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub

    <Fact>
    Public Sub Start_ShowsSplashThenMainWindow()
        ' MyApplication.Run blocks until the main window closes. A WinForms Timer ticks every 100
        ' ms on the same message loop; it records whether the splash was ever visible, and it
        ' closes the main window once that window shows, which lets Run return.
        Dim app As New EQJEstr.My.MyApplication
        Dim splashSeen As Boolean, title As String = Nothing
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   splashSeen = splashSeen Or Application.OpenForms.OfType(Of SplashScreen1)().Any(Function(f) f.Visible)
                                   Dim main As FormEQJEstr = Application.OpenForms.OfType(Of FormEQJEstr)().FirstOrDefault(Function(f) f.Visible)
                                   If main Is Nothing Then Exit Sub
                                   title = main.Text
                                   main.Close()
                               End Sub
        timer.Start()
        app.Run(New String() {})
        timer.Dispose()
        Assert.True(splashSeen)
        Assert.Equal("EQJEstr", title)
    End Sub

    <Fact>
    Public Sub Init_FindsInstallFolderInRegistry()
        Const APP_PATHS As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\"
        Dim other As String = MakeEq("1 x")
        Try
            ' Only eqgame.exe is registered here, pointing to a folder with a single ID, so the
            ' folder box must be filled from this key.
            Registry.LocalMachine.CreateSubKey(APP_PATHS & "eqgame.exe").SetValue("path", other)
            Dim frm As FormEQJEstr = Open(Nothing)
            Assert.Equal(other, frm.TextBoxEQIFld.Text)
            ' The style for cells without standard text is already set up when the form starts
            ' with this folder.
            Assert.Equal(Color.DarkSlateGray, frm.dgvcsNothing.BackColor)
            CloseAll()
            ' eqgame.exe is still registered, so the second form showing dir proves that the
            ' everquest.exe key wins when both exist.
            Registry.LocalMachine.CreateSubKey(APP_PATHS & "everquest.exe").SetValue("path", dir)
            frm = Open(Nothing)
            Assert.Equal(dir, frm.TextBoxEQIFld.Text)
            ' Five rows, one for each ID line after the three header lines.
            Assert.Equal(5, frm.Dgv.Rows.Count)
            CloseAll()
        Finally
            ' DeleteSubKeyTree with False does not throw on a missing key, so cleanup works even
            ' if the Try body failed before creating it.
            Registry.LocalMachine.DeleteSubKeyTree(APP_PATHS & "everquest.exe", False)
            Registry.LocalMachine.DeleteSubKeyTree(APP_PATHS & "eqgame.exe", False)
        End Try
        ' With neither key left, the form starts with an empty folder box.
        Dim empty As FormEQJEstr = Open(Nothing)
        Assert.Equal("", empty.TextBoxEQIFld.Text)
    End Sub

    <Fact>
    Public Sub ChooseFolder_FillsGridByAscendingEnglishId()
        Dim frm As FormEQJEstr = Open(Nothing)
        ' Open has already deleted the user files. The AT file is written now, before the folder
        ' is set, so loading the grid reads it.
        IO.File.WriteAllText(UserFile("eqstr_jp_userAT.txt"), "2 kw" & vbCrLf)
        ' Setting the folder text alone loads the grid and enables merging.
        frm.TextBoxEQIFld.Text = dir
        Assert.True(frm.ButtonStartMerge.Enabled)
        Assert.Equal({"ID", "変更前文字列", "変更後文字列", "ATｷｰﾜｰﾄﾞ"}, frm.Dgv.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText))
        ' The IDs come out ascending even though eqstr_us.txt lists them as 3, 1, 2, 5, 4.
        Assert.Equal({"1", "2", "3", "4", "5"}, frm.Dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
        ' The indexer is (column, row): row 2 is ID 3 after sorting, and column 1 holds its
        ' English text.
        Assert.Equal("The fight begins.", frm.Dgv(1, 2).Value)
        ' The Japanese text and keyword of ID 3 come from eqstr_jp_base.txt and
        ' eqstr_jp_baseAT.txt, which Ui copies next to the program.
        Assert.Equal("戦闘を開始します。", frm.Dgv(2, 2).Value)
        Assert.Equal("戦闘", frm.Dgv(3, 2).Value)
        ' The user AT file's "2 kw" line overrides ID 2's keyword.
        Assert.Equal("kw", frm.Dgv(3, 1).Value)
        ' ID 4 has no Japanese text in the base file, so its cell holds Nothing.
        Assert.Null(frm.Dgv(2, 3).Value)
    End Sub

    <Fact>
    Public Sub ShowGrid_PaintsStylesAndTellsStandardText()
        Dim frm As FormEQJEstr = Open(dir)
        TypeInto(frm, 2, 0, "custom")
        Dim bmp As New Bitmap(frm.Dgv.Width, frm.Dgv.Height)
        frm.Dgv.DrawToBitmap(bmp, New Rectangle(Point.Empty, bmp.Size))
        ' Samples a pixel 3 px inside the top-right corner of a cell's display rectangle, away
        ' from left-aligned text, to read the back color.
        Dim at = Function(c As Integer, r As Integer) bmp.GetPixel(frm.Dgv.GetCellDisplayRectangle(c, r, False).Right - 3, frm.Dgv.GetCellDisplayRectangle(c, r, False).Top + 3).ToArgb()
        ' Aqua marks the cell just edited (ID 1).
        Assert.Equal(Color.Aqua.ToArgb(), at(2, 0))
        ' DarkSlateGray marks ID 4, which has no standard Japanese text.
        Assert.Equal(Color.DarkSlateGray.ToArgb(), at(2, 3))
        ' ID 2 has standard text and is unedited, so it gets neither style.
        Assert.NotEqual(Color.DarkSlateGray.ToArgb(), at(2, 1))
        ' The args type has no public constructor, so the non-public one taking (text, rowIndex,
        ' columnIndex) is used: row 0, column 2.
        Dim tip = CType(Activator.CreateInstance(GetType(DataGridViewCellToolTipTextNeededEventArgs), Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, New Object() {"", 0, 2}, Nothing), DataGridViewCellToolTipTextNeededEventArgs)
        Raise(frm.Dgv, "OnCellToolTipTextNeeded", tip)
        ' The tip shows the standard text and then the custom text, each under a heading and
        ' separated by CRLF.
        Assert.Equal("＜標準文字列＞" & vbCrLf & "こんにちは、%1さん。" & vbCrLf & "＜カスタム文字列＞" & vbCrLf & "custom", tip.ToolTipText)
        ' One edit means one recorded action.
        Assert.Equal(1, frm.intActionIndex)
    End Sub

    <Fact>
    Public Sub Edit_RecordsChangeAndCountsInTitle()
        Dim frm As FormEQJEstr = Open(dir)
        TypeInto(frm, 2, 3, "訳")
        TypeInto(frm, 3, 3, "鍵")
        ' alStrList index 3 is grid row 3 (ID 4), so the list follows the sorted grid order.
        Dim csd As CEqStrData = CType(frm.alStrList(3), CEqStrData)
        Assert.Equal("訳", csd.変更後文字列)
        Assert.Equal("鍵", csd.ATｷｰﾜｰﾄﾞ)
        ' Each ended edit adds one to the update count in the title.
        Assert.Equal("EQJEstr - [更新:2回]", frm.Text)
    End Sub

    <Fact>
    Public Sub UndoRedo_ByMenuAndKeys()
        Dim frm As FormEQJEstr = Open(dir)
        TypeInto(frm, 2, 1, "new")
        ' Undo puts back the base text. With the action index at 0 again, the title loses its
        ' counter.
        frm.編集_元に戻すToolStripMenuItem.PerformClick()
        Assert.Equal("%1を手に入れた。", frm.Dgv(2, 1).Value)
        Assert.Equal("EQJEstr", frm.Text)
        ' Ctrl+U redoes the undone edit.
        Raise(frm.Dgv, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.U))
        Assert.Equal("new", frm.Dgv(2, 1).Value)
        Raise(frm.Dgv, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.Z))
        ' After Ctrl+Z the text equals the standard text again, so the modified flag clears.
        Assert.False(CType(frm.alStrList(1), CEqStrData).blStrModFlg)
    End Sub

    <Fact>
    Public Sub CutCopyPasteDelete()
        Dim frm As FormEQJEstr = Open(dir)
        frm.Dgv.CurrentCell = frm.Dgv(2, 0)
        frm.編集_コピーToolStripMenuItem.PerformClick()
        ' Copy puts only the current cell's text on the clipboard.
        Assert.Equal("こんにちは、%1さん。", Clipboard.GetText())
        frm.切り取りToolStripMenuItem.PerformClick()
        Assert.Null(frm.Dgv(2, 0).Value)
        Assert.True(CType(frm.alStrList(0), CEqStrData).blStrModFlg)
        Clipboard.SetText("ab" & vbCrLf & "cd")
        frm.Dgv.CurrentCell = frm.Dgv(3, 1)
        Raise(frm.Dgv, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.V))
        ' A pasted line break is dropped: "ab" CRLF "cd" becomes "abcd".
        Assert.Equal("abcd", frm.Dgv(3, 1).Value)
        Raise(frm.Dgv, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        Assert.Null(frm.Dgv(3, 1).Value)
        ' Cut, paste and delete count as three actions; copy counts as none.
        Assert.Equal(3, frm.intActionIndex)
        ' Delete and Ctrl+V leave the ID and English columns alone, and need a current cell.
        Clipboard.SetText("7")
        frm.Dgv.CurrentCell = frm.Dgv(0, 1)
        Raise(frm.Dgv, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        Raise(frm.Dgv, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.V))
        ' The ID cell keeps its integer value 2; neither Delete nor the pasted "7" reached it.
        Assert.Equal(2, frm.Dgv(0, 1).Value)
        frm.Dgv.CurrentCell = Nothing
        Raise(frm.Dgv, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        Raise(frm.Dgv, "OnKeyDown", New KeyEventArgs(Keys.Control Or Keys.V))
        ' Still 3: these four key presses recorded no action.
        Assert.Equal(3, frm.intActionIndex)
    End Sub

    <Fact>
    Public Sub Revert_RestoresStandardText()
        Dim frm As FormEQJEstr = Open(dir)
        TypeInto(frm, 3, 2, "mine")
        ' Reverting restores the base keyword "戦闘" and clears the AT modified flag.
        frm.標準文字列に戻すToolStripMenuItem.PerformClick()
        Assert.Equal("戦闘", frm.Dgv(3, 2).Value)
        Assert.False(CType(frm.alStrList(2), CEqStrData).blAtModFlg)
    End Sub

    <Fact>
    Public Sub Menus_EnableWhatFitsCellAndHistory()
        Dim blank As FormEQJEstr = Open(Nothing)
        ' The menu's Enabled states are checked while its drop-down is open. With no folder there
        ' is nothing to undo.
        blank.編集ToolStripMenuItem.ShowDropDown()
        Assert.False(blank.編集_元に戻すToolStripMenuItem.Enabled)
        blank.編集ToolStripMenuItem.HideDropDown()
        Dim frm As FormEQJEstr = Open(dir)
        frm.ファイルToolStripMenuItem.ShowDropDown()
        Assert.True(frm.ファイル_EQJEc用文字列定義ファイルの更新ToolStripMenuItem.Enabled)
        ' Saving custom content stays disabled until something is edited.
        Assert.False(frm.ファイル_カスタム内容の保存ToolStripMenuItem.Enabled)
        frm.ファイルToolStripMenuItem.HideDropDown()
        TypeInto(frm, 2, 0, "x")
        frm.Dgv.Focus()
        frm.編集ToolStripMenuItem.ShowDropDown()
        Assert.True(frm.編集_元に戻すToolStripMenuItem.Enabled)
        Assert.False(frm.編集_やり直しToolStripMenuItem.Enabled)
        ' Reverting to standard text is enabled because the current cell holds an edit.
        Assert.True(frm.編集_標準文字列に戻すToolStripMenuItem.Enabled)
        frm.編集ToolStripMenuItem.HideDropDown()
        ' The args take (columnIndex, rowIndex): the English cell of ID 4.
        Dim menu As New DataGridViewCellContextMenuStripNeededEventArgs(1, 3)
        Raise(frm.Dgv, "OnCellContextMenuStripNeeded", menu)
        ' In the English column only the second and fifth of the six items are enabled. The
        ' Japanese column below also enables the third.
        Assert.Equal({False, True, False, False, True, False}, menu.ContextMenuStrip.Items.Cast(Of ToolStripItem).Select(Function(i) i.Enabled))
        menu = New DataGridViewCellContextMenuStripNeededEventArgs(2, 3)
        Raise(frm.Dgv, "OnCellContextMenuStripNeeded", menu)
        Assert.Equal({False, True, True, False, True, False}, menu.ContextMenuStrip.Items.Cast(Of ToolStripItem).Select(Function(i) i.Enabled))
        ' Asking for a cell's context menu makes that cell current.
        Assert.Same(frm.Dgv(2, 3), frm.Dgv.CurrentCell)
    End Sub

    <Fact>
    Public Sub SaveCustom_WritesChangedIdsAndResetsHistory()
        Dim frm As FormEQJEstr = Open(dir)
        TypeInto(frm, 2, 3, "訳")
        ' Clearing a text is a change too; it is saved as "2 " with an empty text.
        TypeInto(frm, 2, 1, "")
        TypeInto(frm, 3, 0, "鍵")
        frm.ファイルToolStripMenuItem.ShowDropDown()
        frm.ファイル_カスタム内容の保存ToolStripMenuItem.PerformClick()
        ' Changed texts go to the user file as "ID text" lines in ascending ID order. Keyword
        ' changes go to the separate AT file.
        Assert.Equal("2 " & vbCrLf & "4 訳" & vbCrLf, IO.File.ReadAllText(UserFile("eqstr_jp_user.txt")))
        Assert.Equal("1 鍵" & vbCrLf, IO.File.ReadAllText(UserFile("eqstr_jp_userAT.txt")))
        ' Saving clears the undo history and the update count in the title.
        Assert.Equal(0, frm.alAction.Count)
        Assert.Equal("EQJEstr", frm.Text)
    End Sub

    <Fact>
    Public Sub Merge_WritesDefinitionFileBackupAndDbstr()
        ' This existing definition file must end up as the backup.
        IO.File.WriteAllText(IO.Path.Combine(dir, "eqstr_jp.txt"), "old")
        Dim frm As FormEQJEstr = Open(dir)
        TypeInto(frm, 2, 3, "あ。い、う")
        ' OK answers the single completion message box.
        Dim texts As List(Of String) = Answer(DialogResult.OK, Sub() frm.ButtonStartMerge.PerformClick())
        ' The three header lines are copied. Then every ID follows in ascending order, with ID 5
        ' keeping its English text when no Japanese exists. As the expected lines show, spaces are
        ' added after を, after 、 and after a 。 that is not last, and a keyword follows after one
        ' space.
        Assert.Equal("h1" & vbCrLf & "h2" & vbCrLf & "h3" & vbCrLf &
                     "1 こんにちは、 %1さん。 挨拶" & vbCrLf &
                     "2 %1を 手に入れた。" & vbCrLf &
                     "3 戦闘を 開始します。 戦闘" & vbCrLf &
                     "4 あ。 い、 う" & vbCrLf &
                     "5 Five" & vbCrLf, IO.File.ReadAllText(IO.Path.Combine(dir, "eqstr_jp.txt")))
        Assert.Equal("old", IO.File.ReadAllText(IO.Path.Combine(dir, "eqstr_jp_back.txt")))
        ' dbstr_us.txt is copied to dbstr_jp.txt.
        Assert.Equal("db", IO.File.ReadAllText(IO.Path.Combine(dir, "dbstr_jp.txt")))
        Assert.False(IO.File.Exists(IO.Path.Combine(dir, "eqstr_jp_temp.txt")))
        ' The message writes the path with a backslash before the file name, so the expected path
        ' is turned that way even where Path.Combine uses a slash.
        Assert.Contains(IO.Path.Combine(dir, "dbstr_jp.txt").Replace("/dbstr", "\dbstr"), Assert.Single(texts))
    End Sub

    <Fact>
    Public Sub Close_AsksAboutUnsavedEdits()
        Dim frm As FormEQJEstr = Open(dir)
        TypeInto(frm, 2, 3, "訳")
        ' Cancel on the prompt keeps the window open.
        Answer(DialogResult.Cancel, Sub() frm.ファイル_終了ToolStripMenuItem.PerformClick())
        Assert.True(frm.Visible)
        ' Yes saves the edit and then lets the form close.
        Dim texts As List(Of String) = Answer(DialogResult.Yes, Sub() frm.Close())
        Assert.False(frm.Visible)
        Assert.Contains("保存しますか", Assert.Single(texts))
        Assert.Equal("4 訳" & vbCrLf, IO.File.ReadAllText(UserFile("eqstr_jp_user.txt")))
    End Sub

    <Fact>
    Public Sub VersionDialog_ShowsIconVersionAndMemory()
        Dim frm As FormEQJEstr = Open(dir)
        Dim dlg As DialogVersion = Nothing
        Dim timer As New Timer With {.Interval = 100}
        ' The dialog is modal and blocks the click below, so the timer finds it and presses OK.
        AddHandler timer.Tick, Sub()
                                   dlg = Application.OpenForms.OfType(Of DialogVersion)().FirstOrDefault()
                                   If dlg IsNot Nothing Then timer.Stop() : dlg.OK_Button.PerformClick()
                               End Sub
        timer.Start()
        frm.ヘルプ_バージョン情報ToolStripMenuItem.PerformClick()
        timer.Dispose()
        Assert.NotNull(dlg.PictureBox1.Image)
        Assert.Matches("^Version \d+\.\d+\.\d+\.\d+$", dlg.LabelVersion.Text)
        ' Used memory is shown with comma thousands separators, followed by バイト.
        Assert.Matches("^\d{1,3}(,\d{3})* バイト$", dlg.LabelUsedMemory.Text)
    End Sub
End Class
