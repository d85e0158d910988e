' Lets a user view and edit the mail and SMS alert settings of a sub-user, picked by back-office
' ID, by exchanging them with a server through GetDataFromServer. Load gives the ID control the
' shared login details. Refresh calls SetMailTime and turns the reply's first record into
' checkboxes and labels. Save turns the checkboxes into numeric mode codes and sends them with
' SetUserMail. Mail and SMS each use the codes 0 for none, 1 for all, 2 for order only and 3 for
' trade only.
Imports RecordSplitter.RecordHelper
Imports CommonDialog

Partial Public Class frmSMSMailUserAlert
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Clears all seven alert boxes so a refresh starts from nothing. Refresh only ticks boxes for
    ''' codes 2 and 3 and never unticks the others, so without this clear, boxes from an earlier
    ''' user would stay ticked.
    ''' </summary>
    Private Sub InitializeControls()
        chkEndOfDayMail.Checked = False
        chkEveryTransactionMail.Checked = False
        chkOrderTransactionMail.Checked = False
        chkTradeTransactionMail.Checked = False
        chkEveryTransactionSMS.Checked = False
        chkOrderTransactionSMS.Checked = False
        chkTraderTransactionSMS.Checked = False
    End Sub

    ''' <summary>
    ''' Both calls pass only the login key and the chosen back-office ID, in slots 0 and 1. The
    ''' reply record holds the status in field 0, the end-of-day flag in 1, the mail code in 2, the
    ''' login ID, email and mobile in 5 to 7, and the SMS code in 8.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles btnRefresh.Click
        ' A blank or all-space ID skips the server call and only shows a prompt.
        If ctlBackofficeIdControl.SubUserBackOfficeId.Trim.Length > 0 Then
            Dim lstrFunctionName As String
            Dim lstrParameters(4) As String
            Dim lstrParameterValues(4) As String
            Dim lstrResultArray As String
            Dim lstrFields As RecordSplitter.RecordHelper

            ' Clearing first makes a code outside 0 to 3 leave every box of that group unticked.
            InitializeControls()
            lstrParameters(0) = "LoginKey"
            lstrParameters(1) = "USBackOfficeId"
            lstrParameterValues(0) = gobjUtilityLoginDetails.LoginKey
            lstrParameterValues(1) = ctlBackofficeIdControl.SubUserBackOfficeId

            lstrFunctionName = "SetMailTime"
            lstrResultArray = GetDataFromServer(lstrFunctionName, lstrParameters, lstrParameterValues, False, Nothing, False, "")
            lstrFields = New RecordSplitter.RecordHelper(lstrResultArray)
            ' On failure, field 1 holds the server's message rather than the end-of-day flag, and
            ' it is shown as an error.
            If lstrFields.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                ' Any nonzero value counts as ticked, so 1 and 2 both tick end-of-day mail.
                If CType(lstrFields.getField(0, 1), Double) = 0 Then
                    chkEndOfDayMail.Checked = False
                Else
                    chkEndOfDayMail.Checked = True
                End If
                If CType(lstrFields.getField(0, 2), Double) = 0 Then
                    chkEveryTransactionMail.Checked = False
                    chkTradeTransactionMail.Checked = False
                    chkOrderTransactionMail.Checked = False
                Else
                    ' Code 1 ticks the every-transaction box along with the other two. For
                    ' example, a save with only order and trade ticked sends 1, and a later
                    ' refresh shows all three ticked.
                    If CType(lstrFields.getField(0, 2), Double) = 1 Then
                        chkEveryTransactionMail.Checked = True
                        chkTradeTransactionMail.Checked = True
                        chkOrderTransactionMail.Checked = True
                    Else
                        If CType(lstrFields.getField(0, 2), Double) = 2 Then
                            chkOrderTransactionMail.Checked = True
                        Else
                            If CType(lstrFields.getField(0, 2), Double) = 3 Then
                                chkTradeTransactionMail.Checked = True
                            End If
                        End If
                    End If
                End If
                lblLoginID.Text = lstrFields.getField(0, 5)
                lblDisplayEmail.Text = lstrFields.getField(0, 6)
                lblDisplayMobileNumber.Text = lstrFields.getField(0, 7)
                ' Field 8 uses the same codes as the mail field 2, applied to the three SMS boxes.
                If CType(lstrFields.getField(0, 8), Double) = 0 Then
                    chkEveryTransactionSMS.Checked = False
                    chkOrderTransactionSMS.Checked = False
                    chkTraderTransactionSMS.Checked = False
                Else
                    If CType(lstrFields.getField(0, 8), Double) = 1 Then
                        chkEveryTransactionSMS.Checked = True
                        chkOrderTransactionSMS.Checked = True
                        chkTraderTransactionSMS.Checked = True
                    Else
                        If CType(lstrFields.getField(0, 8), Double) = 2 Then
                            chkOrderTransactionSMS.Checked = True
                        Else
                            If CType(lstrFields.getField(0, 8), Double) = 3 Then
                                chkTraderTransactionSMS.Checked = True
                            End If
                        End If
                    End If
                End If
            Else
                MyMessage.Show(lstrFields.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Error)
            End If
        Else
            MyMessage.Show("Please specify the User to view Alerts.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

    ''' <summary>
    ''' Sends the three alert settings for the chosen ID in one SetUserMail call, then reports
    ''' success or the server's message.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If ctlBackofficeIdControl.SubUserBackOfficeId.Trim.Length > 0 Then
            Dim lstrFunctionName As String
            Dim lstrParameters(8) As String
            Dim lstrParameterValues(8) As String
            Dim lstrResultArray As String
            Dim lstrFields As RecordSplitter.RecordHelper

            lstrParameters(0) = "LoginKey"
            lstrParameters(1) = "USBackOfficeId"
            lstrParameters(2) = "dailyMail"
            lstrParameters(3) = "everyTransactionSMS"
            lstrParameters(4) = "everyTransaction"
            lstrParameters(5) = "timeInterval"
            lstrParameters(6) = "smsTimeInterval"

            lstrParameterValues(0) = gobjUtilityLoginDetails.LoginKey
            lstrParameterValues(1) = ctlBackofficeIdControl.SubUserBackOfficeId
            ' The integers 1 and 0 are stored as their string forms, because the parameter values
            ' array is typed String.
            If chkEndOfDayMail.Checked Then
                lstrParameterValues(2) = 1
            Else
                lstrParameterValues(2) = 0
            End If


            ' Sends 0 for no SMS box, 2 for order only, 3 for trade only and 1 for any other mix,
            ' such as all three or order and trade together.
            If CBool((chkEveryTransactionSMS.Checked = False) AndAlso (chkOrderTransactionSMS.Checked = False) AndAlso (chkTraderTransactionSMS.Checked = False)) Then
                ' The everyTransactionSMS parameter, slot 3, carries this SMS code, not a plain
                ' flag.
                lstrParameterValues(3) = 0
            Else
                If (chkEveryTransactionSMS.Checked = True) AndAlso (chkTraderTransactionSMS.Checked = True) AndAlso (chkOrderTransactionSMS.Checked = True) Then
                    lstrParameterValues(3) = 1
                Else
                    If (chkOrderTransactionSMS.Checked = True) AndAlso (chkEveryTransactionSMS.Checked = False) AndAlso (chkTraderTransactionSMS.Checked = False) Then
                        lstrParameterValues(3) = 2
                    Else
                        If (chkTraderTransactionSMS.Checked = True) AndAlso (chkEveryTransactionSMS.Checked = False) AndAlso (chkOrderTransactionSMS.Checked = False) Then
                            lstrParameterValues(3) = 3
                        Else
                            lstrParameterValues(3) = 1
                        End If
                    End If
                End If
            End If

            ' Mail mode, with the same codes as SMS. Codes 2 and 3 need exactly one mail box and
            ' code 1 covers any other mix with at least one box ticked.
            If CBool((chkEveryTransactionMail.Checked = False) AndAlso (chkTradeTransactionMail.Checked = False) AndAlso (chkOrderTransactionMail.Checked = False)) Then
                ' The everyTransaction parameter, slot 4, carries this mail code.
                lstrParameterValues(4) = 0
            Else
                If (chkEveryTransactionMail.Checked = True) AndAlso (chkTradeTransactionMail.Checked = True) AndAlso (chkOrderTransactionMail.Checked = True) Then
                    lstrParameterValues(4) = 1
                Else
                    If (chkEveryTransactionMail.Checked = False) AndAlso (chkTradeTransactionMail.Checked = False) AndAlso (chkOrderTransactionMail.Checked = True) Then
                        lstrParameterValues(4) = 2
                    Else
                        If (chkEveryTransactionMail.Checked = False) AndAlso (chkTradeTransactionMail.Checked = True) AndAlso (chkOrderTransactionMail.Checked = False) Then
                            lstrParameterValues(4) = 3
                        Else
                            lstrParameterValues(4) = 1
                        End If
                    End If
                End If
            End If
            ' Both interval parameters are always sent as 0. No control on this form supplies
            ' them.
            lstrParameterValues(5) = 0
            lstrParameterValues(6) = 0
            lstrFunctionName = "SetUserMail"
            lstrResultArray = GetDataFromServer(lstrFunctionName, lstrParameters, lstrParameterValues, False, Nothing, False, "")
            lstrFields = New RecordSplitter.RecordHelper(lstrResultArray)
            ' The reply uses the same layout as the refresh reply: the status is in field 0 and a
            ' failure message is in field 1.
            If lstrFields.getField(0, 0) = Constants.General.SUCCESS_FLAG Then
                MyMessage.Show(" Successfully Saved. ", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Else
                ' A failed save is shown with the Information icon, unlike a failed refresh, which
                ' uses the Error icon.
                MyMessage.Show(lstrFields.getField(0, 1), gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            End If
        Else
            MyMessage.Show("Please specify the User for whome Alerts are to be specified.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The ID control gets the global login details here, before either button reads
    ''' SubUserBackOfficeId from it.
    ''' </summary>
    Private Sub frmSMSMailUserAlert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlBackofficeIdControl.LoginDetails = gobjUtilityLoginDetails

    End Sub

End Class
