' Subclasses the GUI combobox; both overrides only pass the call to the base implementation.
Imports GUI

Public Class MyCombo
    Inherits cmpCombobox

    Protected Overrides Sub RefreshItem(index As Integer)
        MyBase.RefreshItem(index)
    End Sub

    Protected Overrides Sub SetItemsCore(items As System.Collections.IList)
        MyBase.SetItemsCore(items)
    End Sub
End Class
