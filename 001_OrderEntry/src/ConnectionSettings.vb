' Edits a named connection profile. Choosing a name in cboConnType loads it through ConnSettings
' and ConnPorts into the controls, which stay locked until Edit. Cancel rereads the current
' profile. SaveConnectionSettings validates the fields, writes both objects back under that name
' and copies the values into session-wide variables. The broadcast-over-HTTP box and the
' connection mode options decide which broadcast fields can be edited. A separate button runs an
' external network check and, when that process reports that it wrote a status file, sends the
' file's lines to the server as feedback.
Imports GUI
Imports System.Threading
Imports CommonDialog
Imports System.IO
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text
Imports SocketConnection
Imports DataForStocks.GetDataForStocks

Public Class ConnectionSettings
    ''' <summary>
    ''' Holds the profile values read by ReadSettings. It is replaced with a new object each time a
    ''' profile is loaded, and the save methods write the form's values into it.
    ''' </summary>
    Dim mobjConnSettings As ConnSettings
    ''' <summary>
    ''' Holds the connection mode, broadcast addresses and broadcast mode of the loaded profile. It
    ''' is replaced on each load together with mobjConnSettings.
    ''' </summary>
    Dim mobjConnPorts As ConnPorts
    ''' <summary>
    ''' Exit codes of NetworkCheck.exe tested in processTraceRt_OutputDataReceived: 20 means the
    ''' status file was written and 21 means it was not. Any other code produces no message.
    ''' </summary>
    Public Enum ExitCodeBow As Integer
        FileGenerated = 20
        FileNotGenerated = 21
    End Enum

    ''' <summary>
    ''' Entry for cboSocketCompression that pairs the compression code stored in the settings with
    ''' the name shown to the user. Text is set to the name, so DisplayMember "Text" shows the name.
    ''' </summary>
    Private Class SocketCompressionItem
        Inherits ListViewItem
        Private mstrSocketConnectionType As String
        Private mstrSocketConnectionTypeName As String

        Public Sub New(ByVal pstrSocketConnectionType As String, _
                        ByVal pstrSocketConnectionTypeName As String)
            mstrSocketConnectionType = pstrSocketConnectionType
            mstrSocketConnectionTypeName = pstrSocketConnectionTypeName
            Me.Text = mstrSocketConnectionTypeName
        End Sub

        Public ReadOnly Property SocketConnectionType() As String
            Get
                Return mstrSocketConnectionType
            End Get
        End Property

        Public ReadOnly Property SocketConnectionTypeName() As String
            Get
                Return mstrSocketConnectionTypeName
            End Get
        End Property
    End Class

    Public Event MulticastCheck(ByVal pblnIsMulticast As Boolean)

    ''' <summary>
    ''' Runs with the flag left False, so only the compression list is built here. The profile name
    ''' is put into cboConnType later, in the Load handler.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.InitializeConnectionParametes()
    End Sub

#Region "Class/Form Events"

    ''' <summary>
    ''' The compression list is rebuilt and the session's current compression is selected. Only
    ''' when the flag is True, as from Cancel, is the current profile reread into the fields.
    ''' </summary>
    Public Sub InitializeConnectionParametes(Optional ByVal pblnCalledFromUserSettings As Boolean = False)
        Try
            'Restrict keypress events to numbers
            RemoveHandler txtHTTPTimeOut.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            RemoveHandler txtLockDownTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            RemoveHandler txtLogOutTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            ' Each RemoveHandler above first drops any handler attached by an earlier call, such
            ' as one from Cancel, so each box keeps a single numeric-only handler. Removing a
            ' handler that was never attached does nothing.
            AddHandler txtHTTPTimeOut.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler txtLockDownTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            AddHandler txtLogOutTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
            ' Rebuilding clears the list and any selection, so the loop below has to reselect the
            ' session's compression.
            FillSocketCompressionTypeCombo()
            For Each CompType As SocketConnection.SocketCompressionTypes In SocketConnection.SocketHelper.GetCompressionTypes
                ' Compares with the trimmed session-wide code. If no type matches, no item stays
                ' selected.
                If CompType.CompressionType = modMDI.SocketCompressionType.Trim Then
                    SetSocketCompressionType(CompType.CompressionType)
                    Exit For
                End If
            Next
            ' New objects are created so that no values from the previously shown profile remain
            ' in them. The fields are not cleared first, so a field that the stored profile leaves
            ' blank or non-positive keeps the text it already showed.
            If pblnCalledFromUserSettings = True Then
                mobjConnSettings = New ConnSettings
                mobjConnPorts = New ConnPorts
                cboConnType.Text = modMDI.gstrCurrSettingsFile
                mobjConnSettings.ReadSettings(modMDI.gstrCurrSettingsFile)
                mobjConnPorts.ReadPorts(modMDI.gstrCurrSettingsFile)
                FillConnSettings()
                FillConnPorts()
            End If
        Catch ex As Exception
            ' Only logs; the fields may stay partly filled.
            Infrastructure.Logger.WriteLog("Error in InitializeConenctionParameters " & ex.Message)
        End Try

    End Sub

    Private Sub ConnectionSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form opens read-only, with focus on Edit as the way into edit mode.
        EnableDisableControl(False)
        btnEdit.Focus()
        cboConnType.Text = modMDI.gstrCurrSettingsFile
    End Sub

#End Region

#Region "Control Events"

    Private Sub cboConnType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboConnType.SelectedIndexChanged
        ' Clearing first stops a blank or non-positive value in the new profile from leaving the
        ' old profile's text on screen. ClearControls checks optDialUp, and that stays the mode if
        ' the stored ConnectionMode is none of the four known strings.
        ClearControls()
        Try
            mobjConnSettings = New ConnSettings
            mobjConnPorts = New ConnPorts
            mobjConnSettings.ReadSettings(cboConnType.Text)
            mobjConnPorts.ReadPorts(cboConnType.Text)
            FillConnSettings()
            FillConnPorts()
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error while changing Connection Setting. Exception " & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Runs when optLocalLAN is checked and when it is unchecked. With LocalLAN or DialUp selected,
    ''' grpForLocalLAN is enabled and optUDP hidden; for any other mode the group is disabled and
    ''' optUDP shown. A switch between VSAT and LeasedLine does not raise this event.
    ''' </summary>
    Private Sub optLocalLAN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optLocalLAN.CheckedChanged
        Dim intFlag As Integer = 0
        If optLocalLAN.Checked = True OrElse optDialUp.Checked = True Then intFlag = 1
        If intFlag <> 0 Then
            grpForLocalLAN.Enabled = True
            optUDP.Visible = False
        Else
            grpForLocalLAN.Enabled = False
            optUDP.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Also runs when ClearControls or FillConnPorts set the box in code, not only when the user
    ''' clicks it.
    ''' </summary>
    Private Sub chkBroadcasttype_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBroadcastoverHTTP.CheckedChanged
        EnableDisableBroadcastType()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' The order matters: EnableDisableControl unlocks everything, then
        ' EnableDisableBroadcastType narrows the mode and broadcast fields. In the reverse order
        ' the second call would re-enable them.
        EnableDisableControl(True)
        EnableDisableBroadcastType()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Discards unsaved edits by rereading the profile named in gstrCurrSettingsFile, then
        ' locks the fields again.
        InitializeConnectionParametes(True)
        EnableDisableControl(False)
    End Sub

    Private Sub btnOpenSortIPs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenSortIPs.Click
        ' The sort dialog receives the current server list. The box is replaced only when the
        ' dialog returns OK.
        Dim frmSortIP As New frmSortIPs(txtMainServerIP1.Text)
        If frmSortIP.ShowDialog = DialogResult.OK Then
            txtMainServerIP1.Clear()
            txtMainServerIP1.Text = frmSortIP.SelectedIp
        End If
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Switches the whole form between view and edit mode. cboSocketCompression, chkHTTPCompression
    ''' and grpForLocalLAN are not touched here.
    ''' </summary>
    Private Sub EnableDisableControl(ByVal pblnEnableControls As Boolean)
        cboConnType.Enabled = pblnEnableControls
        txtMainServerIP1.Enabled = pblnEnableControls
        txtProxyServerIP1.Enabled = pblnEnableControls
        txtProxyServerPort.Enabled = pblnEnableControls
        txtProxyServerSocksPort.Enabled = pblnEnableControls
        txtProxyUser.Enabled = pblnEnableControls
        txtProxyPassword.Enabled = pblnEnableControls
        txtInteractiveIP1.Enabled = pblnEnableControls
        optVSAT.Enabled = pblnEnableControls
        optDialUp.Enabled = pblnEnableControls
        optLeasedLine.Enabled = pblnEnableControls
        optLocalLAN.Enabled = pblnEnableControls
        optUDP.Enabled = pblnEnableControls
        optMulticast.Enabled = pblnEnableControls
        txtServerIP1.Enabled = pblnEnableControls
        txtReceiveIP1.Enabled = pblnEnableControls
        chkCombinedMBP.Enabled = pblnEnableControls
        chkUseSecureHTTP.Enabled = pblnEnableControls
        txtLockDownTime.Enabled = pblnEnableControls
        txtLogOutTime.Enabled = pblnEnableControls
        txtHTTPTimeOut.Enabled = pblnEnableControls
        chkBroadcastoverHTTP.Enabled = pblnEnableControls
        chkIntOrdResponse.Enabled = pblnEnableControls
    End Sub

    ''' <summary>
    ''' Starts with both broadcast IP boxes enabled and the LocalLAN group disabled, then adjusts by
    ''' mode. Nothing here disables the two IP boxes, so they stay enabled whichever mode is
    ''' checked.
    ''' </summary>
    Private Sub EnableDisable()
        txtReceiveIP1.Enabled = True
        txtServerIP1.Enabled = True
        grpForLocalLAN.Enabled = False
        If (optVSAT.Checked = True) Then
            txtReceiveIP1.Enabled = True
            txtServerIP1.Enabled = True
        ElseIf (optDialUp.Checked = True) Then
            txtServerIP1.Enabled = True
            grpForLocalLAN.Enabled = True
        ElseIf (optLeasedLine.Checked = True) Then
            txtReceiveIP1.Enabled = True
            txtServerIP1.Enabled = True
        ElseIf (optLocalLAN.Checked = True) Then
            grpForLocalLAN.Enabled = True
            optUDP.Visible = True
            ' In LocalLAN mode one of Multicast and UDP must be chosen, so Multicast becomes the
            ' default when neither is checked. Checking it raises optMulticast_CheckedChanged,
            ' which shows the multicast settings button and sets gblnDirectBroadcastConfigured.
            If (optMulticast.Checked = False And optUDP.Checked = False) Then
                optMulticast.Checked = True
            End If
            If (optUDP.Checked = True) Then
                txtReceiveIP1.Enabled = True
                txtServerIP1.Enabled = True
            ElseIf (optMulticast.Checked = True) Then
                txtReceiveIP1.Enabled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' While broadcast goes over HTTP, the mode options and both broadcast IP boxes are disabled.
    ''' Otherwise they are enabled and EnableDisable applies the per-mode rules. Edit mode is not
    ''' checked here.
    ''' </summary>
    Private Sub EnableDisableBroadcastType()

        optVSAT.Enabled = Not chkBroadcastoverHTTP.Checked
        optLeasedLine.Enabled = Not chkBroadcastoverHTTP.Checked
        optDialUp.Enabled = Not chkBroadcastoverHTTP.Checked
        optLocalLAN.Enabled = Not chkBroadcastoverHTTP.Checked
        txtServerIP1.Enabled = Not chkBroadcastoverHTTP.Checked
        txtReceiveIP1.Enabled = Not chkBroadcastoverHTTP.Checked
        If chkBroadcastoverHTTP.Checked = False Then EnableDisable()
    End Sub

    ''' <summary>
    ''' Resets the fields before another profile loads. optUDP, optMulticast and chkIntOrdResponse
    ''' are not reset, and DialUp becomes the default mode.
    ''' </summary>
    Private Sub ClearControls()
        txtMainServerIP1.Text = ""
        txtProxyServerIP1.Text = ""
        txtProxyServerPort.Text = ""
        txtProxyServerSocksPort.Text = ""
        txtProxyUser.Text = ""
        txtProxyPassword.Text = ""
        txtInteractiveIP1.Text = ""
        chkBroadcastoverHTTP.Checked = False
        optDialUp.Checked = True
        txtServerIP1.Text = ""
        txtReceiveIP1.Text = ""
        cboSocketCompression.Text = ""
        chkHTTPCompression.Checked = False
        chkCombinedMBP.Checked = False
        chkUseSecureHTTP.Checked = False
        txtLockDownTime.Text = ""
        txtHTTPTimeOut.Text = ""
        txtLogOutTime.Text = ""
    End Sub

    Private Sub FillConnSettings()
        Try
            ' A blank server is only logged, so the box keeps whatever text it had.
            If Not mobjConnSettings.Server Is Nothing AndAlso mobjConnSettings.Server.Trim.Length > 0 Then
                txtMainServerIP1.Text = mobjConnSettings.Server.Trim
                ' A comma after the first character means the server entry holds more than one
                ' address, so the sort button is shown. Nothing in this form hides it again.
                If mobjConnSettings.Server.Trim.IndexOf(",") > 0 Then
                    btnOpenSortIPs.Visible = True
                End If
            Else
                Infrastructure.Logger.WriteLog(" Main Server Ip Blank in FillConnSettings")
            End If
            ' The proxy port, user and password are filled only when a proxy server is stored.
            If Not mobjConnSettings.ProxyServer Is Nothing AndAlso mobjConnSettings.ProxyServer.Trim.Length > 0 Then
                txtProxyServerIP1.Text = mobjConnSettings.ProxyServer
                txtProxyServerPort.Text = mobjConnSettings.ProxyPort
                ' The SOCKS port is shown only when it is positive, so the box stays blank for
                ' zero.
                If mobjConnSettings.ProxySocksPort > 0 Then txtProxyServerSocksPort.Text = mobjConnSettings.ProxySocksPort
                txtProxyUser.Text = mobjConnSettings.ProxyUser
                txtProxyPassword.Text = mobjConnSettings.ProxyPassword
            End If
            ' Times are stored in milliseconds and shown in minutes, for example 300000 / 60000 =
            ' 5 shows "5". Non-positive values leave the box unchanged.
            If Not mobjConnSettings.LockInterval <= 0 Then txtLockDownTime.Text = Format(mobjConnSettings.LockInterval / 60000, "####0")
            If Not mobjConnSettings.LogOutTime <= 0 Then txtLogOutTime.Text = Format(mobjConnSettings.LogOutTime / 60000, "####0")
            ' The timeout is shown in seconds, for example 30000 / 1000 = 30.
            If Not mobjConnSettings.HTTPTimeOut <= 0 Then txtHTTPTimeOut.Text = Format(mobjConnSettings.HTTPTimeOut / 1000, "####0")
            chkHTTPCompression.Checked = mobjConnSettings.HTTPCompressed
            chkUseSecureHTTP.Checked = mobjConnSettings.UseSecureHTTP
            ' An unknown stored code leaves the current combo selection in place.
            SetSocketCompressionType(mobjConnSettings.SocketCompression)
            chkCombinedMBP.Checked = mobjConnSettings.CombinedMBP
            ' FillConnPorts, which runs after this, can override this choice in LocalLAN mode.
            optMulticast.Checked = mobjConnSettings.Multicast
            chkIntOrdResponse.Checked = mobjConnSettings.OrdInteractiveResp
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in FillConnSettins" & ex.Message)
        End Try
    End Sub

    Private Sub FillConnPorts()
        Try
            ' The stored mode strings map to the option buttons. An unmatched string leaves
            ' whichever option was already checked.
            Select Case mobjConnPorts.ConnectionMode
                Case "VSAT"
                    optVSAT.Checked = True
                Case "LOCALLAN"
                    optLocalLAN.Checked = True
                Case "DIALUP"
                    optDialUp.Checked = True
                Case "LEASEDLINE"
                    optLeasedLine.Checked = True
            End Select
            txtReceiveIP1.Text = mobjConnPorts.BroadcastReceiveIP
            txtServerIP1.Text = mobjConnPorts.BroadcastServerIP
            txtInteractiveIP1.Text = mobjConnPorts.InteractiveIP
            chkBroadcastoverHTTP.Checked = mobjConnPorts.BroadCastOverHTTP
            Dim pstrMode As String
            ' A Nothing BroadcastMode makes Trim throw, which lands in the Catch after the fields
            ' above have already been set.
            pstrMode = mobjConnPorts.BroadcastMode.Trim.ToUpper
            ' Only LocalLAN uses the UDP/Multicast choice, and any mode text other than "UDP"
            ' selects Multicast.
            If (optLocalLAN.Checked = True) Then
                If pstrMode = "UDP" Then
                    optUDP.Checked = True
                Else
                    optMulticast.Checked = True
                End If
            End If
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in FillConnPorts." & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Public entry point for saving. Nothing is written when ValidateData fails, because it has
    ''' already shown its message. When an exception occurs, it is logged with its stack trace and
    ''' the fields stay editable, since the lock step is skipped.
    ''' </summary>
    Public Sub SaveConnectionSettings()
        If ValidateData() Then
            Try
                SaveSettings()
                SaveToGlobalVars()
                EnableDisableControl(False)
                modMDI.gstrCurrSettingsFile = cboConnType.Text
                modMDI.setCurrSettingsFile()
            Catch ex As Exception
                Infrastructure.Logger.WriteLog(" Error while saving Connection Settings " & ex.Message)
                Infrastructure.Logger.WriteLog(" Error while saving Connection Settings " & ex.StackTrace)
            End Try
        End If
    End Sub

    Private Sub SaveToConnSettings()

        ' The profile name is taken from the combo first, so the save below targets the name now
        ' selected.
        modMDI.gstrCurrSettingsFile = cboConnType.Text
        mobjConnSettings.Server = txtMainServerIP1.Text
        If (txtProxyServerIP1.Text.Trim.Length > 0) Then mobjConnSettings.ProxyServer = txtProxyServerIP1.Text Else mobjConnSettings.ProxyServer = ""
        ' A blank proxy port is stored as 80 and a blank SOCKS port as 1080.
        If (txtProxyServerPort.Text.Trim.Length > 0) Then mobjConnSettings.ProxyPort = Convert.ToInt32(txtProxyServerPort.Text.Trim) Else mobjConnSettings.ProxyPort = 80
        If (txtProxyServerSocksPort.Text.Trim.Length > 0) Then mobjConnSettings.ProxySocksPort = Convert.ToInt16(txtProxyServerSocksPort.Text.Trim) Else mobjConnSettings.ProxySocksPort = 1080
        mobjConnSettings.ProxyUser = txtProxyUser.Text.Trim
        mobjConnSettings.ProxyPassword = txtProxyPassword.Text.Trim
        ' Minutes are converted to milliseconds, for example "5" * 60000 = 300000.
        mobjConnSettings.LockInterval = Long.Parse(txtLockDownTime.Text) * 60000
        mobjConnSettings.LogOutTime = Long.Parse(txtLogOutTime.Text.Trim) * 60000
        ' Seconds become milliseconds by appending three zeros to the text, for example "30"
        ' becomes "30000".
        mobjConnSettings.HTTPTimeOut = Integer.Parse(txtHTTPTimeOut.Text + "000")
        mobjConnSettings.HTTPCompressed = chkHTTPCompression.Checked
        ' With no compression selected, the normal compression code is stored.
        If (cboSocketCompression.SelectedItem Is Nothing) Then
            mobjConnSettings.SocketCompression = SocketConnection.SocketHelper.Compression_Normal
        Else
            Dim objSocketItem As SocketCompressionItem
            ' SelectedItem is typed as Object, and this assignment converts it to
            ' SocketCompressionItem. Only that type is ever added to the list.
            objSocketItem = cboSocketCompression.SelectedItem
            mobjConnSettings.SocketCompression = objSocketItem.SocketConnectionType
        End If
        mobjConnSettings.CombinedMBP = chkCombinedMBP.Checked
        mobjConnSettings.UseSecureHTTP = chkUseSecureHTTP.Checked
        mobjConnSettings.Multicast = optMulticast.Checked
        mobjConnSettings.OrdInteractiveResp = chkIntOrdResponse.Checked
        mobjConnSettings.SaveSettings(modMDI.gstrCurrSettingsFile)
        setCurrSettingsFile()
        SaveToConnPorts()
    End Sub

    Private Sub SaveToConnPorts()
        ' The mode decides the broadcast transport: VSAT and LeasedLine use UDP, DialUp uses TCP,
        ' and LocalLAN uses UDP or MULTICAST according to optUDP. If no mode option is checked,
        ' the mode and addresses keep their loaded values, while InteractiveIP and the HTTP flag
        ' are still saved.
        If (optVSAT.Checked = True) Then
            mobjConnPorts.ConnectionMode = "VSAT"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "UDP"
        ElseIf (optDialUp.Checked = True) Then
            mobjConnPorts.ConnectionMode = "DIALUP"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "TCP"
        ElseIf (optLeasedLine.Checked = True) Then
            mobjConnPorts.ConnectionMode = "LEASEDLINE"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "UDP"
        ElseIf (optLocalLAN.Checked = True) Then
            mobjConnPorts.ConnectionMode = "LOCALLAN"

            If (mobjConnPorts.BroadcastMode = "MULTICAST") Then
                mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            Else
                mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            End If

            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            If optUDP.Checked = True Then
                mobjConnPorts.BroadcastMode = "UDP"
            Else
                mobjConnPorts.BroadcastMode = "MULTICAST"
            End If
        End If
        mobjConnPorts.InteractiveIP = txtInteractiveIP1.Text
        mobjConnPorts.BroadCastOverHTTP = chkBroadcastoverHTTP.Checked
        ' Writes the ports under the current profile name set by SaveToConnSettings.
        mobjConnPorts.SavePorts(modMDI.gstrCurrSettingsFile)
    End Sub

    Private Sub SaveSettings()
        SaveToConnSettings()
        SaveToConnPorts()
        ' A non-empty message from the check is shown, and the global copy is skipped here.
        ' SaveConnectionSettings calls SaveToGlobalVars after this in either case.
        Dim pstrMessage As String = CheckIfAllConnectionValuesAvaiable()
        If pstrMessage.Trim.Length > 0 Then
            MyMessage.Show(pstrMessage, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        Else
            SaveToGlobalVars()
        End If

    End Sub

    ''' <summary>
    ''' Pushes the saved values into the session-wide variables and the shared connection parameter
    ''' object. SetLockTerminal runs last, after glngLockInterval has been updated.
    ''' </summary>
    Private Sub SaveToGlobalVars()
        gblnCombinedMBP = mobjConnSettings.CombinedMBP
        gblnConnSettCombinedMBP = mobjConnSettings.CombinedMBP
        glngLockInterval = mobjConnSettings.LockInterval
        gintHTTPTimeOut = mobjConnSettings.HTTPTimeOut
        ' The stock data helper keeps its own copy of the HTTP timeout, so it is updated too.
        DataForStocks.GetDataForStocks.HttpTimeOut = mobjConnSettings.HTTPTimeOut
        gblnSecureConnection = mobjConnSettings.UseSecureHTTP
        Use_SecureConnection = mobjConnSettings.UseSecureHTTP
        gobjUtilityConnParameters.UserSecureHTTP = mobjConnSettings.UseSecureHTTP
        gstrBroadcastMode = mobjConnPorts.BroadcastMode
        gstrBroadcastServerIP = mobjConnPorts.BroadcastServerIP
        gstrBroadcastReceiveIP = mobjConnPorts.BroadcastReceiveIP
        SocketCompressionType = mobjConnSettings.SocketCompression
        gblnBroadcastOverHTTP = mobjConnPorts.BroadCastOverHTTP
        gobjUtilityConnParameters.SERVER = mobjConnSettings.Server
        gobjUtilityConnParameters.PROXYSERVER = mobjConnSettings.ProxyServer
        gobjUtilityConnParameters.PROXYUSER = mobjConnSettings.ProxyUser
        gobjUtilityConnParameters.PROXYPORT = mobjConnSettings.ProxyPort
        gobjUtilityConnParameters.PROXYSOCKSPORT = mobjConnSettings.ProxySocksPort
        gobjUtilityConnParameters.PROXYPASSWORD = mobjConnSettings.ProxyPassword
        gfrmMDIMain.SetLockTerminal()
    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure, showing a message and
    ''' usually moving focus to the field at fault. It returns True only if every check passes.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Dim pstrMessage As String = ""
        If txtMainServerIP1.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter the Application Server IP.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtMainServerIP1.Focus()
            Return False
        ElseIf txtInteractiveIP1.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter the Interactive Server IP.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtInteractiveIP1.Focus()
            Return False
        ElseIf txtServerIP1.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter the BroadCast Server IP.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtServerIP1.Focus()
            Return False
        ElseIf (txtProxyServerIP1.Text.Trim.Length > 0 OrElse txtProxyServerPort.Text.Trim.Length > 0) AndAlso (txtProxyServerIP1.Text.Trim.Length = 0 OrElse txtProxyServerPort.Text.Trim.Length = 0) Then
            CommonDialog.MyMessage.Show("Please enter a valid Proxy Server", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtProxyServerIP1.Focus()
            Return False
        ElseIf ValidateNumber(txtProxyServerPort.Text, -1, &HFFFFL, True, "Proxy Port", pstrMessage) = False Then
            CommonDialog.MyMessage.Show("Please enter a valid Proxy Port to connect to", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtProxyServerPort.Focus()
            Return False
        ElseIf ValidateNumber(txtProxyServerSocksPort.Text, -1, &HFFFFL, True, "Proxy Socks Port", pstrMessage) = False Then
            CommonDialog.MyMessage.Show("Please enter a valid Proxy Port to connect to", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtProxyServerSocksPort.Focus()
            Return False
        ElseIf txtLockDownTime.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter Lock Down Time", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return False
        ElseIf txtLogOutTime.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter LogOut Time", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtLogOutTime.Focus()
            Return False
        ElseIf CInt(txtLogOutTime.Text.Trim) < CInt(txtLockDownTime.Text.Trim) Then
            CommonDialog.MyMessage.Show("LogOut Time should be greater than Lock Interval ", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            txtLogOutTime.Focus()
            Return False
        ElseIf txtHTTPTimeOut.Text.Trim.Length = 0 Then
            CommonDialog.MyMessage.Show("Please enter HTTP Time-out", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return False

        ElseIf String.IsNullOrWhiteSpace(cboConnType.Text) Then
            CommonDialog.MyMessage.Show("Please Select a Propert Connection Type.", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
            Return False
        Else
            Return True

        End If

    End Function

    ''' <summary>
    ''' Returns pblnBlankAllowed for Nothing or blank text. Otherwise it returns True only for
    ''' numeric text within plngMinimum..plngMaximum inclusive. For example, "70000" with a maximum
    ''' of 65535 returns False and sets "... must be less than 65535". pstrMessage is written only
    ''' when the caller passes a non-Nothing string, and it can hold text even when True is
    ''' returned.
    ''' </summary>
    Private Shared Function ValidateNumber(ByVal pstrNumericString As String, ByVal plngMinimum As Long, ByVal plngMaximum As Long, ByVal pblnBlankAllowed As Boolean, ByVal pstrName As String, ByRef pstrMessage As String) As Boolean
        ' plngMinimum should be -1 if it can take any number less than 0 too
        Dim lblnReturn As Boolean = False
        Dim llngValue As Long

        If pstrMessage Is Nothing = False Then pstrMessage = ""

        If pstrNumericString Is Nothing Then
            If pblnBlankAllowed Then                                        'If string passed is 'Nothing'
                If pstrMessage Is Nothing = False Then pstrMessage = pstrName & " must be a valid number."
                lblnReturn = True                                           'Blank allowed then Return True, else return False
            Else                                                            'If Blanks are not allowed then return false in case of 'pastrnumericstring' is 'Nothing'
                lblnReturn = False
            End If

        ElseIf pstrNumericString.Trim.Length = 0 Then                       ' If the parameter 'pstr' string is initialized with some string(or datatype) but is blank or contains only white spaces
            If pblnBlankAllowed Then
                If pstrMessage Is Nothing = False Then pstrMessage = pstrName & " must be a valid number."
                lblnReturn = True                                           'Return true if blank allowed and return false if blanks are not allowed
            Else
                lblnReturn = False
            End If
        Else                                                                'If 'pstrNumericString' is neither nothing nor empty nor contains only white spaces
            pstrNumericString = pstrNumericString.Trim
            If IsNumeric(pstrNumericString) Then                            'If 'pstr' is numeric
                llngValue = Convert.ToInt64(pstrNumericString)
                If llngValue < plngMinimum Then                             'if 'pstr' is less than 'plngMinimum' set error message
                    If pstrMessage Is Nothing = False Then pstrMessage = pstrName & " must be greater than " & plngMinimum
                    lblnReturn = False
                ElseIf llngValue > plngMaximum Then                         'if 'pstr' is greater than 'plngMaximum' set error message
                    If pstrMessage Is Nothing = False Then pstrMessage = pstrName & " must be less than " & plngMaximum
                    lblnReturn = False
                Else                                                        'Else return 'true'
                    lblnReturn = True
                End If
            Else
                If pstrMessage Is Nothing = False Then pstrMessage = "Please enter a valid number for " & pstrName
                lblnReturn = False
            End If
        End If

        Return lblnReturn
    End Function

    ''' <summary>
    ''' Linear search that selects the first item whose stored code equals pstrType. Without a
    ''' match, the selection is left as it was.
    ''' </summary>
    Private Sub SetSocketCompressionType(ByVal pstrType As String)
        Dim i As ListViewItem
        For Each i In cboSocketCompression.Items
            With i
                ' The cast holds because FillSocketCompressionTypeCombo adds only
                ' SocketCompressionItem entries.
                If (CType(i, SocketCompressionItem).SocketConnectionType = pstrType) Then
                    cboSocketCompression.SelectedItem = i
                    Exit For
                End If
            End With

        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the list with one item per compression type from SocketHelper, in the order
    ''' returned. A Nothing array leaves the list empty.
    ''' </summary>
    Private Sub FillSocketCompressionTypeCombo()
        Dim intIndex As Integer

        cboSocketCompression.Items.Clear()

        cboSocketCompression.DisplayMember = "Text"

        Dim arrSocketCompressionTypes = SocketHelper.GetCompressionTypes
        If (Not arrSocketCompressionTypes Is Nothing) Then
            For intIndex = 0 To arrSocketCompressionTypes.Length - 1
                cboSocketCompression.Items.Add(New SocketCompressionItem(arrSocketCompressionTypes(intIndex).CompressionType, _
                                                                         arrSocketCompressionTypes(intIndex).CompressionTypeName))
            Next
        End If
    End Sub

#End Region

    Private Sub optMulticast_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optMulticast.CheckedChanged
        Try
            ' The choice becomes session-wide as soon as it changes, before any save and also when
            ' a profile is loaded.
            gblnDirectBroadcastConfigured = optMulticast.Checked
            If optMulticast.Checked Then
                btnMulticastSettnings.Visible = True
            Else
                btnMulticastSettnings.Visible = False
            End If

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error While Enable multicast Tab :" & ex.Message)

        End Try

    End Sub

    Private Sub CmpButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmpButton1.Click
        ' Starts NetworkCheck.exe with the "FromExe" argument and both streams redirected, then
        ' returns without waiting. The exit code is handled in processTraceRt_OutputDataReceived.
        Dim processTraceRt As New Process()
        processTraceRt.StartInfo.UseShellExecute = False
        processTraceRt.StartInfo.FileName = "NetworkCheck.exe"
        processTraceRt.StartInfo.RedirectStandardOutput = True
        processTraceRt.StartInfo.RedirectStandardError = True
        processTraceRt.StartInfo.Arguments = "FromExe"
        AddHandler processTraceRt.OutputDataReceived, AddressOf processTraceRt_OutputDataReceived
        processTraceRt.Start()
        processTraceRt.BeginOutputReadLine()
        ' No handler is attached to the error stream, so its lines are read and dropped.
        processTraceRt.BeginErrorReadLine()

    End Sub

    Private Sub processTraceRt_OutputDataReceived(sender As System.Object, e As System.Diagnostics.DataReceivedEventArgs)
        ' This handler runs on a thread-pool thread. Setting this flag turns off the cross-thread
        ' control check for the whole application.
        Control.CheckForIllegalCrossThreadCalls = False
        Try
            ' Only the end-of-output call, whose Data is Nothing, goes on. It waits for
            ' NetworkCheck.exe to exit so that ExitCode is available.
            If e.Data IsNot Nothing Then Return
            ' By this point output has ended, so waiting lets ExitCode be read.
            DirectCast(sender, Process).WaitForExit(Integer.MaxValue)
            If DirectCast(sender, Process).ExitCode = ExitCodeBow.FileGenerated Then
                ' Both arrays have four elements, but only index 0 is filled.
                Dim pstrMethod As String() = New String(3) {}
                Dim pstrVariables As String() = New String(3) {}

                pstrMethod(0) = "Feedback"
                ' The file is read from the current directory by relative name.
                Dim pstrNetworkCheck As String() = System.IO.File.ReadAllLines("NetworkStatus")
                Dim sb As New StringBuilder
                For i As Long = 0 To pstrNetworkCheck.Length - 1
                    ' VB has no escape sequences, so " \n" appends a space, a backslash and an n
                    ' rather than a line break.
                    sb.Append(pstrNetworkCheck(i) & " \n")
                Next

                pstrVariables(0) = sb.ToString()
                Dim mstrResponse = modMDI.GetDataFromServer("Feedback", pstrMethod, pstrVariables, False, Nothing, False, "")
                Dim objResponseHelper As New RecordSplitter.RecordHelper(mstrResponse)
                ' A positive first field of the first record means the server sent a message,
                ' which the second field carries.
                If CInt(objResponseHelper.getField(0, 0)) > 0 Then
                    System.Windows.Forms.MessageBox.Show(objResponseHelper.getField(0, 1), modMDI.gstrMyTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                End If

            ElseIf (DirectCast(sender, Process).ExitCode = ExitCodeBow.FileNotGenerated) Then
                System.Windows.Forms.MessageBox.Show("There Some problem While Gnerating a File", modMDI.gstrMyTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            End If
        Catch ex As InvalidOperationException
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show("There Some problem While Gnerating a File" & ex.Message, modMDI.gstrMyTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        End Try


    End Sub

    Private Sub btnMulticastSettnings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMulticastSettnings.Click
        Try
            ' The dialog is placed at 0,0 before it is shown modally. Errors are logged without
            ' the exception text.
            Dim frmMulticastSetting = New frmMulticastSettings()
            With frmMulticastSetting
                .SuspendLayout()
                .Location = New System.Drawing.Point(0, 0)
                .ResumeLayout()
            End With
            frmMulticastSetting.ShowDialog()

        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error in opening MulticastSettings")
        End Try
    End Sub

    Private Sub chkIntOrdResponse_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIntOrdResponse.CheckedChanged
        Try
            ' The choice becomes session-wide on every change, including when FillConnSettings
            ' sets it while loading a profile.
            modMDI.gblnInteractiveOrderResponse = chkIntOrdResponse.Checked
        Catch ex As Exception
            Infrastructure.Logger.WriteLog("Error While Enable IntOrdResp Tab :" & ex.Message)
        End Try
    End Sub
End Class
