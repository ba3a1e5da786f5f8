' Stand-in for Excel: the enumerations that the graders use, with the values Excel documents.
Namespace Microsoft.Office.Interop.Excel
    ''' <summary>
    ''' Excel's own enumeration has many more chart types; only these are defined here.
    ''' </summary>
    Public Enum XlChartType
        xlColumnClustered = 51
        xlColumnStacked = 52
        xl3DColumnStacked = 55
        xl3DColumnStacked100 = 56
        xlLine = 4
        xlLineMarkers = 65
        xl3DColumn = -4100
        xlCombination = -4111
    End Enum

    Public Enum Constants
        xlCombination = -4111
        xlAutomatic = -4105
    End Enum

    Public Enum XlAxisGroup
        xlPrimary = 1
        xlSecondary = 2
    End Enum

    ''' <summary>
    ''' Excel also has xlCalculationSemiautomatic (2), which this stub leaves out.
    ''' </summary>
    Public Enum XlCalculation
        xlCalculationAutomatic = -4105
        xlCalculationManual = -4135
    End Enum

    Public Enum XlSparkType
        xlSparkLine = 1
        xlSparkColumn = 2
    End Enum

    Public Enum XlSparkScale
        xlSparkScaleGroup = 1
        xlSparkScaleSingle = 2
    End Enum

    Public Enum XlSaveConflictResolution
        xlUserResolution = 1
        xlLocalSessionChanges = 2
    End Enum

    Public Enum XlTrendlineType
        xlPolynomial = 3
        xlExponential = 5
        xlLinear = -4132
    End Enum

    Public Enum XlDVType
        xlValidateInputOnly = 0
        xlValidateList = 3
    End Enum

    Public Enum XlDVAlertStyle
        xlValidAlertStop = 1
        xlValidAlertWarning = 2
    End Enum

    Public Enum XlFormatConditionOperator
        xlBetween = 1
        xlEqual = 3
    End Enum

    Public Enum XlFormatConditionType
        xlCellValue = 1
        xlTop10 = 5
        xlTextString = 9
    End Enum

    Public Enum XlContainsOperator
        xlContains = 0
    End Enum

    Public Enum XlPivotFieldOrientation
        xlHidden = 0
        xlRowField = 1
        xlColumnField = 2
    End Enum

    Public Enum XlVAlign
        xlVAlignCenter = -4108
        xlVAlignBottom = -4107
    End Enum

    Public Enum XlFormControl
        xlSpinner = 9
    End Enum

    Public Enum XlAutoFilterOperator
        xlAnd = 1
    End Enum

    Public Enum XlYesNoGuess
        xlGuess = 0
        xlYes = 1
        xlNo = 2
    End Enum

    Public Enum XlSortOrder
        xlAscending = 1
        xlDescending = 2
    End Enum

    Public Enum XlSortOn
        xlSortOnValues = 0
    End Enum

    Public Enum XlSortMethod
        xlPinYin = 1
    End Enum

    Public Enum XlSortOrientation
        xlSortColumns = 1
    End Enum
End Namespace
