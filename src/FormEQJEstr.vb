''' <summary>
''' A form that edits a grid of string entries and writes them out as a merged strings file. Picking
''' a folder sets the path text. Each change to that text clears the edit history and rebuilds the
''' grid through CLogic.CreateDgv. Only the changed-string (COLUMN_AFT) and AT keyword (COLUMN_AT)
''' columns can be edited. Each committed value change in them is recorded in alAction for linear
''' undo and redo. Cell backgrounds show whether an entry is modified and whether its value is
''' Nothing. The merge handler joins the header and all entries, swaps the result in through a
''' temporary file, and then copies one data file over another.
''' </summary>
Public Class FormEQJEstr   'Strings

    ''' <summary>
    ''' Keyed by CConst.PATH_* constants; the merge reads the PATH_JP, PATH_JPBK, PATH_JPTEMP,
    ''' PATH_USDB and PATH_JPDB entries, so each of these must be present before merging.
    ''' </summary>
    Public dicPath As Dictionary(Of Int32, String)
    ''' <summary>
    ''' Holds one CEqStrData per grid row and is indexed by grid row index throughout this form, so
    ''' its order must match the grid's row order.
    ''' </summary>
    Public alStrList As ArrayList   'strファイル(Dgvテキストエリア)からのList
    ''' <summary>
    ''' Written verbatim ahead of all entries in the merged output.
    ''' </summary>
    Public sbHeadderMsg As Text.StringBuilder '<-コメントアウト部

    ''' <summary>
    ''' Entries before intActionIndex are applied; entries from intActionIndex onward can be redone.
    ''' </summary>
    Public alAction As New ArrayList   '「操作履歴」全件(元に戻す/やり直し用を含む)
    ''' <summary>
    ''' Counts the applied actions; any value above zero enables undo, the save menu and the save
    ''' prompt on closing.
    ''' </summary>
    Public intActionIndex As Int32  '操作履歴インデックス変数

    ''' <summary>
    ''' The three styles are picked by Dgv_CellPainting: dgvcsNothing for unmodified empty cells,
    ''' dgvcsCustomized for modified cells with a value, and dgvcsCustomizedNothing for modified
    ''' cells whose value is Nothing.
    ''' </summary>
    Public dgvcsNothing As DataGridViewCellStyle   'StyleNoting DefaultCellStyle
    Public dgvcsCustomized As DataGridViewCellStyle
    Public dgvcsCustomizedNothing As DataGridViewCellStyle

    Private Sub FormEQJEstr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CLogic.init(Me)
    End Sub

    Private Sub FormEQJEstr_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Column sizing runs only when the grid has exactly four columns, the same test the File
        ' menu uses to allow merging.
        If Me.Dgv.Columns.Count <> 4 Then Exit Sub
        'リサイズ時に自動列幅合せ
        Me.Dgv.AutoResizeColumn(CConst.COLUMN_AT, DataGridViewAutoSizeColumnMode.DisplayedCells)
    End Sub

    Private Sub ButtonRefEQFld_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRefEQFld.Click
        Dim ofd As New FolderBrowserDialog
        ofd.Description = "EQインストールフォルダを指定してください。"

        ' Only OK updates the text box, and that change triggers a full reload through
        ' TextBoxEQIFld_TextChanged.
        Select Case ofd.ShowDialog(Me)
            Case DialogResult.OK
                Me.TextBoxEQIFld.Text = ofd.SelectedPath
        End Select

    End Sub

    Private Sub TextBoxEQIFld_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxEQIFld.TextChanged

        ' History entries hold row and column indexes of the old grid, so they are dropped before
        ' the grid is rebuilt.
        Me.alAction = New ArrayList
        Me.intActionIndex = 0

        'Init
        Me.Dgv.DataSource = Nothing

        'Dgv(CSV)ｾｯﾄ&ﾍｯﾀﾞー_ｾｯﾄ
        If CLogic.CreateDgv(Me) <> 0 Then
            ' Any nonzero result from CreateDgv leaves merging disabled; TextChanged fires on
            ' every edit of the text, so a typed path is reloaded after each keystroke.
            Me.ButtonStartMerge.Enabled = False
        Else
            Me.ButtonStartMerge.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Handles both the button and the File menu item.
    ''' </summary>
    Private Sub ButtonStartMerge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStartMerge.Click, ファイル_EQJEc用文字列定義ファイルの更新ToolStripMenuItem.Click
        Dim sbTemp As New Text.StringBuilder    'EQJEc用Str_def.txt書き込み本文
        Dim strWrite As String                  'replacedStr
        Dim dblProgress As Double

        Dim fileStr As CEqStrData               '作成Merge定義用

        ' Commits a cell still in edit mode before the entries are read.
        Me.Dgv.EndEdit()

        'Init
        Me.ProgressBar1.Value = 0
        Me.LabelProgress.Text = ""

        '連結ループ①
        Me.LabelProgress.Text = "ヘッダーを連結しています.."
        sbTemp.Append(Me.sbHeadderMsg.ToString)
        Me.ProgressBar1.Value = 5
        Me.LabelProgress.Text = "文字列及びATｷｰﾜｰﾄﾞを連結しています.."
        ' Each output line is the ID, a space, the changed string (or the original when the
        ' changed string is Nothing), then the AT keyword with no separator, then CRLF.
        For Each fileStr In Me.alStrList

            sbTemp.Append(fileStr.ID.ToString)          'ID
            sbTemp.Append(" ")
            If fileStr.変更後文字列 Is Nothing Then     '文字列
                sbTemp.Append(fileStr.変更前文字列)
            Else
                sbTemp.Append(fileStr.変更後文字列)
            End If
            sbTemp.Append(fileStr.ATｷｰﾜｰﾄﾞ)             'ATｷｰﾜｰﾄﾞ
            sbTemp.Append(vbCrLf)

            ' Spreads 65 progress points over the entries. With 130 entries each adds 0.5; the
            ' test is strictly greater than 1, so the first step comes on the third entry and then
            ' one comes every second entry. The bar moves at most one point per entry. An empty
            ' list never enters the loop, so there is no division by zero.
            dblProgress += 65 / Me.alStrList.Count
            If dblProgress > 1 Then
                Me.ProgressBar1.Value += 1
                dblProgress -= 1
            End If

        Next

        '特定文字にスペース挿入
        Me.LabelProgress.Text = "特定文字にスペースを挿入しています.."
        ' Inserts a space after 。, 、 or を whenever the next character is not CR or LF, so "あ。い"
        ' becomes "あ。 い" while a mark at the end of a line is left alone.
        strWrite = System.Text.RegularExpressions.Regex.Replace(sbTemp.ToString, "(。|、|を)([^" & vbCrLf & "])", "$1 $2", System.Text.RegularExpressions.RegexOptions.Multiline)
        Me.ProgressBar1.Value += 5

        'FileBackup
        Me.LabelProgress.Text = "eqstr_jp.txtをeqstr_jp_back.txtにコピーしています.."
        Try
            ' Backup failures are ignored, so a missing source file does not stop the merge.
            IO.File.Copy(Me.dicPath(CConst.PATH_JP), Me.dicPath(CConst.PATH_JPBK), True)
        Catch ex As Exception
        End Try
        Me.ProgressBar1.Value += 5
        'FileWrite
        Me.LabelProgress.Text = "一時作業ファイルに書き出しています.."
        Try
            ' The text goes to a temporary file first; if this write fails, the target file is
            ' still untouched and the progress display is reset.
            IO.File.WriteAllText(Me.dicPath(CConst.PATH_JPTEMP), strWrite)
        Catch ex As Exception
            MsgBox(ex.Message)
            CLogic.ClearProgress(Me)
            Return
        End Try
        Me.ProgressBar1.Value += 5
        'File注入
        Me.LabelProgress.Text = "一時作業ファイルをeqstr_jp.txtにコピーしています.."
        Try
            ' Overwriting the target is the step that fails while the file is in use, so the
            ' message asks the user to quit the running program and try again.
            IO.File.Copy(Me.dicPath(CConst.PATH_JPTEMP), Me.dicPath(CConst.PATH_JP), True)
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "EQを起動中の場合は終了してから再実行して下さい。")
            CLogic.ClearProgress(Me)
            Return
        End Try
        Me.ProgressBar1.Value += 5
        '一時作業ファイル削除
        Me.LabelProgress.Text = "一時作業ファイルを削除しています.."
        Try
            ' Failure to delete the temporary file is ignored because the target has already been
            ' written.
            IO.File.Delete(Me.dicPath(CConst.PATH_JPTEMP))
        Catch ex As Exception
        End Try
        Me.ProgressBar1.Value += 5

        'dbstr_jpをdbstr_usで上書き
        Me.LabelProgress.Text = "dbstr_us.txtをdbstr_jp.txtに上書きしています.."
        Try
            ' The PATH_JPDB file is replaced wholesale by the PATH_USDB file; a failure here comes
            ' after the strings file has already been written.
            IO.File.Copy(Me.dicPath(CConst.PATH_USDB), Me.dicPath(CConst.PATH_JPDB), True)
        Catch ex As Exception
            MsgBox(ex.Message)
            CLogic.ClearProgress(Me)
            Return
        End Try
        Me.ProgressBar1.Value += 5

        Me.LabelProgress.Text = "処理完了"
        ' Set to 100 directly, whatever the accumulated steps reached.
        Me.ProgressBar1.Value = 100
        MsgBox("処理が完了しました。" & vbCrLf & vbCrLf & "-----出力ファイル-----" & vbCrLf & Me.dicPath(CConst.PATH_JP) & vbCrLf & Me.dicPath(CConst.PATH_JPDB))
        CLogic.ClearProgress(Me)
    End Sub

    ''' <summary>
    ''' Takes over painting for columns from COLUMN_AFT onward. Background, text colour and the
    ''' "..." cut-off come from the entry's data. Border and focus rectangle still use standard
    ''' painting.
    ''' </summary>
    Private Sub Dgv_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles Dgv.CellPainting


        Dim rcText As Rectangle
        Dim stText As String

        Dim dgvcs As DataGridViewCellStyle

        ' Starts as a copy of the cell bounds; only Y is moved later for centring.
        rcText = e.CellBounds   '描画矩形の座標とサイズ

        ' Header cells (index -1) and columns before COLUMN_AFT keep default painting.
        If (e.ColumnIndex < CConst.COLUMN_AFT) Or e.RowIndex < 0 Then Exit Sub

        '背景色(Style)DefaultCellStyleからの分岐処理
        'CellTagにはobjがセットされている
        If (e.ColumnIndex = CConst.COLUMN_AFT And CType(Me.alStrList.Item(e.RowIndex), CEqStrData).blStrModFlg) Or _
           (e.ColumnIndex = CConst.COLUMN_AT And CType(Me.alStrList.Item(e.RowIndex), CEqStrData).blAtModFlg) Then
            'CustomCellStyle判定
            If (e.ColumnIndex = CConst.COLUMN_AFT And CType(Me.alStrList.Item(e.RowIndex), CEqStrData).変更後文字列 Is Nothing) Or _
               (e.ColumnIndex = CConst.COLUMN_AT And CType(Me.alStrList.Item(e.RowIndex), CEqStrData).ATｷｰﾜｰﾄﾞ Is Nothing) Then
                ' Modified and Nothing gives dgvcsCustomizedNothing; modified with a value gives
                ' dgvcsCustomized. Any column other than COLUMN_AFT or COLUMN_AT fails both tests
                ' and falls through to the default style.
                dgvcs = Me.dgvcsCustomizedNothing
            Else
                dgvcs = Me.dgvcsCustomized
            End If
        Else
            If (e.ColumnIndex = CConst.COLUMN_AFT And CType(Me.alStrList.Item(e.RowIndex), CEqStrData).変更後文字列 Is Nothing) Or _
               (e.ColumnIndex = CConst.COLUMN_AT And CType(Me.alStrList.Item(e.RowIndex), CEqStrData).ATｷｰﾜｰﾄﾞ Is Nothing) Then
                dgvcs = Me.dgvcsNothing
            Else
                dgvcs = Me.Dgv.DefaultCellStyle
            End If
        End If

        '背景の描画（FillRectangle）
        Using sbBack As New SolidBrush(dgvcs.BackColor)
            ' Background is filled before the border and text, so they draw on top of it.
            e.Graphics.FillRectangle(sbBack, e.CellBounds)
        End Using

        'セルの外観に影響しない描画項目は標準のセル描画機能を利用する
        e.Paint(e.CellBounds, DataGridViewPaintParts.Border)

        'テキスト内容を取得
        If Not e.Value Is Nothing Then
            stText = CStr(e.Value)
        Else
            ' A Nothing value shows the column's NullValue text.
            stText = CStr(Me.Dgv.Columns(e.ColumnIndex).DefaultCellStyle.NullValue)
        End If

        'テキストのy座標を中央に修正
        rcText.Y = CInt((e.CellBounds.Bottom - e.CellBounds.Top) / 2) _
               + e.CellBounds.Top - CInt(e.CellStyle.Font.GetHeight(e.Graphics) / 2)

        '切り捨て文字「...」　付加
        TextRenderer.DrawText(e.Graphics, stText, e.CellStyle.Font, rcText, _
                              dgvcs.ForeColor, _
                              TextFormatFlags.EndEllipsis)

        'フォーカス矩形描画
        e.Paint(e.CellBounds, DataGridViewPaintParts.Focus)


        'イベント処理で描画を完全に制御する場合は、Handled プロパティを
        'True にする 
        e.Handled = True

    End Sub


    ''' <summary>
    ''' Gives the cell itself the customised style while it is being edited; painting of these
    ''' columns still picks its background from the entry flags.
    ''' </summary>
    Private Sub Dgv_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles Dgv.CellBeginEdit
        '変更後文字列 背景色切換
        Me.Dgv.CurrentCell.Style = Me.dgvcsCustomized
    End Sub

    Private Sub Dgv_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles Dgv.EditingControlShowing
        ' Shows an empty editor for a Nothing value instead of the column's NullValue text.
        If Me.Dgv.CurrentCell.Value Is Nothing Then
            e.Control.Text = ""
        End If
    End Sub

    Private Sub Dgv_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles Dgv.CellToolTipTextNeeded
        Dim dgvc As DataGridViewCell
        Dim objTemp As Object

        ' Header cells get no tooltip.
        If (e.ColumnIndex < 0) Or e.RowIndex < 0 Then Exit Sub

        '変更後文字列対象
        If e.ColumnIndex = CConst.COLUMN_AFT And CType(Me.alStrList.Item(e.RowIndex), CEqStrData).blStrModFlg Then
            dgvc = Me.Dgv.Item(e.ColumnIndex, e.RowIndex)
            objTemp = dgvc.Value
            e.ToolTipText = "＜標準文字列＞" + vbCrLf + _
                            CType(Me.alStrList.Item(e.RowIndex), CEqStrData).GetBaseStr + vbCrLf + _
                            "＜カスタム文字列＞" + vbCrLf + _
                            CLogic.GetString(objTemp)
            dgvc.Value = objTemp            'NOTHINGはSelectで 破壊されるので復元
            'ToolTip for ATｷｰﾜｰﾄﾞ
        ElseIf (e.ColumnIndex = CConst.COLUMN_AT And CType(Me.alStrList.Item(e.RowIndex), CEqStrData).blAtModFlg) Then
            Dim dgvc2 As DataGridViewCell = Me.Dgv.Item(e.ColumnIndex, e.RowIndex)
            Dim objTemp2 As Object = dgvc2.Value
            e.ToolTipText = "＜標準文字列＞" + vbCrLf + _
                            CType(Me.alStrList.Item(e.RowIndex), CEqStrData).GetBaseAt + vbCrLf + _
                            "＜カスタム文字列＞" + vbCrLf + _
                            CLogic.GetString(objTemp2)
            dgvc2.Value = objTemp2        'NOTHINGはSelectで 破壊されるので復元
        End If
    End Sub

    Private Sub Dgv_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dgv.CellValueChanged

        Dim strBefore As String     '変更前セルValue
        Dim strAfter As String      '変更後セルValue

        ' Value changes made while no cell is current are not recorded in the history.
        If Me.Dgv.CurrentCell Is Nothing Then Exit Sub

        '変更後文字列:2, ATｷｰﾜｰﾄﾞ:3
        If e.ColumnIndex = CConst.COLUMN_AFT Then
            ' The before value comes from the entry's stored old value and the after value from
            ' the entry itself, not from the cell.
            strBefore = CType(Me.alStrList.Item(e.RowIndex), CEqStrData).GetOldStr
            strAfter = CType(Me.alStrList.Item(e.RowIndex), CEqStrData).変更後文字列
        ElseIf e.ColumnIndex = CConst.COLUMN_AT Then
            strBefore = CType(Me.alStrList.Item(e.RowIndex), CEqStrData).GetOldAt
            strAfter = CType(Me.alStrList.Item(e.RowIndex), CEqStrData).ATｷｰﾜｰﾄﾞ
        Else
            Exit Sub
        End If

        ' A new edit after undo discards the redo tail: with 5 actions and index 3, entries 3 and
        ' 4 are removed, the new one is added at 3 and the index becomes 4.
        If alAction.Count > intActionIndex Then
            '操作履歴が最後でない場合には、全ての後の履歴を削除
            Me.alAction.RemoveRange(Me.intActionIndex, Me.alAction.Count - Me.intActionIndex)
        End If

        Me.alAction.Add(New CAction(e.ColumnIndex, e.RowIndex, strBefore, strAfter))
        Me.intActionIndex += 1
        ' The title is refreshed after every recorded change.
        CLogic.TitleUpdate(Me)

    End Sub

    Private Sub Dgv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Dgv.KeyDown

        ' Redo is Ctrl+U, matching the menu's shortcut text.
        ' Paste, Delete and cut, like the menus, act only on a current 変更後文字列 or ATｷｰﾜｰﾄﾞ cell.
        Dim blEditable As Boolean = Not Me.Dgv.CurrentCell Is Nothing _
                AndAlso (Me.Dgv.CurrentCell.ColumnIndex = CConst.COLUMN_AFT Or Me.Dgv.CurrentCell.ColumnIndex = CConst.COLUMN_AT)
        ' The modifier test also matches Ctrl with Shift or Alt held.
        If (e.Modifiers And Keys.Control) = Keys.Control And e.KeyCode = Keys.V Then  '貼り付け
            If blEditable Then CLogic.PasteCellValue(Me.Dgv)
        ElseIf e.KeyCode = Keys.Delete Then                                         '削除
            ' Setting Nothing raises CellValueChanged, so the delete is recorded and can be
            ' undone.
            If blEditable Then Me.Dgv.CurrentCell.Value = Nothing
        ElseIf (e.Modifiers And Keys.Control) = Keys.Control And e.KeyCode = Keys.Z Then    'Undo
            ' Undo and redo work whatever cell is current.
            CLogic.Undo(Me)
        ElseIf (e.Modifiers And Keys.Control) = Keys.Control And e.KeyCode = Keys.U Then    'Redo
            CLogic.Redo(Me)
        ElseIf (e.Modifiers And Keys.Control) = Keys.Control And e.KeyCode = Keys.X _
                AndAlso blEditable AndAlso Not Me.Dgv.CurrentCell.Value Is Nothing Then    'CUT
            Clipboard.SetText(Me.Dgv.CurrentCell.Value.ToString)
            Me.Dgv.CurrentCell.Value = Nothing
        End If

    End Sub

    Private Sub Dgv_CellContextMenuStripNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellContextMenuStripNeededEventArgs) Handles Dgv.CellContextMenuStripNeeded
        ' Header cells get no menu.
        If (e.ColumnIndex < 0) Or (e.RowIndex < 0) Then Exit Sub
        'フォーカス処理 後ろ2行 Set)選択したセルを選択にして アクティブにする
        Me.Dgv.Focus()
        Me.Dgv.ClearSelection()
        Me.Dgv.Item(e.ColumnIndex, e.RowIndex).Selected = True
        Me.Dgv.CurrentCell = Me.Dgv.Item(e.ColumnIndex, e.RowIndex)

        ' セルに固有のコンテキストメニューを割り当てる
        e.ContextMenuStrip = Me.ContextMenuStrip1
        'Enabledの初期化　及び 　モードにそった設定
        ' 0:切り取り 1:コピー 2:貼り付け 3:削除  5:標準文字列に戻す
        e.ContextMenuStrip.Items(CConst.CMENU_CUT).Enabled = False
        e.ContextMenuStrip.Items(CConst.CMENU_PASTE).Enabled = False
        e.ContextMenuStrip.Items(CConst.CMENU_DEL).Enabled = False
        e.ContextMenuStrip.Items(CConst.CMENU_TODEFAULT).Enabled = False

        '変更後文字列orAT_KWすなわち、50字&10字移行は選択不可
        If e.ColumnIndex = CConst.COLUMN_AFT Or e.ColumnIndex = CConst.COLUMN_AT Then
            '貼り付け
            e.ContextMenuStrip.Items(CConst.CMENU_PASTE).Enabled = True
        End If
        ' In VB And binds tighter than Or, so each column test pairs with its own entry's value
        ' check; cut and delete need a value that is not Nothing.
        If e.ColumnIndex = CConst.COLUMN_AFT And Not CType(Me.alStrList.Item(e.RowIndex), CEqStrData).変更後文字列 Is Nothing _
           Or e.ColumnIndex = CConst.COLUMN_AT And Not CType(Me.alStrList.Item(e.RowIndex), CEqStrData).ATｷｰﾜｰﾄﾞ Is Nothing Then
            '切り取り 削除
            e.ContextMenuStrip.Items(CConst.CMENU_CUT).Enabled = True
            e.ContextMenuStrip.Items(CConst.CMENU_DEL).Enabled = True
        End If
        ' Restoring the standard string needs the entry's modified flag for that column.
        If e.ColumnIndex = CConst.COLUMN_AFT And CType(Me.alStrList.Item(e.RowIndex), CEqStrData).blStrModFlg _
           Or e.ColumnIndex = CConst.COLUMN_AT And CType(Me.alStrList.Item(e.RowIndex), CEqStrData).blAtModFlg Then
            '標準文字列に戻す
            e.ContextMenuStrip.Items(CConst.CMENU_TODEFAULT).Enabled = True
        End If

    End Sub

    Private Sub 切り取りToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 切り取りToolStripMenuItem.Click, 編集_切り取りToolStripMenuItem.Click
        ' The Nothing check is left to the menu enabling, which offers cut only when the entry's
        ' value is not Nothing.
        Clipboard.SetText(Me.Dgv.CurrentCell.Value.ToString)
        Me.Dgv.CurrentCell.Value = Nothing
    End Sub

    Private Sub コピーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コピーToolStripMenuItem.Click, 編集_コピーToolStripMenuItem.Click
        '文字列値Nothing打開
        If Me.Dgv.CurrentCell.Value Is Nothing Then
            ' A Nothing value clears the clipboard rather than copying anything.
            Clipboard.Clear()
        Else
            Clipboard.SetText(Me.Dgv.CurrentCell.Value.ToString)
        End If
    End Sub

    Private Sub 貼り付けToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 貼り付けToolStripMenuItem.Click, 編集_貼り付けToolStripMenuItem.Click
        CLogic.PasteCellValue(Me.Dgv)
    End Sub

    Private Sub 削除ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 削除ToolStripMenuItem.Click, 編集_削除ToolStripMenuItem.Click
        ' Recorded in the history through CellValueChanged like any other edit.
        Me.Dgv.CurrentCell.Value = Nothing
    End Sub

    Private Sub 標準文字列に戻すToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 標準文字列に戻すToolStripMenuItem.Click, 編集_標準文字列に戻すToolStripMenuItem.Click

        Dim cest As CEqStrData

        'CurrentColumn & Row
        cest = CType(Me.alStrList.Item(Me.Dgv.CurrentCell.RowIndex), CEqStrData)

        ' The standard value is written through the cell, so the change is recorded and can be
        ' undone; other columns are left unchanged.
        If Me.Dgv.CurrentCell.ColumnIndex = CConst.COLUMN_AFT Then
            '変更後文字列
            Me.Dgv.CurrentCell.Value = cest.GetBaseStr    '標準文字列に置換
        ElseIf Me.Dgv.CurrentCell.ColumnIndex = CConst.COLUMN_AT Then
            'ATワード
            Me.Dgv.CurrentCell.Value = cest.GetBaseAt
        End If

        ' Repaints so the background reflects the entry's new state.
        Me.Dgv.Refresh()

    End Sub

    Private Sub バージョン情報ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ヘルプ_バージョン情報ToolStripMenuItem.Click
        Dim aboutFRM As New DialogVersion
        aboutFRM.ShowDialog(Me)
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ファイル_終了ToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub FormEQJEstr_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim ret As Windows.Forms.DialogResult

        ' Commits a pending edit first so that it counts towards intActionIndex.
        Me.Dgv.EndEdit()
        ' After all changes are undone the index is zero and no prompt appears.
        If Me.intActionIndex > 0 Then
            ret = MessageBox.Show("「変更後文字列」又は「ATｷｰﾜｰﾄﾞ」が更新されています。保存しますか？", CConst.FORM_TITLE & " - 終了確認", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Exclamation)
            ' Yes saves then closes, No closes without saving, and Cancel keeps the form open.
            If ret = Windows.Forms.DialogResult.Yes Then    '保存
                CLogic.SaveCustom(Me)
            ElseIf ret = Windows.Forms.DialogResult.Cancel Then
                e.Cancel = True
                Exit Sub
            End If
        End If

    End Sub

    Private Sub 編集ToolStripMenuItem_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 編集ToolStripMenuItem.DropDownOpening
        'MainMenu　表示設定
        Dim tsiMainMenu As ToolStripItem

        ' Everything starts disabled and is re-enabled by state, using the same rules as the
        ' context menu.
        For Each tsiMainMenu In Me.編集ToolStripMenuItem.DropDownItems
            tsiMainMenu.Enabled = False
        Next

        ' Undo needs at least one applied action, and redo needs entries past the index.
        If Me.intActionIndex > 0 Then Me.編集_元に戻すToolStripMenuItem.Enabled = True
        If Me.alAction.Count > Me.intActionIndex Then Me.編集_やり直しToolStripMenuItem.Enabled = True

        ' Clipboard and restore items need the grid to have focus and a current cell.
        If Me.Dgv.Focused And Not Me.Dgv.CurrentCell Is Nothing Then
            Me.編集_コピーToolStripMenuItem.Enabled = True
            If Me.Dgv.CurrentCell.ColumnIndex = CConst.COLUMN_AFT Or Me.Dgv.CurrentCell.ColumnIndex = CConst.COLUMN_AT Then
                Me.編集_貼り付けToolStripMenuItem.Enabled = True
            End If
            If Me.Dgv.CurrentCell.ColumnIndex = CConst.COLUMN_AFT And Not CType(Me.alStrList.Item(Me.Dgv.CurrentCell.RowIndex), CEqStrData).変更後文字列 Is Nothing _
                Or Me.Dgv.CurrentCell.ColumnIndex = CConst.COLUMN_AT And Not CType(Me.alStrList.Item(Me.Dgv.CurrentCell.RowIndex), CEqStrData).ATｷｰﾜｰﾄﾞ Is Nothing Then
                '切り取り 削除
                Me.編集_切り取りToolStripMenuItem.Enabled = True
                Me.編集_削除ToolStripMenuItem.Enabled = True
            End If
            If Me.Dgv.CurrentCell.ColumnIndex = CConst.COLUMN_AFT And CType(Me.alStrList.Item(Me.Dgv.CurrentCell.RowIndex), CEqStrData).blStrModFlg _
                Or Me.Dgv.CurrentCell.ColumnIndex = CConst.COLUMN_AT And CType(Me.alStrList.Item(Me.Dgv.CurrentCell.RowIndex), CEqStrData).blAtModFlg Then
                '標準文字列に戻す
                Me.編集_標準文字列に戻すToolStripMenuItem.Enabled = True
            End If
        End If

    End Sub

    Private Sub 編集_元に戻すToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 編集_元に戻すToolStripMenuItem.Click
        CLogic.Undo(Me)
    End Sub

    Private Sub 編集_やり直しToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 編集_やり直しToolStripMenuItem.Click
        CLogic.Redo(Me)
    End Sub

    Private Sub ファイルToolStripMenuItem_DropDownOpening(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ファイルToolStripMenuItem.DropDownOpening
        ' Merging is offered only when the grid has four columns, and saving only when changes are
        ' applied.
        If Me.Dgv.Columns.Count = 4 Then
            Me.ファイル_EQJEc用文字列定義ファイルの更新ToolStripMenuItem.Enabled = True
        Else
            Me.ファイル_EQJEc用文字列定義ファイルの更新ToolStripMenuItem.Enabled = False
        End If
        If Me.intActionIndex > 0 Then
            Me.ファイル_カスタム内容の保存ToolStripMenuItem.Enabled = True
        Else
            Me.ファイル_カスタム内容の保存ToolStripMenuItem.Enabled = False
        End If
    End Sub

    Private Sub ファイル_カスタム内容の保存ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ファイル_カスタム内容の保存ToolStripMenuItem.Click
        ' Handles the save menu item, which is enabled only when intActionIndex is above zero.
        CLogic.SaveCustom(Me)
    End Sub
End Class
