' Stand-in for Excel: a worksheet, its protection and the objects that sit on it (shapes, form
' controls, pivot tables, scenarios, sparklines, conditional formats, filters and sorting).

Namespace Microsoft.Office.Interop.Excel
    Public Class Worksheet
        Inherits SheetBase

        Private ReadOnly _cells As New Dictionary(Of Long, Range)
        Friend ReadOnly RowHeights As New Dictionary(Of Integer, Double)
        Private _password As String
        Public ReadOnly Property ProtectContents As Boolean
        Public ReadOnly Property ProtectDrawingObjects As Boolean
        Public ReadOnly Property ProtectScenarios As Boolean
        Public Property ProtectionMode As Boolean
        Public ReadOnly Property Protection As New Protection
        Public ReadOnly Property Shapes As New ItemList(Of Shape)
        Public ReadOnly Property ChartObjects As New ItemList(Of ChartObject)
        Public ReadOnly Property CheckBoxes As New ItemList(Of CheckBox)
        Public ReadOnly Property DropDowns As New DropDowns(Me)
        Public ReadOnly Property Spinners As New ItemList(Of Spinner)
        Public ReadOnly Property Buttons As New ItemList(Of Button)
        Public ReadOnly Property PivotTables As New ItemList(Of PivotTable)
        Public ReadOnly Property Scenarios As New Scenarios
        Public ReadOnly Property AutoFilter As New AutoFilter
        Public ReadOnly Property Sort As New Sort
        Friend ReadOnly SparklineGroupList As New List(Of SparklineGroup)
        Friend ReadOnly FormatConditionList As New List(Of FormatCondition)

        Public ReadOnly Property Cells(ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) As Range
            Get
                Dim key As Long = CLng(RowIndex) * 100000 + ColumnIndex
                If Not _cells.ContainsKey(key) Then _cells(key) = New Range(Me, New List(Of Integer()) From {New Integer() {RowIndex, ColumnIndex, RowIndex, ColumnIndex}})
                Return _cells(key)
            End Get
        End Property

        Public ReadOnly Property Range(ByVal Cell1 As Object) As Range
            Get
                ' Only one argument is accepted, unlike Excel, which also takes a second corner
                ' cell.
                Dim areas = Excel.Range.Parse(CStr(Cell1))
                Dim a = areas(0)
                If areas.Count = 1 AndAlso a(0) = a(2) AndAlso a(1) = a(3) Then Return Cells(a(0), a(1))
                Return New Range(Me, areas)
            End Get
        End Property

        Public ReadOnly Property Rows(ByVal RowIndex As Integer) As Range
            Get
                Return New Range(Me, New List(Of Integer()) From {New Integer() {RowIndex, 1, RowIndex, 16384}})
            End Get
        End Property

        Friend Function RowHeight(ByVal r As Integer) As Double
            If RowHeights.ContainsKey(r) Then Return RowHeights(r)
            ' Rows never given a height read as a fixed 13.5 points here, whereas Excel's default
            ' row height follows the workbook's standard font.
            Return 13.5
        End Function

        '図形とシナリオも保護する（Excel の既定）
        Public Sub Protect(Optional ByVal Password As String = "")
            ' Only a password is taken; Excel's other Protect arguments, such as the Allow flags
            ' or UserInterfaceOnly, are not accepted, so the Protection flags change only when set
            ' directly.
            _password = Password
            _ProtectContents = True
            _ProtectDrawingObjects = True
            _ProtectScenarios = True
        End Sub

        '保護したときのパスワードでだけ解除できる
        Public Sub Unprotect(Optional ByVal Password As String = "")
            If ProtectContents AndAlso Password <> _password Then Throw New COMException("パスワードが正しくありません。", &H800A03EC)
            _ProtectContents = False
            _ProtectDrawingObjects = False
            _ProtectScenarios = False
        End Sub

        '元に戻す履歴は持たない
        Public Sub Undo()
        End Sub
    End Class

    Public Class Protection
        Public Property AllowFormattingCells As Boolean
        Public Property AllowFormattingColumns As Boolean
        Public Property AllowFormattingRows As Boolean
        Public Property AllowInsertingRows As Boolean
        Public Property AllowInsertingHyperlinks As Boolean
        Public Property AllowDeletingColumns As Boolean
        Public Property AllowDeletingRows As Boolean
        Public Property AllowSorting As Boolean
        Public Property AllowFiltering As Boolean
        Public Property AllowUsingPivotTables As Boolean
        Public ReadOnly Property AllowEditRanges As New ItemList(Of Range)
    End Class

    Public Class Shape
        Public Property Name As String
        Public Property Type As Microsoft.Office.Core.MsoShapeType
        Public Property FormControlType As XlFormControl
        Public Property AlternativeText As String = ""
        Public Property OnAction As String = ""
        Public Property Top As Double
        Public Property Left As Double
        Public Property Width As Double
        Public Property Height As Double
        Public Property TopLeftCell As Range
        Public Property Chart As Chart
        Public ReadOnly Property ControlFormat As New ControlFormat

        '図形の選択は持たない
        Public Sub [Select]()
        End Sub
    End Class

    Public Class ControlFormat
        Public Property Value As Object
        Public Property Max As Integer

        '既定のメンバー（Value と同じ）
        Public Property _Default As Object
            Get
                Return Value
            End Get
            Set(ByVal v As Object)
                Value = v
            End Set
        End Property
    End Class

    Public Class ChartObject
        Public Property Name As String
        Public Property Chart As New Chart
    End Class

    'フォーム コントロール（チェック ボックス、ドロップダウン、スピン ボタン、ボタン）
    Public Class CheckBox
        Public Property Name As String
        Public Property Text As String = ""
        Public Property Top As Double
        Public Property Left As Double
        Public Property TopLeftCell As Range
        Public Property LinkedCell As String = ""
        Public Property _Default As Object
    End Class

    'シートのドロップダウン
    Public Class DropDowns
        Inherits ItemList(Of DropDown)
        Private ReadOnly sheet As Worksheet

        Friend Sub New(ByVal sheet As Worksheet)
            Me.sheet = sheet
        End Sub

        Public Overloads Function Add(ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As DropDown
            ' Width and Height are ignored and no Name is given, unlike Excel, which sizes the
            ' drop-down and names it.
            Return Add(New DropDown(sheet) With {.Left = Left, .Top = Top})
        End Function
    End Class

    Public Class DropDown
        Private ReadOnly sheet As Worksheet
        Public Property Name As String
        Public Property ListFillRange As String = ""
        Public Property LinkedCell As String = ""
        Public Property Top As Double
        Public Property Left As Double
        Public Property TopLeftCell As Range

        Friend Sub New(ByVal sheet As Worksheet)
            Me.sheet = sheet
        End Sub

        '入力範囲（「シート名!」を付けてもよい）のセルの文字列
        Public ReadOnly Property List(ByVal Index As Integer) As String
            Get
                Dim parts As String() = ListFillRange.Split("!"c)
                Dim ws As Worksheet = If(parts.Length = 1, sheet, sheet.Parent.Worksheets(parts(0).Trim("'"c)))
                Return ws.Range(parts.Last).CellList(Index - 1).Text
            End Get
        End Property
    End Class

    Public Class Spinner
        Public Property Name As String
        Public Property TopLeftCell As Range
        Public Property LinkedCell As String = ""
        Public Property SmallChange As Integer = 1
        Public Property Min As Integer
        Public Property Max As Integer = 100
    End Class

    Public Class Button
        Public Property Name As String
        Public Property Text As String = ""
        Public Property Top As Double
        Public Property Left As Double
        Public Property OnAction As String = ""
    End Class

    Public Class PivotTable
        Public Property Name As String
        Public ReadOnly Property PivotFields As New ItemList(Of PivotField)
        Public ReadOnly Property DataFields As New ItemList(Of PivotField)
        Public Property TableStyle2 As New TableStyle
    End Class

    Public Class PivotField
        Public Property Name As String
        Public Property Orientation As XlPivotFieldOrientation = XlPivotFieldOrientation.xlHidden
    End Class

    Public Class TableStyle
        Public Property Name As String = ""
    End Class

    Public Class Scenarios
        Inherits ItemList(Of Scenario)

        Public Overloads Function Add(ByVal Name As String, ByVal ChangingCells As Range, ByVal Values As Object()) As Scenario
            Return Add(New Scenario With {.Name = Name, .ChangingCells = ChangingCells, .ValueList = Values})
        End Function
    End Class

    Public Class Scenario
        Public Property Name As String
        Public Property ChangingCells As Range
        Friend ValueList As Object()

        Public ReadOnly Property Values(ByVal Index As Integer) As Object
            Get
                Return ValueList(Index - 1)
            End Get
        End Property
    End Class

    'シートのスパークライン グループのうち、範囲に重なるもの
    Public Class SparklineGroups
        Inherits ItemList(Of SparklineGroup)
        Private ReadOnly range As Range

        Friend Sub New(ByVal range As Range)
            MyBase.New(range.Sheet.SparklineGroupList.Where(Function(g) g.Location.Intersects(range)))
            Me.range = range
        End Sub

        Public Overloads Function Add(ByVal Type As XlSparkType, ByVal SourceData As String) As SparklineGroup
            Dim g As New SparklineGroup With {.Type = Type, .SourceData = SourceData, .Location = range}
            range.Sheet.SparklineGroupList.Add(g)
            Return Add(g)
        End Function
    End Class

    Public Class SparklineGroup
        Public Property Type As XlSparkType
        Public Property SourceData As String
        Public Property Location As Range
        Public ReadOnly Property Points As New SparkPoints
        Public ReadOnly Property SeriesColor As New FormatColor
        Public ReadOnly Property Axes As New SparkAxes

        Public ReadOnly Property Count As Integer
            Get
                Return Location.CellList.Count
            End Get
        End Property
    End Class

    Public Class SparkPoints
        Public ReadOnly Property Highpoint As New SparkPoint
        Public ReadOnly Property Lowpoint As New SparkPoint
        Public ReadOnly Property Firstpoint As New SparkPoint
        Public ReadOnly Property Lastpoint As New SparkPoint
        Public ReadOnly Property Negative As New SparkPoint
        Public ReadOnly Property Markers As New SparkPoint
    End Class

    Public Class SparkPoint
        Public Property Visible As Boolean
    End Class

    Public Class FormatColor
        Public Property ColorIndex As Integer
        Public Property Color As Object
    End Class

    Public Class SparkAxes
        Public ReadOnly Property Vertical As New SparkVerticalAxis
    End Class

    Public Class SparkVerticalAxis
        Public Property MaxScaleType As XlSparkScale = XlSparkScale.xlSparkScaleSingle
        Public Property MinScaleType As XlSparkScale = XlSparkScale.xlSparkScaleSingle
    End Class

    'シートの条件付き書式のうち、範囲に重なるもの
    Public Class FormatConditions
        Inherits ItemList(Of FormatCondition)
        Private ReadOnly range As Range

        Friend Sub New(ByVal range As Range)
            MyBase.New(range.Sheet.FormatConditionList.Where(Function(f) f.AppliesTo.Intersects(range)))
            Me.range = range
        End Sub

        ''' <summary>
        ''' Only the type is taken; Excel's Add also accepts Operator and Formula1, which here must
        ''' be set on the returned rule afterwards.
        ''' </summary>
        Public Overloads Function Add(ByVal Type As XlFormatConditionType) As FormatCondition
            Dim f As New FormatCondition With {.Type = Type, .AppliesTo = range}
            range.Sheet.FormatConditionList.Add(f)
            Return Add(f)
        End Function
    End Class

    '条件付き書式の1つのルール。削除した後は、読み書きするとエラーになる
    Public Class FormatCondition
        Private _deleted As Boolean
        Private ReadOnly _font As New Font
        Private ReadOnly _interior As New Interior
        Private _type As XlFormatConditionType
        Private _operator As XlFormatConditionOperator
        Private _formula1 As String = ""
        Private _textOperator As XlContainsOperator
        Private _text As String = ""
        Private _priority As Integer = 1
        Private _topBottom As Integer
        Private _rank As Integer
        Public Property AppliesTo As Range

        Private Sub CheckDeleted()
            If _deleted Then Throw New COMException("オブジェクトは削除されています。", &H800A01A8)
        End Sub

        Public Property Type As XlFormatConditionType
            Get
                CheckDeleted()
                Return _type
            End Get
            Set(ByVal v As XlFormatConditionType)
                CheckDeleted()
                _type = v
            End Set
        End Property

        Public Property [Operator] As XlFormatConditionOperator
            Get
                CheckDeleted()
                Return _operator
            End Get
            Set(ByVal v As XlFormatConditionOperator)
                CheckDeleted()
                _operator = v
            End Set
        End Property

        Public Property Formula1 As String
            Get
                CheckDeleted()
                Return _formula1
            End Get
            Set(ByVal v As String)
                CheckDeleted()
                _formula1 = v
            End Set
        End Property

        Public Property TextOperator As XlContainsOperator
            Get
                CheckDeleted()
                Return _textOperator
            End Get
            Set(ByVal v As XlContainsOperator)
                CheckDeleted()
                _textOperator = v
            End Set
        End Property

        Public Property Text As String
            Get
                CheckDeleted()
                Return _text
            End Get
            Set(ByVal v As String)
                CheckDeleted()
                _text = v
            End Set
        End Property

        Public Property Priority As Integer
            Get
                CheckDeleted()
                Return _priority
            End Get
            Set(ByVal v As Integer)
                CheckDeleted()
                _priority = v
            End Set
        End Property

        Public Property TopBottom As Integer
            Get
                CheckDeleted()
                Return _topBottom
            End Get
            Set(ByVal v As Integer)
                CheckDeleted()
                _topBottom = v
            End Set
        End Property

        Public Property Rank As Integer
            Get
                CheckDeleted()
                Return _rank
            End Get
            Set(ByVal v As Integer)
                CheckDeleted()
                _rank = v
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                CheckDeleted()
                Return _font
            End Get
        End Property

        Public ReadOnly Property Interior As Interior
            Get
                CheckDeleted()
                Return _interior
            End Get
        End Property

        Public Sub Delete()
            CheckDeleted()
            AppliesTo.Sheet.FormatConditionList.Remove(Me)
            _deleted = True
        End Sub
    End Class

    Public Class AutoFilter
        Public ReadOnly Property Filters As New ItemList(Of Filter)
        Public ReadOnly Property Sort As New Sort
    End Class

    Public Class Filter
        Public Property [On] As Boolean
        Public Property Criteria1 As Object
        Public Property [Operator] As XlAutoFilterOperator
    End Class

    Public Class Sort
        Public ReadOnly Property SortFields As New SortFields
        Public Property Header As XlYesNoGuess = XlYesNoGuess.xlNo
        Public Property MatchCase As Boolean
        Public Property Orientation As XlSortOrientation = XlSortOrientation.xlSortColumns
        Public Property SortMethod As XlSortMethod = XlSortMethod.xlPinYin
        Public Property Range As Range

        '空のセルは後ろ
        Private Shared Function CompareValues(ByVal x As Object, ByVal y As Object) As Integer
            ' Values are compared with late-bound < and >, so mixed numbers and text do not follow
            ' Excel's order, where numbers come before text.
            If x Is Nothing OrElse y Is Nothing Then Return If(x Is Nothing, 1, 0) - If(y Is Nothing, 1, 0)
            Return If(x < y, -1, If(x > y, 1, 0))
        End Function

        Public Sub SetRange(ByVal Rng As Range)
            Range = Rng
        End Sub

        '並べ替え範囲の行を、最初のキーの列の値の順（降順指定なら逆）に並べ替える
        Public Sub Apply()
            ' Only the first sort field counts, Header xlGuess is treated as no header, and
            ' MatchCase, Orientation and SortOn are ignored, unlike Excel, which sorts by every
            ' key and guesses the header.
            Dim a = Range.Areas(0)
            Dim first As Integer = a(0) + If(Header = XlYesNoGuess.xlYes, 1, 0)
            Dim rows = Enumerable.Range(first, a(2) - first + 1).Select(Function(r) Enumerable.Range(a(1), a(3) - a(1) + 1).Select(Function(c) Range.Sheet.Cells(r, c).Value).ToArray()).ToList()
            If SortFields.Count > 0 Then
                Dim k As Integer = SortFields(1).Key.Column - a(1)
                rows = rows.OrderBy(Function(v) v(k), Comparer(Of Object).Create(AddressOf CompareValues)).ToList()
                ' Reversing the ascending list puts empty cells first in a descending sort,
                ' whereas Excel keeps them last in either order.
                If SortFields(1).Order = XlSortOrder.xlDescending Then rows.Reverse()
            End If
            For i = 0 To rows.Count - 1
                For c = 0 To rows(i).Length - 1
                    Range.Sheet.Cells(first + i, a(1) + c).Value = rows(i)(c)
                Next
            Next
        End Sub
    End Class

    Public Class SortFields
        Inherits ItemList(Of SortField)

        Public Overloads Function Add(ByVal Key As Range, Optional ByVal SortOn As XlSortOn = XlSortOn.xlSortOnValues, Optional ByVal Order As XlSortOrder = XlSortOrder.xlAscending) As SortField
            Return Add(New SortField With {.Key = Key, .SortOn = SortOn, .Order = Order})
        End Function
    End Class

    Public Class SortField
        Public Property Key As Range
        Public Property SortOn As XlSortOn
        Public Property Order As XlSortOrder
    End Class
End Namespace
