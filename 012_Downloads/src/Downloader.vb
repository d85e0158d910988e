' Stores FTP, HTTP and proxy connection settings and passes them to a frmDeltaDownload form. The
' form is either shown as a modal dialog or driven directly, without display, to fetch masters and
' screens data. SetDownloadParameters should run first, because otherwise every setting except the
' FTP path is Nothing. Both DownloadScripts overloads keep the supplied GetDataForStocks in a
' field and show a message box for exceptions instead of rethrowing them.
Imports CommonDialog
Imports GUI.Constants

Public Class Downloader
    ''' <summary>
    ''' Ftp is set to 0, so Http is 1 and Partial is 2, and the value is passed unchanged to the
    ''' form.
    ''' </summary>
    Public Enum DOWNLOAD_TYPE
        Ftp = 0
        Http
        [Partial]
    End Enum

    Private mobjGetDataForStocks As DataForStocks.GetDataForStocks = Nothing
    Private mblnExitApplication As Boolean
    Private mstrFtpServer As String
    Private mstrFtpUserName As String
    Private mstrFtpPassword As String
    Private mstrFtpPath As String = ""
    Private mstrFtpMastersFileName As String
    Private mstrFtpScreensFileName As String
    Private mstrFtpCommoditiesFileName As String

    Private mstrProxyUser As String
    Private mstrProxyPassword As String

    Private mstrHttpScriptFileLocation As String

    ''' <summary>
    ''' Returns the form's cancel flag after the modal dialog closes. Returns False when an
    ''' exception is caught.
    ''' </summary>
    Public Function DownloadScripts(ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks) As Boolean
        Try
            mobjGetDataForStocks = pobjGetDataForStocks
            Using objOutlookReminders As New frmDeltaDownload(mobjGetDataForStocks)
                objOutlookReminders.SetDownloadParameters(mstrFtpMastersFileName, mstrFtpScreensFileName, mstrFtpServer, _
                    mstrFtpPath, mstrFtpUserName, mstrFtpPassword, mstrHttpScriptFileLocation, mstrProxyPassword, mstrProxyUser)
                objOutlookReminders.ShowDialog()
                ' The flag is read inside the Using block, before the form is disposed. End Using
                ' still runs on this early Return.
                Return objOutlookReminders.mblnIsCancelDwdMastersClicked
            End Using
        Catch ex As Exception
            MyMessage.Show("Error in Download : " & ex.Message, My_Title, My_Title, CustomDialogIcons.Error)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Downloads without showing the dialog, and the two flags choose whether masters, screens or
    ''' both are fetched.
    ''' </summary>
    Public Sub DownloadScripts(ByVal pobjGetDataForStocks As DataForStocks.GetDataForStocks, ByVal pblnMasters As Boolean, ByVal pblnScreens As Boolean, Optional ByVal pintDownloadType As DOWNLOAD_TYPE = DOWNLOAD_TYPE.Ftp)
        Try
            mobjGetDataForStocks = pobjGetDataForStocks
            Dim objDeltaUpdate As New frmDeltaDownload(mobjGetDataForStocks)
            objDeltaUpdate.SetDownloadParameters(mstrFtpMastersFileName, mstrFtpScreensFileName, mstrFtpServer, _
                mstrFtpPath, mstrFtpUserName, mstrFtpPassword, mstrHttpScriptFileLocation, mstrProxyPassword, mstrProxyUser)
            objDeltaUpdate.DownloadScripts(pblnMasters, pblnScreens, pintDownloadType)
        Catch ex As Exception
            MyMessage.Show("Error in Download : " & ex.Message, My_Title, My_Title, CustomDialogIcons.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only copies values into fields, with no checks, so empty strings or Nothing reach the form
    ''' as given.
    ''' </summary>
    Public Sub SetDownloadParameters(ByVal pstrFtpMastersFileName As String, ByVal pstrFtpScreensFileName As String, _
            ByVal pstrFtpServer As String, _
             ByVal pstrFtpPath As String, ByVal pstrFtpUserName As String, ByVal pstrFtpPassword As String, _
            ByVal pstrHttpScriptFileLocation As String, ByVal pstrProxyPassword As String, ByVal pstrProxyUser As String)
        mstrFtpMastersFileName = pstrFtpMastersFileName
        mstrFtpScreensFileName = pstrFtpScreensFileName
        mstrFtpServer = pstrFtpServer
        mstrFtpPath = pstrFtpPath
        mstrFtpUserName = pstrFtpUserName
        mstrFtpPassword = pstrFtpPassword
        mstrHttpScriptFileLocation = pstrHttpScriptFileLocation
        mstrProxyPassword = pstrProxyPassword
        mstrProxyUser = pstrProxyUser
    End Sub
End Class
