''' <summary>
''' A combo box built on cmpCombobox that keeps its own list of string choices in _values and copies
''' it into Items. The platform's SuggestAppend completion then works over those list items. Choices
''' and ChoiceswithBlank replace the list and Items together; the blank variant also puts an empty
''' entry first. Key handlers upper-case typed letters, swallow '+' and '-', and close an open
''' dropdown on any key down. Search narrows Items to the entries SearchSymbol picks by upper-case
''' prefix from the sorted list, capped at 50.
''' </summary>
Public Class AutoCompleteTextBox
    Inherits cmpCombobox
    Private _values As New ArrayList
    Private _update As Boolean
    Private _choiceFile As String = ""
    Private current As Integer

    Private mstrSearchString As String = ""

    '' Choice list: this holds the list of allowed choices.

    Public Sub New()
        _values.Sort()
        Me.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        Me.AutoCompleteSource = AutoCompleteSource.ListItems
    End Sub

    <System.ComponentModel.Description("Sets the list of choices")> _
    Public Property Choices() As String()
        Get
            ' ToArray(GetType(String)) builds a new String array, so every stored element must be
            ' a String.
            Return _values.ToArray(GetType(String))
        End Get
        Set(ByVal value As String())
            If Not value Is Nothing Then

                ' The data source is unbound before Items is touched, since WinForms rejects
                ' changes to Items while DataSource is set.
                DataSource = Nothing

                Items.Clear()

                ' Only the first element is checked. An empty array, or one that starts with
                ' Nothing, leaves Items empty but keeps the previous _values, so the getter still
                ' returns the old choices.
                If value.Length > 0 AndAlso Not value(0) Is Nothing Then

                    _values = New ArrayList(value)

                    Items.AddRange(_values.ToArray)

                End If
            Else
                _values = New ArrayList

            End If
        End Set
    End Property

    <System.ComponentModel.Description("Sets the list of choices")> _
    Public Property ChoiceswithBlank() As String()
        Get
            Return _values.ToArray(GetType(String))
        End Get
        Set(ByVal value As String())
            If Not value Is Nothing Then
                Items.Clear()
                ' The blank entry is added before the choices so it sits at index 0; _values never
                ' holds it, so the getter returns only the real choices.
                Items.Add("")
                If value.Length > 0 AndAlso Not value(0) Is Nothing Then

                    _values = New ArrayList(value)
                    Items.AddRange(_values.ToArray)

                End If
            Else
                _values = New ArrayList

            End If
        End Set
    End Property


    Private Sub AutoCompleteTextBox_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

    End Sub

#Region "Comboboxtextbox"
    Private Sub ComboBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Upper-casing here matters because SearchSymbol upper-cases the stored values but
        ' compares them against the typed prefix unchanged.
        If Char.IsLower(e.KeyChar) Then e.KeyChar = Char.ToUpper(e.KeyChar)
    End Sub

    Private Sub Search(ByVal pstrCharactersPressed As String, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim lAarrSearchResult As New ArrayList
        lAarrSearchResult = SearchSymbol(pstrCharactersPressed)
        If lAarrSearchResult.Count > 0 Then
            Items.Clear()

            Items.AddRange(lAarrSearchResult.ToArray)
            Me.MaxDropDownItems = 10
            Me.DropDownWidth = 150
            ' F6 refreshes the filtered items without opening the list.
            If e.KeyValue <> Keys.F6 Then
                Me.DroppedDown = True
            End If

        Else
            ' With no match the list is closed and the selection cleared, but Items keep their
            ' previous contents.
            Me.DroppedDown = False
            Me.SelectedItem = Nothing
        End If
        ' The typed text is written back with the caret at its end, so typing continues after the
        ' prefix.
        Me.Text = pstrCharactersPressed
        Me.SelectionStart = pstrCharactersPressed.Length

        lAarrSearchResult.Clear()
    End Sub
    Private Function SearchSymbol(ByVal pstrCharactersPressed As String) As ArrayList
        Dim arrResult As New ArrayList
        ' Sorting keeps matches next to each other, which the index window below relies on.
        _values.Sort()
        For i As Integer = 0 To (_values.Count - 1)
            If _values(i).ToString.ToUpper.Trim.StartsWith(pstrCharactersPressed) Then
                ' For a match at index 30 in a 100-item list, entries 6 to 55 are returned: the 24
                ' before the match, the match itself and the following entries up to 50, matching
                ' or not. Below index 25, only matching entries are collected. With a shorter list
                ' the window stays under 50, so each later match clears and rebuilds it from 24
                ' before itself.
                If i < 25 Then
                    arrResult.Add(_values(i))
                Else
                    arrResult.Clear()
                    For lintJ As Integer = i - 24 To _values.Count - 1
                        arrResult.Add(_values(lintJ))
                        If arrResult.Count >= 50 Then
                            Exit For
                        End If
                    Next
                End If
                If arrResult.Count >= 50 Then
                    Exit For
                End If
            End If
        Next
        Return arrResult
    End Function

    Private Sub AutoCompleteTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.Handled = False Then
            ' Plus and minus are marked handled so they never reach the text.
            If (e.KeyChar = Convert.ToChar("+")) Or (e.KeyChar = Convert.ToChar("-")) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub AutoCompleteTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If Me.DroppedDown Then
            Me.DroppedDown = False
        End If
    End Sub
#End Region

End Class
