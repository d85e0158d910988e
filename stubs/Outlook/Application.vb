' Stand-in for Microsoft Outlook's automation object "Outlook.Application", which the chart program
' creates with CreateObject to mail a chart picture. There is no Outlook and no mail server here:
' Send hands the mail to System.Net.Mail, which writes it as an .eml file into the folder named by
' the OutlookOutbox setting of the calling program (default: Outbox beside the program).
' Under Mono, CreateObject finds this class by its ProgId in the program's folder.
Imports System.Configuration
Imports System.IO
Imports System.Net.Mail
Imports System.Runtime.InteropServices

Namespace Outlook

    <ProgId("Outlook.Application")>
    Public Class Application
        ''' <summary>Only mail items (type 0) are made.</summary>
        Public Function CreateItem(ByVal itemType As Integer) As MailItem
            If itemType <> 0 Then Throw New ArgumentException("Only mail items (0) can be created.")
            Return New MailItem()
        End Function
    End Class

    Public Class MailItem
        Public Property [To] As String
        Public Property Subject As String
        Public Property Body As String
        Public ReadOnly Property Attachments As New Attachments

        ''' <summary>
        ''' Writes the mail to the outbox folder. Recipients are separated by semicolons, as in
        ''' Outlook. Attached files are read now, so the caller may delete them afterwards.
        ''' </summary>
        Public Sub Send()
            Dim folder As String = ConfigurationManager.AppSettings("OutlookOutbox")
            If String.IsNullOrEmpty(folder) Then folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Outbox")
            Directory.CreateDirectory(folder)
            Using message As New MailMessage()
                message.From = New MailAddress(Environment.UserName & "@" & Environment.MachineName)
                For Each address As String In Me.To.Split(";"c)
                    If address.Trim() <> "" Then message.To.Add(address.Trim())
                Next
                message.Subject = Subject
                message.Body = Body
                For Each file As String In Attachments.Files
                    message.Attachments.Add(New Attachment(New MemoryStream(System.IO.File.ReadAllBytes(file)), Path.GetFileName(file)))
                Next
                Using client As New SmtpClient()
                    client.DeliveryMethod = SmtpDeliveryMethod.SpecifiedPickupDirectory
                    client.PickupDirectoryLocation = folder
                    client.Send(message)
                End Using
            End Using
        End Sub
    End Class

    Public Class Attachments
        Friend ReadOnly Files As New List(Of String)

        Public Sub Add(ByVal source As String)
            If Not File.Exists(source) Then Throw New FileNotFoundException("Attachment not found.", source)
            Files.Add(source)
        End Sub
    End Class

End Namespace
