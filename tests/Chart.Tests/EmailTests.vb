Imports System.IO
Imports Chart
Imports Xunit

''' <summary>
''' Mailing a chart: the e-mail window hands its addresses and text to the open chart, which mails
''' its picture through Outlook (here the stand-in, which writes the mail into Outbox).
''' </summary>
Public Class EmailTests

    <Fact>
    Public Sub SendInTheEmailWindow_MailsTheChartPictureToTheAddresses()
        Dim strOutbox As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Outbox")
        If Directory.Exists(strOutbox) Then Directory.Delete(strOutbox, True)
        Using frmView As New frmChart
            frmView.setTitle = "ACC"
            frmView.Show()
            frmView.RefreshChart()
            frmView.toolBarFucntion("EMAIL")
            Dim frmMail As frmEmail = Application.OpenForms.OfType(Of frmEmail)().Single()
            frmMail.txtToEmail.Text = "a@example.com;b@example.com"
            frmMail.txtBody.Text = "Today's chart"
            ' The confirmation after sending is modal: a timer of this thread closes it.
            Using tmrAnswer As New Timer With {.Interval = 100}
                AddHandler tmrAnswer.Tick, Sub()
                                               For Each frmOpen As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                                   If frmOpen.Modal Then frmOpen.Close()
                                               Next
                                           End Sub
                tmrAnswer.Start()
                frmMail.btnSend.PerformClick()
            End Using
            frmView.Close()

            Dim strMail As String = File.ReadAllText(Directory.GetFiles(strOutbox, "*.eml").Single())
            Assert.Contains("To: a@example.com, b@example.com", strMail)
            Assert.Contains("Subject: ACC", strMail)
            Assert.Contains("Today's chart", strMail)
            Assert.Contains("filename=ACC.bmp", strMail)
            ' The picture was written beside the program for the mail only.
            Assert.False(File.Exists(Path.Combine(Application.StartupPath, "ACC.bmp")))
        End Using
    End Sub

End Class
