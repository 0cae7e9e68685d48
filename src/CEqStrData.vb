''' <summary>
''' Keeps one entry with an ID, a fixed source text, and two editable values, the text and the AT
''' keyword. Each editable value is a base plus an optional user override, and a public flag picks
''' which one the getter returns. Before changing anything, the setters save the current effective
''' value for GetOldStr or GetOldAt. They drop the override when the new value equals the base.
''' </summary>
Public Class CEqStrData

    Private _intId As Integer
    Private _strUsStr As String
    Private _strBaseStr As String
    Private _strUserStr As String
    Private _strOldStr As String
    Private _strBaseAt As String
    Private _strUserAt As String
    Private _strOldAt As String
    ''' <summary>
    ''' These flags are public, so outside code can switch between base and override without
    ''' changing the stored strings.
    ''' </summary>
    Public blStrModFlg As Boolean
    Public blAtModFlg As Boolean

    ''' <summary>
    ''' Passing Nothing for strUserStr or strUserAt means no override. Any other value, even an
    ''' empty one, sets the matching flag, so the getter then returns that override.
    ''' </summary>
    Public Sub New(ByVal intId As Integer, ByVal strUsStr As String, ByVal strBaseStr As String, ByVal strUserStr As String, ByVal strBaseAt As String, ByVal strUserAt As String)
        _intId = intId
        _strUsStr = strUsStr
        _strBaseStr = strBaseStr

        '6604仕様変更に伴い、文字列が空白の場合nothingに格納するよう修正（プレ後が空白の場合に訳文を含まないため）
        If strUserStr IsNot Nothing Then
            If strUserStr = "" Then
                _strUserStr = Nothing
            Else
                _strUserStr = strUserStr
            End If
            blStrModFlg = True
        End If

        _strBaseAt = strBaseAt
        If strUserAt IsNot Nothing Then
            If strUserAt = "" Then
                _strUserAt = Nothing
            Else
                _strUserAt = strUserAt
            End If
            blAtModFlg = True
        End If
    End Sub

    Public Property ID() As Integer
        Get
            ID = _intId
        End Get
        Set(ByVal Value As Integer)
            _intId = Value
        End Set
    End Property

    Public Property 変更前文字列() As String
        Get
            変更前文字列 = _strUsStr
        End Get
        Set(ByVal Value As String)
            _strUsStr = Value
        End Set
    End Property

    Public Property 変更後文字列() As String
        Get
            If blStrModFlg = False Then
                変更後文字列 = _strBaseStr
            Else
                変更後文字列 = _strUserStr
            End If
        End Get
        Set(ByVal Value As String)
            ' The old value is captured first, from whichever field the getter would return, so it
            ' holds the value from just before this assignment.
            If blStrModFlg Then
                _strOldStr = _strUserStr
            Else
                _strOldStr = _strBaseStr
            End If
            ' VB string equality treats Nothing and "" as equal. With base "abc", setting "xyz"
            ' stores an override, setting "abc" drops it, and setting "" keeps the flag with a
            ' Nothing override.
            If _strBaseStr = Value Then
                blStrModFlg = False
                _strUserStr = Nothing
            Else
                If Value = "" Then
                    blStrModFlg = True
                    _strUserStr = Nothing
                Else
                    blStrModFlg = True
                    _strUserStr = Value
                End If
            End If
        End Set
    End Property

    Public Property ATｷｰﾜｰﾄﾞ() As String
        Get
            If blAtModFlg = False Then
                ATｷｰﾜｰﾄﾞ = _strBaseAt
            Else
                ATｷｰﾜｰﾄﾞ = _strUserAt
            End If
        End Get
        Set(ByVal Value As String)
            If blAtModFlg Then
                _strOldAt = _strUserAt
            Else
                _strOldAt = _strBaseAt
            End If
            If _strBaseAt = Value Then
                blAtModFlg = False
                _strUserAt = Nothing
            Else
                If Value = "" Then
                    blAtModFlg = True
                    _strUserAt = Nothing
                Else
                    blAtModFlg = True
                    _strUserAt = Value
                End If
            End If
        End Set
    End Property


    Public Function GetBaseStr() As String
        GetBaseStr = _strBaseStr
    End Function


    Public Function GetBaseAt() As String
        GetBaseAt = _strBaseAt
    End Function

    ''' <summary>
    ''' Stays Nothing until the matching setter has run at least once.
    ''' </summary>
    Public Function GetOldStr() As String
        GetOldStr = _strOldStr
    End Function

    Public Function GetOldAt() As String
        GetOldAt = _strOldAt
    End Function

End Class
