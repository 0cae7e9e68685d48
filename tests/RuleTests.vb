Imports EQJEstr
Imports System.Text

''' <summary>The rules that the jobs rest on.</summary>
Public Class RuleTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
    <Fact>
    Public Sub EqStrData_OverrideRules()
        ' The arguments are ID, English, standard and custom Japanese, standard and custom
        ' keyword. An empty custom text counts as a change and reads as Nothing, while a Nothing
        ' custom keyword means no change and reads the standard one.
        Dim csd As New CEqStrData(1, "en", "jp", "", "at", Nothing)
        Assert.True(csd.blStrModFlg)
        Assert.Null(csd.変更後文字列)
        Assert.False(csd.blAtModFlg)
        Assert.Equal("at", csd.ATｷｰﾜｰﾄﾞ)
        ' Setting the custom text back to the standard text clears the flag and leaves no old
        ' text.
        csd.変更後文字列 = "jp"
        Assert.False(csd.blStrModFlg)
        Assert.Null(csd.GetOldStr)
        ' Emptying the keyword is a change; it reads as Nothing while the standard "at" stays
        ' available.
        csd.ATｷｰﾜｰﾄﾞ = ""
        Assert.True(csd.blAtModFlg)
        Assert.Null(csd.ATｷｰﾜｰﾄﾞ)
        Assert.Equal("at", csd.GetOldAt)
    End Sub

    <Fact>
    Public Sub MsgFileRead_KeepsHeaderSplitsAtFirstSpaceSkipsLinesWithoutId()
        Dim path As String = IO.Path.GetTempFileName()
        ' With one header line, "head" is kept. Lines without a numeric ID before a space are
        ' skipped, and each line is split at its first space.
        IO.File.WriteAllLines(path, {"head", "12 You have %1 left", "x no id", "nospace", "", "7 a"})
        Dim dic As New Dictionary(Of Integer, String), sb As New StringBuilder
        Assert.Equal(0, CLogic.MsgFileRead(path, dic, True, 1, sb))
        Assert.Equal("head" & vbCrLf, sb.ToString)
        Assert.Equal({12, 7}, dic.Keys)
        Assert.Equal("You have %1 left", dic(12))
        IO.File.Delete(path)
        ' A missing file still returns 0.
        Assert.Equal(0, CLogic.MsgFileRead(path, dic, False, 0, sb))
    End Sub

    <Fact>
    Public Sub CreateDgv_RefusesFolderWithoutEnglishFileOrBaseFile()
        ' The temp folder has no eqstr_us.txt, so merging stays disabled.
        Dim frm As FormEQJEstr = Open(IO.Path.GetTempPath())
        Assert.False(frm.ButtonStartMerge.Enabled)
        Dim baseAT As String = UserFile("eqstr_jp_baseAT.txt")
        ' With the base keyword file moved away, choosing a valid folder reports it missing and
        ' keeps merging disabled.
        IO.File.Move(baseAT, baseAT & ".away")
        Try
            Dim texts As List(Of String) = Answer(DialogResult.OK, Sub() frm.TextBoxEQIFld.Text = MakeEq("1 x"))
            Assert.EndsWith("\eqstr_jp_baseAT.txtが存在していません。", Assert.Single(texts))
            Assert.False(frm.ButtonStartMerge.Enabled)
        Finally
            IO.File.Move(baseAT & ".away", baseAT)
        End Try
    End Sub

    <Fact>
    Public Sub History_NewEditAfterUndoDropsRedo()
        Dim frm As FormEQJEstr = Open(MakeEq("1 a", "2 b"))
        TypeInto(frm, 2, 0, "A")
        TypeInto(frm, 2, 1, "B")
        CLogic.Undo(frm)
        ' A new edit after an undo drops the undone action, so the following Redo has nothing to
        ' do.
        TypeInto(frm, 3, 0, "C")
        CLogic.Redo(frm)
        Assert.Equal(2, frm.alAction.Count)
        Assert.Equal(2, frm.intActionIndex)
        Assert.Equal("%1を手に入れた。", frm.Dgv(2, 1).Value)
        CLogic.Undo(frm)
        ' Two undos restore both the text of ID 1 and its base keyword.
        CLogic.Undo(frm)
        Assert.Equal("こんにちは、%1さん。", frm.Dgv(2, 0).Value)
        Assert.Equal("挨拶", frm.Dgv(3, 0).Value)
    End Sub

    <Fact>
    Public Sub SaveCustom_DeletesUserFilesWhenNothingChanged()
        Dim frm As FormEQJEstr = Open(MakeEq("1 a"))
        IO.File.WriteAllText(UserFile("eqstr_jp_user.txt"), "1 old")
        IO.File.WriteAllText(UserFile("eqstr_jp_userAT.txt"), "1 old")
        ' With no changed rows, saving deletes both user files and returns 0.
        Assert.Equal(0, CLogic.SaveCustom(frm))
        Assert.False(IO.File.Exists(UserFile("eqstr_jp_user.txt")))
        Assert.False(IO.File.Exists(UserFile("eqstr_jp_userAT.txt")))
    End Sub
End Class
