' A user control that lists user configurations from the server, filtered by back-office id and
' profile name, and opens a separate details form to add, edit or view one. Before the buttons are
' used, the host must set GetDataFromServer, GetParentForm, CalledForm and UserConfiguration. Add
' and Edit put an Id into the UserConfigurationDetails object and call
' SetUserConfigurationDetails. Delete and Find call the server and then refill the list through
' FillListView. Closing the details form only hides it, unless MainFormIsActuallyClosed was called
' first, so the same form instance is shown again later.
Imports System.ComponentModel


Imports GUI
Imports CommonDialog
Imports Search
Imports RecordSplitter
Imports Constants.UserConfigurationBean
Imports Constants.General
Imports DataForStocks
Imports Utilities
Imports Constants
Imports Constants.UserBean
Imports Constants.SearchConstants

Public Class ListUserConfiguration : Inherits cmpUserControl



#Region "Variables"

    Private mobjGetDataFromServer As GetDataForStocks
    ''' <summary>
    ''' The form that hosts this control. Its MdiParent is searched for open children, it is shown
    ''' again when the details form is hidden, and the Close button closes it.
    ''' </summary>
    Private mobjGetControlParent As Form
    ''' <summary>
    ''' The details form opened by Add and Edit. Its Closing event is hooked in the CalledForm
    ''' setter.
    ''' </summary>
    Private mobjCalledForm As Form
    Private mblnMDIChild As Boolean
    Private mobjBusinessLogic As Utilities.BusinessLogic
    Private mobjLoginDetails As Utilities.UtilitiesHelper.UtilityLoginDetails
    Private mobjUserConfiguration As UserConfigurationDetails
    ''' <summary>
    ''' Both flags start True, so Find and Close become the parent's default buttons unless the host
    ''' clears these flags before the control is parented.
    ''' </summary>
    Private mblnUseAcceptButton As Boolean = True
    Private mblnUseCancelButton As Boolean = True

