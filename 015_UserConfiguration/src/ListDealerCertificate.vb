' A user control that lists dealer certificate records fetched from the server for the exchange,
' market, account and id chosen in ctlSearchControl, and opens the selected record, or a new one,
' for editing. Load fills a parameter-name array whose slots line up, through the
' DEALER_CERTIFICATE enum, with a parameter-value array that btnFind_Click fills from the search
' control and sends to the server; the reply goes to ctlInheritedList. Setting BackOfficeId or
' ProfileId runs GetData, which locks the search fields and runs the same find. Editing uses the
' separate form given through CalledForm, whose Closing is turned into a hide, or, when none is
' set, the embedded ctlDealerCertificate panel docked at the bottom. The server object and
' parameter names are only assigned in Load, so a find before Load ends in the warning shown by
' btnFind_Click's Catch.
#Region "Options and Imports "

Option Explicit On

Imports CommonDialog
Imports GUI.Constants

#End Region

Public Class ListDealerCertificate

#Region "Definitions/Declarations "
    ''' <summary>
    ''' VB array bounds are upper bounds, so with SIZE = 4 each array has five slots, 0 to 4; slots
    ''' 0 to 3 are indexed by the enum members and slot 4 is never given a name.
    ''' </summary>
    Dim mstrFetchParameterNames(DEALER_CERTIFICATE.SIZE) As String
    Dim mstrFetchParameterValues(DEALER_CERTIFICATE.SIZE) As String
    ''' <summary>
    ''' Taken from GetDataForStocks.GetInstance in Load, and only outside designer mode.
    ''' </summary>
    Dim mobjGetDataFromServer As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Form hosting this control; its MdiParent is reused for the called form and it is passed to
    ''' the detail form as CallingForm.
    ''' </summary>
    Dim mobjGetControlParent As Form
    Dim mobjDealerCertificate As DealerCertificate

    ''' <summary>
    ''' When set, edit and add open this form instead of the embedded ctlDealerCertificate panel.
    ''' </summary>
    Dim mobjCalledForm As Form

    Dim mblnMDIChild As Boolean
    Dim mblnDoRefresh As Boolean
    Dim mstrProfileId As String
    Dim mstrProfileName As String
    Dim mblnShowDealerCertificate As Boolean
    Dim mstrUSLoginId As String
    Dim mstrUSBackofficeId As String
    Dim mobjBusinessLogic As Utilities.BusinessLogic
    Dim mblnProfileVisible As Boolean
    ''' <summary>
    ''' These two flags are read only in OnParentChanged, so changing them takes effect the next
    ''' time the parent changes.
    ''' </summary>
    Dim mblnUseAcceptButton As Boolean = True
    Dim mblnUseCancelButton As Boolean = True
    Dim mblnDockableSearchPnlReq As Boolean = True
    ''' <summary>
    ''' Set by MainFormIsActuallyClosed; while False, closing the called form is cancelled and the
    ''' form is only hidden.
    ''' </summary>
    Dim mblnMainFormIsActuallyClosed As Boolean

    ''' <summary>
    ''' Positions in mstrFetchParameterNames and mstrFetchParameterValues; SIZE is the array bound,
    ''' not a parameter.
    ''' </summary>
    Public Enum DEALER_CERTIFICATE
        Exchange
        Market
        BackOfficeId
        DCID
        SIZE
    End Enum

