' Shows the details of a certificate in a form. On load, the form calls GetCertificate with a
' servlet path and a version parameter and keeps the result in mobjCertificate. SetValues then
' fills the summary labels and a two-column details list from that certificate. Clicking a row in
' the list shows that field in fuller form in the description box. The click handler reads the
' same field, so it relies on the load step having set it.
Imports System.Security.Cryptography
Imports Infrastructure

Public Class frmCertificateForm : Inherits GUI.cmpForm

    ''' <summary>
    ''' Set once in Form1_Load; SetValues and lstDetails_Click read it.
    ''' </summary>
    Dim mobjCertificate As System.Security.Cryptography.X509Certificates.X509Certificate

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim lstrParams(3), lstrValue(3) As String

        lstrParams(0) = Constants.General.VERSION
        lstrValue(0) = "5.0024"

        ' A Nothing result skips SetValues and goes straight to the message box below.
        mobjCertificate = GetCertificate("/ParametersServlet", lstrParams, lstrValue)


        If (mobjCertificate Is Nothing = False) Then

            ' Whether GetCertificate returns Nothing or SetValues fails, the user sees the same
            ' message.
            If Not SetValues() Then
                CommonDialog.MyMessage.Show("Certificate information was not available", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Else

            End If
        Else
            CommonDialog.MyMessage.Show("Certificate information was not available", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
        End If


    End Sub

    Private Function SetValues() As Boolean

        Try

            ' Splits the subject name into a Hashtable keyed by MyTokenizer.PlaceHolders, so
            ' single parts such as the organization name can be read out.
            Dim objTokens As Hashtable = MyTokenizer.GetTokens(mobjCertificate.GetName)
            lblIssuedTo.Text = objTokens(MyTokenizer.PlaceHolders.OrganizationName)

            Dim objTokensIssuer As Hashtable = MyTokenizer.GetTokens(mobjCertificate.GetIssuerName)
            Dim lstrPublicKey As String = CertificateHelper.GetBytesString(mobjCertificate.GetPublicKey)

            lblIssuedBy.Text = objTokensIssuer(MyTokenizer.PlaceHolders.OrganizationName)

            ' The labels get the short date form; the list rows keep the full date strings.
            lblFromDate.Text = CertificateHelper.GetShortDate(mobjCertificate.GetEffectiveDateString)
            lblToDate.Text = CertificateHelper.GetShortDate(mobjCertificate.GetExpirationDateString)

            ' Each row holds a label in column 0 and a value in column 1. lstDetails_Click matches
            ' on the label text, so a label renamed here must also be renamed in its Case.
            lstDetails.Items.Add(New ListViewItem(New String() {"Certificate Format", mobjCertificate.GetFormat}))
            ' The certificate is wrapped in X509Certificate2 because the base X509Certificate type
            ' has no SignatureAlgorithm property.
            lstDetails.Items.Add(New ListViewItem(New String() {"Signature algorithm", New X509Certificates.X509Certificate2(mobjCertificate).SignatureAlgorithm.FriendlyName}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Issued To", objTokens(MyTokenizer.PlaceHolders.OrganizationName)}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Issuer", objTokensIssuer(MyTokenizer.PlaceHolders.OrganizationName)}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Valid from", mobjCertificate.GetEffectiveDateString}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Valid to", mobjCertificate.GetExpirationDateString}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Public key", mobjCertificate.GetPublicKeyString}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Certificate hash", mobjCertificate.GetCertHashString}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Serial Number", mobjCertificate.GetSerialNumberString}))
            lstDetails.Items.Add(New ListViewItem(New String() {"Raw Data", mobjCertificate.GetRawCertDataString}))

            Return True

        Catch ex As Exception

            Return False
        End Try

    End Function

    Private Sub lstDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstDetails.Click

        txtDescription.Clear()

        ' Both sides are upper-cased, so the match ignores case. For example, the row "Raw Data"
        ' matches the Case "RAW DATA".
        Select Case CType(sender, ListView).SelectedItems(0).Text.ToUpper

            Case "Certificate Format".ToUpper

                ' Format and signature algorithm are copied from the row as they are. Most other
                ' cases rebuild a longer form from the certificate's raw bytes, tokens or dates.
                txtDescription.Text = lstDetails.SelectedItems(0).SubItems(1).Text

            Case "Signature algorithm".ToUpper

                txtDescription.Text = lstDetails.SelectedItems(0).SubItems(1).Text

            Case "Public key".ToUpper

                txtDescription.Text = CertificateHelper.GetBytesString(mobjCertificate.GetPublicKey)

            Case "Serial Number".ToUpper

                txtDescription.Text = CertificateHelper.GetBytesString(mobjCertificate.GetSerialNumber)

            Case "Issuer".ToUpper

                txtDescription.Text = CertificateHelper.GetComapanyDetails(MyTokenizer.GetTokens(mobjCertificate.GetIssuerName.ToString))

            Case "Valid from".ToUpper

                txtDescription.Text = CertificateHelper.GetDate(mobjCertificate.GetEffectiveDateString)

            Case "Valid to".ToUpper

                txtDescription.Text = CertificateHelper.GetDate(mobjCertificate.GetExpirationDateString)

            Case "Issued To".ToUpper

                txtDescription.Text = CertificateHelper.GetComapanyDetails(MyTokenizer.GetTokens(mobjCertificate.GetName.ToString))

            Case "Raw Data".ToUpper

                txtDescription.Text = CertificateHelper.GetBytesString(mobjCertificate.GetRawCertData)

            Case "Certificate hash".ToUpper

                txtDescription.Text = CertificateHelper.GetBytesString(mobjCertificate.GetCertHash)

        End Select

        ' Logs the label of the row that was clicked.
        Logger.WriteLog(CType(sender, ListView).SelectedItems(0).Text)

    End Sub
End Class
