' Shared helpers behind the string-editing form: init finds the install folder in the registry and
' builds three cell styles, CreateDgv reads up to five ID-prefixed text files through MsgFileRead
' and joins them by ID into row objects bound to the grid, and SaveCustom writes back only rows
' flagged as modified. Edits are kept in the form's action list alAction, with intActionIndex as a
' cursor: Undo steps it back and applies the action's old value, Redo applies the action at the
' cursor and steps forward, and TitleUpdate shows the cursor count. CreateDgv depends on init
' having filled the folder text box, since most paths derive from it.
Imports Microsoft.Win32
Imports System.Text

Public Class CLogic

    Public Shared Sub init(ByVal frm As FormEQJEstr)
        'レジストリからeverquest.exeのパスを取得
        Dim entry As RegistryKey
        ' The App Paths key is tried under two executable names; if neither exists the folder box
        ' keeps its current text.
        entry = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\everquest.exe")
        If entry Is Nothing Then
            entry = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\App Paths\eqgame.exe")
        End If
        If entry IsNot Nothing Then
            ' Reads the key's "path" value; when that value is missing GetValue returns Nothing.
            frm.TextBoxEQIFld.Text = entry.GetValue("path")
            entry.Close()
        End If

        frm.ButtonStartMerge.Select()

        'DataGridViewで使用するセルスタイル
        '変更後文字列に値がない場合
        frm.dgvcsNothing = frm.Dgv.DefaultCellStyle.Clone
        ' Each variant is a clone of the grid's default style, so it inherits font and alignment
        ' and only the colours differ; selection colours equal normal colours, so selecting a
        ' styled cell does not change how it looks.
        frm.dgvcsNothing.ForeColor = Color.White
        frm.dgvcsNothing.SelectionForeColor = Color.White
        frm.dgvcsNothing.BackColor = Color.DarkSlateGray
        frm.dgvcsNothing.SelectionBackColor = Color.DarkSlateGray

        '変更後文字列を変更している場合
        frm.dgvcsCustomized = frm.Dgv.DefaultCellStyle.Clone
        frm.dgvcsCustomized.ForeColor = SystemColors.ControlText
        frm.dgvcsCustomized.SelectionForeColor = SystemColors.ControlText
        frm.dgvcsCustomized.BackColor = Color.Aqua
        frm.dgvcsCustomized.SelectionBackColor = Color.Aqua

        '変更後文字列に値なし、変更している場合（テキストが白になる）
        frm.dgvcsCustomizedNothing = frm.Dgv.DefaultCellStyle.Clone
        ' White text on aqua marks a cell that was customised yet holds no value.
        frm.dgvcsCustomizedNothing.ForeColor = Color.White
        frm.dgvcsCustomizedNothing.SelectionForeColor = Color.White
        frm.dgvcsCustomizedNothing.BackColor = Color.Aqua
        frm.dgvcsCustomizedNothing.SelectionBackColor = Color.Aqua
    End Sub

    ''' <summary>
    ''' Returns 0 on success and -1 when the English file is missing or any MsgFileRead call fails;
    ''' the form's string list, header buffer and path table are replaced on every call.
    ''' </summary>
    Public Shared Function CreateDgv(ByVal frm As FormEQJEstr) As Integer
        Dim dicEQStr_US As New Dictionary(Of Integer, String)
        Dim dicEQStr_JP_Base As New Dictionary(Of Integer, String)
        Dim dicEQStr_JP_User As New Dictionary(Of Integer, String)
        Dim dicAT_JP_Base As New Dictionary(Of Integer, String)
        Dim dicAT_JP_User As New Dictionary(Of Integer, String)
        Dim rtn As Integer = 0

        frm.alStrList = New ArrayList
        frm.sbHeadderMsg = New StringBuilder
        frm.dicPath = New Dictionary(Of Integer, String) '子フォームに渡すためのパスリスト
        ' The English file is the master list: only its IDs become rows, so entries in the other
        ' files whose IDs are absent here are dropped.
        frm.dicPath.Add(CConst.PATH_US, frm.TextBoxEQIFld.Text + "\eqstr_us.txt") '英語版EqStr(原本となるID管理DIC)
        ' This check runs before the other paths are added, so on this early return dicPath holds
        ' only the one entry.
        If System.IO.File.Exists(frm.dicPath(CConst.PATH_US)) = False Then Return -1
        frm.dicPath.Add(CConst.PATH_STRDEF, Application.StartupPath + "\eqstr_jp_base.txt") '製品版日本語EqStr(基準ID管理外)
        frm.dicPath.Add(CConst.PATH_STRUSER, Application.StartupPath + "\eqstr_jp_user.txt") 'ｶｽﾀﾑ日本語EqStr(ユーザー入力IDによる上書き用)
        frm.dicPath.Add(CConst.PATH_ATDEF, Application.StartupPath + "\eqstr_jp_baseAT.txt") 'ATｷｰﾜｰﾄﾞ(基準)
        frm.dicPath.Add(CConst.PATH_ATUSER, Application.StartupPath + "\eqstr_jp_userAT.txt") 'ATｷｰﾜｰﾄﾞ（ユーザー)
        frm.dicPath.Add(CConst.PATH_JPTEMP, frm.TextBoxEQIFld.Text + "\eqstr_jp_temp.txt") '統合後、未反映ID集約用(最終的にはconf\eqstr_en.txtに統合結果を反映するため不要)
        frm.dicPath.Add(CConst.PATH_JP, frm.TextBoxEQIFld.Text + "\eqstr_jp.txt") '統合後日本語EqStr(最終的にはconf\eqstr_en.txtを書き換える)
        frm.dicPath.Add(CConst.PATH_JPBK, frm.TextBoxEQIFld.Text + "\eqstr_jp_back.txt") '上記バックアップ用
        frm.dicPath.Add(CConst.PATH_USDB, frm.TextBoxEQIFld.Text + "\dbstr_us.txt") '英語版DbStr(原本となるID管理DIC)
        frm.dicPath.Add(CConst.PATH_JPDB, frm.TextBoxEQIFld.Text + "\dbstr_jp.txt") '統合後日本語DbStr(最終的にはconf\db_str_en.txtを書き換える)


        ' The first USMSG_HEADDER_LINE_CNT lines of this file go into sbHeadderMsg instead of
        ' being parsed; the Japanese base and AT base files are required (blChk True), while both
        ' user files may be absent.
        rtn = MsgFileRead(frm.dicPath(CConst.PATH_US), dicEQStr_US, True, CConst.USMSG_HEADDER_LINE_CNT, frm.sbHeadderMsg) 'IDとメッセージを取得 (原本英語)
        If rtn < 0 Then Return -1

        rtn = MsgFileRead(frm.dicPath(CConst.PATH_STRDEF), dicEQStr_JP_Base, True, 0, frm.sbHeadderMsg) 'IDとメッセージを取得 (製品版日本語)
        If rtn < 0 Then Return -1

        rtn = MsgFileRead(frm.dicPath(CConst.PATH_STRUSER), dicEQStr_JP_User, False, 0, frm.sbHeadderMsg) 'IDとメッセージを取得 (ユーザー入力日本語)
        If rtn < 0 Then Return -1

        rtn = MsgFileRead(frm.dicPath(CConst.PATH_ATDEF), dicAT_JP_Base, True, 0, frm.sbHeadderMsg) 'IDとメッセージを取得 (製品版AT)
        If rtn < 0 Then Return -1

        rtn = MsgFileRead(frm.dicPath(CConst.PATH_ATUSER), dicAT_JP_User, False, 0, frm.sbHeadderMsg) 'IDとメッセージを取得 (ユーザーAT)
        If rtn < 0 Then Return -1

        ' Sorting by ID fixes the row order, so row index i holds the i-th smallest English ID;
        ' Undo and Redo address rows by this index.
        Dim sdicEQStr_US As New SortedDictionary(Of Integer, String)(dicEQStr_US)
        For Each kvp As KeyValuePair(Of Integer, String) In sdicEQStr_US
            Dim strJP_Base As String, strJP_User As String, strAT_Base As String, strAT_User As String
            ' Each lookup yields Nothing when the ID is absent; for example an ID present only in
            ' the English and user files gets a Nothing base text and the user text.
            If dicEQStr_JP_Base.ContainsKey(kvp.Key) = True Then
                strJP_Base = dicEQStr_JP_Base(kvp.Key)
            Else
                strJP_Base = Nothing
            End If
            If dicEQStr_JP_User.ContainsKey(kvp.Key) = True Then
                strJP_User = dicEQStr_JP_User(kvp.Key)
            Else
                strJP_User = Nothing
            End If
            If dicAT_JP_Base.ContainsKey(kvp.Key) = True Then
                strAT_Base = dicAT_JP_Base(kvp.Key)
            Else
                strAT_Base = Nothing
            End If
            If dicAT_JP_User.ContainsKey(kvp.Key) = True Then
                strAT_User = dicAT_JP_User(kvp.Key)
            Else
                strAT_User = Nothing
            End If
            frm.alStrList.Add(New CEqStrData(kvp.Key, kvp.Value, strJP_Base, strJP_User, strAT_Base, strAT_User))
        Next


        ' Local references to the temporary dictionaries are dropped before a full collection is
        ' forced ahead of binding the grid.
        dicEQStr_US = Nothing
        dicEQStr_JP_Base = Nothing
        dicEQStr_JP_User = Nothing
        dicAT_JP_Base = Nothing
        dicAT_JP_User = Nothing
        sdicEQStr_US = Nothing

        'ガーベッジコレクションを実行
        System.GC.Collect()


        ' Binding the ArrayList makes the grid generate its columns from CEqStrData's public
        ' properties, so the COLUMN_ constants have to identify those generated columns.
        frm.Dgv.DataSource = frm.alStrList

        Dim idx As Integer
        For idx = 0 To frm.Dgv.Columns.Count - 1
            frm.Dgv.Columns(idx).HeaderCell.Style.WrapMode = DataGridViewTriState.False
        Next

        For idx = 0 To frm.Dgv.Rows.Count - 1
            ' Row headers show 1-based numbers: row index 0 displays "1".
            frm.Dgv.Rows(idx).HeaderCell.Value = (idx + 1).ToString
        Next

        'グリッドのオートサイズ
        frm.Dgv.Columns(CConst.COLUMN_PRE).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        frm.Dgv.Columns(CConst.COLUMN_AFT).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        frm.Dgv.Columns(CConst.COLUMN_AT).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

        'IDと英語は編集不可
        frm.Dgv.Columns(CConst.COLUMN_ID).ReadOnly = True
        frm.Dgv.Columns(CConst.COLUMN_PRE).ReadOnly = True
        frm.Dgv.Columns(CConst.COLUMN_AFT).ReadOnly = False
        frm.Dgv.Columns(CConst.COLUMN_AT).ReadOnly = False

        'nullの場合に表示される文字列
        frm.Dgv.Columns(CConst.COLUMN_AFT).DefaultCellStyle.NullValue = "（変更前文字列を使用する）"
        frm.Dgv.Columns(CConst.COLUMN_AT).DefaultCellStyle.NullValue = "（無し）"

        '行見出しのサイズをフィットさせる
        frm.Dgv.AutoResizeRowHeadersWidth(DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders)

        'カラムのサイズをセル内の文字列にフィットさせる
        frm.Dgv.AutoResizeColumn(CConst.COLUMN_ID, DataGridViewAutoSizeColumnMode.AllCells)
        frm.Dgv.AutoResizeColumn(CConst.COLUMN_AT, DataGridViewAutoSizeColumnMode.DisplayedCells)

        ' rtn holds the last MsgFileRead result, which is 0 once execution reaches here.
        Return rtn
    End Function

    '指定されたパスのファイルから文字列を読み込み、辞書を生成する
    Public Shared Function MsgFileRead(ByVal strFilePath As String, ByRef dicMsg As Dictionary(Of Integer, String), ByVal blChk As Boolean, _
                                       ByVal intStartLineNo As Integer, ByVal sbHeadderMsg As StringBuilder) As Integer
        ' Returns 0 when the file was read or an optional file is absent, -1 when a required file
        ' (blChk True) is missing, and -2 when reading throws; the first intStartLineNo lines are
        ' appended to sbHeadderMsg with CRLF, and each later line of the form "ID text" is added
        ' to dicMsg.
        Dim idx_Line As Integer
        Dim strSplit As String()
        Dim intKey As Integer
        Dim rtn As Integer = 0

        If blChk = True And System.IO.File.Exists(strFilePath) = False Then
            MsgBox(strFilePath + "が存在していません。")
            Return -1
        ElseIf blChk = False And System.IO.File.Exists(strFilePath) = False Then
            Return rtn
        End If

        Dim strLines As String()
        Try
            strLines = System.IO.File.ReadAllLines(strFilePath, System.Text.Encoding.GetEncoding("UTF-8"))
        Catch ex As System.Exception
            MsgBox(ex.Message)
            Return -2
        End Try

        For idx_Line = 0 To intStartLineNo - 1
            sbHeadderMsg.Append(strLines(idx_Line))
            sbHeadderMsg.Append(vbCrLf)
        Next

        '1行毎に処理
        For idx_Line = intStartLineNo To strLines.Length - 1
            ' Splitting into at most two parts keeps further spaces inside the message; "1234
            ' Hello there world" gives key 1234 and text "Hello there world".
            strSplit = Split(strLines(idx_Line), " ", 2)
            If strSplit.Length = 2 Then
                'メッセージID を取得
                If Integer.TryParse(strSplit(0), intKey) = True Then
                    ' Dictionary.Add throws on an ID repeated within one file, and that exception
                    ' is not caught here.
                    dicMsg.Add(intKey, strSplit(1))
                Else
                    'メッセージIDが取得できない場合は無視（override一覧のヘッダコメントや改行が多く含まれている場合を想定）
                End If
            Else
                '行中に半角スペースが無い場合は無視（改行のみの行を想定）
            End If
        Next

        Return rtn
    End Function

    Public Shared Sub PasteCellValue(ByVal Dgv As DataGridView)
        ' Line breaks are stripped so multi-line clipboard text lands in the current cell as one
        ' line; "ab", CRLF, "cd" becomes "abcd".
        Dim strClip As String = Clipboard.GetText
        strClip = strClip.Replace(vbCr, "")
        strClip = strClip.Replace(vbLf, "")
        Dgv.CurrentCell.Value = strClip
    End Sub

    Public Shared Sub TitleUpdate(ByVal frm As FormEQJEstr)
        ' A zero cursor means no undoable edits, so the plain title is shown; otherwise a cursor
        ' of 3 appends "[更新:3回]".
        If frm.intActionIndex = 0 Then
            frm.Text = CConst.FORM_TITLE
        Else
            frm.Text = String.Format("{0} - [更新:{1}回]", CConst.FORM_TITLE, frm.intActionIndex)
        End If
    End Sub

    'Undo処理
    Public Shared Sub Undo(ByVal frm As FormEQJEstr)
        ' Does nothing at cursor 0; otherwise the action just before the cursor is reverted, and
        ' only the 変更後文字列 and ATｷｰﾜｰﾄﾞ columns are recognised.
        If frm.intActionIndex > 0 Then
            'アクションを取得
            Dim caUndo As CAction = frm.alAction(frm.intActionIndex - 1)
            Dim csd As CEqStrData = frm.alStrList(caUndo.Row)

            If caUndo.Column = CConst.COLUMN_AFT Then
                csd.変更後文字列 = caUndo.Undo
            ElseIf caUndo.Column = CConst.COLUMN_AT Then
                csd.ATｷｰﾜｰﾄﾞ = caUndo.Undo
            End If

            frm.intActionIndex -= 1
            TitleUpdate(frm)

            ' 該当セルを画面上に可視化させる
            frm.Dgv.Focus()
            frm.Dgv.ClearSelection()
            ' Setting CurrentCell scrolls the cell into view; UpdateCellValue then redraws it
            ' because the value was changed on the bound object, not through the grid.
            frm.Dgv.CurrentCell = frm.Dgv.Item(caUndo.Column, caUndo.Row)
            frm.Dgv.CurrentCell.Selected = True
            frm.Dgv.UpdateCellValue(caUndo.Column, caUndo.Row)
        End If
    End Sub

    'Redo処理
    Public Shared Sub Redo(ByVal frm As FormEQJEstr)
        Dim caRedo As CAction
        ' Gets the grid by control name among the form's direct children, whereas Undo uses
        ' frm.Dgv.
        Dim ctrl() As Control = frm.Controls.Find(CConst.CONTROL_DGV, False)
        Dim Dgv As DataGridView = CType(ctrl(0), DataGridView)

        ' Actions at or after the cursor are redoable; when the cursor equals the list count there
        ' is nothing to redo.
        If frm.alAction.Count > frm.intActionIndex Then
            'アクションを取得
            caRedo = frm.alAction(frm.intActionIndex)
            Dim csd As CEqStrData = frm.alStrList(caRedo.Row)

            If caRedo.Column = CConst.COLUMN_AFT Then
                csd.変更後文字列 = caRedo.Redo
            ElseIf caRedo.Column = CConst.COLUMN_AT Then
                csd.ATｷｰﾜｰﾄﾞ = caRedo.Redo
            End If

            frm.intActionIndex += 1
            TitleUpdate(frm)

            ' 該当セルを画面上に可視化させる
            Dgv.Focus()
            Dgv.ClearSelection()
            Dgv.CurrentCell = Dgv.Item(caRedo.Column, caRedo.Row)
            Dgv.CurrentCell.Selected = True
            Dgv.UpdateCellValue(caRedo.Column, caRedo.Row)
        End If

    End Sub

    Public Shared Function GetString(ByRef obj As Object) As String
        ' Nothing yields an empty string; any other object yields its ToString result.
        If obj Is Nothing Then Return ""

        Return obj.ToString
    End Function

    Public Shared Sub ClearProgress(ByVal frm As FormEQJEstr)
        frm.LabelProgress.Text = ""
        frm.ProgressBar1.Value = 0
    End Sub

    'カスタムファイル保存
    Public Shared Function SaveCustom(ByVal frm As FormEQJEstr) As Integer
        ' Writes the modified rows to the two user files and returns -1 if a write fails; when no
        ' row is flagged the user file is deleted instead, so the next CreateDgv treats it as
        ' absent.
        Dim sb As New StringBuilder
        Dim rtn As Integer = 0

        For Each csd As CEqStrData In frm.alStrList
            If csd.blStrModFlg = False Then Continue For
            sb.Append(csd.ID)
            sb.Append(" ")
            ' Each line has the "ID text" form that MsgFileRead parses; a text containing a line
            ' break would be split across lines.
            sb.Append(csd.変更後文字列)
            sb.Append(vbCrLf)
        Next

        '取り出しが終わったら初期化
        If sb.ToString <> "" Then
            Try
                ' WriteAllText without an encoding writes UTF-8 with no byte order mark, which
                ' matches the UTF-8 read in MsgFileRead.
                System.IO.File.WriteAllText(frm.dicPath(CConst.PATH_STRUSER), sb.ToString)
            Catch ex As System.Exception
                MsgBox(ex.Message)
                Return -1
            End Try
        Else
            Try
                ' A failed delete only shows a message and leaves the return value unchanged.
                System.IO.File.Delete(frm.dicPath(CConst.PATH_STRUSER))
            Catch ex As System.Exception
                MsgBox(ex.Message)
            End Try
        End If

        sb = New StringBuilder
        For Each csd As CEqStrData In frm.alStrList
            If csd.blAtModFlg = False Then Continue For
            sb.Append(csd.ID)
            sb.Append(" ")
            sb.Append(csd.ATｷｰﾜｰﾄﾞ)
            sb.Append(vbCrLf)
        Next

        '取り出しが終わったら初期化
        If sb.ToString <> "" Then
            Try
                System.IO.File.WriteAllText(frm.dicPath(CConst.PATH_ATUSER), sb.ToString)
            Catch ex As System.Exception
                MsgBox(ex.Message)
                Return -1
            End Try
        Else
            Try
                System.IO.File.Delete(frm.dicPath(CConst.PATH_ATUSER))
            Catch ex As System.Exception
                MsgBox(ex.Message)
            End Try
        End If

        ' After saving, the undo history is dropped and the caption reset, so earlier edits can no
        ' longer be undone.
        frm.alAction.Clear()
        frm.intActionIndex = 0
        TitleUpdate(frm)
        Return rtn
    End Function


End Class
