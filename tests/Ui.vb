Imports EQJEstr

' The tests share the program folder's files and the one display: they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Shared steps of the tests: the program folder's files, an install folder, the shown form and message boxes.</summary>
Module Ui
    Private ReadOnly shown As New List(Of FormEQJEstr)

    Sub New()
        ' Under Mono, HKLM lives below this folder: the registry test writes there and no other run sees it.
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "registry"))
        For Each name As String In {"eqstr_jp_base.txt", "eqstr_jp_baseAT.txt"}
            IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, name), IO.Path.Combine(Application.StartupPath, name), True)
        Next
    End Sub

    Public Function UserFile(ByVal name As String) As String
        Return IO.Path.Combine(Application.StartupPath, name)
    End Function

    ''' <summary>A new install folder holding eqstr_us.txt (three header lines, then the lines given) and dbstr_us.txt.</summary>
    Public Function MakeEq(ByVal ParamArray lines() As String) As String
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "eqjestr-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        IO.File.WriteAllLines(IO.Path.Combine(dir, "eqstr_us.txt"), {"h1", "h2", "h3"}.Concat(lines))
        IO.File.WriteAllText(IO.Path.Combine(dir, "dbstr_us.txt"), "db")
        Return dir
    End Function

    ''' <summary>Shows the main window, without user files, and types the folder, if any, into its folder box.</summary>
    Public Function Open(ByVal dir As String) As FormEQJEstr
        IO.File.Delete(UserFile("eqstr_jp_user.txt"))
        IO.File.Delete(UserFile("eqstr_jp_userAT.txt"))
        Dim frm As New FormEQJEstr
        shown.Add(frm)
        frm.Show()
        Application.DoEvents()
        If dir IsNot Nothing Then frm.TextBoxEQIFld.Text = dir
        Return frm
    End Function

    ''' <summary>Runs the action and answers each message box that it opens with the result; returns their texts.</summary>
    Public Function Answer(ByVal result As DialogResult, ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   For Each box As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                       If box.GetType().Name <> "MessageBoxForm" Then Continue For
                                       texts.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
                                       box.Controls.OfType(Of Button)().First(Function(b) b.Text = result.ToString()).PerformClick()
                                   Next
                               End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return texts
    End Function

    ''' <summary>Calls a grid's protected On... method, which raises the event that the form handles.</summary>
    Public Sub Raise(ByVal grid As DataGridView, ByVal method As String, ByVal args As EventArgs)
        GetType(DataGridView).GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, New Object() {args})
    End Sub

    ''' <summary>Types a text into a cell through the grid's editor.</summary>
    Public Sub TypeInto(ByVal frm As FormEQJEstr, ByVal column As Integer, ByVal row As Integer, ByVal text As String)
        frm.Dgv.CurrentCell = frm.Dgv(column, row)
        Assert.True(frm.Dgv.BeginEdit(True))
        frm.Dgv.EditingControl.Text = text
        frm.Dgv.EndEdit()
    End Sub

    ''' <summary>Closes the shown forms without the closing prompt.</summary>
    Public Sub CloseAll()
        For Each frm As FormEQJEstr In shown
            frm.intActionIndex = 0
            frm.Dispose()
        Next
        shown.Clear()
    End Sub
End Module
