' Holds one change record for a cell: a column and row index plus an undo text and a redo text.
' The constructor stores all four as given, and each property reads or replaces one of them. No
' checks are made, so negative indexes and Nothing strings are kept unchanged.
Imports System.Windows.Forms


Public Class CAction
    Private _intColumn As Integer
    Private _intRow As Integer
    Private _strUndo As String
    Private _strRedo As String


    ''' <summary>
    ''' Arguments are taken column first, then row, so swapping them records the wrong cell without
    ''' any error.
    ''' </summary>
    Public Sub New(ByVal intColumn As Integer, ByVal intRow As Integer, ByVal strUndo As String, ByVal strRedo As String)
        _intColumn = intColumn
        _intRow = intRow
        _strUndo = strUndo
        _strRedo = strRedo
    End Sub


    Public Property Column() As Integer
        Get
            Column = _intColumn
        End Get
        Set(ByVal Value As Integer)
            _intColumn = Value
        End Set
    End Property

    Public Property Row() As Integer
        Get
            Row = _intRow
        End Get
        Set(ByVal Value As Integer)
            _intRow = Value
        End Set
    End Property

    Public Property Undo() As String
        Get
            Undo = _strUndo
        End Get
        Set(ByVal Value As String)
            _strUndo = Value
        End Set
    End Property

    Public Property Redo() As String
        Get
            Redo = _strRedo
        End Get
        Set(ByVal Value As String)
            _strRedo = Value
        End Set
    End Property


End Class
