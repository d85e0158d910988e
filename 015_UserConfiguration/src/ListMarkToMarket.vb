' Lists mark-to-market percentage records fetched from the server and lets the user add, edit or
' delete them, either in the embedded editor panel ctlMarkToMarket or in a separate CalledForm
' driven through its MarkToMarket object. Setting BackofficeId or ProfileId goes through GetData,
' which locks the search fields and refreshes at once; otherwise the user picks criteria in
' ctlSearch and presses Refresh. FillInheritedListView builds the request from the search
' selections plus the profile fields, normalises each returned row in the RecordHelper and hands
' it to the list. OnParentChanged wires Refresh and Exit as the host form's accept and cancel
' buttons. CalledForm_Closing hides the called form instead of closing it until
' MainFormIsActuallyClosed has been called.
Imports Constants.MTMPercentage
Imports Constants.BackOffice
Imports Constants.SearchConstants
Imports Utilities
Imports DataForStocks.GetDataForStocks
Imports RecordSplitter
Imports GUI.Constants
Imports CommonDialog

Public Class ListMarkToMarket
    Inherits GUI.cmpUserControl

    ''' <summary>
    ''' Holds the last view response; it is reset to Nothing on load and replaced on every refresh,
    ''' while delete parses its own response separately.
    ''' </summary>
    Private mobjRecordhelper As RecordHelper
    ''' <summary>
    ''' Shared server gateway obtained in the Load handler; every view and delete request goes
    ''' through it.
    ''' </summary>
    Private mobjGetDataFromServer As DataForStocks.GetDataForStocks
    ''' <summary>
    ''' Host form: its Text is the title of error dialogs, its MdiParent is copied to the called
    ''' form, Exit closes it, and the editor receives the same reference.
    ''' </summary>
    Private mobjGetControlParent As Form

    Private mobjBusinessLogic As BusinessLogic

    ''' <summary>
    ''' Editor object of the called form; Add and Edit use it only when CalledForm is set.
    ''' </summary>
    Private mobjMarkToMarket As MarkToMarket
    Private mblnDoRefresh As Boolean
    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mobjCalledForm As Form
    Private mblnMDIChild As Boolean     'To check if called as MDIchild or Normal child
    Private mblnShowMarkToMarket As Boolean ' To Be shown in the Pannel below in List Mark To Market
    Private mstrUSBackofficeId As String    'Item From USer Setting
    Private mstrUSLoginId As String 'From User Setting
    Private mblnProfileVisible As Boolean

    Public mstrExchange As String           'Item From USer Setting
    Public mstrMarket As String           'Item From USer Setting
    Public mstrProduct As String           'Item From USer Setting
    Public mstrUserID As String           'Item From USer Setting
    Public Enum MTMPERCENTAGE
        Exchange
        Market
        Segment
        BackOfficeId
        ProfileName
        ProfileId
        MTMPId
    End Enum

    ''' <summary>
    ''' Yields the embedded editor's accept button only while that editor has a dock style other
    ''' than None; otherwise the caller gets Nothing.
    ''' </summary>
    Public ReadOnly Property GetAcceptButton() As System.Windows.Forms.Button
        Get
            If ctlMarkToMarket.Dock <> DockStyle.None Then
                Return ctlMarkToMarket.GetAcceptButton
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''' <summary>
    ''' Stores the host and forwards it to the embedded editor so both report errors and close
    ''' against the same form.
    ''' </summary>
    Public WriteOnly Property GetParentForm() As System.Windows.Forms.Form
        Set(ByVal Value As System.Windows.Forms.Form)
            Me.mobjGetControlParent = Value
            Me.ctlMarkToMarket.GetParentForm = Me.mobjGetControlParent
        End Set
    End Property

    Public Property MarkToMarket() As MarkToMarket
        Get
            Return mobjMarkToMarket
        End Get
        Set(ByVal Value As MarkToMarket)
            mobjMarkToMarket = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning True refreshes the list immediately; assigning False only records the value.
    ''' </summary>
    Public WriteOnly Property DoRefresh() As Boolean
        Set(ByVal Value As Boolean)
            mblnDoRefresh = Value
            If mblnDoRefresh = True Then
                btnRefresh_Click(Me, New System.EventArgs)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A non-null account is selected in the search control first, then GetData runs in every case,
    ''' so assigning Nothing clears the list when no profile is set either.
    ''' </summary>
    Public Property BackofficeId() As String
        Get
            Return mstrUSBackofficeId
        End Get
        Set(ByVal Value As String)
            mstrUSBackofficeId = Value
            If (Not mstrUSBackofficeId Is Nothing) Then
                Me.ctlSearch.SelectedAccount = mstrUSBackofficeId
            End If
            Me.GetData()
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

    ''' <summary>
    ''' GetData runs before the editor is linked and given the id, so the list is already loaded
    ''' when the editor sees the profile; a Nothing value changes only the field.
    ''' </summary>
    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal Value As String)
            mstrProfileId = Value
            If (Not mstrProfileId Is Nothing) Then
                Me.GetData()
                ctlMarkToMarket.ListMarkToMarket = Me
                ctlMarkToMarket.ProfileId = mstrProfileId
            End If
        End Set
    End Property

    ''' <summary>
    ''' The name is also sent as a request parameter in FillInheritedListView, so set it before
    ''' ProfileId if the refresh that ProfileId triggers should include it.
    ''' </summary>
    Public Property ProfileName() As String
        Get
            Return Me.mstrProfileName
        End Get
        Set(ByVal Value As String)
            mstrProfileName = Value
            ctlMarkToMarket.ProfileName = Me.mstrProfileName
        End Set
    End Property

    ''' <summary>
    ''' A non-null form makes Add and Edit open that form instead of the embedded panel, and its
    ''' Closing event is hooked so closing only hides it.
    ''' </summary>
    Public Property CalledForm() As Form
        Get
            Return mobjCalledForm
        End Get
        Set(ByVal Value As Form)
            mobjCalledForm = Value
            If mobjCalledForm IsNot Nothing Then
                AddHandler mobjCalledForm.Closing, AddressOf CalledForm_Closing
            End If
        End Set
    End Property

    ''' <summary>
    ''' When True, Add and Edit make the called form a child of the host's MDI parent; the value is
    ''' also forwarded to the editor.
    ''' </summary>
    Public Property IsMdiChild() As Boolean
        Get
            Return mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
            ctlMarkToMarket.IsMdiChild = mblnMDIChild
        End Set
    End Property

    Public Property ShowMarkToMarket() As Boolean
        Get
            Return mblnShowMarkToMarket
        End Get
        Set(ByVal Value As Boolean)
            mblnShowMarkToMarket = Value

            ' False frees the panel from docking and re-enables the search fields, unless the list
            ' is bound to an account or profile. True docks it at the bottom and disables the
            ' search fields while an entry is edited.
            If mblnShowMarkToMarket = False Then
                pnlSearch.Enabled = True
                ' GetData disables Refresh when the list is bound, so this check is what keeps the
                ' search fields locked in that case.
                If btnRefresh.Enabled Then
                    Me.ctlSearch.EnableControls(True)
                End If
                Me.pnlMarkToMarket.BorderStyle = BorderStyle.None
                Me.pnlMarkToMarket.Dock = DockStyle.None
            Else
                Me.ctlSearch.EnableControls(False)
                Me.pnlMarkToMarket.BorderStyle = BorderStyle.Fixed3D
                Me.pnlMarkToMarket.Dock = DockStyle.Bottom
            End If
        End Set
    End Property

    Public Property ProfileVisible() As Boolean
        Get
            Return mblnProfileVisible
        End Get
        Set(ByVal value As Boolean)
            mblnProfileVisible = value
            ctlMarkToMarket.ProfileVisible = value
        End Set
    End Property
