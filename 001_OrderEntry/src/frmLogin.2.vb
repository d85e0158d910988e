' Sets up the login form by building its designer controls, fixing its height, and releasing the
' designer component container when the form is disposed.
Imports System.Threading.Thread
Imports System.Net.Sockets
Imports System.Runtime.Serialization.Formatters.Binary
Imports V2Lib
Imports System.Xml.Serialization
Imports SettingData
Imports Utilities
Imports System.ComponentModel
Imports GUI

Partial Public Class frmLogin
    Inherits GUI.cmpForm

    ''' <summary>
    ''' Both arrays have an upper bound of 18, so each holds 19 strings (indices 0 to 18).
    ''' </summary>
    Dim mstrParameterValues(18), mstrParameterNames(18) As String
    ''' <summary>
    ''' A new settings form instance is created along with each login form.
    ''' </summary>
    Public objFrmMulticast As New frmMulticastSettings

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Height = 360
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit dispose, while the base cleanup always runs.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
