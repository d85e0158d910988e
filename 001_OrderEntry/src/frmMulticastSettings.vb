' A Windows Forms dialog for viewing and editing multicast feed and client-listen settings, which
' are kept as key/value elements in the appSettings section of DirectController.exe.config in the
' application's startup folder. On load, the four interface combo boxes are filled with this
' machine's IPv4 addresses before the config keys are read into checkboxes, text boxes and combo
' selections. Each feed checkbox enables or disables its settings group. On Update, the checked
' feeds and the client listen address and port are validated in a fixed order, and the matching
' keys are rewritten and the file saved only if every check passes. Failures are written through
' Logger, and the controls are the only state shared between the read and write paths.
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Xml
Imports System.Configuration
Imports Infrastructure

Public Class frmMulticastSettings

    ''' <summary>
    ''' Pins the dialog to the screen's top-left corner, then fills every control from the config
    ''' file.
    ''' </summary>
    Private Sub frmMulticastSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Location = New System.Drawing.Point(0, 0)
        Call ReadMulticastSetting()
    End Sub

    ''' <summary>
    ''' LoadInterfaceIP must run first, because the combo selections set near the end can only pick
    ''' items that already exist in the lists.
    ''' </summary>
    Private Sub ReadMulticastSetting()

        Try
            LoadInterfaceIP()

            Dim strEQMulticastIP As String = ""
            Dim strDerMulticastIP As String = ""
            Dim strCurrMulticastIP As String = ""
            Dim strCommMulticastIP As String = ""

            Dim strListenIP As String = ""
            Dim strEQInterfaceIP As String = ""
            Dim strDerInterfaceIP As String = ""
            Dim strCurrInterfaceIP As String = ""
            Dim strCommInterfaceIP As String = ""

            Dim strConfigFilePath As String

            Dim intEQPort, intDerPort, intCurrPort, intCommPort, intListenPort As Integer

            Dim bolEQ, bolDerivative, bolCurrency, bolCommodity As Boolean

            strConfigFilePath = Application.StartupPath + "/DirectController.exe.config"

            Dim configXmlDoc As ConfigXmlDocument = New ConfigXmlDocument
            ' The config is read as plain XML rather than through ConfigurationManager. A missing
            ' file, or a missing appSettings node, throws before any control is filled, and the
            ' Catch leaves every control at its prior state.
            configXmlDoc.Load(Application.StartupPath + "\DirectController.exe.config")


            Dim nodeList As XmlNodeList = configXmlDoc.SelectSingleNode("configuration/appSettings").ChildNodes
            For Each node As XmlNode In nodeList
                ' Comments and whitespace inside appSettings are skipped. Every element that
                ' remains must carry both a key attribute and a value attribute, or the lookup
                ' throws and ends the whole read.
                If node.NodeType <> XmlNodeType.Element Then Continue For

                ' Keys are trimmed and upper-cased before comparison, so " bseeqmulticastip "
                ' still matches. If a key appears twice, the later element overwrites the earlier
                ' value.
                If node.Attributes().Item("key").Value.Trim().ToUpper() = ("BSEEQMultiCastIP").ToUpper() Then
                    strEQMulticastIP = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITRODerivativeMultiCastIP").ToUpper Then
                    strDerMulticastIP = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITROCurrencyMultiCastIP").ToUpper Then
                    strCurrMulticastIP = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITROCommodityMultiCastIP").ToUpper Then
                    strCommMulticastIP = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("BSEEQMultiCastPort").ToUpper Then
                    ' The value string is converted to Integer implicitly. A non-numeric value
                    ' such as "abc" throws InvalidCastException, which skips the remaining keys
                    ' and all of the control filling after the loop.
                    intEQPort = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITRODerivativeMultiCastPort").ToUpper Then
                    intDerPort = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITROCurrencyMultiCastPort").ToUpper Then
                    intCurrPort = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITROCommodityMultiCastPort").ToUpper Then
                    intCommPort = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ClientListenIP").ToUpper Then
                    strListenIP = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ClientListenPort").ToUpper Then
                    intListenPort = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("IsBSEEQ").ToUpper Then
                    ' The string is converted to Boolean implicitly, so "True", "false", "1" and
                    ' "0" are accepted. Any other text throws, and the error goes to the Catch.
                    bolEQ = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("IsZALVITRODerivative").ToUpper Then
                    bolDerivative = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("IsZALVITROCurrency").ToUpper Then
                    bolCurrency = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("IsZALVITROCommodity").ToUpper Then
                    bolCommodity = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("BSEEQMultiCastInterfaceIP").ToUpper() Then
                    strEQInterfaceIP = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITRODerivativeMultiCastInterfaceIP").ToUpper() Then
                    strDerInterfaceIP = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITROCurrencyMultiCastInterfaceIP").ToUpper() Then
                    strCurrInterfaceIP = node.Attributes().Item("value").Value

                ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITROCommodityMultiCastInterfaceIP").ToUpper() Then
                    strCommInterfaceIP = node.Attributes().Item("value").Value

                End If
            Next


            ' A flag whose key is absent stays False, so that feed comes up unchecked.
            If bolEQ = True Then
                ckbEQMulticast.Checked = True
            Else
                ckbEQMulticast.Checked = False
            End If

            If bolDerivative = True Then
                ckbDerivativeMulticast.Checked = True
            Else
                ckbDerivativeMulticast.Checked = False
            End If

            If bolCurrency = True Then
                ckbCurrencyMulticast.Checked = True
            Else
                ckbCurrencyMulticast.Checked = False
            End If

            If bolCommodity = True Then
                ckbCommodityMulticast.Checked = True
            Else
                ckbCommodityMulticast.Checked = False
            End If

            ' This call is needed explicitly. Assigning Checked its current value raises no
            ' CheckedChanged event, so without it a group could keep an Enabled state that
            ' disagrees with its checkbox.
            DisablePanel()

            txtEQMulticastIP.Text = strEQMulticastIP
            txtDerMulticastIP.Text = strDerMulticastIP
            txtCurrMulticastIP.Text = strCurrMulticastIP
            txtCommMulticastIP.Text = strCommMulticastIP

            ' A port whose key is absent stays 0 and is shown as "0".
            txtEQMulticastPort.Text = intEQPort
            txtDerMulticastPort.Text = intDerPort
            txtCurrMulticastPort.Text = intCurrPort
            txtCommMulticastPort.Text = intCommPort

            ' The saved address is matched by value against the IPv4 items that LoadInterfaceIP
            ' added. An empty or unknown address selects nothing new.
            cboEQInterfaceIP.SelectedItem = strEQInterfaceIP.ToString()
            cboDerInterfaceIP.SelectedItem = strDerInterfaceIP.ToString()
            cboCurrInterfaceIP.SelectedItem = strCurrInterfaceIP.ToString()
            cboCommInterfaceIP.SelectedItem = strCommInterfaceIP.ToString()


            txtClientListenIP.Text = strListenIP
            txtClientListenPort.Text = intListenPort


        Catch ex As Exception
            ' Read failures are only logged. The dialog stays open with whatever controls were
            ' filled before the failure.
            Logger.WriteLog("Error In read Multicastsetting :" + ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Resolves the host's own name through DNS and offers each IPv4 result in all four interface
    ''' combo boxes. If the lookup throws, the lists are not cleared and the error is only logged.
    ''' </summary>
    Private Sub LoadInterfaceIP()
        Try
            Dim host As IPHostEntry = Dns.GetHostEntry(Dns.GetHostName())
            cboEQInterfaceIP.Items.Clear()
            cboDerInterfaceIP.Items.Clear()
            cboCurrInterfaceIP.Items.Clear()
            cboCommInterfaceIP.Items.Clear()
            For Each ip As IPAddress In host.AddressList
                ' Only InterNetwork (IPv4) addresses are added. This matches IsValidIPAddress,
                ' which accepts only the dotted four-part form.
                If ip.AddressFamily = Sockets.AddressFamily.InterNetwork Then
                    cboEQInterfaceIP.Items.Add(ip.ToString())
                    cboDerInterfaceIP.Items.Add(ip.ToString())
                    cboCurrInterfaceIP.Items.Add(ip.ToString())
                    cboCommInterfaceIP.Items.Add(ip.ToString())
                End If
            Next

            If cboEQInterfaceIP.Items.Count > 0 Then
                cboEQInterfaceIP.SelectedIndex = 0
            Else
                cboEQInterfaceIP.Items.Add("0.0.0.0")
                cboEQInterfaceIP.SelectedIndex = 0
            End If

            If cboDerInterfaceIP.Items.Count > 0 Then
                cboDerInterfaceIP.SelectedIndex = 0
            Else
                cboDerInterfaceIP.Items.Add("0.0.0.0")
                cboDerInterfaceIP.SelectedIndex = 0
            End If

            If cboCurrInterfaceIP.Items.Count > 0 Then
                cboCurrInterfaceIP.SelectedIndex = 0
            Else
                cboCurrInterfaceIP.Items.Add("0.0.0.0")
                cboCurrInterfaceIP.SelectedIndex = 0
            End If
            If cboCommInterfaceIP.Items.Count > 0 Then
                cboCommInterfaceIP.SelectedIndex = 0
            Else
                cboCommInterfaceIP.Items.Add("0.0.0.0")
                cboCommInterfaceIP.SelectedIndex = 0
            End If
        Catch ex As Exception
            Logger.WriteLog("Error while loading LoadInterfaceIP : " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Validates the form, writes every known key back into the config file, saves it, and closes
    ''' the dialog. Nothing is written if any check fails.
    ''' </summary>
    Private Sub WriteMulticastSetting()

        Try
            Dim ErrMsg As String = ""
            Dim strEQMulticastIP As String = ""
            Dim strDerMulticastIP As String = ""
            Dim strCurrMulticastIP As String = ""
            Dim strCommMulticastIP As String = ""
            Dim strListenIP As String = ""
            Dim intListenPort As Integer
            Dim intEQPort, intDerPort, intCurrPort, intCommPort As Integer

            Dim strEQInterfaceIP As String = ""
            Dim strDerInterfaceIP As String = ""
            Dim strCurrInterfaceIP As String = ""
            Dim strCommInterfaceIP As String = ""

            Dim bolEQ As Boolean = ckbEQMulticast.Checked
            Dim bolCommodity As Boolean = ckbCommodityMulticast.Checked
            Dim bolCurrency As Boolean = ckbCurrencyMulticast.Checked
            Dim bolDerivative As Boolean = ckbDerivativeMulticast.Checked

            ' The checks form one ElseIf chain, so only the first failure is reported. For
            ' example, an equity feed with a bad address and a bad listen port shows only the
            ' equity address message. Feeds that are unchecked are not validated.
            If ckbEQMulticast.Checked = True AndAlso IsValidIPAddress(txtEQMulticastIP.Text) = False Then
                ErrMsg = "Enter valid Equity MulticastAddress!"
            ElseIf ckbDerivativeMulticast.Checked = True AndAlso IsValidIPAddress(txtDerMulticastIP.Text) = False Then
                ErrMsg = "Enter valid Derivative MulticastAddress!"
            ElseIf ckbCurrencyMulticast.Checked = True AndAlso IsValidIPAddress(txtCurrMulticastIP.Text) = False Then
                ErrMsg = "Enter valid Currency MulticastAddress!"
            ElseIf ckbCommodityMulticast.Checked = True AndAlso IsValidIPAddress(txtCommMulticastIP.Text) = False Then
                ErrMsg = "Enter valid Commodity MulticastAddress!"
            ElseIf ckbEQMulticast.Checked = True AndAlso IsValidPort(txtEQMulticastPort.Text) = False Then
                ErrMsg = "Enter valid Equity MulticastPort!"
            ElseIf ckbDerivativeMulticast.Checked = True AndAlso IsValidPort(txtDerMulticastPort.Text) = False Then
                ErrMsg = "Enter valid Derivative MulticastPort!"
            ElseIf ckbCurrencyMulticast.Checked = True AndAlso IsValidPort(txtCurrMulticastPort.Text) = False Then
                ErrMsg = "Enter valid Currency MulticastPort!"
            ElseIf ckbCommodityMulticast.Checked = True AndAlso IsValidPort(txtCommMulticastPort.Text) = False Then
                ErrMsg = "Enter valid Commodity MulticastPort!"
            ElseIf ckbEQMulticast.Checked AndAlso cboEQInterfaceIP.SelectedItem IsNot Nothing AndAlso Not IsValidIPAddress(cboEQInterfaceIP.SelectedItem.ToString()) Then
                ErrMsg = "Enter valid Equity InterfaceAddress!"
            ElseIf ckbDerivativeMulticast.Checked AndAlso cboDerInterfaceIP.SelectedItem IsNot Nothing AndAlso Not IsValidIPAddress(cboDerInterfaceIP.SelectedItem.ToString()) Then
                ErrMsg = "Enter valid Derivative InterfaceAddress!"
            ElseIf ckbCurrencyMulticast.Checked AndAlso cboCurrInterfaceIP.SelectedItem IsNot Nothing AndAlso Not IsValidIPAddress(cboCurrInterfaceIP.SelectedItem.ToString()) Then
                ErrMsg = "Enter valid Currency InterfaceAddress!"
            ElseIf ckbCommodityMulticast.Checked AndAlso cboCommInterfaceIP.SelectedItem IsNot Nothing AndAlso Not IsValidIPAddress(cboCommInterfaceIP.SelectedItem.ToString()) Then
                ErrMsg = "Enter valid Commodity InterfaceAddress!"
            ElseIf IsValidIPAddress(txtClientListenIP.Text) = False Then
                ErrMsg = "Enter valid Client Listen Address!"
            ElseIf IsValidPort(txtClientListenPort.Text) = False Then
                ErrMsg = "Enter valid Client ListenPort!"
            End If

            If ErrMsg = "" Then

                ' Values are collected from every group, including disabled ones, so an unchecked
                ' feed's text is still written to the file.
                strEQMulticastIP = txtEQMulticastIP.Text
                strDerMulticastIP = txtDerMulticastIP.Text
                strCurrMulticastIP = txtCurrMulticastIP.Text
                strCommMulticastIP = txtCommMulticastIP.Text

                ' These are implicit String-to-Integer conversions. A port in an unchecked group
                ' was never validated, so text like "abc" there throws here and the error goes to
                ' the Catch before anything is saved.
                intEQPort = txtEQMulticastPort.Text
                intDerPort = txtDerMulticastPort.Text
                intCurrPort = txtCurrMulticastPort.Text
                intCommPort = txtCommMulticastPort.Text

                strEQInterfaceIP = cboEQInterfaceIP.SelectedItem
                strDerInterfaceIP = cboDerInterfaceIP.SelectedItem
                strCurrInterfaceIP = cboCurrInterfaceIP.SelectedItem
                strCommInterfaceIP = cboCommInterfaceIP.SelectedItem

                strListenIP = txtClientListenIP.Text
                intListenPort = txtClientListenPort.Text


                Dim strConfigFilePath As String

                strConfigFilePath = Application.StartupPath + "/DirectController.exe.config"

                Dim configXmlDoc As ConfigXmlDocument = New ConfigXmlDocument
                configXmlDoc.Load(Application.StartupPath + "\DirectController.exe.config")

                ' Only keys already present in appSettings are updated. No new elements are added
                ' for missing keys.
                Dim nodeList As XmlNodeList = configXmlDoc.SelectSingleNode("configuration/appSettings").ChildNodes
                For Each node As XmlNode In nodeList
                    If node.NodeType <> XmlNodeType.Element Then Continue For

                    If node.Attributes().Item("key").Value.Trim().ToUpper() = ("BSEEQMultiCastIP").ToUpper Then
                        node.Attributes().Item("value").Value = strEQMulticastIP

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITRODerivativeMultiCastIP").ToUpper Then
                        node.Attributes().Item("value").Value = strDerMulticastIP

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITROCurrencyMultiCastIP").ToUpper Then
                        node.Attributes().Item("value").Value = strCurrMulticastIP

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITROCommodityMultiCastIP").ToUpper Then
                        node.Attributes().Item("value").Value = strCommMulticastIP

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("BSEEQMultiCastPort").ToUpper Then
                        ' The Integer is written back as text, for example 5000 becomes "5000".
                        node.Attributes().Item("value").Value = intEQPort

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITRODerivativeMultiCastPort").ToUpper Then
                        node.Attributes().Item("value").Value = intDerPort

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITROCurrencyMultiCastPort").ToUpper Then
                        node.Attributes().Item("value").Value = intCurrPort

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITROCommodityMultiCastPort").ToUpper Then
                        node.Attributes().Item("value").Value = intCommPort

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ClientListenIP").ToUpper Then
                        node.Attributes().Item("value").Value = strListenIP

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ClientListenPort").ToUpper Then
                        node.Attributes().Item("value").Value = intListenPort
                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("IsBSEEQ").ToUpper Then
                        ' A Boolean is stored as "True" or "False", which the read path converts
                        ' back without error.
                        node.Attributes().Item("value").Value = bolEQ

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("IsZALVITRODerivative").ToUpper Then
                        node.Attributes().Item("value").Value = bolDerivative

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("IsZALVITROCurrency").ToUpper Then
                        node.Attributes().Item("value").Value = bolCurrency

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("IsZALVITROCommodity").ToUpper Then
                        node.Attributes().Item("value").Value = bolCommodity

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("BSEEQMultiCastInterfaceIP").ToUpper() Then
                        node.Attributes().Item("value").Value = strEQInterfaceIP

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITRODerivativeMultiCastInterfaceIP").ToUpper() Then
                        node.Attributes().Item("value").Value = strDerInterfaceIP

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITROCurrencyMultiCastInterfaceIP").ToUpper() Then
                        node.Attributes().Item("value").Value = strCurrInterfaceIP

                    ElseIf node.Attributes().Item("key").Value.Trim().ToUpper() = ("ZALVITROCommodityMultiCastInterfaceIP").ToUpper() Then
                        node.Attributes().Item("value").Value = strCommInterfaceIP

                    End If
                Next

                ' The file is overwritten in place. The dialog closes only after this save
                ' succeeds.
                configXmlDoc.Save(Application.StartupPath + "\DirectController.exe.config")
                MessageBox.Show("Setting save successfully")
                Me.Close()
            Else
                MessageBox.Show(ErrMsg)
            End If

        Catch ex As Exception
            ' Any failure, such as a bad port conversion or a file that cannot be written, is both
            ' logged and shown. The dialog stays open so the user can correct the input.
            Logger.WriteLog("Error In read Multicastsetting :" + ex.Message)
            MessageBox.Show("Error In read Multicastsetting :" + ex.Message)
        End Try


    End Sub

    ''' <summary>
    ''' The Update button runs the whole validate-and-save path.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Call WriteMulticastSetting()
    End Sub

    ''' <summary>
    ''' Closes the dialog without writing anything, so unsaved edits are discarded.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Accepts integers from 0 to 65535 inclusive, with surrounding whitespace allowed by TryParse.
    ''' For example, "80" passes, while "65536" and "8o" fail.
    ''' </summary>
    Private Function IsValidPort(ByVal strPort As String) As Boolean
        Dim intPort As Integer
        Return Integer.TryParse(strPort, intPort) AndAlso intPort >= 0 AndAlso intPort <= 65535
    End Function


    Public Function IsValidIPAddress(strIPAddress As String) As Boolean
        On Error GoTo err1
        Dim arrParts, i, intDots
        arrParts = Split(strIPAddress, ".", , vbTextCompare)
        If IsArray(arrParts) Then
            For i = LBound(arrParts) To UBound(arrParts)
                ' The counter is untyped and starts empty. It counts parts, not dots: four parts
                ' means three dots.
                intDots = intDots + 1
                arrParts(i) = CByte(arrParts(i))
            Next
            ' Reached only when every part converted successfully, so the result depends only on
            ' the part count.
            IsValidIPAddress = (intDots = 4)
        End If
        Exit Function
err1:
    End Function

    ''' <summary>
    ''' Handles CheckedChanged for all four feed checkboxes. Each run recomputes every group's
    ''' Enabled state from its own checkbox, so the result does not depend on which box changed.
    ''' Disabling a group only blocks editing; its values are still saved.
    ''' </summary>
    Private Sub DisablePanel() Handles ckbEQMulticast.CheckedChanged, ckbDerivativeMulticast.CheckedChanged, ckbCommodityMulticast.CheckedChanged, ckbCurrencyMulticast.CheckedChanged

        If ckbEQMulticast.Checked = True Then
            grpEQSettings.Enabled = True
        Else
            grpEQSettings.Enabled = False
        End If

        If ckbDerivativeMulticast.Checked = True Then
            grpDerMutlicastSettings.Enabled = True
        Else
            grpDerMutlicastSettings.Enabled = False
        End If

        If ckbCurrencyMulticast.Checked = True Then
            grpCurrMulticastSettings.Enabled = True
        Else
            grpCurrMulticastSettings.Enabled = False
        End If

        If ckbCommodityMulticast.Checked = True Then
            grpCommMulticastSettings.Enabled = True
        Else
            grpCommMulticastSettings.Enabled = False
        End If
    End Sub
End Class
