Option Strict Off
Imports Utilities
Imports CommonDialog

''' <summary>
''' Class frmExchangeErrorMessages.
''' </summary>
Public Class frmExchangeErrorMessages
    ''' <summary>
    ''' The message type
    ''' </summary>
    Dim mlngMessageType As Long = 0

    ''' <summary>
    ''' Sets or gets the MessageType property.
    ''' </summary>
    ''' <value>The  MessageType property.</value>
    Public Property MessageType() As Long
        Get
            Return (mlngMessageType)
        End Get
        Set(ByVal Value As Long)
            Dim lstrText As String = ""

            mlngMessageType = Value

            Select Case Value
                Case 1
                    lstrText = "1"
                Case 2
                    lstrText = "2"
                Case 3
                    lstrText = "3"
                Case 4
                    lstrText = "4"
            End Select

            ' The caption shows the chosen error number. Values outside 1-4 leave it empty.
            Me.Text = lstrText
        End Set
    End Property

    ''' <summary>
    ''' Handles the Click event of the btnGetMessages control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub btnGetMessages_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetMessages.Click
        Dim lstrInputNames(6) As String
        Dim lstrInputValues(6) As String
        Dim lstrResult As String = ""
        Dim lstrExchangeId As String
        Dim lstrSegmentId As String
        Dim lstrValidEMS As String = gobjUtilityEMS.ValidEMSCombination(cboExchange.Text.Trim, cboSegment.Text.Trim, cboMarket.Text.Trim)

        ' Any non-blank text from ValidEMSCombination is the message shown to the user. Blank
        ' means the combination is valid.
        If Trim(lstrValidEMS.Length) > 0 Or lstrValidEMS.Trim <> "" Then
            MyMessage.Show(lstrValidEMS, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Exclamation)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub
        End If

        ' The fetch ends here without a message until an error number has been chosen.
        If mlngMessageType <= 0 Then
            Exit Sub
        End If

        lstrExchangeId = gobjUtilityEMS.GetExchangeId(cboExchange)
        lstrSegmentId = gobjUtilityEMS.GetSegmentId(cboSegment)

        lstrInputNames(0) = "EEErrorNumber"
        lstrInputValues(0) = mlngMessageType.ToString

        lstrInputNames(1) = "EEEXID"
        lstrInputValues(1) = lstrExchangeId

        lstrInputNames(2) = "EESegmentId"
        lstrInputValues(2) = lstrSegmentId

        Try
            Try
                lstrResult = GetDataFromServer("ListExchangeError", lstrInputNames, lstrInputValues, False, Nothing, False, "")
            Catch ex As Exception
                ' After a server failure lstrResult stays empty, so the reformatting below throws
                ' and the list keeps its earlier rows.
                MyMessage.Show(ex.Message, gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Error)
            End Try

            ' Keeps the text between index 3 and the first "~", appends "|4" and a fixed
            ' four-column header block, then adds everything from the first "~" onward. Example:
            ' "0||5~a|b|c|d" becomes "0||5|4~Id|Segment|Error No|Message~...~-1|-1|-1|-1~a|b|c|d".
            ' A result with no "~", or shorter than three characters, makes Substring throw, and
            ' the outer Try leaves the list unchanged.
            lstrResult = "0||" + lstrResult.Substring(3, lstrResult.IndexOf("~") - 3) + "|4~Id|Segment|Error No|Message~HLNO|HLAO|SLAO|SLAO~80|80|80|80~-1|-1|-1|-1" + lstrResult.Substring(lstrResult.IndexOf("~"))
            ctlInheritedList.SetMessage((lstrResult))
            ctlInheritedList.Refresh()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Handles the SelectedIndexChanged event of the cboErrorNo control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub cboErrorNo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboErrorNo.SelectedIndexChanged

        ' SelectedIndex is zero-based, so the item "1" at index 0 gives MessageType 1. No
        ' selection (-1) gives 0, which stops the fetch.
        MessageType = cboErrorNo.SelectedIndex + 1
    End Sub

    ''' <summary>
    ''' Handles the Load event of the frmExchangeErrorMessages control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub frmExchangeErrorMessages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Call FillComboWithValues()
    End Sub

    ''' <summary>
    ''' Fills the combo with values.
    ''' </summary>
    Public Sub FillComboWithValues()
        gobjUtilityEMS.FillExchangeCombo(cboExchange, True)
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)
    End Sub

    ''' <summary>
    ''' Handles the SelectedIndexChanged event of the cboExchange control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub cboExchange_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboExchange.SelectedIndexChanged
        ' An exchange change refills the market and segment combos, not the exchange's own.
        gobjUtilityEMS.FillMarketCombo(cboMarket, True)
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)
    End Sub

    ''' <summary>
    ''' Handles the SelectedIndexChanged event of the cboMarket control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub cboMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMarket.SelectedIndexChanged
        ' A market change refills only the segment combo.
        gobjUtilityEMS.FillSegmentCombo(cboSegment, True, False)
    End Sub
End Class
