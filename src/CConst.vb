''' <summary>
''' Defines named constants: form and control name strings, grid column indexes 0 to 3, context-menu
''' positions 0 to 5, file-path slots 0 to 9, and a header line count of 3. Any code that indexes by
''' these names follows a change to them without a range check.
''' </summary>
Public Class CConst
    '定数定義用クラス

    'WindowsForm部品関連
    Public Const FORM_TITLE As String = "EQJEstr"
    Public Const CONTROL_DGV As String = "Dgv"
    Public Const CONTROL_EQIFLD As String = "TextBoxEQIFld"

    '変更操作
    '   列
    Public Const COLUMN_ID As Integer = 0
    Public Const COLUMN_PRE As Integer = 1
    Public Const COLUMN_AFT As Integer = 2
    Public Const COLUMN_AT As Integer = 3
    '   コンテキストメニュー
    Public Const CMENU_CUT As Integer = 0
    Public Const CMENU_COPY As Integer = 1
    Public Const CMENU_PASTE As Integer = 2
    Public Const CMENU_DEL As Integer = 3
    Public Const CMENU_BORDER As Integer = 4
    Public Const CMENU_TODEFAULT As Integer = 5

    'ファイルパス
    Public Const PATH_US As Integer = 0
    Public Const PATH_STRDEF As Integer = 1
    Public Const PATH_STRUSER As Integer = 2
    Public Const PATH_ATDEF As Integer = 3
    Public Const PATH_ATUSER As Integer = 4
    Public Const PATH_JPTEMP As Integer = 5
    Public Const PATH_JP As Integer = 6
    Public Const PATH_JPBK As Integer = 7
    Public Const PATH_USDB As Integer = 8
    Public Const PATH_JPDB As Integer = 9

    'その他
    Public Const USMSG_HEADDER_LINE_CNT As Integer = 3

End Class
