''' <summary>
''' The local store's summary window. The terminal keeps one reference to it
''' (modMDI.gobjFrmZALROROSummary) and calls no member of its own.
''' </summary>
Public Class frmZALROROSummary
    Inherits System.Windows.Forms.Form
End Class
