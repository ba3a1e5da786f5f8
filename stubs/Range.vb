' Stand-in for Excel: cells and ranges. A cell is one object however it is reached (Cells(r, c) or
' Range("A1")); a range of several cells reads its first cell and writes every cell.
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Excel
    Public Class Range
        Friend ReadOnly Sheet As Worksheet
        '各領域 {上の行, 左の列, 下の行, 右の列}
        Friend ReadOnly Areas As List(Of Integer())

        '1つのセルの状態
        Private _value As Object
        Private _formula As String
        Private _text As String
        Private _locked As Boolean = True
        Private _validation As Validation
        Private _errors As ItemList(Of [Error])
        Public Property NumberFormatLocal As String = "G/標準"
        Public Property VerticalAlignment As XlVAlign = XlVAlign.xlVAlignBottom
        Public ReadOnly Property Interior As New Interior
        Public ReadOnly Property Font As New Font
        'トレース矢印の先（参照元・参照先）
        Public ReadOnly PrecedentArrows As New List(Of Range)
        Public ReadOnly DependentArrows As New List(Of Range)

        Friend Sub New(ByVal sheet As Worksheet, ByVal areas As List(Of Integer()))
            Me.Sheet = sheet
            Me.Areas = areas
        End Sub

        Private ReadOnly Property IsCell As Boolean
            Get
                Dim a = Areas(0)
                Return Areas.Count = 1 AndAlso a(0) = a(2) AndAlso a(1) = a(3)
            End Get
        End Property

        Friend ReadOnly Property CellList As List(Of Range)
            Get
                Dim l As New List(Of Range)
                For Each a In Areas
                    For r = a(0) To a(2)
                        For c = a(1) To a(3)
                            l.Add(Sheet.Cells(r, c))
                        Next
                    Next
                Next
                Return l
            End Get
        End Property

        Private ReadOnly Property First As Range
            Get
                Return Sheet.Cells(Areas(0)(0), Areas(0)(1))
            End Get
        End Property

        Public ReadOnly Property Worksheet As Worksheet
            Get
                Return Sheet
            End Get
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return Areas(0)(0)
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return Areas(0)(1)
            End Get
        End Property

        Public Property Value As Object
            Get
                If Not IsCell Then Return First.Value
                Return _value
            End Get
            Set(ByVal v As Object)
                If Not IsCell Then
                    For Each c In CellList : c.Value = v : Next
                Else
                    _value = v
                End If
            End Set
        End Property

        '数式（なければ値の文字列、空のセルは ""）
        Public Property Formula As String
            Get
                If Not IsCell Then Return First.Formula
                If _formula IsNot Nothing Then Return _formula
                If _value Is Nothing Then Return ""
                Return CStr(_value)
            End Get
            Set(ByVal f As String)
                If Not IsCell Then
                    For Each c In CellList : c.Formula = f : Next
                ElseIf f.StartsWith("=") Then
                    _formula = f
                Else
                    _formula = Nothing
                    _value = f
                End If
            End Set
        End Property

        '表示される文字列（書式で決まるものは実行時に設定する。なければ値の文字列）
        Public Property Text As String
            Get
                If Not IsCell Then Return First.Text
                If _text IsNot Nothing Then Return _text
                If _value Is Nothing Then Return ""
                Return CStr(_value)
            End Get
            Set(ByVal t As String)
                If Not IsCell Then
                    For Each c In CellList : c.Text = t : Next
                Else
                    _text = t
                End If
            End Set
        End Property

        'すべて同じならその値、混在なら Nothing
        Public Property Locked As Object
            Get
                If IsCell Then Return _locked
                Dim vals = CellList.Select(Function(c) c._locked).Distinct().ToList()
                If vals.Count = 1 Then Return vals(0)
                Return Nothing
            End Get
            Set(ByVal v As Object)
                For Each c In CellList : c._locked = CBool(v) : Next
            End Set
        End Property

        Public ReadOnly Property Validation As Validation
            Get
                If Not IsCell Then Return First.Validation
                If _validation Is Nothing Then _validation = New Validation
                Return _validation
            End Get
        End Property

        Public ReadOnly Property Errors As ItemList(Of [Error])
            Get
                If Not IsCell Then Return First.Errors
                If _errors Is Nothing Then _errors = New ItemList(Of [Error])(Enumerable.Range(1, 9).Select(Function(i) New [Error]))
                Return _errors
            End Get
        End Property

        '行の高さ
        Public Property Height As Double
            Get
                Return Sheet.RowHeight(Areas(0)(0))
            End Get
            Set(ByVal h As Double)
                For Each a In Areas
                    For r = a(0) To a(2)
                        Sheet.RowHeights(r) = h
                    Next
                Next
            End Set
        End Property

        Public ReadOnly Property Address(Optional ByVal RowAbsolute As Boolean = True, Optional ByVal ColumnAbsolute As Boolean = True) As String
            Get
                Dim r As String = If(RowAbsolute, "$", "")
                Dim c As String = If(ColumnAbsolute, "$", "")
                Dim parts As New List(Of String)
                For Each a In Areas
                    Dim s As String = c & ColumnName(a(1)) & r & a(0).ToString
                    If a(0) <> a(2) OrElse a(1) <> a(3) Then s &= ":" & c & ColumnName(a(3)) & r & a(2).ToString
                    parts.Add(s)
                Next
                Return String.Join(",", parts)
            End Get
        End Property

        '範囲に重なる条件付き書式・スパークライン
        Public ReadOnly Property FormatConditions As FormatConditions
            Get
                Return New FormatConditions(Me)
            End Get
        End Property

        Public ReadOnly Property SparklineGroups As SparklineGroups
            Get
                Return New SparklineGroups(Me)
            End Get
        End Property

        Friend Function Intersects(ByVal other As Range) As Boolean
            For Each a In Areas
                For Each b In other.Areas
                    If a(0) <= b(2) AndAlso b(0) <= a(2) AndAlso a(1) <= b(3) AndAlso b(1) <= a(3) Then Return True
                Next
            Next
            Return False
        End Function

        Public Function NavigateArrow(ByVal TowardPrecedent As Object, Optional ByVal ArrowNumber As Object = 1, Optional ByVal LinkNumber As Object = 1) As Range
            Dim arrows = If(CBool(TowardPrecedent), PrecedentArrows, DependentArrows)
            If CInt(ArrowNumber) < 1 OrElse CInt(ArrowNumber) > arrows.Count Then Throw New COMException("トレース矢印がありません。", &H800A03EC)
            Return arrows(CInt(ArrowNumber) - 1)
        End Function

        Public Sub [Select]()
            Sheet.Parent.App.Selection = Me
        End Sub

        Friend Shared Function ColumnName(ByVal c As Integer) As String
            Dim s As String = ""
            While c > 0
                s = Chr(65 + (c - 1) Mod 26) & s
                c = (c - 1) \ 26
            End While
            Return s
        End Function

        '"A1"、"$D$4:$D$23"、"D4,D7" を領域に分ける
        Friend Shared Function Parse(ByVal address As String) As List(Of Integer())
            Dim areas As New List(Of Integer())
            For Each part In address.Replace("$", "").Split(","c)
                Dim ends = part.Trim().Split(":"c).Select(Function(p) Regex.Match(p.ToUpper, "^([A-Z]+)(\d+)$")).ToList()
                If ends.Any(Function(m) Not m.Success) Then Throw New COMException("範囲 '" & address & "' は正しくありません。", &H800A03EC)
                Dim rc = ends.Select(Function(m) New Integer() {CInt(m.Groups(2).Value), m.Groups(1).Value.Aggregate(0, Function(n, ch) n * 26 + Asc(ch) - 64)}).ToList()
                Dim a = rc(0), b = rc(rc.Count - 1)
                areas.Add(New Integer() {Math.Min(a(0), b(0)), Math.Min(a(1), b(1)), Math.Max(a(0), b(0)), Math.Max(a(1), b(1))})
            Next
            Return areas
        End Function
    End Class

    Public Class [Error]
        Public Property Ignore As Boolean
    End Class

    Public Class Interior
        Public Property Color As Object = 16777215
    End Class

    Public Class Font
        Public Property Bold As Object = False
        Public Property Italic As Object = False
        Public Property Color As Object = 0
    End Class

    Public Class Validation
        Public Property Type As XlDVType
        Public Property AlertStyle As XlDVAlertStyle = XlDVAlertStyle.xlValidAlertStop
        Public Property [Operator] As XlFormatConditionOperator = XlFormatConditionOperator.xlBetween
        Public Property Formula1 As String = ""
        Public Property ErrorTitle As String = ""
        Public Property ErrorMessage As String = ""
        Public Property ShowInput As Boolean = True
        Public Property ShowError As Boolean = True
    End Class
End Namespace
