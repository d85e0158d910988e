' Moves order type and margin type settings between form controls and the code strings stored for
' them. Fill methods load the fixed entries, Get methods turn the displayed items or text into
' codes, and Set methods select or show entries from codes, so each Set relies on the item order
' its Fill produced.
Imports System.Windows.Forms
Imports System.Drawing
Imports Constants
Imports SocketConnection.SocketClient
Imports Utilities.Validation
Imports Nirvana.ScreenConfiguration.UserConfiguration

Module modGeneralUtility

#Region "Function to Popullate the Order Type Control"

    ''' <summary>
    ''' Only the list box is touched; clearing first leaves exactly two entries, intraday at index 0
    ''' and delivery at index 1, which SetOrderType selects by position.
    ''' </summary>
    Public Sub FillOrderType(ByRef pcboExchange As System.Windows.Forms.ComboBox, ByRef pcboMarket As System.Windows.Forms.ComboBox, ByRef pcboSegment As System.Windows.Forms.ComboBox, ByRef plbxOrderType As System.Windows.Forms.ListBox)
        plbxOrderType.Items.Clear()
        plbxOrderType.Items.Add(Constants.General.ORDER_TYPE_INTRADAY)
        plbxOrderType.Items.Add(Constants.General.ORDER_TYPE_DELIVERY)
    End Sub

    ''' <summary>
    ''' Joins the code of every list item, selected or not, with commas and no trailing comma; items
    ''' Intraday and Delivery give the intraday and delivery codes joined by one comma, and an empty
    ''' list gives an empty string.
    ''' </summary>
    Public Function GetOrderTypes(ByRef plbxOrderType As System.Windows.Forms.ListBox) As String
        Dim lstrOrderTypes As String = ""
        Dim lstrOrderTypeId As String = ""

        Dim lintCount As Integer
        For lintCount = 0 To plbxOrderType.Items.Count - 1
            ' Text is compared case-insensitively; an item matching neither keeps the previous
            ' item's code, or an empty string if it comes first.
            If plbxOrderType.GetItemText(plbxOrderType.Items(lintCount)).ToUpper = Constants.General.ORDER_TYPE_INTRADAY.ToUpper Then lstrOrderTypeId = Constants.General.ORDER_TYPE_INTRADAY_VALUE
            If plbxOrderType.GetItemText(plbxOrderType.Items(lintCount)).ToUpper = Constants.General.ORDER_TYPE_DELIVERY.ToUpper Then lstrOrderTypeId = Constants.General.ORDER_TYPE_DELIVERY_VALUE

            If lintCount = plbxOrderType.Items.Count - 1 Then
                lstrOrderTypes += lstrOrderTypeId
            Else
                lstrOrderTypes += lstrOrderTypeId & ","
            End If
        Next
        Return lstrOrderTypes
    End Function

    Public Sub SetOrderType(ByVal pstrOrderTypeId As String, ByRef plbxOrderType As System.Windows.Forms.ListBox)
        'Set the Order Type Id
        If pstrOrderTypeId Is Nothing Then Exit Sub
        ' Values are trimmed, unknown ones ignored, and nothing is ever deselected, so entries
        ' already selected stay selected.
        Dim lstrOrderTypes() As String = pstrOrderTypeId.Split(","c)
        Dim lintCount As Integer
        For lintCount = 0 To lstrOrderTypes.Length - 1
            If lstrOrderTypes(lintCount).Trim = Constants.General.ORDER_TYPE_INTRADAY_VALUE Then
                plbxOrderType.SetSelected(0, True)
            End If
            If lstrOrderTypes(lintCount).Trim = Constants.General.ORDER_TYPE_DELIVERY_VALUE Then
                ' Needs at least two items in the list, or SetSelected throws.
                plbxOrderType.SetSelected(1, True)
            End If
        Next
    End Sub

#End Region
#Region "Function to Set Date Control Value"

    Public Sub SetDateControlValue(ByRef pdtpControl As System.Windows.Forms.DateTimePicker, ByVal pstrData As String)
        ' Blank or unparsable text only unchecks the picker and leaves its Value unchanged; a
        ' valid date sets Value but does not set Checked.
        If pstrData Is Nothing OrElse pstrData.Trim = "" OrElse Not IsDate(pstrData.Trim) Then
            pdtpControl.Checked = False
        Else
            pdtpControl.Value = CDate(pstrData)
        End If
    End Sub

#End Region
#Region "Function to Set Check Box Control Value"

    Public Sub SetCheckControlValue(ByRef pchkControl As System.Windows.Forms.CheckBox, ByVal pstrData As String)
        If pstrData Is Nothing Then
            pchkControl.Checked = False
        Else
            ' Only exactly 1 after trimming checks the box; values such as True or Y leave it
            ' unchecked.
            If pstrData.Trim = "1" Then
                pchkControl.Checked = True
            Else
                pchkControl.Checked = False
            End If
        End If
    End Sub

#End Region

#Region "Function to Popullate the Margin Type Control"

    Public Sub FillMarginType(ByRef pcboMarginType As System.Windows.Forms.ComboBox)
        ' The empty first entry allows no margin type to be chosen; items are appended without
        ' clearing, so a second call duplicates them.
        pcboMarginType.Items.Add("")
        pcboMarginType.Items.Add(Constants.General.MARGIN_TYPE_BOARDLOTAMT)
        pcboMarginType.Items.Add(Constants.General.MARGIN_TYPE_SINGLESECURITY)
        pcboMarginType.Items.Add(Constants.General.MARGIN_TYPE_PERCENTAGE)
    End Sub

    Public Function GetMarginTypeId(ByRef pcboMarginType As System.Windows.Forms.ComboBox) As String
        Dim lstrMarginTypeDesc As String = pcboMarginType.Text.ToUpper
        If lstrMarginTypeDesc = Constants.General.MARGIN_TYPE_BOARDLOTAMT Then
            Return Constants.General.MARGIN_TYPE_BOARDLOTAMT_VALUE
        ElseIf lstrMarginTypeDesc = Constants.General.MARGIN_TYPE_SINGLESECURITY Then
            Return Constants.General.MARGIN_TYPE_SINGLESECURITY_VALUE
        ElseIf lstrMarginTypeDesc = Constants.General.MARGIN_TYPE_PERCENTAGE Then
            Return Constants.General.MARGIN_TYPE_PERCENTAGE_VALUE
        Else
            ' Blank or unrecognised text yields -1; the uppercased text is compared with the
            ' constants as they stand.
            Return "-1"
        End If
    End Function

    Public Sub SetMarginTypeId(ByRef pcboMarginType As System.Windows.Forms.ComboBox, ByVal pstrValue As String)
        Dim lstrMarginType As String = pstrValue
        If lstrMarginType = Constants.General.MARGIN_TYPE_BOARDLOTAMT_VALUE Then
            pcboMarginType.Text = Constants.General.MARGIN_TYPE_BOARDLOTAMT.ToUpper
        ElseIf lstrMarginType = Constants.General.MARGIN_TYPE_SINGLESECURITY_VALUE Then
            pcboMarginType.Text = Constants.General.MARGIN_TYPE_SINGLESECURITY.ToUpper
        ElseIf lstrMarginType = Constants.General.MARGIN_TYPE_PERCENTAGE_VALUE Then
            pcboMarginType.Text = Constants.General.MARGIN_TYPE_PERCENTAGE.ToUpper
        Else
            ' Nothing or any unknown code clears the displayed text.
            pcboMarginType.Text = ""
        End If
    End Sub

#End Region

End Module
