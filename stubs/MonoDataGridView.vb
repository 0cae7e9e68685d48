' Stand-in for two members that Mono's DataGridView lacks: it never raises CellToolTipTextNeeded
' or CellContextMenuStripNeeded, so it shows no cell tool tip and no cell context menu. Under Mono
' these raise the form's own handlers, on entering a cell and on a right click, and show what the
' handlers give; under .NET they do nothing.
Partial Class FormEQJEstr
    Private ttMonoCell As New ToolTip

    Private Sub Dgv_CellMouseEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles Dgv.CellMouseEnter
        If Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        Dim args As DataGridViewCellToolTipTextNeededEventArgs = CType(Activator.CreateInstance(GetType(DataGridViewCellToolTipTextNeededEventArgs), _
            Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic, Nothing, New Object() {"", e.RowIndex, e.ColumnIndex}, Nothing), _
            DataGridViewCellToolTipTextNeededEventArgs)
        Dgv_CellToolTipTextNeeded(sender, args)
        ttMonoCell.Hide(Dgv)
        If args.ToolTipText <> "" Then ttMonoCell.Show(args.ToolTipText, Dgv, Dgv.PointToClient(Cursor.Position) + New Size(12, 16), 5000)
    End Sub

    Private Sub Dgv_CellMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles Dgv.CellMouseClick
        If Type.GetType("Mono.Runtime") Is Nothing Or e.Button <> MouseButtons.Right Then Exit Sub
        Dim args As New DataGridViewCellContextMenuStripNeededEventArgs(e.ColumnIndex, e.RowIndex)
        Dgv_CellContextMenuStripNeeded(sender, args)
        If args.ContextMenuStrip IsNot Nothing Then args.ContextMenuStrip.Show(Dgv, Dgv.PointToClient(Cursor.Position))
    End Sub
End Class
