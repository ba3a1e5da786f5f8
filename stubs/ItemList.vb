' Stand-in for Excel: the collections of Excel's object model, found by 1-based number or by name.
Namespace Microsoft.Office.Interop.Excel
    Public Class ItemList(Of T)
        Implements IEnumerable(Of T)

        Protected ReadOnly List As New List(Of T)

        Public Sub New()
        End Sub

        Public Sub New(ByVal items As IEnumerable(Of T))
            List.AddRange(items)
        End Sub

        '番号（1から）または名前で探す
        Default Public ReadOnly Property Item(ByVal Index As Object) As T
            Get
                If TypeOf Index Is String Then
                    For Each x As T In List
                        Dim p = x.GetType().GetProperty("Name")
                        If p IsNot Nothing AndAlso String.Equals(CStr(p.GetValue(x, Nothing)), Index, StringComparison.OrdinalIgnoreCase) Then Return x
                    Next
                    Throw New COMException("指定された名前の項目はありません: " & Index, &H8002000B)
                End If
                ' A number outside 1 to Count throws ArgumentOutOfRangeException here, unlike
                ' Excel, which raises a COM error for a bad index.
                Return List(CInt(Index) - 1)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Public Function Add(ByVal item As T) As T
            List.Add(item)
            Return item
        End Function

        Friend Sub RemoveAt(ByVal index As Integer)
            List.RemoveAt(index)
        End Sub

        Public Sub Clear()
            List.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return List.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As Collections.IEnumerator Implements Collections.IEnumerable.GetEnumerator
            Return List.GetEnumerator()
        End Function
    End Class
End Namespace
