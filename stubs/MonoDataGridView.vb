' Stand-in for what Mono's DataGridView lacks: it never raises CellToolTipTextNeeded or
' CellContextMenuStripNeeded, so it shows no cell tool tip and no cell context menu; a click does
' not take back the focus that an ended edit took; it begins an edit on a Ctrl shortcut and on a
' right click of the current cell; Ctrl+C copies nothing. Under Mono these handlers do what .NET's
' grid does; under .NET they do nothing.
Partial Class FormEQJEstr
    Private ttMonoCell As New ToolTip
    Private keyMonoCtrl As Keys
    Private Shared ReadOnly blMono As Boolean = Type.GetType("Mono.Runtime") IsNot Nothing

    Private Sub Dgv_CellMouseEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Dgv.CellMouseEnter
        If Not blMono Then Exit Sub
        Dim args As DataGridViewCellToolTipTextNeededEventArgs = CType(Activator.CreateInstance(GetType(DataGridViewCellToolTipTextNeededEventArgs), _
            Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, New Object() {"", e.RowIndex, e.ColumnIndex}, Nothing), _
            DataGridViewCellToolTipTextNeededEventArgs)
        Dgv_CellToolTipTextNeeded(sender, args)
        ttMonoCell.Hide(Dgv)
        If args.ToolTipText <> "" Then ttMonoCell.Show(args.ToolTipText, Dgv, Dgv.PointToClient(Cursor.Position) + New Size(12, 16), 5000)
    End Sub

    Private Sub Dgv_CellMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles Dgv.CellMouseClick
        If Not blMono Or e.Button <> MouseButtons.Right Then Exit Sub
        Dim args As New DataGridViewCellContextMenuStripNeededEventArgs(e.ColumnIndex, e.RowIndex)
        Dgv_CellContextMenuStripNeeded(sender, args)
        If args.ContextMenuStrip IsNot Nothing Then args.ContextMenuStrip.Show(Dgv, Dgv.PointToClient(Cursor.Position))
    End Sub

    Private Sub Dgv_CellMouseDown(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles Dgv.CellMouseDown
        If blMono And Not Dgv.ContainsFocus Then Dgv.Focus()
    End Sub

    Private Sub Dgv_CellBeginEditMono(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles Dgv.CellBeginEdit
        If blMono And ((ModifierKeys And Keys.Control) = Keys.Control Or keyMonoCtrl <> Keys.None _
            Or (MouseButtons And MouseButtons.Right) = MouseButtons.Right) Then e.Cancel = True
    End Sub

    ' Mono may see Ctrl released before the shortcut's key comes up, and begins an edit on that key-up.
    Private Sub Dgv_KeyDownMono(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Dgv.KeyDown
        If Not blMono Or Not e.Control Then Exit Sub
        keyMonoCtrl = e.KeyCode
        If e.KeyCode = Keys.C Then Clipboard.SetDataObject(Dgv.GetClipboardContent())
    End Sub

    Private Sub Dgv_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Dgv.KeyUp
        If e.KeyCode = keyMonoCtrl Then keyMonoCtrl = Keys.None
    End Sub
End Class
