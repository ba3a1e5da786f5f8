''' <summary>
''' 設問表の規則：読み込み後の位置と前後処理の値。
''' </summary>
Public Class TableTests
    ''' <summary>
    ''' The table is loaded in the constructor, and xUnit makes a new instance for each test.
    ''' </summary>
    Public Sub New()
        LoadShikenInfo()
    End Sub

    <Fact>
    Public Sub TasksSitAtTheirIndexes()
        ' Indexes are zero-based: (1, 17) is the second exam's task 18, the book FlowTests expects
        ' to open.
        Assert.Equal("1年1組名簿.xlsx", ShikenInfo(1, 17).QuestionFile)
        Assert.Equal("ex0X-30.xlsx", ShikenInfo(9998, 29).QuestionFile)
        Assert.Equal(1, ShikenInfo(9998, 29).SetsumonCount)
    End Sub

    <Fact>
    Public Sub BeforeStep108CarriesBareFileNames()
        ' This is the fourth exam's task 23.
        With ShikenInfo(3, 22)
            Assert.Equal("練習計画.xlsx", .QuestionFile)
            Assert.Equal(108, .QuestionInfo(0).BeforeQuestion)
            ' Step 108's parameters are bare file names, without a folder.
            Assert.Equal("練習計画 （修正1）.xlsx", .QuestionInfo(0).BeforePara2)
            Assert.Equal("練習計画 （修正2）.xlsx", .QuestionInfo(0).BeforePara3)
        End With
    End Sub

    <Fact>
    Public Sub BeforeStep101CopiesFromSourceDirToDocuments()
        ' Paths are built by plain concatenation, so SourceDir must end with a separator.
        Assert.True(SourceDir.EndsWith(Path.DirectorySeparatorChar))
        With ShikenInfo(2, 3).QuestionInfo(0)
            Assert.Equal(101, .BeforeQuestion)
            Assert.Equal(SourceDir & "売上.accdb", .BeforePara1)
            Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\売上.accdb", .BeforePara2)
        End With
    End Sub
End Class
