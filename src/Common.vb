''' <summary>
''' 各モジュールが共有する試験データと、フォルダ・ファイルの共通処理。
''' </summary>
Module Common
    Public Const CSIDL_PERSONAL As Integer = 5
    Public Const CSIDL_APPDATA As Integer = 26

    '設問情報
    Public Structure QuestionInfoType
        Public Question As String
        Public Keyword1 As String
        Public Keyword2 As String
        Public ContextID1 As Integer
        Public ContextID2 As Integer
        Public Skill As String
        Public Rank As String
        Public SyouTask As Short
        Public Point1 As Short
        Public BeforeQuestion As Short
        Public BeforePara1 As String
        Public BeforePara2 As String
        Public BeforePara3 As String
        Public AfterQuestion As Short
        Public AfterPara1 As String
        Public AfterPara2 As String
    End Structure

    '問題情報
    Public Structure ShikenInfoType
        Public QuestionFile As String
        Public Question As String
        Public SetsumonCount As Short
        Public QuestionInfo() As QuestionInfoType
    End Structure

    ''' <summary>
    ''' First index is the round row (0 to 4 for the five rounds, plus 9998) and second is the
    ''' question, 0 to 29. Each element's QuestionInfo array starts as Nothing.
    ''' </summary>
    Public ShikenInfo(9998, 29) As ShikenInfoType
    '採点結果（True = 正解）。採点関数はここに結果を残す
    Public Q1 As Boolean
    'Excel（自動化オブジェクト）
    Public MyApp As Microsoft.Office.Interop.Excel.Application
    '現在の問題のブック名
    Public QuestionFileName As String
    'プログラムのフォルダ（区切り文字で終わる）
    Public SourceDir As String

    ''' <summary>
    ''' SourceDir を決め、第1回～第5回と 9998 行の設問情報を確保してから問題を読み込む。
    ''' </summary>
    Public Sub LoadShikenInfo()
        Dim i As Integer
        ' The trailing separator lets callers join a bare file name, as OpenTask does with
        ' SourceDir & QuestionFileName.
        SourceDir = My.Application.Info.DirectoryPath & IO.Path.DirectorySeparatorChar
        ' These six rows, 180 entries, each get a one-element QuestionInfo before the SetQuestion
        ' calls run. MainForm reads QuestionInfo(0) of every question it opens or scores, and that
        ' throws on an array that is still Nothing.
        For Each r As Integer In New Integer() {0, 1, 2, 3, 4, 9998}
            For i = 0 To 29
                ReDim ShikenInfo(r, i).QuestionInfo(0)
            Next
        Next
        SetQuestion1()
        SetQuestion2()
        SetQuestion3()
        SetQuestion4()
        SetQuestion5()
        SetQuestionX()
    End Sub

    'Excel を起動する
    Public Sub StartExcel()
        ' CreateObject starts a separate Excel instance by its ProgID. It throws if none is
        ' registered, which leaves MyApp Nothing.
        MyApp = CreateObject("Excel.Application")
    End Sub

    'Excel 2010 のリボン・クイック アクセス ツール バーのユーザー設定ファイル
    Public ReadOnly Property OfficeUIFile As String
        Get
            Return Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\Microsoft\Office\Excel.officeUI"
        End Get
    End Property

    Public Function FileExist(ByVal path As String) As Boolean
        Return IO.File.Exists(path)
    End Function

    '値が期待値から誤差以内か
    Public Function ValueCheckWithError(ByVal value As Double, ByVal expected As Double, ByVal tolerance As Double) As Boolean
        ' The bound is inclusive. Value 3.14, expected 3.1416 and tolerance 0.01 give 0.0016 ≤
        ' 0.01, so True. A negative tolerance always gives False.
        Return Math.Abs(value - expected) <= tolerance
    End Function

    '保存されたブック（zip）をフォルダに展開する。前に展開したものは消す
    Public Sub DecompressFile(ByVal zipFile As String, ByVal folder As String)
        ' Deleting first matters because ExtractToDirectory throws when a file it would write
        ' already exists.
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
        IO.Compression.ZipFile.ExtractToDirectory(zipFile, folder)
    End Sub

    '読めないファイルは "" とする
    Public Function ReadTextFile(ByVal path As String) As String
        On Error Resume Next
        ' The default is assigned first because, under On Error Resume Next, a failing ReadAllText
        ' skips the second assignment and leaves the default in place.
        ReadTextFile = ""
        ReadTextFile = IO.File.ReadAllText(path, Text.Encoding.UTF8)
    End Function

    Public Function ReadTextFileSHIFTJIS(ByVal path As String) As String
        On Error Resume Next
        ' This uses the same fallback: an error from GetEncoding or from the read keeps the empty
        ' default.
        ReadTextFileSHIFTJIS = ""
        ReadTextFileSHIFTJIS = IO.File.ReadAllText(path, Text.Encoding.GetEncoding("shift_jis"))
    End Function

    'コマンド バーの名前をデバッグ出力に書く
    Public Sub OutputCommandBars()
        For Each bar In MyApp.CommandBars
            Debug.WriteLine(bar.Name)
        Next
    End Sub

    '特殊フォルダ（CSIDL 番号、Environment.SpecialFolder と同じ値）
    Public Function GetFolderPath(ByVal n As Integer) As String
        ' The number is cast straight to the enumeration, so CSIDL_PERSONAL (5) gives the
        ' Documents folder. A number that is not a defined member makes GetFolderPath throw
        ' ArgumentException.
        Return Environment.GetFolderPath(CType(n, Environment.SpecialFolder))
    End Function
End Module