#End Region

    ''' <summary>
    ''' The embedded panel is docked only while ShowDealerCertificate is True, so the detail Accept
    ''' button is returned only then.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As Button
        Get
            If pnlDealerCertificate.Dock <> DockStyle.None Then
                Return ctlDealerCertificate.GetAcceptButton
            Else
                Return Nothing
            End If

        End Get

    End Property

    ''' <summary>
    ''' Forwarded to the embedded control so both use the same parent form.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal Value As Form)
            mobjGetControlParent = Value
            ctlDealerCertificate.GetParentForm = mobjGetControlParent
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            Return mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
            ctlDealerCertificate.IsMdiChild = mblnMDIChild
        End Set
    End Property

    ''' <summary>
    ''' Each non-Nothing form set here gets CalledForm_Closing attached, so closing it hides it
    ''' rather than disposing it.
    ''' </summary>
    Public Property CalledForm() As Form
        Get
            Return mobjCalledForm
        End Get
        Set(ByVal Value As Form)
            mobjCalledForm = Value
            If mobjCalledForm IsNot Nothing Then
                AddHandler mobjCalledForm.Closing, AddressOf Me.CalledForm_Closing
            End If

        End Set
    End Property

    Public Property DealerCertificate() As DealerCertificate
        Get
            Return mobjDealerCertificate
        End Get
        Set(ByVal Value As DealerCertificate)
            mobjDealerCertificate = Value
        End Set
    End Property

    ''' <summary>
    ''' Only True does anything: it reruns the search at once with the current search values.
    ''' </summary>
    Public WriteOnly Property DoRefresh() As Boolean
        Set(ByVal Value As Boolean)
            mblnDoRefresh = Value
            If mblnDoRefresh = True Then btnFind_Click(Me, New EventArgs())
        End Set
    End Property

    '***************************************************************************************
    'Procedure :- Sets the BackOfficeId property, gets the data once the property is set
    'Inputs :- BackOfficeId of a User
    'Created :- 6/Nov/2002
    'Modified :- None
    '***************************************************************************************
    Public Property BackOfficeId() As String
        Get
            Return mstrUSBackofficeId
        End Get
        Set(ByVal Value As String)
            ' GetData runs even for Nothing; if ProfileId is also Nothing, it clears the account
            ' and the list.
            mstrUSBackofficeId = Value
            If mstrUSBackofficeId IsNot Nothing Then
                ctlSearchControl.SelectedAccount = mstrUSBackofficeId
            End If

            GetData()
        End Set
    End Property

    Public Property LoginId() As String
        Get
            Return mstrUSLoginId
        End Get
        Set(ByVal Value As String)
            mstrUSLoginId = Value
        End Set
    End Property

    '***************************************************************************************
    'Procedure :- Sets the ProfileId, gets the data once the property is set
    'Inputs :- ProfileId of a User
    'Created :- 6/Nov/2002
    'Modified :- None
    '***************************************************************************************
    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)

            ' The list is loaded first, then the embedded control is bound to this list and given
            ' the profile id; Nothing only stores the value.
            mstrProfileId = Value
            If mstrProfileId IsNot Nothing Then
                GetData()
                ctlDealerCertificate.ListDealerCertificate = Me
                ctlDealerCertificate.ProfileId = mstrProfileId
            End If

        End Set
    End Property

    '***************************************************************************************
    'Procedure :- Sets the ProfileName property
    'Inputs :- ProfileName of a User
    'Created :- 6/Nov/2002
    'Modified :- None
    '***************************************************************************************
    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
            If mstrProfileName IsNot Nothing Then
                ctlDealerCertificate.ProfileName = mstrProfileName
            End If
        End Set
    End Property

    '***************************************************************************************
    'Procedure :- Shows or hides the Dealer Certificate panel
    'Inputs :- True to show the Dealer Certificate panel
    'Created :- 12/Nov/2002
    'Modified :- None
    '***************************************************************************************
    Public Property ShowDealerCertificate() As Boolean
        Get
            Return mblnShowDealerCertificate
        End Get
        Set(ByVal Value As Boolean)
            mblnShowDealerCertificate = Value
            ' Hiding undocks the panel and re-enables the find panel, and the search fields
            ' unless the list is bound to an account or profile.
            If mblnShowDealerCertificate = False Then
                pnlFind.Enabled = True
                If btnFind.Enabled Then
                    ctlSearchControl.EnableControls(True)
                End If

                pnlDealerCertificate.BorderStyle = BorderStyle.None
                pnlDealerCertificate.Dock = DockStyle.None
            Else

                ctlSearchControl.EnableControls(False)
                ' When shown, the panel is docked at the bottom with a fixed height of 380, taking
                ' that space from the list above it.
                pnlDealerCertificate.Height = 380
                ctlDealerCertificate.Dock = DockStyle.Fill
                pnlDealerCertificate.BorderStyle = BorderStyle.Fixed3D
                pnlDealerCertificate.Dock = DockStyle.Bottom

            End If
        End Set
    End Property

    '***************************************************************************************
    'Procedure :- Sets the ProfileVisible Property
    'Inputs :- ProfileVisible
    'Created :- 13/Dec/2002
    'Modified :- None
    '***************************************************************************************
    Public Property ProfileVisible() As Boolean
        Get
            Return mblnProfileVisible
        End Get
        Set(ByVal Value As Boolean)
            mblnProfileVisible = Value
            ctlDealerCertificate.ProfileVisible = Value
        End Set
    End Property

