' Stand-in for Excel: the shared Office types (Microsoft.Office.Core) that the graders use.
Namespace Microsoft.Office.Core
    Public Class DocumentProperty
        Public Property Name As String
        Public Property Value As Object
        Public Property Type As MsoDocProperties = MsoDocProperties.msoPropertyTypeString
        Public Property LinkToContent As Boolean
        Public Property LinkSource As String = ""
    End Class

    'ブックのプロパティ。組み込みのものは最初から空の値で在る
    Public Class DocumentProperties
        Inherits Microsoft.Office.Interop.Excel.ItemList(Of DocumentProperty)

        Public Sub New(ByVal ParamArray builtinNames As String())
            For Each n As String In builtinNames
                List.Add(New DocumentProperty With {.Name = n, .Value = ""})
            Next
        End Sub

        Public Overloads Function Add(ByVal Name As String, ByVal LinkToContent As Boolean, Optional ByVal Type As Object = MsoDocProperties.msoPropertyTypeString, _
                                      Optional ByVal Value As Object = Nothing, Optional ByVal LinkSource As Object = "") As DocumentProperty
            Return Add(New DocumentProperty With {.Name = Name, .LinkToContent = LinkToContent, .Type = Type, .Value = Value, .LinkSource = LinkSource})
        End Function
    End Class

    Public Class CommandBars
        Inherits Microsoft.Office.Interop.Excel.ItemList(Of CommandBar)
    End Class

    Public Class CommandBar
        Public Property Name As String
        Public Property Visible As Boolean
    End Class

    ''' <summary>
    ''' Office also defines msoPropertyTypeFloat (5), which is absent here.
    ''' </summary>
    Public Enum MsoDocProperties
        msoPropertyTypeNumber = 1
        msoPropertyTypeBoolean = 2
        msoPropertyTypeDate = 3
        msoPropertyTypeString = 4
    End Enum

    Public Enum MsoGradientStyle
        msoGradientHorizontal = 1
        msoGradientFromCorner = 5
    End Enum

    Public Enum MsoGradientColorType
        msoGradientOneColor = 1
        msoGradientMultiColor = 4
    End Enum

    Public Enum MsoShapeType
        msoChart = 3
        msoFormControl = 8
    End Enum
End Namespace
