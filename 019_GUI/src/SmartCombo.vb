' A combo box whose items are UserDetails objects and which reads user fields from whatever the
' user picked or typed. Each property first uses SelectedItem when its type is exactly
' UserDetails. Otherwise it scans Items for the first UserDetails whose ToString equals the typed
' Text, ignoring case and surrounding spaces, selects that item and reads the field from it. When
' nothing matches, the string properties return the typed Text itself and MySubUserUserIdValue
' returns 0.
Option Explicit On

Imports Utilities


Public Class SmartCombo
    Inherits cmpCombobox
    Protected Overrides Sub RefreshItem(ByVal index As Integer)
        MyBase.RefreshItem(index)
    End Sub

    Protected Overrides Sub SetItemsCore(ByVal items As System.Collections.IList)
        MyBase.SetItemsCore(items)
    End Sub

    ''' <summary>
    ''' Blank Text returns an empty string before any lookup, even when an item is selected.
    ''' Example: items shown as "Ann Lee" and "Bob Roy", Text " ann lee " and no selection; the scan
    ''' matches the first item, selects it and returns its BackOfficeId.
    ''' </summary>
    Public Property MySubUserBackOfficeIdValue() As String
        Get
            If Text.Trim.Length = 0 Then Return ""
            ' GetType Is compares exact types, so an object of a type derived from UserDetails is
            ' not treated as a match here or in the scan.
            If Not SelectedItem Is Nothing AndAlso SelectedItem.GetType Is GetType(UserDetails) Then
                Return CType(SelectedItem, UserDetails).BackOfficeId
            Else
                For lintIndex As Integer = 0 To Items.Count - 1
                    If Items.Item(lintIndex).GetType.Equals(GetType(UserDetails)) Then
                        If CType(Items.Item(lintIndex), UserDetails).ToString.Trim.ToUpper = Text.Trim.ToUpper Then
                            ' Assigning SelectedItem inside a getter changes the combo's
                            ' selection, so the next read takes the SelectedItem path directly.
                            SelectedItem = Items.Item(lintIndex)
                            Return CType(Items.Item(lintIndex), UserDetails).BackOfficeId
                        End If
                    End If
                Next
                Return Text
            End If
        End Get
        Set(ByVal value As String)
            ' Writes the field on the selected item object. With no selection the value is
            ' dropped, and a selected item that is not a UserDetails makes the cast fail.
            If Not SelectedItem Is Nothing Then
                CType(SelectedItem, UserDetails).BackOfficeId = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same lookup as MySubUserBackOfficeIdValue, reading and writing LoginId; unmatched text is
    ''' returned as typed.
    ''' </summary>
    Public Property MySubUserLoginIdValue() As String
        Get
            If Text.Trim.Length = 0 Then Return ""
            If Not SelectedItem Is Nothing AndAlso SelectedItem.GetType Is GetType(UserDetails) Then
                Return CType(SelectedItem, UserDetails).LoginId
            Else
                For lintIndex As Integer = 0 To Items.Count - 1
                    If Items.Item(lintIndex).GetType.Equals(GetType(UserDetails)) Then
                        If CType(Items.Item(lintIndex), UserDetails).ToString.Trim.ToUpper = Text.Trim.ToUpper Then
                            SelectedItem = Items.Item(lintIndex)
                            Return CType(Items.Item(lintIndex), UserDetails).LoginId
                        End If
                    End If
                Next
                Return Text
            End If
        End Get
        Set(ByVal value As String)
            If Not SelectedItem Is Nothing Then
                CType(SelectedItem, UserDetails).LoginId = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Returns 0 both for blank text and for typed text that matches no item, since Return Nothing
    ''' on a Long yields 0.
    ''' </summary>
    Public ReadOnly Property MySubUserUserIdValue() As Long
        Get
            If Text.Trim.Length = 0 Then Return 0
            If Not SelectedItem Is Nothing AndAlso SelectedItem.GetType Is GetType(UserDetails) Then
                Return CType(SelectedItem, UserDetails).UserId
            Else
                For lintIndex As Integer = 0 To Items.Count - 1
                    If Items.Item(lintIndex).GetType.Equals(GetType(UserDetails)) Then
                        If CType(Items.Item(lintIndex), UserDetails).ToString.Trim.ToUpper = Text.Trim.ToUpper Then
                            SelectedItem = Items.Item(lintIndex)
                            Return CType(Items.Item(lintIndex), UserDetails).UserId
                        End If
                    End If
                Next
                Return Nothing
            End If
        End Get
    End Property
    ''' <summary>
    ''' Returns the item's display text, which is also what the scan compares against, so on a match
    ''' the result takes the item's spelling rather than the typed one.
    ''' </summary>
    Public ReadOnly Property MySubUserLoginDetails() As String
        Get
            If Text.Trim.Length = 0 Then Return ""
            If Not SelectedItem Is Nothing AndAlso SelectedItem.GetType Is GetType(UserDetails) Then
                Return CType(SelectedItem, UserDetails).ToString
            Else
                For lintIndex As Integer = 0 To Items.Count - 1
                    If Items.Item(lintIndex).GetType.Equals(GetType(UserDetails)) Then
                        If CType(Items.Item(lintIndex), UserDetails).ToString.Trim.ToUpper = Text.Trim.ToUpper Then
                            SelectedItem = Items.Item(lintIndex)
                            Return CType(Items.Item(lintIndex), UserDetails).ToString
                        End If
                    End If
                Next
                Return Text
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same lookup, returning ParticipantCode; unmatched text is returned as typed.
    ''' </summary>
    Public ReadOnly Property MySubUserParticipantCode() As String
        Get
            If Text.Trim.Length = 0 Then Return ""
            If Not SelectedItem Is Nothing AndAlso SelectedItem.GetType Is GetType(UserDetails) Then
                Return CType(SelectedItem, UserDetails).ParticipantCode
            Else
                For lintIndex As Integer = 0 To Items.Count - 1
                    If Items.Item(lintIndex).GetType.Equals(GetType(UserDetails)) Then
                        If CType(Items.Item(lintIndex), UserDetails).ToString.Trim.ToUpper = Text.Trim.ToUpper Then
                            SelectedItem = Items.Item(lintIndex)
                            Return CType(Items.Item(lintIndex), UserDetails).ParticipantCode
                        End If
                    End If
                Next
                Return Text
            End If
        End Get
    End Property
    ''' <summary>
    ''' Unlike the MySub properties, this has no blank-text guard. With blank Text and no selection,
    ''' only a UserDetails whose ToString trims to empty can match; otherwise the blank Text is
    ''' returned.
    ''' </summary>
    Public ReadOnly Property OFSCategory() As String
        Get
            If Not SelectedItem Is Nothing AndAlso SelectedItem.GetType Is GetType(UserDetails) Then
                Return CType(SelectedItem, UserDetails).OFSCATEGORY
            Else
                For lintIndex As Integer = 0 To Items.Count - 1
                    If Items.Item(lintIndex).GetType.Equals(GetType(UserDetails)) Then
                        If CType(Items.Item(lintIndex), UserDetails).ToString.Trim.ToUpper = Text.Trim.ToUpper Then
                            SelectedItem = Items.Item(lintIndex)
                            Return CType(Items.Item(lintIndex), UserDetails).OFSCATEGORY
                        End If
                    End If
                Next
                Return Text
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same lookup and blank-text behaviour as OFSCategory, returning OFSCPCODE.
    ''' </summary>
    Public ReadOnly Property OFSCPCode() As String
        Get
            If Not SelectedItem Is Nothing AndAlso SelectedItem.GetType Is GetType(UserDetails) Then
                Return CType(SelectedItem, UserDetails).OFSCPCODE
            Else
                For lintIndex As Integer = 0 To Items.Count - 1
                    If Items.Item(lintIndex).GetType.Equals(GetType(UserDetails)) Then
                        If CType(Items.Item(lintIndex), UserDetails).ToString.Trim.ToUpper = Text.Trim.ToUpper Then
                            SelectedItem = Items.Item(lintIndex)
                            Return CType(Items.Item(lintIndex), UserDetails).OFSCPCODE
                        End If
                    End If
                Next
                Return Text
            End If
        End Get
    End Property
    ''' <summary>
    ''' Same lookup and blank-text behaviour as OFSCategory, returning OFSCUSTODIANCODE.
    ''' </summary>
    Public ReadOnly Property OFSCustodianCode() As String
        Get
            If Not SelectedItem Is Nothing AndAlso SelectedItem.GetType Is GetType(UserDetails) Then
                Return CType(SelectedItem, UserDetails).OFSCUSTODIANCODE
            Else
                For lintIndex As Integer = 0 To Items.Count - 1
                    If Items.Item(lintIndex).GetType.Equals(GetType(UserDetails)) Then
                        If CType(Items.Item(lintIndex), UserDetails).ToString.Trim.ToUpper = Text.Trim.ToUpper Then
                            SelectedItem = Items.Item(lintIndex)
                            Return CType(Items.Item(lintIndex), UserDetails).OFSCUSTODIANCODE
                        End If
                    End If
                Next
                Return Text
            End If
        End Get
    End Property
End Class
