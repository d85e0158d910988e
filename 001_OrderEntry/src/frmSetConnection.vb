' Shows the application server, proxy, FTP, lock-down time, HTTP time-out, socket compression and
' broadcast connection settings, and writes the edited values back to the current settings file.
' On load, a ConnSettings object and a ConnPorts object each read gstrCurrSettingsFile, and their
' values are copied into the controls. The connection-mode radio buttons then drive EnableDisable.
' Save runs ValidateData, writes both objects back to the same file, pushes the values into global
' variables and closes the form; Cancel closes without writing. The mblnEnableDisable flag is
' shared by every radio handler so that EnableDisable runs once per user change.
Imports System.Threading
Imports Utilities
Imports CommonDialog
Imports GUI
Imports DataForStocks
Imports SocketConnection

Public Class frmSetConnection
    ''' <summary>
    ''' Guard shared by all radio handlers. It stays False until loading finishes, so CheckedChanged
    ''' events raised while the controls are filled do nothing. It is also cleared while
    ''' EnableDisable runs, because EnableDisable can check optMulticast, which raises a nested
    ''' CheckedChanged.
    ''' </summary>
    Private mblnEnableDisable As Boolean
    ''' <summary>
    ''' Holds the server, proxy, FTP, timing and compression values; it is read on load and saved on
    ''' Save, and set to Nothing after a successful save.
    ''' </summary>
    Private mobjConnSettings As ConnSettings
    ''' <summary>
    ''' Holds the connection mode, broadcast and interactive IPs, and is read from and saved to the
    ''' same settings file as mobjConnSettings.
    ''' </summary>
    Private mobjConnPorts As modMDI.ConnPorts

    Private Sub frmSetPorts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both time fields are later parsed with Long.Parse and Integer.Parse in
        ' SaveToConnSettings, so their key presses are routed through the shared numeric handler.
        AddHandler txtHTTPTimeOut.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress
        AddHandler txtLockDownTime.KeyPress, AddressOf Utilities.UtilityKeyEvents.TextBox_Numeric_KeyPress

        ' The combo must be filled before ReadSettings and FillConnSettings, because
        ' SetSocketCompressionType can only select among items that already exist.
        mobjConnSettings = New ConnSettings
        mobjConnPorts = New modMDI.ConnPorts
        FillSocketCompressionTypeCombo()
        For Each lstItem As SocketCompressionTypes In SocketHelper.GetCompressionTypes
            If lstItem.CompressionType = SocketCompressionType.Trim Then
                cboSocketCompression.SelectedText = lstItem.CompressionTypeName
                Exit For
            End If
        Next

        ' Selects the third entry of the sorted list as the starting choice;
        ' SetSocketCompressionType replaces it later only if the stored compression type matches
        ' an item.
        cboSocketCompression.SelectedIndex = 2

        ' Both objects read the same file, so the Save path must write both back to
        ' gstrCurrSettingsFile to keep them consistent.
        mobjConnSettings.ReadSettings(gstrCurrSettingsFile)
        mobjConnPorts.ReadPorts(gstrCurrSettingsFile)

        FillConnSettings()
        FillConnPorts()
        Me.AcceptButton = btnSave
        ' The guard is set True only after all controls are filled, and EnableDisable is then
        ' called once directly to set the initial enabled state.
        mblnEnableDisable = True
        EnableDisable()
        Me.txtMainServerIP1.Focus()
    End Sub

    ''' <summary>
    ''' Copies mobjConnSettings into the controls. Empty or Nothing values leave the matching boxes
    ''' untouched, so blank settings show as blank fields.
    ''' </summary>
    Private Sub FillConnSettings()
        Dim strIPAddress As String = ""
        If (mobjConnSettings.Server Is Nothing) = False Then strIPAddress = mobjConnSettings.Server
        ' A comma after the first character means Server holds a list of addresses, so the sort
        ' button is offered; frmSortIPs lets the user choose one.
        If strIPAddress.IndexOf(",") > 0 Then btnOpenSortIPs.Visible = True
        txtMainServerIP1.Text = strIPAddress
        If (mobjConnSettings.ProxyServer Is Nothing) = False Then
            If mobjConnSettings.ProxyServer.Length > 0 Then
                ' The stored proxy is split on dots into the four octet boxes, so a non-empty
                ' value is expected to hold at least four dot-separated parts.
                Dim arrProxyIP() As String = mobjConnSettings.ProxyServer.Split(CType(".", Char))
                txtProxyServerIP1.Text = arrProxyIP(0)
                txtProxyServerIP2.Text = arrProxyIP(1)
                txtProxyServerIP3.Text = arrProxyIP(2)
                txtProxyServerIP4.Text = arrProxyIP(3)
                txtProxyServerPort.Text = CStr(mobjConnSettings.ProxyPort)
                txtProxyUser.Text = mobjConnSettings.ProxyUser
                txtProxyPassword.Text = mobjConnSettings.ProxyPassword
            End If
        End If

        If (mobjConnSettings.FtpServer Is Nothing) = False Then
            If mobjConnSettings.FtpServer.Length > 0 Then
                txtFTPServerIp.Text = mobjConnSettings.FtpServer
                txtFTPUserName.Text = mobjConnSettings.FtpUserName
                txtFTPPassword.Text = mobjConnSettings.FtpPassword
            End If
        End If

        If mobjConnSettings.LockInterval > 0 Then
            ' LockInterval is stored in milliseconds and shown in minutes. For example, 300000 /
            ' 60000 shows "5"; SaveToConnSettings multiplies by 60000 again.
            txtLockDownTime.Text = Format(mobjConnSettings.LockInterval / 60000, "####0")
        End If

        If mobjConnSettings.HTTPTimeOut > 0 Then
            ' HTTPTimeOut is stored in milliseconds and shown in seconds. For example, 30000 /
            ' 1000 shows "30".
            txtHTTPTimeOut.Text = Format(mobjConnSettings.HTTPTimeOut / 1000, "####0")
        End If

        chkHTTPCompression.Checked = mobjConnSettings.HTTPCompressed
        SetSocketCompressionType(mobjConnSettings.SocketCompression)
        chkCombinedMBP.Checked = mobjConnSettings.CombinedMBP
    End Sub


    Private Sub btnOpenSortIPs_Click(sender As System.Object, e As System.EventArgs) Handles btnOpenSortIPs.Click
        Dim frmSort As New frmSortIPs(txtMainServerIP1.Text)
        ' The sort dialog is modal. Only an OK result replaces the server box, and it does so with
        ' the single address chosen there.
        Me.Parent = frmSort.ActiveMdiChild
        If frmSort.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            txtMainServerIP1.Clear()
            txtMainServerIP1.Text = frmSort.SelectedIp
        End If
    End Sub

    ''' <summary>
    ''' Maps the stored mode string onto a radio button. An unrecognised mode checks none of them,
    ''' which leaves whichever button the designer had checked.
    ''' </summary>
    Private Sub FillConnPorts()
        Dim strBroadcastMode As String
        Select Case mobjConnPorts.ConnectionMode
            Case "VSAT"
                Me.optVSAT.Checked = True
            Case "LOCALLAN"
                Me.optLocalLAN.Checked = True
            Case "DIALUP"
                Me.optDialUp.Checked = True
            Case "LEASEDLINE"
                Me.optLeasedLine.Checked = True
        End Select
        Me.txtReceiveIP1.Text = mobjConnPorts.BroadcastReceiveIP
        Me.txtServerIP1.Text = mobjConnPorts.BroadcastServerIP
        Me.txtInteractiveIP1.Text = mobjConnPorts.InteractiveIP
        strBroadcastMode = mobjConnPorts.BroadcastMode
        ' Broadcast mode is applied to the UDP/Multicast pair only in LAN mode. Leaving both
        ' unchecked lets EnableDisable pick Multicast as the default.
        If Me.optLocalLAN.Checked Then
            If strBroadcastMode = "UDP" Then
                Me.optUDP.Checked = True
            Else
                Me.optMulticast.Checked = False
            End If
        End If

    End Sub

    Private Sub SaveToConnSettings()
        mobjConnSettings.Server = txtMainServerIP1.Text
        ' The proxy is rebuilt as "a.b.c.d" only when the first octet box has text; otherwise an
        ' empty proxy is stored.
        If txtProxyServerIP1.Text.Trim.Length > 0 Then mobjConnSettings.ProxyServer = Me.txtProxyServerIP1.Text & "." & Me.txtProxyServerIP2.Text & "." & Me.txtProxyServerIP3.Text & "." & Me.txtProxyServerIP4.Text Else mobjConnSettings.ProxyServer = ""
        ' A blank proxy port is saved as 80.
        If txtProxyServerPort.Text.Trim.Length > 0 Then mobjConnSettings.ProxyPort = Convert.ToInt32(txtProxyServerPort.Text.Trim) Else mobjConnSettings.ProxyPort = 80
        mobjConnSettings.ProxyUser = txtProxyUser.Text.Trim
        mobjConnSettings.ProxyPassword = txtProxyPassword.Text.Trim
        mobjConnSettings.FtpServer = Me.txtFTPServerIp.Text
        mobjConnSettings.FtpUserName = txtFTPUserName.Text.Trim
        mobjConnSettings.FtpPassword = txtFTPPassword.Text.Trim
        ' Converts minutes back to milliseconds. For example, "5" becomes 300000. ValidateData has
        ' already rejected an empty box.
        mobjConnSettings.LockInterval = Long.Parse(Me.txtLockDownTime.Text) * 60000
        ' Seconds become milliseconds by appending three zeros to the text. For example, "30"
        ' becomes "30000", which parses to 30000.
        mobjConnSettings.HTTPTimeOut = Integer.Parse(txtHTTPTimeOut.Text & "000")
        mobjConnSettings.HTTPCompressed = Me.chkHTTPCompression.Checked
        ' With nothing selected, the compression value falls back to
        ' SocketHelper.Compression_Normal; otherwise the code kept by the selected item is stored.
        If Me.cboSocketCompression.SelectedItem Is Nothing Then
            mobjConnSettings.SocketCompression = SocketHelper.Compression_Normal
        Else
            mobjConnSettings.SocketCompression = CType(cboSocketCompression.SelectedItem, SocketCompressionItem).SocketConnectionType
        End If
        mobjConnSettings.CombinedMBP = chkCombinedMBP.Checked
        ' Writes the settings object to disk before SaveToConnPorts writes the ports to the same
        ' file.
        mobjConnSettings.SaveSettings(gstrCurrSettingsFile)
    End Sub

    ''' <summary>
    ''' Each mode fixes its broadcast protocol: VSAT and leased line use UDP, dial-up uses TCP, and
    ''' local LAN uses whichever of UDP or Multicast is checked. If no mode is checked, only
    ''' InteractiveIP changes.
    ''' </summary>
    Private Sub SaveToConnPorts()
        If optVSAT.Checked Then
            mobjConnPorts.ConnectionMode = "VSAT"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "UDP"
        ElseIf optDialUp.Checked Then
            mobjConnPorts.ConnectionMode = "DIALUP"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "TCP"
        ElseIf optLeasedLine.Checked Then
            mobjConnPorts.ConnectionMode = "LEASEDLINE"
            mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            mobjConnPorts.BroadcastMode = "UDP"
        ElseIf optLocalLAN.Checked Then
            mobjConnPorts.ConnectionMode = "LOCALLAN"
            ' Both branches copy the same server box, so the earlier broadcast mode does not
            ' change what is stored here.
            If mobjConnPorts.BroadcastMode = "MULTICAST" Then
                mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            Else
                mobjConnPorts.BroadcastServerIP = txtServerIP1.Text
            End If
            mobjConnPorts.BroadcastReceiveIP = txtReceiveIP1.Text
            If optUDP.Checked Then
                mobjConnPorts.BroadcastMode = "UDP"
            Else
                mobjConnPorts.BroadcastMode = "MULTICAST"
            End If
        End If
        mobjConnPorts.InteractiveIP = txtInteractiveIP1.Text

        mobjConnPorts.SavePorts(gstrCurrSettingsFile)
    End Sub

    ''' <summary>
    ''' Both objects are written to the file first, and only then are the global values reloaded, so
    ''' the reload sees the newly saved values.
    ''' </summary>
    Private Sub SaveSettings()
        SaveToConnSettings()
        SaveToConnPorts()

        ReadSettingsInGlobalVars()
        ReadPortsInGlobalVar()
    End Sub

    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure: it shows a message,
    ''' usually moves focus to the field, and returns False. The three required server IPs come
    ''' first, then proxy completeness, then numeric ranges, then the FTP and time fields.
    ''' </summary>
    Private Function ValidateData() As Boolean
        ' Passing Nothing as the message makes ValidateNumber skip building its own text, so this
        ' method shows its own fixed messages instead.
        Dim strMessage As String = Nothing
        If txtMainServerIP1.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter the Application Server IP.", gstrMyTitle, Text, CustomDialogIcons.Error)
            txtMainServerIP1.Focus()
            Return False
        ElseIf Me.txtInteractiveIP1.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter the Interactive Server IP.", gstrMyTitle, Text, CustomDialogIcons.Error)
            txtInteractiveIP1.Focus()
            Return False
        ElseIf Me.txtServerIP1.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter the BroadCast Server IP.", gstrMyTitle, Text, CustomDialogIcons.Error)
            txtServerIP1.Focus()
            Return False
        ElseIf Me.txtProxyServerIP1.Text.Trim.Length > 0 OrElse Me.txtProxyServerIP2.Text.Trim.Length > 0 OrElse Me.txtProxyServerIP3.Text.Trim.Length > 0 OrElse Me.txtProxyServerIP4.Text.Trim.Length > 0 OrElse Me.txtProxyServerPort.Text.Trim.Length > 0 Then

            If txtProxyServerIP1.Text.Trim.Length = 0 OrElse Me.txtProxyServerIP2.Text.Trim.Length = 0 OrElse Me.txtProxyServerIP3.Text.Trim.Length = 0 OrElse Me.txtProxyServerIP4.Text.Trim.Length = 0 OrElse Me.txtProxyServerPort.Text.Trim.Length = 0 Then
                MyMessage.Show("Please enter a valid Proxy Server", gstrMyTitle, Text, CustomDialogIcons.Error)
                txtProxyServerIP1.Focus()
                Return False
            ElseIf txtProxyUser.Text.Trim.Length = 0 Then
                MyMessage.Show("Please enter a Proxy Server UserName.", gstrMyTitle, Text, CustomDialogIcons.Error)
                txtProxyUser.Focus()
                Return False
            ElseIf txtProxyPassword.Text.Trim.Length = 0 Then
                MyMessage.Show("Please enter a Proxy Server Password.", gstrMyTitle, Text, CustomDialogIcons.Error)
                txtProxyPassword.Focus()
                Return False
            End If

        End If

        ' Blanks are allowed here, so an empty proxy passes. A filled octet must be 1 to 255
        ' inclusive; for example, "0" or "256" fails.
        If ValidateNumber(txtProxyServerIP1.Text, 1, 255, True, "Proxy IP Address", strMessage) = False Then
            MyMessage.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle, Text, CustomDialogIcons.Error)
            txtProxyServerIP1.Focus()
            Return False
        ElseIf ValidateNumber(txtProxyServerIP2.Text, 1, 255, True, "Proxy IP Address", strMessage) = False Then
            MyMessage.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle, Text, CustomDialogIcons.Error)
            txtProxyServerIP2.Focus()
            Return False
        ElseIf ValidateNumber(txtProxyServerIP3.Text, 1, 255, True, "Proxy IP Address", strMessage) = False Then
            MyMessage.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle, Text, CustomDialogIcons.Error)
            txtProxyServerIP3.Focus()
            Return False
        ElseIf ValidateNumber(txtProxyServerIP4.Text, 1, 255, True, "Proxy IP Address", strMessage) = False Then
            MyMessage.Show("Please enter a valid Proxy IP Address to connect to", gstrMyTitle, Text, CustomDialogIcons.Error)
            txtProxyServerIP4.Focus()
            Return False
        ElseIf ValidateNumber(txtProxyServerPort.Text, 1, 65535, True, "Proxy Port", strMessage) = False Then
            MyMessage.Show("Please enter a valid Proxy Port to connect to", gstrMyTitle, Text, CustomDialogIcons.Error)
            txtProxyServerPort.Focus()
            Return False
        ElseIf Me.txtFTPServerIp.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter a  FTP Server.", gstrMyTitle, Text, CustomDialogIcons.Error)
            Return False
        ElseIf Me.txtFTPUserName.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter a  FTP User name.", gstrMyTitle, Text, CustomDialogIcons.Error)
            Return False
        ElseIf Me.txtFTPPassword.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter a  FTP Password.", gstrMyTitle, Text, CustomDialogIcons.Error)
            Return False
        ElseIf Me.txtLockDownTime.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter Lock Down Time", gstrMyTitle, Text, CustomDialogIcons.Error)
            Return False
        ElseIf Me.txtHTTPTimeOut.Text.Trim.Length = 0 Then
            MyMessage.Show("Please enter HTTP Time-out", gstrMyTitle, Text, CustomDialogIcons.Error)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns True for a blank or Nothing string only when pblnBlankAllowed is set. Otherwise the
    ''' trimmed text must pass IsNumeric and fall within the minimum and maximum, both inclusive.
    ''' The message is written only when the caller passes a non-Nothing string.
    ''' </summary>
    Private Shared Function ValidateNumber(ByVal pstrNumericString As String, ByVal plngMinimum As Long, ByVal plngMaximum As Long, ByVal pblnBlankAllowed As Boolean, ByVal pstrName As String, ByRef pstrMessage As String) As Boolean

        Dim blnValid As Boolean = False
        Dim lngNumber As Long

        If pstrMessage Is Nothing = False Then pstrMessage = ""

        If pstrNumericString Is Nothing = True Then
            If pblnBlankAllowed = True Then
                If pstrMessage Is Nothing = False Then pstrMessage = pstrName & " must be a valid number."
                blnValid = True
            Else
                blnValid = False
            End If
        ElseIf pstrNumericString.Trim.Length = 0 Then
            If pblnBlankAllowed = True Then
                If pstrMessage Is Nothing = False Then pstrMessage = pstrName & " must be a valid number."
                blnValid = True
            Else
                blnValid = False
            End If
        Else
            pstrNumericString = pstrNumericString.Trim
            If IsNumeric(pstrNumericString) Then
                ' The range check is done on a Long, so bounds above the Integer range still
                ' compare correctly.
                lngNumber = Convert.ToInt64(pstrNumericString)
                If lngNumber < plngMinimum Then
                    If pstrMessage Is Nothing = False Then pstrMessage = pstrName & " must be greater than " & CStr(plngMinimum)
                    blnValid = False
                ElseIf lngNumber > plngMaximum Then
                    If pstrMessage Is Nothing = False Then pstrMessage = pstrName & " must be less than " & CStr(plngMaximum)
                    blnValid = False
                Else
                    blnValid = True
                End If
            Else
                If pstrMessage Is Nothing = False Then pstrMessage = "Please enter a valid number for " & pstrName
                blnValid = False
            End If
        End If
        Return blnValid
    End Function

    ''' <summary>
    ''' Nothing is written unless validation passes. SaveToGlobalVars reads mobjConnSettings, so it
    ''' must run before the objects are set to Nothing.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If ValidateData() Then
            SaveSettings()
            SaveToGlobalVars()
            mobjConnSettings = Nothing
            mobjConnPorts = Nothing
            Me.Close()
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the saved values into the application-wide variables and the shared proxy parameters,
    ''' then calls SetLockTerminal on the main MDI form.
    ''' </summary>
    Private Sub SaveToGlobalVars()
        gblnCombinedMBP = mobjConnSettings.CombinedMBP
        glngLockInterval = mobjConnSettings.LockInterval
        gintHTTPTimeOut = mobjConnSettings.HTTPTimeOut
        ' The HTTP time-out goes both to the global and to GetDataForStocks, so both places hold
        ' the same millisecond value.
        GetDataForStocks.HttpTimeOut = mobjConnSettings.HTTPTimeOut
        gobjUtilityConnParameters.PROXYSERVER = mobjConnSettings.ProxyServer
        gobjUtilityConnParameters.PROXYUSER = mobjConnSettings.ProxyUser
        gobjUtilityConnParameters.PROXYPASSWORD = mobjConnSettings.ProxyPassword
        gobjUtilityConnParameters.PROXYPORT = mobjConnSettings.ProxyPort
        gobjUtilityConnParameters.PROXYSOCKSPORT = mobjConnSettings.ProxySocksPort
        gstrFtpServer = mobjConnSettings.FtpServer
        gstrFtpUserName = mobjConnSettings.FtpUserName
        gstrFtpPassword = mobjConnSettings.FtpPassword
        gfrmMDIMain.SetLockTerminal()
    End Sub

    ''' <summary>
    ''' Both IP boxes start enabled and no branch disables them. The mode mainly decides whether the
    ''' LAN group, which holds the UDP/Multicast pair, is enabled; only local LAN enables it.
    ''' </summary>
    Private Sub EnableDisable()
        Me.txtReceiveIP1.Enabled = True
        Me.txtServerIP1.Enabled = True
        Me.grpForLocalLAN.Enabled = False

        If Me.optVSAT.Checked = True Then
            Me.txtReceiveIP1.Enabled = True
            Me.txtServerIP1.Enabled = True
        ElseIf Me.optDialUp.Checked = True Then
            Me.txtServerIP1.Enabled = True
        ElseIf Me.optLeasedLine.Checked = True Then
            Me.txtReceiveIP1.Enabled = True
            Me.txtServerIP1.Enabled = True
        ElseIf Me.optLocalLAN.Checked = True Then
            Me.grpForLocalLAN.Enabled = True
            ' In LAN mode one broadcast option must be chosen, so Multicast is checked when
            ' neither is. That raises optMulticast_CheckedChanged, which the cleared guard turns
            ' into a no-op.
            If Me.optMulticast.Checked = False And Me.optUDP.Checked = False Then
                Me.optMulticast.Checked = True
            End If
            If Me.optUDP.Checked = True Then
                Me.txtReceiveIP1.Enabled = True
                Me.txtServerIP1.Enabled = True
            ElseIf Me.optMulticast.Checked = True Then
                Me.txtReceiveIP1.Enabled = True
            End If
        End If
    End Sub

    Private Sub optVSAT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVSAT.CheckedChanged
        ' Acts only on the button that became checked, because unchecking the previous button also
        ' raises CheckedChanged. The guard is cleared around the call so nested events are
        ' ignored, then restored.
        If mblnEnableDisable = True And Me.optVSAT.Checked = True Then
            mblnEnableDisable = False
            EnableDisable()
            Me.optVSAT.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    Private Sub optLeasedLine_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLeasedLine.CheckedChanged
        If mblnEnableDisable = True And Me.optLeasedLine.Checked = True Then
            mblnEnableDisable = False
            EnableDisable()
            Me.optLeasedLine.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    Private Sub optDialUp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDialUp.CheckedChanged
        If mblnEnableDisable = True And Me.optDialUp.Checked = True Then
            mblnEnableDisable = False
            EnableDisable()
            Me.optDialUp.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    Private Sub optLocalLAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLocalLAN.CheckedChanged
        If mblnEnableDisable = True And Me.optLocalLAN.Checked = True Then
            mblnEnableDisable = False
            EnableDisable()
            Me.optLocalLAN.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    Private Sub optUDP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUDP.CheckedChanged
        If mblnEnableDisable = True And Me.optUDP.Checked = True Then
            mblnEnableDisable = False
            EnableDisable()
            Me.optUDP.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    Private Sub optMulticast_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMulticast.CheckedChanged
        If mblnEnableDisable = True And Me.optMulticast.Checked = True Then
            mblnEnableDisable = False
            EnableDisable()
            Me.optMulticast.Focus()
            mblnEnableDisable = True
        End If
    End Sub

    ''' <summary>
    ''' Selects the item whose code matches pstrType. With no match, the current selection stays as
    ''' it is.
    ''' </summary>
    Private Sub SetSocketCompressionType(ByVal pstrType As String)
        For Each lstITem As SocketCompressionItem In cboSocketCompression.Items
            If lstITem.SocketConnectionType = pstrType Then
                cboSocketCompression.SelectedItem = lstITem
                Exit For
            End If
        Next
    End Sub

    Private Sub FillSocketCompressionTypeCombo()
        cboSocketCompression.Items.Clear()
        ' Display uses each item's Text, which is the readable type name. With Sorted on, the list
        ' is ordered by that name, so index positions do not follow the order SocketHelper
        ' returns.
        cboSocketCompression.DisplayMember = "Text"
        cboSocketCompression.Sorted = True
        Dim arrCompressionTypes() As SocketCompressionTypes = SocketHelper.GetCompressionTypes
        ' A Nothing result from GetCompressionTypes leaves the combo empty, and then
        ' SaveToConnSettings falls back to Compression_Normal.
        If arrCompressionTypes Is Nothing = False Then
            For i As Integer = 0 To arrCompressionTypes.Length - 1 Step 1
                cboSocketCompression.Items.Add(New SocketCompressionItem(arrCompressionTypes(i).CompressionType, arrCompressionTypes(i).CompressionTypeName))
            Next
        End If
    End Sub

    ''' <summary>
    ''' List entry pairing a compression code with its display name. Inheriting from ListViewItem
    ''' supplies the Text property used as DisplayMember.
    ''' </summary>
    Private Class SocketCompressionItem
        Inherits System.Windows.Forms.ListViewItem

        Private mstrSocketConnectionType As String
        Private mstrSocketConnectionTypeName As String

        Public Sub New(ByVal pstrSocketConnectionType As String, ByVal pstrSocketConnectionTypeName As String)
            mstrSocketConnectionType = pstrSocketConnectionType
            mstrSocketConnectionTypeName = pstrSocketConnectionTypeName
            ' Text is set to the name so the combo shows it; the code is kept separately for
            ' saving.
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

End Class
