' Shows market/exchange entries as checkable items and ticks those whose bit is set in a user
' licence bitmask; each item holds its bit position and its display text.
Imports System.collections

Public Class MyCheckedListBox
    Inherits CheckedListBox

    Public Sub PopulateControl(ByVal pintUserLicence As Integer)
        Dim lintCount As Integer
        Dim lMyListViewItem As MYListViewItem

        For lintCount = 0 To Items.Count - 1 Step 1
            lMyListViewItem = Items(lintCount)
            ' Ticked when its bit is set: licence 5 (101) with BitValue 2 gives 5 And 4 = 4, so it
            ' is checked and the licence drops to 1.
            If pintUserLicence And 2 ^ lMyListViewItem.BitValue Then
                ' Clearing the bit leaves any later item with the same BitValue unticked; the
                ' caller's value is unchanged because it is passed ByVal.
                pintUserLicence = pintUserLicence - 2 ^ lMyListViewItem.BitValue
                SetItemChecked(lintCount, True)
            Else
                SetItemChecked(lintCount, False)
            End If
        Next

    End Sub

    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)
        MyBase.SetItemsCore(items)

    End Sub

    Protected Overrides Sub RefreshItem(ByVal index As Integer)
        MyBase.RefreshItem(index)

    End Sub

End Class

Public Class MYListViewItem
    Private mintBitValue As Short
    Private mstrExchangeString As String
    Private mstrMarketString As String

    Public Sub New(ByVal pintBitValue As Short, ByVal pstrExchangeString As String, ByVal pstrMarketString As String)
        mintBitValue = pintBitValue
        mstrExchangeString = pstrExchangeString
        mstrMarketString = pstrMarketString
    End Sub

    Public ReadOnly Property BitValue() As Short
        Get
            Return mintBitValue
        End Get
    End Property

    ''' <summary>
    ''' The list box shows each item's ToString text, as "market , exchange".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return mstrMarketString + " , " + mstrExchangeString
    End Function

End Class
