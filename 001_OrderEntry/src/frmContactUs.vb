' Shows contact details on a form by reading seven string entries from the application's
' appSettings into Label1 through Label7 when the form loads.
Option Explicit On

Imports GUI
Imports Infrastructure

Public Class frmContactUs
    Inherits cmpForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmContactUs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' AppSettingsReader throws when a key is missing, so one absent entry stops the
            ' remaining labels from being filled; those labels keep whatever text they had, and
            ' the error is only logged.
            Dim objAppSettingsReader As New System.Configuration.AppSettingsReader()
            Label1.Text = CStr(objAppSettingsReader.GetValue("ContactUsName", GetType(System.String)))
            Label2.Text = CStr(objAppSettingsReader.GetValue("ContactUsAddLine1", GetType(System.String)))
            Label3.Text = CStr(objAppSettingsReader.GetValue("ContactUsAddLine2", GetType(System.String)))
            Label4.Text = CStr(objAppSettingsReader.GetValue("ContactUsAddLine3", GetType(System.String)))
            Label5.Text = CStr(objAppSettingsReader.GetValue("ContactUsTelephone", GetType(System.String)))
            Label6.Text = CStr(objAppSettingsReader.GetValue("ContactUsFax", GetType(System.String)))
            Label7.Text = CStr(objAppSettingsReader.GetValue("ContactUsEmail", GetType(System.String)))
        Catch ex As Exception
            Logger.WriteLog("Error in frmContactUs_Load : " & ex.Message)
        End Try
        ' Under Mono a label no higher than its font draws none of its text.
        Label1.MinimumSize = New Size(0, Label1.Font.Height + 1)

    End Sub
End Class
