' Stand-in for Excel: a workbook, its sheets in tab order, protection, sharing and properties.
Imports Microsoft.Office.Core
Imports System.Text.RegularExpressions

Namespace Microsoft.Office.Interop.Excel
    Public Class Workbook
        Friend ReadOnly App As Application
        Friend ReadOnly SheetOrder As New List(Of SheetBase)
        Friend ActiveSheetObject As SheetBase
        Private _protectPassword As String

        Public Property FullName As String = ""
        '開くとき・書き込むときのパスワード（保存するときに付く）
        Public Property Password As String = ""
        Public Property WritePassword As String = ""
        Public Property Saved As Boolean = True
        Public Property Final As Boolean
        Public Property MultiUserEditing As Boolean
        Public Property KeepChangeHistory As Boolean
        Public Property HighlightChangesOnScreen As Boolean
        Public Property ListChangesOnNewSheet As Boolean
        Public Property ChangeHistoryDuration As Integer = 30
        Public Property AutoUpdateFrequency As Integer
        Public Property ConflictResolution As XlSaveConflictResolution = XlSaveConflictResolution.xlUserResolution
        Public ReadOnly Property ProtectStructure As Boolean
        Public ReadOnly Property ProtectWindows As Boolean
        Public ReadOnly Property SlicerCaches As New ItemList(Of SlicerCache)
        Public ReadOnly Property BuiltinDocumentProperties As New DocumentProperties("Title", "Subject", "Author", "Keywords", "Comments", "Category", "Manager", "Company")
        Public ReadOnly Property CustomDocumentProperties As New DocumentProperties()

        Public Sub New(ByVal app As Application)
            Me.App = app
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return IO.Path.GetFileName(FullName)
            End Get
        End Property

        Public ReadOnly Property Worksheets As SheetList(Of Worksheet)
            Get
                Return New SheetList(Of Worksheet)(Me)
            End Get
        End Property

        Public ReadOnly Property Charts As SheetList(Of Chart)
            Get
                Return New SheetList(Of Chart)(Me)
            End Get
        End Property

        ''' <summary>
        ''' When a chart sheet is active, Excel returns that Chart; here only a Worksheet comes
        ''' back, otherwise the first worksheet in tab order.
        ''' </summary>
        Public ReadOnly Property ActiveSheet As Worksheet
            Get
                If TypeOf ActiveSheetObject Is Worksheet Then Return ActiveSheetObject
                Return SheetOrder.OfType(Of Worksheet)().FirstOrDefault()
            End Get
        End Property

        Public Sub Protect(Optional ByVal Password As String = "", Optional ByVal [Structure] As Boolean = True, Optional ByVal Windows As Boolean = False)
            _protectPassword = Password
            _ProtectStructure = [Structure]
            _ProtectWindows = Windows
        End Sub

        Public Sub Unprotect(Optional ByVal Password As String = "")
            If (ProtectStructure OrElse ProtectWindows) AndAlso Password <> _protectPassword Then Throw New COMException("パスワードが正しくありません。", &H800A03EC)
            _ProtectStructure = False
            _ProtectWindows = False
        End Sub

        ''' <summary>
        ''' Only the Saved flag changes and nothing is written, unlike Excel, which writes the file.
        ''' </summary>
        Public Sub Save()
            Saved = True
        End Sub

        '保存せずに閉じる
        Public Sub Close(Optional ByVal SaveChanges As Object = False)
            App.Workbooks.Remove(Me)
        End Sub

        '保存先にファイルを書く（元のファイルがあればその写し）。パスワードは次に開くときに確かめる（このときのファイルなら）
        Public Sub SaveAs(ByVal Filename As String, Optional ByVal FileFormat As Object = Nothing, Optional ByVal Password As String = Nothing, Optional ByVal WriteResPassword As String = Nothing)
            If Password IsNot Nothing Then Me.Password = Password
            If WriteResPassword IsNot Nothing Then WritePassword = WriteResPassword
            ' FileFormat is ignored, and the target gets the bytes of the file last opened or
            ' saved, or an empty file, unlike Excel, which writes the workbook.
            Dim path As String = IO.Path.GetFullPath(Filename)
            If IO.File.Exists(FullName) Then
                IO.File.Copy(FullName, path, True)
            Else
                IO.File.WriteAllBytes(path, New Byte() {})
            End If
            IO.File.SetLastWriteTimeUtc(path, DateTime.UtcNow)
            App.SavedPasswords(path) = New String() {Me.Password, WritePassword, IO.File.GetLastWriteTimeUtc(path).Ticks.ToString}
            FullName = path
            Saved = True
        End Sub
    End Class

    '1枚のシート（ワークシートまたはグラフ シート）
    Public MustInherit Class SheetBase
        Public Property Name As String
        Public Property Parent As Workbook

        Public ReadOnly Property Index As Integer
            Get
                Return Parent.SheetOrder.IndexOf(Me) + 1
            End Get
        End Property

        Public Sub Activate()
            Parent.ActiveSheetObject = Me
        End Sub
    End Class

    'ブックのワークシートまたはグラフ シート（タブの順）
    Public Class SheetList(Of T As {SheetBase, New})
        Inherits ItemList(Of T)
        Private ReadOnly book As Workbook

        Public Sub New(ByVal book As Workbook)
            MyBase.New(book.SheetOrder.OfType(Of T)())
            Me.book = book
        End Sub

        Public Overloads Function Add() As T
            ' The sheet is appended at the end and not activated, unlike Excel, whose Add without
            ' arguments inserts before the active sheet and activates it.
            Dim s As New T With {.Parent = book}
            '名前は、ブックにある同じ種類の名前（Sheet1 など）の一番大きい番号の次
            Dim prefix As String = If(TypeOf s Is Chart, "Chart", "Sheet")
            s.Name = prefix & (book.SheetOrder.Select(Function(x) Regex.Match(x.Name, "^" & prefix & "(\d+)$")).Where(Function(m) m.Success).Select(Function(m) CInt(m.Groups(1).Value)).DefaultIfEmpty(0).Max() + 1).ToString
            book.SheetOrder.Add(s)
            List.Add(s)
            Return s
        End Function
    End Class

    Public Class SlicerCache
        Public Property Name As String
        Public ReadOnly Property SlicerItems As New ItemList(Of SlicerItem)
    End Class

    Public Class SlicerItem
        Public Property Name As String
        Public Property Selected As Boolean
    End Class

    Public Class CustomProperty
        Public Property Name As String
        Public Property Value As Object
    End Class
End Namespace