#End Region

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        InitializeComponentCustom()

    End Sub


    Public Property BusinessLayer() As Utilities.BusinessLogic
        Get
            Return mobjBusinessLogic
        End Get
        Set(ByVal value As Utilities.BusinessLogic)
            mobjBusinessLogic = value
        End Set
    End Property

    Public Property LoginDetails() As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return mobjLoginDetails
        End Get
        Set(ByVal value As Utilities.UtilitiesHelper.UtilityLoginDetails)
            mobjLoginDetails = value
            ' The login is passed on to the back-office selector, whose SubUserBackOfficeId
            ' FillListView sends as a filter.
            ctlBackOfficeId.LoginDetails = value
        End Set
    End Property


    Public ReadOnly Property GetAcceptButton() As System.Windows.Forms.Button
        Get
            ' Reads through UserConfiguration, so it fails with a NullReferenceException if that
            ' property has not been set.
            Return mobjUserConfiguration.GetAcceptButton
        End Get
    End Property

    Public WriteOnly Property GetParentForm() As Form
        Set(ByVal Value As Form)
            mobjGetControlParent = Value
        End Set
    End Property

    Public Property GetDataFromServer() As GetDataForStocks
        Get
            GetDataFromServer = mobjGetDataFromServer
        End Get
        Set(ByVal Value As GetDataForStocks)
            mobjGetDataFromServer = Value
        End Set
    End Property


    Public Property CalledForm() As Form
        Get
            CalledForm = mobjCalledForm
        End Get
        Set(ByVal Value As Form)
            mobjCalledForm = Value
            If mobjCalledForm IsNot Nothing Then
                ' The handler is added on every non-null assignment, so setting the same form
                ' twice attaches CalledForm_Closing twice.
                AddHandler mobjCalledForm.Closing, AddressOf CalledForm_Closing
            End If
        End Set
    End Property

    Public Property UserConfiguration() As UserConfigurationDetails
        Get
            Return mobjUserConfiguration
        End Get
        Set(ByVal Value As UserConfigurationDetails)
            mobjUserConfiguration = Value
        End Set
    End Property

    Public Property IsMdiChild() As Boolean
        Get
            IsMdiChild = mblnMDIChild
        End Get
        Set(ByVal Value As Boolean)
            mblnMDIChild = Value
        End Set
    End Property


    Public Property UseAcceptButton() As Boolean
        Get
            Return mblnUseAcceptButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseAcceptButton = value
        End Set
    End Property


    Public Property UseCancelButton() As Boolean
        Get
            Return mblnUseCancelButton
        End Get
        Set(ByVal value As Boolean)
            mblnUseCancelButton = value
        End Set
    End Property


    Private Sub InitializeComponentCustom()
        AddHandler txtProfileName.KeyPress, AddressOf UtilityKeyEvents.TextBox_SpecialCustom_KeyPress
    End Sub

    ''' <summary>
    ''' Does nothing when the list is empty and warns when rows exist but none is selected. The
    ''' selected row's Text is the configuration Id and goes through CInt, so text that is not
    ''' numeric throws.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If ctlInheritedList.Items.Count > 0 Then
            If ctlInheritedList.SelectedItems.Count > 0 Then


                If mobjCalledForm IsNot Nothing Then
                    If mobjCalledForm.MdiParent IsNot Nothing Then


                        ' This assumes the host form is itself an MDI child, because its MdiParent
                        ' is dereferenced here.
                        For Each frmOpen As Form In mobjGetControlParent.MdiParent.MdiChildren
                            ' Forms are matched by window handle. A form that is already open (hidden
                            ' after a save) is shown, brought to the front and reloaded.
                            If mobjCalledForm.Handle.GetHashCode = frmOpen.Handle.GetHashCode Then

                                frmOpen.Show()
                                frmOpen.Activate()
                                ' On reuse, ListUserConfiguration is not assigned again; it was
                                ' already set on the first open below.
                                mobjUserConfiguration.CallingForm = mobjGetControlParent
                                mobjUserConfiguration.Id = CInt(ctlInheritedList.SelectedItems(0).Text)

                                mobjUserConfiguration.SetUserConfigurationDetails()

                                Exit Sub
                            End If
                        Next
                    End If

                    ' First open: when IsMdiChild is set, the details form joins the host's MDI
                    ' parent so later clicks can find it in the loop above.
                    If mblnMDIChild = True Then
                        mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
                    End If

                    mobjCalledForm.Show()

                    ' Only this path checks UserConfiguration for Nothing; the reuse path above
                    ' assumes it is set.
                    If mobjUserConfiguration IsNot Nothing Then

                        mobjUserConfiguration.CallingForm = mobjGetControlParent
                        mobjUserConfiguration.Id = CInt(ctlInheritedList.SelectedItems(0).Text)
                        mobjUserConfiguration.ListUserConfiguration = Me
                        mobjUserConfiguration.SetUserConfigurationDetails()

                    End If

                End If
            Else
                MyMessage.Show("There is no User Selected", "", MY_TITLE, CustomDialogIcons.Error)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Needs no selection. A reused form gets Id = ADD_MODE, while a first open clears Id and sets
    ''' ProfileId and UserId to empty strings.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        If mobjCalledForm IsNot Nothing Then

            If mobjCalledForm.MdiParent IsNot Nothing Then


                For Each frmOpen As Form In mobjGetControlParent.MdiParent.MdiChildren
                    If frmOpen.IsDisposed Then
                        frmOpen = New Search.frmUserSearch
                    End If
                    If mobjCalledForm.Handle.GetHashCode = frmOpen.Handle.GetHashCode Then

                        frmOpen.Show()
                        frmOpen.Activate()
                        mobjUserConfiguration.CallingForm = mobjGetControlParent
                        mobjUserConfiguration.Id = ADD_MODE
                        mobjUserConfiguration.SetUserConfigurationDetails()
                        Exit Sub
                    End If
                Next
            End If

            If mblnMDIChild = True Then
                mobjCalledForm.MdiParent = mobjGetControlParent.MdiParent
            End If

            mobjCalledForm.Show()
            mobjUserConfiguration.CallingForm = mobjGetControlParent
            mobjUserConfiguration.Id = Nothing
            mobjUserConfiguration.ProfileId = ""
            mobjUserConfiguration.UserId = ""
            mobjUserConfiguration.ListUserConfiguration = Me
            mobjUserConfiguration.SetUserConfigurationDetails()

        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim objRecordHelper As RecordHelper = Nothing
        ' Four parameter slots are declared, but only index 0 is filled; the remaining entries are
        ' passed as Nothing.
        Dim strParameters(3) As String
        Dim strParamValues(3) As String
        If ctlInheritedList.Items.Count <= 0 Then
            Exit Sub
        ElseIf ctlInheritedList.SelectedItems.Count = 0 Then
            MyMessage.Show("Please Select a configuration to be deleted", "", MY_TITLE, CustomDialogIcons.Information)
            Exit Sub
        End If

        Dim strReply As String
        Try
            ' In the reply, field (0,0) is the status compared with SUCCESS_FLAG and field (0,1)
            ' is the server's message. On success the list is reloaded with the current filters.
            If CustomDialogResults.Yes = MyMessage.Show("Are you sure you want to Delete the selected User Configuration ?", "", MY_TITLE, CustomDialogButtons.YesNo, CustomDialogIcons.Question) Then

                strParameters(0) = UserConfigurationBean.f_Id

                strParamValues(0) = ctlInheritedList.SelectedItems(0).Text

                strReply = mobjGetDataFromServer.GetDataFromServer(SERVLET_NAME_DELETE_USERCONFIGURATION, strParameters, strParamValues, False, Nothing)
                objRecordHelper = New RecordHelper(strReply)

                If Convert.ToInt16(objRecordHelper.getField(0, 0)) = SUCCESS_FLAG Then
                    objRecordHelper = Nothing
                    FillListView()

                Else
                    MyMessage.Show(objRecordHelper.getField(0, 1), "", MY_TITLE, CustomDialogIcons.Error)

                End If
            End If
        Catch ex As Exception
            ' If the reply was parsed but converting its status failed, the server's message is
            ' shown. Otherwise the exception text is shown.
            If objRecordHelper IsNot Nothing Then
                MyMessage.Show(objRecordHelper.getField(0, 1), "", MY_TITLE, CustomDialogIcons.Error)
            Else
                MyMessage.Show(ex.Message, "", MY_TITLE, CustomDialogIcons.Error)
            End If
        End Try


    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click

        FillListView()

    End Sub

    ''' <summary>
    ''' Public, so other holders of this control can refresh it. Only the server call sits inside
    ''' the Try, so a malformed reply throws from the RecordHelper construction or the status
    ''' conversion back to the caller.
    ''' </summary>
    Public Sub FillListView()

        Dim strParameters(4) As String
        Dim strParamValues(4) As String
        Dim objHelper As RecordHelper = Nothing
        Dim strReply As String

        Try
            strParameters(0) = UserBean.f_BackOfficeId
            strParamValues(0) = ctlBackOfficeId.SubUserBackOfficeId
            strParameters(1) = PARAMPROFILENAME
            strParamValues(1) = txtProfileName.Text.Trim

            strReply = mobjGetDataFromServer.GetDataFromServer(SERVLET_NAME_LIST_USERCONFIGURATION, strParameters, strParamValues, False, Nothing)
        Catch ex As Exception
            MyMessage.Show(ex.Message, "", MY_TITLE, CustomDialogIcons.Error)
            Exit Sub
        End Try

        objHelper = New RecordHelper(strReply)
        ' Here success is status 0 compared as a literal. The whole raw reply, not the parsed
        ' helper, is handed to the list, which builds its rows from it.
        If Convert.ToInt16(objHelper.getField(0, 0)) = 0 Then
            ctlInheritedList.AutoAdjustSize = False
            ctlInheritedList.SetMessage(strReply)
        Else
            MyMessage.Show(objHelper.getField(0, 1), "", MY_TITLE, CustomDialogIcons.Error)
        End If

    End Sub

    ''' <summary>
    ''' Starts False. Only MainFormIsActuallyClosed sets it, and nothing resets it.
    ''' </summary>
    Private mblnMainFormIsActuallyClosed As Boolean

    Public Sub MainFormIsActuallyClosed()
        mblnMainFormIsActuallyClosed = True
    End Sub

    ''' <summary>
    ''' While the flag is False, closing is cancelled and the form is hidden, so Edit and Add can
    ''' find and reuse it; the host form is shown again. Hide is late-bound because sender is typed
    ''' Object.
    ''' </summary>
    Private Sub CalledForm_Closing(ByVal sender As Object, ByVal e As CancelEventArgs)
        If mblnMainFormIsActuallyClosed = False Then
            sender.Hide()
            e.Cancel = True
            If Not IsNothing(mobjGetControlParent) Then

                mobjGetControlParent.Show()
            End If

        Else
            e.Cancel = False
        End If
    End Sub

    ''' <summary>
    ''' Each of the parent's default buttons is handled in three cases. If none is set and the flag
    ''' is on, this control's button is assigned. If it is this control's button (matched by window
    ''' handle) and the flag is off, it is cleared. A button set by other code is left alone. For
    ''' example, with UseAcceptButton False and AcceptButton already btnFind, AcceptButton becomes
    ''' Nothing.
    ''' </summary>
    Protected Overrides Sub OnParentChanged(ByVal e As System.EventArgs)
        If Not PARENTFORM Is Nothing Then
            If PARENTFORM.AcceptButton Is Nothing Then 'no active button exists
                If mblnUseAcceptButton = True Then
                    PARENTFORM.AcceptButton = btnFind
                End If
            ElseIf DirectCast(PARENTFORM.AcceptButton, Button).Handle.ToInt32 = btnFind.Handle.ToInt32 Then
                If mblnUseAcceptButton = False Then
                    PARENTFORM.AcceptButton = Nothing
                End If
            End If
            If PARENTFORM.CancelButton Is Nothing Then 'no active button exists
                If mblnUseCancelButton = True Then
                    PARENTFORM.CancelButton = btnClose
                End If
            ElseIf DirectCast(PARENTFORM.CancelButton, Button).Handle.ToInt32 = btnClose.Handle.ToInt32 Then
                If mblnUseCancelButton = False Then
                    PARENTFORM.CancelButton = Nothing
                End If
            End If


        End If
        MyBase.OnParentChanged(e)
    End Sub


    ''' <summary>
    ''' Closes only the host form. The details form is left to its own Closing logic.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If mobjGetControlParent IsNot Nothing Then
            mobjGetControlParent.Close()
        End If
    End Sub
End Class