#Region "Usage of AcceptButton/CancelButton Properties"
    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseAcceptButton = Value
        End Set
    End Property
    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal Value As Boolean)
            mblnUseCancelButton = Value
        End Set
    End Property

    Public Property MakeSearchPnlDockable() As Boolean
        Get
            Return mblnDockableSearchPnlReq
        End Get
        Set(ByVal Value As Boolean)
            mblnDockableSearchPnlReq = Value
        End Set
    End Property

#End Region

    '***************************************************************************************
    'Procedure :- Gets the Data to be displayed as per search, if any
    'Inputs :- None
    'Created :- 15/Nov/2002
    'Modified :- None
    '***************************************************************************************
    Public Sub GetData()
        ' Both ids Nothing means nothing is bound, so the list is emptied; otherwise the search
        ' fields and the Find and Close buttons are disabled and the find is called directly,
        ' which works even with btnFind disabled.
        If mstrUSBackofficeId Is Nothing And mstrProfileId Is Nothing Then
            ctlSearchControl.SelectedAccount = ""
            ctlInheritedList.Items.Clear()
        Else
            pnlFind.Enabled = True
            ctlSearchControl.EnableControls(False)
            ctlInheritedList.Enabled = True
            btnFind.Enabled = False
            cmdClose.Enabled = False
            btnFind_Click(Me, New EventArgs())

        End If
    End Sub

    '****************************************************
    'Filters the Data to be displayed as per search,if any
    '****************************************************
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click

        Dim lobjRecordHelper As RecordSplitter.RecordHelper
        Try
            'First Doclick on the List to access its SelectedItem Property
            If Not ctlInheritedList.Focused Then
                Me.Cursor = Cursors.WaitCursor
                ' Every value is reset to "" first, so a criterion left unselected is sent as an
                ' empty string.
                EmptyValuesArray()
                'Clear the list before showing a new one
                ctlInheritedList.Items.Clear()
                ' An exchange or market id of "0" is not copied, leaving that slot as ""; any
                ' other id, such as "5", is sent as is.
                If ctlSearchControl.SelectedExchangeId <> "0" Then
                    mstrFetchParameterValues(DEALER_CERTIFICATE.Exchange) = ctlSearchControl.SelectedExchangeId
                End If
                If ctlSearchControl.SelectedMarketId <> "0" Then
                    mstrFetchParameterValues(DEALER_CERTIFICATE.Market) = ctlSearchControl.SelectedMarketId
                End If


                mstrFetchParameterValues(DEALER_CERTIFICATE.BackOfficeId) = ctlSearchControl.SelectedAccount
                mstrFetchParameterValues(DEALER_CERTIFICATE.DCID) = ctlSearchControl.SelectedId

                'Send the request to the History server
                Dim lstrData As String = mobjGetDataFromServer.GetDataFromServer("ListUserCertificateExpiry", _
                mstrFetchParameterNames, mstrFetchParameterValues, False, Nothing)

                'Wrap the sting got from server to record objects
                lobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)


                ' The reply is shown as data unless the first record's field 0 is "1" or its field
                ' 1 is "NULL"; in either case field 1 is shown as an error message instead.
                If lobjRecordHelper.getField(0, 0) <> "1" And lobjRecordHelper.getField(0, 1) <> "NULL" Then
                    'Show the data in the list
                    ctlInheritedList.SetMessage(lstrData)

                Else
                    'Show the message from the server

                    MyMessage.Show(lobjRecordHelper.getField(0, 1), "", MY_TITLE, CustomDialogIcons.Error)

                End If
                ' The cursor is reset here on success and in the Catch on failure, so it never
                ' stays as a wait cursor.
                Me.Cursor = Cursors.Default
            Else
                btnEdit_Click(sender, e)
            End If

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MyMessage.Show(ex.Message, "", MY_TITLE, CustomDialogIcons.Warning)
        End Try


    End Sub

    '***************************************************************************************
    'Procedure :- Ensures Empty Values array if none have been entered in SearchControl
    'Inputs :- None
    'Created :- 23/Oct/2002
    'Modified :- None
    '***************************************************************************************
    Private Sub EmptyValuesArray()
        Dim lintCount As Integer
        ' Runs over all five slots, including index SIZE.
        For lintCount = 0 To mstrFetchParameterValues.Length - 1
            mstrFetchParameterValues(lintCount) = ""
        Next
    End Sub
    '**********************************************************
    'Shows(hides) and passes the control to DealerCertificate.vb
    '**********************************************************

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' An empty list does nothing; a filled list with no selection shows a warning.
        If ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count > 0 Then

                If mobjCalledForm IsNot Nothing Then

                    ' Requires GetParentForm to have been set; the called form joins the same MDI
                    ' parent as the hosting form.
                    If mblnMDIChild Then mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent

                    mobjCalledForm.Show()
                    mobjCalledForm.Activate()
                    If mobjDealerCertificate IsNot Nothing Then
                        ' The detail form is enlarged by 40 and 10 pixels each time it is opened
                        ' this way.
                        mobjDealerCertificate.Height = mobjDealerCertificate.Height + 40
                        mobjDealerCertificate.Width = mobjDealerCertificate.Width + 10
                        ' Send the values to Detail form to Populate values
                        mobjDealerCertificate.CallingForm = mobjGetControlParent
                        ' The record id is the first column text of the first selected item; text
                        ' CInt cannot convert raises an exception, which is only caught when this
                        ' runs through btnFind_Click.
                        mobjDealerCertificate.Id = CInt(ctlInheritedList.SelectedItems(0).Text)
                        mobjDealerCertificate.CheckMode()
                    End If
                Else

                    ' Setting ShowDealerCertificate docks the embedded panel and locks the search
                    ' fields before the record is loaded.
                    ShowDealerCertificate = True
                    ctlDealerCertificate.ListDealerCertificate = Me
                    ctlDealerCertificate.Id = CInt(ctlInheritedList.SelectedItems(0).Text)
                    ctlDealerCertificate.CheckMode()

                End If
            Else
                MyMessage.Show("There is no Dealer Certificate Selected", "", MY_TITLE, CustomDialogIcons.Warning)
            End If
        End If

    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The current search account and login overwrite the stored ids without running GetData.
        mstrUSBackofficeId = ctlSearchControl.SelectedAccount
        mstrUSLoginId = ctlSearchControl.SelectedLoginId

        If mobjCalledForm IsNot Nothing Then
            'If There is any topmost Form
            If mobjCalledForm.MdiParent IsNot Nothing Then
                Dim lfrmForm As Form

                For Each lfrmForm In mobjGetControlParent.MdiParent.MdiChildren
                    If mobjCalledForm.Handle.GetHashCode = lfrmForm.Handle.GetHashCode Then
                        lfrmForm.Activate()
                        If mobjDealerCertificate IsNot Nothing Then
                            mobjDealerCertificate.CallingForm = mobjGetControlParent
                            mobjDealerCertificate.Id = 0
                            mobjDealerCertificate.CheckMode()
                        End If
                        Return
                    End If
                Next
            End If

            ' Otherwise the form is shown as in btnEdit_Click, but with Id 0 for a new record.
            If mblnMDIChild Then mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
            mobjCalledForm.Show()
            mobjCalledForm.Activate()
            If mobjDealerCertificate IsNot Nothing Then
                mobjDealerCertificate.Height = mobjDealerCertificate.Height + 40
                mobjDealerCertificate.Width = mobjDealerCertificate.Width + 10
                mobjDealerCertificate.CallingForm = mobjGetControlParent
                mobjDealerCertificate.Id = 0
                mobjDealerCertificate.CheckMode()
            End If

        Else
            ShowDealerCertificate = True
            ctlDealerCertificate.ListDealerCertificate = Me
            ctlDealerCertificate.Id = 0
            ctlDealerCertificate.CheckMode()
        End If
    End Sub

    '*****************************************************************************************
    'Procedure	:	Loads ListDealerCertificate Control
    'Created	:	3-Feb-2006
    'Purpose	:	Initialize the Form properties
    '*****************************************************************************************

    Private Sub ListDealerCertificate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skipped in designer mode so the designer does not create server or login singletons.
        If Not IsInDesignerMode() Then
            mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance()
            ctlSearchControl.LoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance()
        End If

        '****************************Data to be used during any server calls***********************        
        ctlInheritedList.ScreenId = Constants.ScreenConstants.SCREEN_LIST_DEALERCERTIFICATE
        ' Names go into the same enum slots that btnFind_Click fills with values, so the two
        ' arrays stay paired by index.
        mstrFetchParameterNames(DEALER_CERTIFICATE.Exchange) = Constants.SearchConstants.PARAMEXCHANGE
        mstrFetchParameterNames(DEALER_CERTIFICATE.Market) = Constants.SearchConstants.PARAMMARKET
        mstrFetchParameterNames(DEALER_CERTIFICATE.BackOfficeId) = Constants.UserBean.f_BackOfficeId
        mstrFetchParameterNames(DEALER_CERTIFICATE.DCID) = Constants.DealerCertificate.f_Id

        ctlDealerCertificate.ListDealerCertificate = Me

    End Sub
    ''' <summary>
    ''' Must be called when the host is really closing; afterwards CalledForm_Closing lets the
    ''' called form close instead of hiding it.
    ''' </summary>
    Public Sub MainFormIsActuallyClosed()
        mblnMainFormIsActuallyClosed = True
        ctlDealerCertificate.Close()
    End Sub
    Private Sub CalledForm_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

        ' The close is cancelled and the form hidden so the same instance can be shown again by
        ' edit or add; the hosting form is brought back.
        If mblnMainFormIsActuallyClosed = False Then
            sender.Hide()
            e.Cancel = True
            If IsNothing(mobjGetControlParent) = False Then mobjGetControlParent.Show()
        Else
            e.Cancel = False

        End If
    End Sub

