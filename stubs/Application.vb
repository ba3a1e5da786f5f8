' Stand-in for Excel: the application, its workbooks and windows. It holds the state that a
' learner's work in Excel would leave; it reads and writes no workbook contents.

Namespace Microsoft.Office.Interop.Excel
    <ComVisible(True), ProgId("Excel.Application")>
    Public Class Application
        Public ReadOnly Property Workbooks As Workbooks
        Public ReadOnly Property Windows As New ItemList(Of Window)
        Public ReadOnly Property CommandBars As New Microsoft.Office.Core.CommandBars
        Public ReadOnly Property ErrorCheckingOptions As New ErrorCheckingOptions
        Public ReadOnly Property Watches As New Watches
        Public Property Visible As Boolean
        Public Property Calculation As XlCalculation = XlCalculation.xlCalculationAutomatic
        Public Property CalculateBeforeSave As Boolean = True
        Public Property Iteration As Boolean
        Public Property MaxIterations As Integer = 100
        Public Property Selection As Range
        'ブックに記録されたマクロ（名前で Run から実行する）
        Public ReadOnly Macros As New Dictionary(Of String, Action)(StringComparer.OrdinalIgnoreCase)
        '保存時のパスワード（読み取り、書き込み）と保存した時刻：ファイルのフルパスごと。その後に置き換わったファイルには付かない
        Friend ReadOnly SavedPasswords As New Dictionary(Of String, String())(StringComparer.OrdinalIgnoreCase)

        Public Sub New()
            Workbooks = New Workbooks(Me)
            CommandBars.Add(New Microsoft.Office.Core.CommandBar With {.Name = "Watch Window"})
        End Sub

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                If Workbooks.Count = 0 Then Return Nothing
                Return Workbooks(Workbooks.Count)
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                Return ActiveWorkbook.ActiveSheet
            End Get
        End Property

        Public ReadOnly Property Worksheets As SheetList(Of Worksheet)
            Get
                Return ActiveWorkbook.Worksheets
            End Get
        End Property

        Public ReadOnly Property Charts As SheetList(Of Chart)
            Get
                Return ActiveWorkbook.Charts
            End Get
        End Property

        Public ReadOnly Property ActiveWindow As Window
            Get
                ' Here Windows(1) is the earliest window still open, because Open appends, while
                ' in Excel it is the active window. With no window open this throws, where Excel's
                ' ActiveWindow gives Nothing.
                Return Windows(1)
            End Get
        End Property

        'マクロ名（「ブック名!」を付けてもよい）で記録されたマクロを実行する
        Public Function Run(ByVal Macro As Object) As Object
            ' Only the name is used: no arguments reach the macro and Nothing is always returned.
            ' Excel's Run, by contrast, passes up to 30 arguments and returns the macro's result.
            Dim name As String = CStr(Macro)
            If name.Contains("!") Then name = name.Substring(name.LastIndexOf("!") + 1)
            If Not Macros.ContainsKey(name) Then Throw New COMException("マクロ '" & Macro & "' を実行できません。", &H800A03EC)
            Macros(name).Invoke()
            Return Nothing
        End Function
    End Class

    Public Class Workbooks
        Inherits ItemList(Of Workbook)
        Private ReadOnly app As Application

        Friend Sub New(ByVal app As Application)
            Me.app = app
        End Sub

        'ファイル名のブックをウィンドウに開く（中身は読まない）。保存時のパスワードに合わないと失敗する
        Public Function Open(ByVal Filename As String, Optional ByVal UpdateLinks As Object = Nothing, Optional ByVal [ReadOnly] As Object = False, _
                             Optional ByVal Format As Object = Nothing, Optional ByVal Password As Object = "", Optional ByVal WriteResPassword As Object = "") As Workbook
            If Not IO.File.Exists(Filename) Then Throw New COMException("'" & Filename & "' が見つかりません。", &H800A03EC)
            Dim pw As String() = Nothing
            If app.SavedPasswords.TryGetValue(IO.Path.GetFullPath(Filename), pw) AndAlso pw(2) = IO.File.GetLastWriteTimeUtc(Filename).Ticks.ToString Then
                If pw(0) <> "" AndAlso CStr(Password) <> pw(0) Then Throw New COMException("パスワードが正しくありません。", &H800A03EC)
                If pw(1) <> "" AndAlso Not CBool([ReadOnly]) AndAlso CStr(WriteResPassword) <> pw(1) Then Throw New COMException("パスワードが正しくありません。", &H800A03EC)
            End If
            Dim wb As New Workbook(app) With {.FullName = IO.Path.GetFullPath(Filename)}
            ' One empty worksheet stands in for the file's sheets, whatever the file holds.
            wb.Worksheets.Add()
            app.Windows.Add(New Window(app))
            Return Add(wb)
        End Function

        'ブックを1つ閉じる。開いたときのウィンドウもなくなる
        Friend Sub Remove(ByVal wb As Workbook)
            Dim i As Integer = List.IndexOf(wb)
            List.RemoveAt(i)
            app.Windows.RemoveAt(i)
        End Sub

        'すべてのブックを閉じる。ブックのウィンドウ、ウォッチ、マクロもなくなる
        Public Sub Close()
            List.Clear()
            app.Windows.Clear()
            app.Watches.Clear()
            app.Macros.Clear()
        End Sub
    End Class

    Public Class Window
        Private ReadOnly app As Application
        Private _sheet As Worksheet
        Public Property Zoom As Double = 100
        Public Property Left As Double
        Public Property Top As Double
        Public Property Width As Double = 800
        Public Property Height As Double = 600

        Public Sub New(ByVal app As Application)
            Me.app = app
        End Sub

        Public Property ActiveSheet As Worksheet
            Get
                If _sheet IsNot Nothing Then Return _sheet
                Return app.ActiveSheet
            End Get
            Set(ByVal value As Worksheet)
                _sheet = value
            End Set
        End Property
    End Class

    Public Class ErrorCheckingOptions
        Public Property IndicatorColorIndex As Integer = -4105
    End Class

    Public Class Watches
        Inherits ItemList(Of Watch)
    End Class

    Public Class Watch
        Public Property Source As Object
    End Class
End Namespace