#Region "Used to Decide whether Accept/Cancel Button Should be Used"
    ''' <summary>
    ''' Read only in OnParentChanged, so a change takes effect the next time the control's parent
    ''' changes.
    ''' </summary>
    Dim mblnUseAcceptButton As Boolean = True
    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseAcceptButton = value
        End Set
    End Property
    Dim mblnUseCancelButton As Boolean = True
    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseCancelButton = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' ShowProfile comes from ProfileVisible here, so ProfileVisible must be set before the control
    ''' loads to affect the search control.
    ''' </summary>
    Private Sub ListMarkToMarket_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ctlSearch.ShowProfile = mblnProfileVisible
        mobjGetDataFromServer = DataForStocks.GetDataForStocks.GetInstance
        ctlSearch.LoginDetails = Utilities.UtilitiesHelper.UtilityLoginDetails.GETInstance
        Try

            With ctlSearch
                .ShowExchange = True
                .DisableBuyIntra = False
                .ShowIntraDay = False
                .ShowBuySell = False
            End With
            ' No data is held until the first refresh builds a new helper.
            mobjRecordhelper = Nothing

            ' Links the editor back to this list.
            ctlMarkToMarket.ListMarkToMarket = Me
            ctlInheritedList.ShowSelectColumns = False
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", mobjGetControlParent.Text, CustomDialogIcons.Error)
            Exit Try
        End Try
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        ' The current search selection is captured into the user-setting fields before the editor
        ' opens.
        mstrUSLoginId = Me.ctlSearch.SelectedLoginId
        mstrUSBackofficeId = Me.ctlSearch.SelectedAccount


        If mobjCalledForm IsNot Nothing Then
            If mblnMDIChild Then
                ' Copying the host's MdiParent requires GetParentForm to have been set.
                mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
            End If

            mobjCalledForm.Show()
            mobjCalledForm.Activate()

            If Not mobjMarkToMarket Is Nothing Then
                mobjMarkToMarket.CallingForm = mobjGetControlParent
                ' ADD_MODE is passed in place of a record id, and CheckMode is called only after
                ' the id is set.
                mobjMarkToMarket.MTMID = Constants.General.ADD_MODE
                mobjMarkToMarket.CheckMode()
            End If
        Else
            ShowMarkToMarket = True    'This Property will display Panel in bottom with Edited Data 

            ctlMarkToMarket.ListMarkToMarket = Me
            ctlMarkToMarket.MTMID = Constants.General.ADD_MODE
            ctlMarkToMarket.CheckMode()

        End If
    End Sub

    ''' <summary>
    ''' The Text of the first selected item is the record id; an empty list and a missing selection
    ''' both show the same message.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count() > 0 Then
                mstrUSLoginId = Me.ctlSearch.SelectedLoginId
                mstrUSBackofficeId = Me.ctlSearch.SelectedAccount
                If mobjCalledForm IsNot Nothing Then
                    If mblnMDIChild Then
                        mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
                    End If

                    mobjCalledForm.Show()
                    mobjCalledForm.Activate()

                    If Not mobjMarkToMarket Is Nothing Then
                        mobjMarkToMarket.CallingForm = mobjGetControlParent
                        ' CType fails on a non-numeric id; when reached by double-click, that
                        ' exception is only logged.
                        mobjMarkToMarket.MTMID = CType(ctlInheritedList.SelectedItems(0).Text, Integer)
                        mobjMarkToMarket.CheckMode()
                    End If
                Else
                    ShowMarkToMarket = True    'This Property will display Panel in bottom with Edited Data 

                    ctlMarkToMarket.ListMarkToMarket = Me
                    ctlMarkToMarket.MTMID = CType(ctlInheritedList.SelectedItems(0).Text, Integer)
                    ctlMarkToMarket.CheckMode()
                End If
            Else
                CommonDialog.MyMessage.Show("There is no Record Selected", "", mobjGetControlParent.Text, CustomDialogIcons.Error)
            End If
        Else
            CommonDialog.MyMessage.Show("There is no Record Selected", "", mobjGetControlParent.Text, CustomDialogIcons.Error)
        End If
    End Sub

    ''' <summary>
    ''' Also invoked directly by DoRefresh and GetData; any failure while requesting or parsing is
    ''' shown with the host's title.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            'Getting Data from the server & fill the list view
            FillInheritedListView()
        Catch ex As Exception
            CommonDialog.MyMessage.Show(ex.Message, "", mobjGetControlParent.Text, CustomDialogIcons.Error)
            Exit Try
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        If mobjGetControlParent IsNot Nothing Then
            mobjGetControlParent.Close()
        End If
    End Sub

    ''' <summary>
    ''' With neither an account nor a profile, the account selection is blanked and the list
    ''' cleared; otherwise search, Refresh and Exit are disabled before a refresh, so a bound list
    ''' can't be re-queried with other criteria.
    ''' </summary>
    Private Sub GetData()
        If mstrUSBackofficeId Is Nothing And mstrProfileId Is Nothing Then
            ctlSearch.SelectedAccount = String.Empty
            ctlInheritedList.Items.Clear()
        Else

            ctlSearch.EnableControls(False)
            ctlInheritedList.Enabled = True
            btnRefresh.Enabled = False
            btnExit.Enabled = False
            pnlSearch.Enabled = True
            btnRefresh_Click(Me, New System.EventArgs)

        End If
    End Sub

    ''' <summary>
    ''' Seven parameter/value pairs are sent: the exchange, market, segment, account and id from the
    ''' search control, plus the stored profile name and id.
    ''' </summary>
    Public Sub FillInheritedListView()
        Dim lstrRequestParameters(8) As String
        Dim lstrRequestValues(8) As String
        lstrRequestParameters(0) = PARAMEXCHANGE
        lstrRequestValues(0) = ctlSearch.SelectedExchangeId
        lstrRequestParameters(1) = PARAMMARKET
        lstrRequestValues(1) = ctlSearch.SelectedMarketId
        lstrRequestParameters(2) = PARAMSEGMENT
        lstrRequestValues(2) = ctlSearch.SelectedSegmentId
        lstrRequestParameters(3) = PARAMACCOUNT
        lstrRequestValues(3) = ctlSearch.SelectedAccount
        lstrRequestParameters(4) = PARAMPROFILENAME
        lstrRequestValues(4) = mstrProfileName
        lstrRequestParameters(5) = f_MTMPPFID
        lstrRequestValues(5) = mstrProfileId
        lstrRequestParameters(6) = f_MTMPID
        lstrRequestValues(6) = ctlSearch.SelectedId


        Dim lstrResponse As String
        Dim lintCount As Integer
        Dim lstrWarningPercent As String
        Dim ldblStopLossTrailPerc As Double

        ' The response is parsed by RecordHelper; the status sits at row 0, with the message in
        ' field 1 on failure.
        lstrResponse = mobjGetDataFromServer.GetDataFromServer(SERVLET_VIEW_MTMPERCENTAGE, lstrRequestParameters, lstrRequestValues, False, Nothing)
        mobjRecordhelper = New RecordHelper(lstrResponse)

        ' Rows before ROW_DATA_START + 2 are left as sent; each later row gets fields 6 and 7
        ' rewritten and blanks in fields 2 to 4 replaced.
        For lintCount = Constants.General.ROW_DATA_START + 2 To mobjRecordhelper.records.Length - 1
            lstrWarningPercent = mobjRecordhelper.getField(lintCount, 6)
            lstrWarningPercent = GetWarningPercentString(lstrWarningPercent)
            mobjRecordhelper.setField(lintCount, 6, lstrWarningPercent)
            ' Round-tripping through Double normalises the text, e.g. "5.50" becomes "5.5"; an
            ' empty or non-numeric value throws and aborts the whole refresh.
            ldblStopLossTrailPerc = Convert.ToDouble(mobjRecordhelper.getField(lintCount, 7))
            mobjRecordhelper.setField(lintCount, 7, CStr(ldblStopLossTrailPerc))

            ' Blank values in fields 2 to 4 are displayed as ALL.
            If String.IsNullOrEmpty(mobjRecordhelper.getField(lintCount, 2)) Then
                mobjRecordhelper.setField(lintCount, 2, "ALL")
            End If

            If String.IsNullOrEmpty(mobjRecordhelper.getField(lintCount, 3)) Then
                mobjRecordhelper.setField(lintCount, 3, "ALL")
            End If

            If String.IsNullOrEmpty(mobjRecordhelper.getField(lintCount, 4)) Then
                mobjRecordhelper.setField(lintCount, 4, "ALL")
            End If
        Next

        ' The status is checked only after the rows were rewritten; zero shows the rows, and any
        ' other value shows the server message at row 0 field 1 instead.
        If Convert.ToInt16(mobjRecordhelper.getField(0, 0)) = 0 Then
            ' Auto sizing is switched off before the rows are handed to the list.
            ctlInheritedList.AutoAdjustSize = False
            Me.FillInheritedListView(mobjRecordhelper)
        Else
            CommonDialog.MyMessage.Show(mobjRecordhelper.getField(0, 1), "", MY_TITLE, CustomDialogIcons.Error)
        End If
    End Sub

    ''' <summary>
    ''' Splits a comma-separated list and divides each entry by 10000, e.g. "250,500" becomes
    ''' "0.025,0.05". Nothing or an empty string yields an empty string, and a non-numeric entry
    ''' throws.
    ''' </summary>
    Public Function GetWarningPercentString(ByVal lstrWarningPercent As String) As String
        Dim lstrWarningPercentArray() As String
        Dim lintCount As Integer


        Dim lstrWarningPercentString As String = ""

        If lstrWarningPercent IsNot Nothing Then
            ' The Boolean is turned into the text True or False and implicitly back into a
            ' Boolean, so this acts as a plain length check.
            If Trim(CStr((lstrWarningPercent.Length) > 0)) Then
                lstrWarningPercentArray = lstrWarningPercent.Split(CChar(","))
                For lintCount = 1 To lstrWarningPercentArray.Length
                    ' A separator is added before every entry except the first, judged by whether
                    ' anything has been written yet.
                    If lstrWarningPercentString <> "" Then
                        lstrWarningPercentString += ","
                    End If
                    lstrWarningPercentString += CStr(Convert.ToDouble(lstrWarningPercentArray(lintCount - 1)) / 10000)
                Next
                Return lstrWarningPercentString
            End If
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Resets the list's text colour to black and lets the list render the helper's rows.
    ''' </summary>
    Public Sub FillInheritedListView(ByVal mobjrecordhelper As RecordHelper)
        ctlInheritedList.ForeColor = Color.Black
        ctlInheritedList.SetMessage(mobjrecordhelper)
    End Sub

    ''' <summary>
    ''' Stays False until MainFormIsActuallyClosed is called and is never reset here, so after that
    ''' call the called form closes for real.
    ''' </summary>
    Dim mblnMainFormIsActuallyClosed As Boolean
    Public Sub MainFormIsActuallyClosed()
        Me.mblnMainFormIsActuallyClosed = True
    End Sub

    Private Sub CalledForm_Closing(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CancelEventArgs)
        ' While the flag is False, the close is cancelled and the form hidden so the same instance
        ' can be shown again by Add or Edit, and the host is brought back into view.
        If Me.mblnMainFormIsActuallyClosed = False Then       'This is necessary bcos now that CalledForm is pointing to MainForm butMainForm is asking user whether to quit
            sender.Hide()                                     'Ideally MainForm should be an independent Form but as a workaround we are doing this
            e.Cancel = True
            If IsNothing(mobjGetControlParent) = False Then
                mobjGetControlParent.Show()
            End If
        Else
            e.Cancel = False
        End If
    End Sub

    'Once the ParentForm is added this method comes into picture
    'AcceptButton and CancelButton are arranged here automatically by proper assignment & Removeal
    'Depending on the Button that is visible and its position on the screen
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Me.ParentForm IsNot Nothing Then
            ' Buttons are compared by window handle, so only this control's own Refresh or Exit is
            ' ever removed, and a button the host already set is never replaced.
            If Me.ParentForm.AcceptButton Is Nothing Then
                If mblnUseAcceptButton Then
                    Me.ParentForm.AcceptButton = Me.btnRefresh
                End If
            ElseIf DirectCast(Me.ParentForm.AcceptButton, Button).Handle.ToInt32 = Me.btnRefresh.Handle.ToInt32 Then
                If mblnUseAcceptButton = False Then
                    Me.ParentForm.AcceptButton = Nothing
                End If
            End If
            If Me.ParentForm.CancelButton Is Nothing Then
                If mblnUseCancelButton Then
                    Me.ParentForm.CancelButton = Me.btnExit
                End If
            ElseIf DirectCast(Me.ParentForm.CancelButton, Button).Handle.ToInt32 = Me.btnExit.Handle.ToInt32 Then
                If mblnUseCancelButton = False Then
                    Me.ParentForm.CancelButton = Nothing
                End If
            End If
        Else
            ' Without a parent form, Refresh and Exit are hidden, and nothing here shows them
            ' again when a parent is later assigned.
            btnRefresh.Visible = False
            Me.btnExit.Visible = False
        End If
        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' Deletes the first selected record after a Yes confirmation and reloads the list on success;
    ''' an empty list does nothing, and an empty selection only shows a notice.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim lobjRecordHelper As RecordHelper = Nothing
        Dim lstrRequestParameters(3) As String
        Dim lstrRequestValues(3) As String
        If ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count = 0 Then
                CommonDialog.MyMessage.Show("Please Select A Record to delete", "", MY_TITLE, CustomDialogIcons.Information)
            Else
                Try
                    If CommonDialog.MyMessage.Show("Are you sure you want to Delete the selected Mark-to-Market Record ?", "", MY_TITLE, CustomDialogButtons.YesNo, CustomDialogIcons.Exclamation) = CustomDialogResults.Yes Then
                        lstrRequestParameters(0) = f_MTMPID
                        ' The record id is the selected item's Text, the same value Edit uses.
                        lstrRequestValues(0) = ctlInheritedList.SelectedItems.Item(0).Text
                        Dim lstrResponse As String
                        lstrResponse = mobjGetDataFromServer.GetDataFromServer(SERVLET_DELETE_MTMPERCENTAGE, lstrRequestParameters, lstrRequestValues, False, Nothing)
                        lobjRecordHelper = New RecordHelper(lstrResponse)
                        ' The status is compared numerically with SUCCESS_FLAG; any other value
                        ' shows the server's message instead of reloading.
                        If Convert.ToInt16(lobjRecordHelper.getField(0, 0)) = CDbl(Constants.General.SUCCESS_FLAG) Then
                            FillInheritedListView()
                        Else
                            CommonDialog.MyMessage.Show(lobjRecordHelper.getField(0, 1), "", MY_TITLE, CustomDialogIcons.Error)
                        End If

                    End If
                Catch ex As Exception
                    ' If the response was already parsed, the server's message is shown rather
                    ' than the exception text.
                    If lobjRecordHelper Is Nothing Then
                        CommonDialog.MyMessage.Show(ex.Message, "", MY_TITLE, CustomDialogIcons.Error)
                    Else
                        CommonDialog.MyMessage.Show(lobjRecordHelper.getField(0, 1), "", MY_TITLE, CustomDialogIcons.Error)
                    End If
                End Try
            End If
        End If
    End Sub


    ''' <summary>
    ''' A double-click runs the same path as Edit, but errors that escape it are written to the log
    ''' instead of being shown.
    ''' </summary>
    Private Sub ctlInheritedList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctlInheritedList.DoubleClick
        Try
            btnEdit_Click(sender, e)
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error while ctlInheritedList_DoubleClick : " & ex.Message)
        End Try

    End Sub
End Class