#Region " Usage of AcceptButton/cancelButton Properties "
    ''' <summary>
    ''' The parent's AcceptButton and CancelButton are claimed only when free, and released only
    ''' when they are this control's buttons and the matching Use flag is False; buttons are
    ''' compared by window handle.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not Me.ParentForm Is Nothing Then
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton = True Then
                    Me.ParentForm.AcceptButton = btnFind
                End If
            Else
                If CType(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = btnFind.Handle.ToInt32 Then
                    If Not mblnUseAcceptButton Then
                        Me.ParentForm.AcceptButton = Nothing
                    End If
                End If
            End If

            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton = True Then
                    Me.ParentForm.CancelButton = cmdClose
                End If
            Else
                If CType(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = cmdClose.Handle.ToInt32 Then
                    If Not mblnUseCancelButton Then
                        Me.ParentForm.CancelButton = Nothing
                    End If
                End If
            End If
        Else
            ' With no parent form there is no Enter or Escape to map, so Find and Close are
            ' hidden.
            btnFind.Visible = False
            cmdClose.Visible = False
        End If


        MyBase.OnParentChanged(e)
    End Sub
#End Region

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lobjRecordHelper As RecordSplitter.RecordHelper = Nothing
        ' Four slots each, 0 to 3, of which only slot 0 is filled, with the record id.
        Dim lstrFetchParameterNames(3) As String
        Dim lstrFetchParameterValues(3) As String

        ' An empty list returns silently; a filled list without a selection shows a message.
        If ctlInheritedList.Items.Count <= 0 Then
            Exit Sub
        End If

        If ctlInheritedList.SelectedItems.Count = 0 Then
            MyMessage.Show("There is no Dealer Certificate Selected", "", MY_TITLE, CustomDialogIcons.Information)
            Exit Sub
        End If
        Try

            ' Answering No leaves the record and the list unchanged.
            If MyMessage.Show("Are you sure you want to Delete the selected Dealer Certificate Record ?", "", MY_TITLE, CommonDialog.CustomDialogButtons.YesNo, CustomDialogIcons.Question) = CustomDialogResults.No Then
                Exit Sub
            End If

            lstrFetchParameterNames(0) = Constants.DealerCertificate.f_Id
            lstrFetchParameterValues(0) = ctlInheritedList.SelectedItems(0).Text

            Dim lstrData As String = mobjGetDataFromServer.GetDataFromServer("DeleteUserCertificateExpiry", lstrFetchParameterNames, lstrFetchParameterValues, False, Nothing)

            lobjRecordHelper = New RecordSplitter.RecordHelper(lstrData)

            ' Field 0 is compared numerically with SUCCESS_FLAG; on success the search is rerun
            ' with the same criteria so the deleted row disappears.
            If CInt(lobjRecordHelper.getField(0, 0)) = CDbl(Constants.General.SUCCESS_FLAG) Then
                btnFind_Click(Me, New EventArgs())
            Else
                MyMessage.Show(lobjRecordHelper.getField(0, 1), "", MY_TITLE, CustomDialogIcons.Error)
            End If
        Catch ex As Exception
            ' If the reply was received but could not be read as a number, its message field is
            ' shown; otherwise the exception message is.
            If lobjRecordHelper IsNot Nothing Then
                MyMessage.Show(lobjRecordHelper.getField(0, 1), "", MY_TITLE, CustomDialogIcons.Error)
            Else
                MyMessage.Show(ex.Message, "", MY_TITLE, CustomDialogIcons.Error)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking a row opens it the same way as the Edit button.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles ctlInheritedList.DoubleClick
        btnEdit_Click(sender, e)
    End Sub
End Class
