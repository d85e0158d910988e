''' <summary>
''' The daily report window. frmZALVITROCharts and frmSLBMarketData were made from it and read
''' their resources (frmReportDaily.resx) through its type.
''' </summary>
Public Class frmReportDaily
    Inherits GUI.cmpForm
End Class
