' Stand-in for the Excel constants the exports set (Microsoft.Office.Interop.Excel enums), with
' Excel's own values; Excel itself is a host program that cannot be had here.
Namespace Global.Microsoft.Office.Interop.Excel

    Public Enum Constants
        xlCenter = -4108
        xlTop = -4160
    End Enum

    Public Enum XlHAlign
        xlHAlignCenter = -4108
    End Enum

    Public Enum XlVAlign
        xlVAlignTop = -4160
    End Enum

    Public Enum XlBordersIndex
        xlEdgeLeft = 7
        xlEdgeTop = 8
        xlEdgeBottom = 9
        xlEdgeRight = 10
        xlInsideVertical = 11
        xlInsideHorizontal = 12
    End Enum

    Public Enum XlLineStyle
        xlContinuous = 1
    End Enum

    Public Enum XlSummaryRow
        xlSummaryAbove = 0
    End Enum

End Namespace
