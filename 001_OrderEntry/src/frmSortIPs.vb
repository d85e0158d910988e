' Takes a comma-separated string of server IPs and shows them one per entry in a list. The user
' reorders them with up and down buttons, and Save joins the new order back into a comma-separated
' string read through SelectedIp. Each button swaps the selected item with its neighbour and moves
' the selection. That fires the selection handler, which hides Up on the first item and Down on
' the last.
#Region "Imports"
Imports System.Text
#End Region

Public Class frmSortIPs

#Region " Constructors "
    ''' <summary>
    ''' Kept private so callers must pass the IP list.
    ''' </summary>
    Private Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal pstrListOfServerIps As String)
        MyBase.New()
        InitializeComponent()
        Dim listOfServerIps() As String
        Dim sSep As Char() = {","c}
        ' Only the whole string is trimmed: " a, b " becomes "a" and " b", keeping spaces next to
        ' commas.
        listOfServerIps = pstrListOfServerIps.Trim.Split(sSep)
        Me.lbxIPs.Items.AddRange(listOfServerIps)
    End Sub
#End Region

#Region " Variables "
    ''' <summary>
    ''' Holds the first IP after Load and the whole comma-joined list after Save.
    ''' </summary>
    Private mstrSelectedIPs As String
#End Region

#Region " Properties "
    Public ReadOnly Property SelectedIp() As String
        Get
            Return mstrSelectedIPs
        End Get
    End Property
#End Region

#Region " Form Event Handlers "
    Private Sub frmSortIPs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.lbxIPs.Items.Count >= 2 Then
            Me.btnUp.Visible = True
            Me.btnDown.Visible = True
        End If
        If Me.lbxIPs.Items.Count > 0 Then
            Me.lbxIPs.SelectedIndex = 0
            ' Until Save is clicked, SelectedIp returns only this first entry, so after Cancel it
            ' still holds the original first IP.
            mstrSelectedIPs = CStr(Me.lbxIPs.SelectedItem)
        End If
    End Sub

#End Region


#Region " Button Event Handlers "
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If Me.lbxIPs.Items.Count > 0 Then

            Dim newSelectedIndex As Integer = Me.lbxIPs.SelectedIndex - 1

            ' The moving item is copied first because the next line overwrites its slot.
            Dim movingIP As String = Convert.ToString(Me.lbxIPs.SelectedItem)

            Me.lbxIPs.Items.Item(Me.lbxIPs.SelectedIndex) = Me.lbxIPs.Items.Item(Me.lbxIPs.SelectedIndex - 1)
            Me.lbxIPs.Items.Item(Me.lbxIPs.SelectedIndex - 1) = movingIP
            ' Setting SelectedIndex raises SelectedIndexChanged, which refreshes which buttons are
            ' visible.
            Me.lbxIPs.SelectedIndex = newSelectedIndex

        End If
    End Sub
    Private Sub lbxIPs_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbxIPs.SelectedIndexChanged
        Me.btnUp.Visible = True
        Me.btnDown.Visible = True

        ' With a single item, index 0 is both first and last, so both buttons end up hidden.
        If Me.lbxIPs.SelectedIndex = Me.lbxIPs.Items.Count - 1 Then
            Me.btnDown.Visible = False
        End If
        If Me.lbxIPs.SelectedIndex = 0 Then
            Me.btnUp.Visible = False

        End If


    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If Me.lbxIPs.SelectedIndex < Me.lbxIPs.Items.Count Then
            Dim newSelectedIndex As Integer = Me.lbxIPs.SelectedIndex + 1

            Dim movingIP As String = Convert.ToString(Me.lbxIPs.SelectedItem)

            Me.lbxIPs.Items.Item(Me.lbxIPs.SelectedIndex) = Me.lbxIPs.Items.Item(Me.lbxIPs.SelectedIndex + 1)
            Me.lbxIPs.Items.Item(Me.lbxIPs.SelectedIndex + 1) = movingIP
            Me.lbxIPs.SelectedIndex = newSelectedIndex
        End If
    End Sub

    Private Sub btnsaveIp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim listOfIps As New StringBuilder

        For ipindex As Integer = 0 To Me.lbxIPs.Items.Count - 1
            ' A comma goes before every item except the first, so "a","b","c" gives "a,b,c". It is
            ' the same separator the constructor splits on.
            If ipindex > 0 Then listOfIps.Append(",")

            listOfIps.Append(Convert.ToString(Me.lbxIPs.Items(ipindex)))
        Next

        mstrSelectedIPs = listOfIps.ToString

        ' Setting DialogResult closes a form shown modally, so no Close call is needed here.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

End Class
