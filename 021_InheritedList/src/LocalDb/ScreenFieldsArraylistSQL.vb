Namespace LocalDb
''' <summary>
''' The screen fields of a screen read from SQL Server, each a ScreenSQL.ScreenField, in screen order.
''' </summary>
Public Class ScreenFieldsArraylistSQL
    Inherits ArrayList
End Class
End Namespace
