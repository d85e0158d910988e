''' <summary>
''' Exposes five shared, read-only feature flags covering synchronizing, FTP, HTTP, partial
''' downloads and download updates. Each getter returns True unconditionally, so every caller that
''' checks one of them sees the feature as enabled.
''' </summary>
Public Class DownloadCheck
    Public Shared ReadOnly Property CanSynchronize() As Boolean
        Get
            Return True
        End Get
    End Property
    Public Shared ReadOnly Property ShowFtpDownload() As Boolean
        Get
            Return True
        End Get
    End Property
    Public Shared ReadOnly Property ShowHttpDownload() As Boolean
        Get
            Return True
        End Get
    End Property
    Public Shared ReadOnly Property ShowPartialDownload() As Boolean
        Get
            Return True
        End Get
    End Property
    Public Shared ReadOnly Property ShowDownloadUpdates() As Boolean
        Get
            Return True
        End Get
    End Property
End Class
