Imports Microsoft.Office.Interop.Excel

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' テスト用：プログラムと同じように Excel を起動し、問題のブックをドキュメント フォルダから開く。
''' </summary>
Module TestBook
    ''' <summary>
    ''' QuestionFileName is set before opening, so graders can find the book by name.
    ''' </summary>
    Function OpenBook(ByVal fileName As String) As Workbook
        StartExcel()
        QuestionFileName = fileName
        Dim path As String = GetFolderPath(CSIDL_PERSONAL) & "\" & fileName
        ' A missing book is created as an empty file in Documents, so tests need no real files.
        If Not File.Exists(path) Then File.WriteAllBytes(path, New Byte() {})
        Return MyApp.Workbooks.Open(path)
    End Function

    '学習者が保存したブック（zip）に1つのファイルを書く
    Sub SaveBookPart(ByVal fileName As String, ByVal part As String, ByVal content As Byte())
        ' The file is deleted and rebuilt each time, so the archive holds only the one entry
        ' written here; any earlier parts are gone.
        Dim path As String = GetFolderPath(CSIDL_PERSONAL) & "\" & fileName
        File.Delete(path)
        ' Create mode makes a new zip archive at the path.
        Using z = IO.Compression.ZipFile.Open(path, IO.Compression.ZipArchiveMode.Create)
            Using s = z.CreateEntry(part).Open()
                s.Write(content, 0, content.Length)
            End Using
        End Using
    End Sub
End Module
