''' <summary>
''' The expiry date picker of the contract selectors and search screens: a drop-down of the expiry
''' dates (display form) of a contract. A designer may hand it its own combo box through Controls.Add;
''' that box then takes the place of the built-in one.
''' </summary>
Public Class ExpiryDateControl
    Inherits UserControl

    ''' <summary>
    ''' Raised for every selection change of the current box, including those Fill causes when it
    ''' clears the items or selects the first date.
    ''' </summary>
    Public Event ExpiryDateValueChanged As EventHandler

    ''' <summary>
    ''' Set only in OnControlAdded. Because it is WithEvents, the handler at the end follows
    ''' whichever box is current.
    ''' </summary>
    Private WithEvents mobjCombo As ComboBox
    Private mstrExpiryDates() As String
    Private mblnSelectFirstExpiryDate As Boolean
    Private mblnIsBlankExpiryAllow As Boolean
    Private mdtmCurrentDate As Date
    Private mstrFormat As String

    Public Sub New()
        Dim lobjCombo As New ComboBox
        lobjCombo.DropDownStyle = ComboBoxStyle.DropDownList
        lobjCombo.Dock = DockStyle.Fill
        ' Adding the box runs OnControlAdded, which makes this box mobjCombo, since the field is
        ' still Nothing at that point.
        Controls.Add(lobjCombo)
    End Sub

    Protected Overrides Sub OnControlAdded(ByVal e As ControlEventArgs)
        MyBase.OnControlAdded(e)
        ' A later combo box replaces the current one. The old box is removed, and the new one is
        ' refilled from the stored dates and the blank setting.
        If TypeOf e.Control Is ComboBox AndAlso e.Control IsNot mobjCombo Then
            If mobjCombo IsNot Nothing Then Controls.Remove(mobjCombo)
            mobjCombo = DirectCast(e.Control, ComboBox)
            Fill()
        End If
    End Sub

    ''' <summary>The dates listed; Nothing empties the list.</summary>
    Public Property ExpiryDates() As String()
        Get
            Return mstrExpiryDates
        End Get
        Set(ByVal value As String())
            mstrExpiryDates = value
            Fill()
        End Set
    End Property

    ''' <summary>The selected date; a date not in the list, or "", clears the selection.</summary>
    Public Property ExpiryDate() As String
        Get
            If mobjCombo Is Nothing Then Return ""
            Return mobjCombo.Text
        End Get
        Set(ByVal value As String)
            If mobjCombo Is Nothing Then Exit Property
            Dim lintIndex As Integer = mobjCombo.FindStringExact(If(value, ""))
            ' A text the list lacks gives index -1 in both branches, so the selection is cleared.
            If lintIndex < 0 AndAlso String.IsNullOrEmpty(value) Then
                mobjCombo.SelectedIndex = -1
            Else
                mobjCombo.SelectedIndex = lintIndex
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text maps to the selection, so setting it cannot put a date that is outside the list into
    ''' the box.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return ExpiryDate
        End Get
        Set(ByVal value As String)
            ExpiryDate = value
        End Set
    End Property

    ''' <summary>Whether a new list selects its first date.</summary>
    Public Property SelectFirstExpiryDate() As Boolean
        Get
            Return mblnSelectFirstExpiryDate
        End Get
        Set(ByVal value As Boolean)
            ' Stored only; it takes effect at the next Fill.
            mblnSelectFirstExpiryDate = value
        End Set
    End Property

    ''' <summary>Whether the list starts with a blank entry (no expiry).</summary>
    Public Property IsBlankExpiryAllow() As Boolean
        Get
            Return mblnIsBlankExpiryAllow
        End Get
        Set(ByVal value As Boolean)
            mblnIsBlankExpiryAllow = value
            ' Refilling adds or drops the blank entry at once, and the clear inside Fill also
            ' drops the current selection.
            Fill()
        End Set
    End Property

    Public Property CurrentDate() As Date
        Get
            Return mdtmCurrentDate
        End Get
        Set(ByVal value As Date)
            mdtmCurrentDate = value
        End Set
    End Property

    Public Property Format() As String
        Get
            Return mstrFormat
        End Get
        Set(ByVal value As String)
            mstrFormat = value
        End Set
    End Property

    Public Sub ClearExpiry()
        mstrExpiryDates = Nothing
        Fill()
    End Sub

    ''' <summary>
    ''' Appends to both the array and the box without calling Fill, so neither the blank rule nor
    ''' SelectFirstExpiryDate applies to the new item.
    ''' </summary>
    Public Sub AddItem(ByVal pstrExpiryDate As String)
        Dim lobjDates As New List(Of String)
        If mstrExpiryDates IsNot Nothing Then lobjDates.AddRange(mstrExpiryDates)
        lobjDates.Add(pstrExpiryDate)
        mstrExpiryDates = lobjDates.ToArray()
        mobjCombo.Items.Add(pstrExpiryDate)
    End Sub

    Private Sub Fill()
        If mobjCombo Is Nothing Then Exit Sub
        mobjCombo.Items.Clear()
        If mblnIsBlankExpiryAllow Then mobjCombo.Items.Add("")
        If mstrExpiryDates IsNot Nothing Then
            For Each lstrDate As String In mstrExpiryDates
                ' Nothing is always skipped. An empty date is skipped only when the blank entry is
                ' already at the top, so the list holds a single blank. With dates {"A", ""},
                ' allowing the blank gives "", "A", and not allowing it gives "A", "".
                If lstrDate IsNot Nothing AndAlso (lstrDate <> "" OrElse Not mblnIsBlankExpiryAllow) Then mobjCombo.Items.Add(lstrDate)
            Next
        End If
        If mblnSelectFirstExpiryDate AndAlso mstrExpiryDates IsNot Nothing AndAlso mstrExpiryDates.Length > 0 Then
            ' Selects by the text of the first stored date rather than index 0, so a leading blank
            ' entry is passed over. If that text is not in the box, the index is -1.
            mobjCombo.SelectedIndex = mobjCombo.FindStringExact(mstrExpiryDates(0))
        End If
    End Sub

    Private Sub mobjCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mobjCombo.SelectedIndexChanged
        RaiseEvent ExpiryDateValueChanged(Me, e)
    End Sub
End Class
