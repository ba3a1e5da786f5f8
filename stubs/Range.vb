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
        Private _numberFormatLocal As String = "G/標準"
        Public Property VerticalAlignment As XlVAlign = XlVAlign.xlVAlignBottom
        Private ReadOnly _interior As New Interior
        Private ReadOnly _font As New Font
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

        Public ReadOnly Property Column As Integer
            Get
                Return Areas(0)(1)
            End Get
        End Property

        Public Property Value As Object
            Get
                ' For several cells, Excel's Value gives a two-dimensional array of every value;
                ' this stub gives the first cell's value alone.
                If Not IsCell Then Return First.Value
                Return _value
            End Get
            Set(ByVal v As Object)
                If Not IsCell Then
                    ' An array is stored whole in each cell here, whereas Excel spreads a
                    ' two-dimensional array over the cells, one element each.
                    For Each c In CellList : c.Value = v : Next
                Else
                    If Sheet.ProtectContents AndAlso _locked Then Throw New COMException("保護されているシートのセルは変更できません。", &H800A03EC)
                    _value = v
                    _text = Nothing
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
                ' Formula writes skip the protection check that Value makes, unlike Excel, which
                ' also refuses them on locked cells of a protected sheet.
                If Not IsCell Then
                    For Each c In CellList : c.Formula = f : Next
                ElseIf f.StartsWith("=") Then
                    _formula = f
                Else
                    _formula = Nothing
                    ' Text such as "12" stays a String here, whereas Excel stores the number 12.
                    _value = f
                End If
            End Set
        End Property

        '表示される文字列（実行時に設定したもの。なければ数値は表示形式（G/標準 は数値そのまま）で、ほかは値の文字列）
        Public Property Text As String
            Get
                ' Excel gives Null when the cells' texts differ; this stub always gives the first
                ' cell's text.
                If Not IsCell Then Return First.Text
                If _text IsNot Nothing Then Return _text
                If _value Is Nothing Then Return ""
                If IsNumeric(_value) AndAlso Not TypeOf _value Is String Then Return CDbl(_value).ToString(_numberFormatLocal.Replace("G/標準", """" & Math.Abs(CDbl(_value)).ToString() & """"))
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

        'セルの値が、すべて同じならその値、混在なら Null（DBNull）
        Private Function CommonValue(Of T)(ByVal cellValue As Func(Of Range, T)) As Object
            Dim vals = CellList.Select(cellValue).Distinct().ToList()
            If vals.Count = 1 Then Return vals(0)
            Return DBNull.Value
        End Function

        Public Property Locked As Object
            Get
                Return CommonValue(Function(c) c._locked)
            End Get
            Set(ByVal v As Object)
                For Each c In CellList : c._locked = CBool(v) : Next
            End Set
        End Property

        Public Property NumberFormatLocal As Object
            Get
                Return CommonValue(Function(c) c._numberFormatLocal)
            End Get
            Set(ByVal v As Object)
                For Each c In CellList : c._numberFormatLocal = CStr(v) : Next
            End Set
        End Property

        '書式・入力規則（複数のセルでは、すべてのセルで同じ値を読み、すべてのセルに書く）
        Public ReadOnly Property Font As Font
            Get
                If IsCell Then Return _font
                Return New Font(CellList.Select(Function(c) c._font))
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                If IsCell Then Return _interior
                Return New Interior(CellList.Select(Function(c) c._interior))
            End Get
        End Property

        Public ReadOnly Property Validation As Validation
            Get
                If Not IsCell Then Return New Validation(CellList.Select(Function(c) c.Validation))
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
                ' Excel's Height is read-only and covers the whole range in points. Here it reads
                ' the first row only, and it can be written, which sets every row the areas span.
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

        'その番号の矢印がなければセル自身
        Public Function NavigateArrow(ByVal TowardPrecedent As Object, Optional ByVal ArrowNumber As Object = 1, Optional ByVal LinkNumber As Object = 1) As Range
            Dim arrows = If(CBool(TowardPrecedent), PrecedentArrows, DependentArrows)
            If CInt(ArrowNumber) < 1 OrElse CInt(ArrowNumber) > arrows.Count Then Return Me
            Return arrows(CInt(ArrowNumber) - 1)
        End Function

        Public Sub [Select]()
            ' Only Selection changes here, whereas Excel's Select fails when the range's sheet is
            ' not the active one.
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

    '書式の値の入れ物。複数のセルのものは、すべてのセルで同じならその値（違えば Mixed）を読み、すべてのセルに書く
    Public MustInherit Class CellFormat
        Private ReadOnly values As New Dictionary(Of String, Object)
        Private ReadOnly targets As List(Of CellFormat)

        Protected Sub New(ByVal targets As IEnumerable(Of CellFormat))
            If targets IsNot Nothing Then Me.targets = targets.ToList()
        End Sub

        Protected Function GetValue(ByVal name As String, ByVal defaultValue As Object) As Object
            If targets IsNot Nothing Then
                If targets.Select(Function(t) t.GetValue(name, defaultValue)).Distinct().Count() > 1 Then Return Mixed()
                Return targets(0).GetValue(name, defaultValue)
            End If
            If values.ContainsKey(name) Then Return values(name)
            Return defaultValue
        End Function

        'セルごとに違う値は Null（DBNull）
        Protected Overridable Function Mixed() As Object
            Return DBNull.Value
        End Function

        Protected Sub SetValue(ByVal name As String, ByVal v As Object)
            If targets Is Nothing Then
                values(name) = v
            Else
                For Each t In targets : t.SetValue(name, v) : Next
            End If
        End Sub
    End Class

    Public Class Interior
        Inherits CellFormat

        Public Sub New(Optional ByVal targets As IEnumerable(Of Interior) = Nothing)
            MyBase.New(targets)
        End Sub

        Public Property Color As Object
            Get
                Return GetValue("Color", 16777215)
            End Get
            Set(ByVal v As Object)
                SetValue("Color", v)
            End Set
        End Property
    End Class

    Public Class Font
        Inherits CellFormat

        Public Sub New(Optional ByVal targets As IEnumerable(Of Font) = Nothing)
            MyBase.New(targets)
        End Sub

        Public Property Bold As Object
            Get
                Return GetValue("Bold", False)
            End Get
            Set(ByVal v As Object)
                SetValue("Bold", v)
            End Set
        End Property

        Public Property Italic As Object
            Get
                Return GetValue("Italic", False)
            End Get
            Set(ByVal v As Object)
                SetValue("Italic", v)
            End Set
        End Property

        Public Property Color As Object
            Get
                Return GetValue("Color", 0)
            End Get
            Set(ByVal v As Object)
                SetValue("Color", v)
            End Set
        End Property
    End Class

    Public Class Validation
        Inherits CellFormat

        Public Sub New(Optional ByVal targets As IEnumerable(Of Validation) = Nothing)
            MyBase.New(targets)
        End Sub

        'セルごとに違う入力規則は読めない
        Protected Overrides Function Mixed() As Object
            Throw New COMException("アプリケーション定義またはオブジェクト定義のエラーです。", &H800A03EC)
        End Function

        Public Property Type As XlDVType
            Get
                ' A cell without a rule reads as xlValidateInputOnly here, unlike Excel, which
                ' raises an error when Type is read from a cell with no validation.
                Return GetValue("Type", XlDVType.xlValidateInputOnly)
            End Get
            Set(ByVal v As XlDVType)
                SetValue("Type", v)
            End Set
        End Property

        Public Property AlertStyle As XlDVAlertStyle
            Get
                Return GetValue("AlertStyle", XlDVAlertStyle.xlValidAlertStop)
            End Get
            Set(ByVal v As XlDVAlertStyle)
                SetValue("AlertStyle", v)
            End Set
        End Property

        Public Property [Operator] As XlFormatConditionOperator
            Get
                Return GetValue("Operator", XlFormatConditionOperator.xlBetween)
            End Get
            Set(ByVal v As XlFormatConditionOperator)
                SetValue("Operator", v)
            End Set
        End Property

        Public Property Formula1 As String
            Get
                Return GetValue("Formula1", "")
            End Get
            Set(ByVal v As String)
                SetValue("Formula1", v)
            End Set
        End Property

        Public Property ErrorTitle As String
            Get
                Return GetValue("ErrorTitle", "")
            End Get
            Set(ByVal v As String)
                SetValue("ErrorTitle", v)
            End Set
        End Property

        Public Property ErrorMessage As String
            Get
                Return GetValue("ErrorMessage", "")
            End Get
            Set(ByVal v As String)
                SetValue("ErrorMessage", v)
            End Set
        End Property

        Public Property ShowInput As Boolean
            Get
                Return GetValue("ShowInput", True)
            End Get
            Set(ByVal v As Boolean)
                SetValue("ShowInput", v)
            End Set
        End Property

        Public Property ShowError As Boolean
            Get
                Return GetValue("ShowError", True)
            End Get
            Set(ByVal v As Boolean)
                SetValue("ShowError", v)
            End Set
        End Property
    End Class
End Namespace
