' Hides single entries of this user control's ribbon menus by name. Each method scans one
' top-level menu's Items for a control whose name matches that menu's name prefix followed by the
' second element of the passed string array. The comparison trims and uppercases the names first,
' so case and surrounding spaces do not matter. The first match is set to Collapsed and the method
' returns. Items that are not exactly RibbonApplicationMenuItem are also searched one level down
' through a late-bound Items collection. The methods share no state beyond the menu controls they
' change.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Markup
Imports System.Resources
Imports System.Windows.Resources
Imports Microsoft.VisualBasic
Imports Microsoft.Windows.Controls.Ribbon

Partial Public Class UserControl1

    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Programatically remove this menu from collection of option
    ''' </summary>
    Private Sub RemoveMenuFromOrderEntry(ByVal pstrarray() As String)
        ' pstrarray must hold at least two elements, because only index 1 is read and index 0 is
        ' ignored. With pstrarray(1) = " neworder " the target is "MNTORDERENTRYNEWORDER", which
        ' matches an item named mntOrderEntryNewOrder. An empty menu skips the loop and changes
        ' nothing.
        For i As Integer = 0 To mntOrderEntry.Items.Count - 1
            Dim obj As Object = mntOrderEntry.Items(i)

            ' GetType gives an exact type match, so a subclass of RibbonApplicationMenuItem falls
            ' to the Else branch and has its children searched too. Items of exactly this type are
            ' matched by their own name only, and their sub-items are not looked at.
            If obj.GetType() Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                ' DirectCast to Control requires every item to be a Control. An item of another
                ' kind, such as a plain string, would throw InvalidCastException.
                If DirectCast(obj, System.Windows.Controls.Control).Name.Trim().ToUpper() = "mntOrderEntry".ToUpper + pstrarray(1).Trim().ToUpper() Then
                    ' Collapsed hides the entry and frees its layout space, but it stays in Items,
                    ' so setting Visibility back shows it again.
                    DirectCast(obj, System.Windows.Controls.Control).Visibility = Visibility.Collapsed
                    ' Exit Sub stops at the first match. If names repeat, only the earliest one in
                    ' item order is hidden.
                    Exit Sub
                End If
            Else
                ' Any other item, such as a grouping entry, can itself be the target before its
                ' children are examined.
                If DirectCast(obj, System.Windows.Controls.Control).Name.Trim().ToUpper() = "mntOrderEntry".ToUpper + pstrarray(1).Trim().ToUpper() Then
                    DirectCast(obj, System.Windows.Controls.Control).Visibility = Visibility.Collapsed
                    Exit Sub
                Else
                    ' obj.Items is late-bound and resolved at run time. A separator has no child
                    ' items, so it is passed over rather than searched.
                    If obj.GetType() IsNot GetType(Microsoft.Windows.Controls.Ribbon.RibbonSeparator) Then
                        ' The late-bound Count comes back as Object, hence the CInt. Only one
                        ' level is searched, so grandchildren are never reached.
                        For j As Integer = 0 To CInt(obj.Items.Count - 1)
                            ' Each child must be a RibbonApplicationMenuItem or derive from it, or
                            ' DirectCast throws.
                            Dim rif As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem = DirectCast(obj.Items(j), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem)
                            If rif.Name.Trim().ToUpper() = "mntOrderEntry".ToUpper + pstrarray(1).Trim().ToUpper() Then
                                rif.Visibility = Visibility.Collapsed
                                Exit Sub
                            End If
                        Next
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same two-level search as RemoveMenuFromOrderEntry, applied to mntMarketAnalytics with the
    ''' prefix mntMarketAnalytics. It includes the separator check.
    ''' </summary>
    Private Sub RemoveMenuFromMarketAnalytics(ByVal pstrarray() As String)
        For i As Integer = 0 To mntMarketAnalytics.Items.Count - 1
            Dim obj As Object = mntMarketAnalytics.Items(i)

            If obj.GetType() Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If DirectCast(obj, System.Windows.Controls.Control).Name.Trim().ToUpper() = "mntMarketAnalytics".ToUpper + pstrarray(1).Trim().ToUpper() Then
                    DirectCast(obj, System.Windows.Controls.Control).Visibility = Visibility.Collapsed
                    Exit Sub
                End If
            Else
                If DirectCast(obj, System.Windows.Controls.Control).Name.Trim().ToUpper() = "mntMarketAnalytics".ToUpper + pstrarray(1).Trim().ToUpper() Then
                    DirectCast(obj, System.Windows.Controls.Control).Visibility = Visibility.Collapsed
                    Exit Sub
                Else
                    If obj.GetType() IsNot GetType(Microsoft.Windows.Controls.Ribbon.RibbonSeparator) Then
                        For j As Integer = 0 To CInt(obj.Items.Count - 1)
                            Dim rif As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem = DirectCast(obj.Items(j), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem)
                            If rif.Name.Trim().ToUpper() = "mntMarketAnalytics".ToUpper + pstrarray(1).Trim().ToUpper() Then
                                rif.Visibility = Visibility.Collapsed
                                Exit Sub
                            End If
                        Next
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same search over mntUsefulLinks, but names are compared against the prefix spelled
    ''' mntUsefullLinks. Only items named with that spelling plus the suffix can be collapsed.
    ''' </summary>
    Private Sub RemoveMenuFromUseFullLinks(ByVal pstrarray() As String)
        For i As Integer = 0 To mntUsefulLinks.Items.Count - 1
            Dim obj As Object = mntUsefulLinks.Items(i)

            If obj.GetType() Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If DirectCast(obj, System.Windows.Controls.Control).Name.Trim().ToUpper() = "mntUsefullLinks".ToUpper + pstrarray(1).Trim().ToUpper() Then
                    DirectCast(obj, System.Windows.Controls.Control).Visibility = Visibility.Collapsed
                    Exit Sub
                End If
            Else
                If DirectCast(obj, System.Windows.Controls.Control).Name.Trim().ToUpper() = "mntUsefullLinks".ToUpper + pstrarray(1).Trim().ToUpper() Then
                    DirectCast(obj, System.Windows.Controls.Control).Visibility = Visibility.Collapsed
                    Exit Sub
                Else
                    ' Unlike the order-entry and market-analytics versions, there is no separator
                    ' check here. Every item that is not exactly a RibbonApplicationMenuItem and
                    ' does not match by name has its late-bound Items searched.
                    For j As Integer = 0 To CInt(obj.Items.Count - 1)
                        Dim rif As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem = DirectCast(obj.Items(j), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem)
                        If rif.Name.Trim().ToUpper() = "mntUsefullLinks".ToUpper + pstrarray(1).Trim().ToUpper() Then
                            rif.Visibility = Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Tools variant: searches mntTools with the prefix mntTools. Like RemoveMenuFromUseFullLinks,
    ''' it descends into every non-matching item without skipping separators.
    ''' </summary>
    Private Sub RemoveMenuFromTools(ByVal pstrarray() As String)
        For i As Integer = 0 To mntTools.Items.Count - 1
            Dim obj As Object = mntTools.Items(i)

            If obj.GetType() Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If DirectCast(obj, System.Windows.Controls.Control).Name.Trim().ToUpper() = "mntTools".ToUpper + pstrarray(1).Trim().ToUpper() Then
                    DirectCast(obj, System.Windows.Controls.Control).Visibility = Visibility.Collapsed
                    Exit Sub
                End If
            Else
                If DirectCast(obj, System.Windows.Controls.Control).Name.Trim().ToUpper() = "mntTools".ToUpper + pstrarray(1).Trim().ToUpper() Then
                    DirectCast(obj, System.Windows.Controls.Control).Visibility = Visibility.Collapsed
                    Exit Sub
                Else
                    ' Children are read by index through late binding, and each one is cast to
                    ' RibbonApplicationMenuItem before its name is compared.
                    For j As Integer = 0 To CInt(obj.Items.Count - 1)
                        Dim rif As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem = DirectCast(obj.Items(j), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem)
                        If rif.Name.Trim().ToUpper() = "mntTools".ToUpper + pstrarray(1).Trim().ToUpper() Then
                            rif.Visibility = Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' ATS variant: searches mntATS with the prefix mntATS. It follows the same two-level rules as
    ''' RemoveMenuFromTools, including the first-match exit.
    ''' </summary>
    Private Sub RemoveMenuFromAts(ByVal pstrarray() As String)
        For i As Integer = 0 To mntATS.Items.Count - 1
            Dim obj As Object = mntATS.Items(i)

            If obj.GetType() Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If DirectCast(obj, System.Windows.Controls.Control).Name.Trim().ToUpper() = "mntATS".ToUpper + pstrarray(1).Trim().ToUpper() Then
                    DirectCast(obj, System.Windows.Controls.Control).Visibility = Visibility.Collapsed
                    Exit Sub
                End If
            Else
                If DirectCast(obj, System.Windows.Controls.Control).Name.Trim().ToUpper() = "mntATS".ToUpper + pstrarray(1).Trim().ToUpper() Then
                    DirectCast(obj, System.Windows.Controls.Control).Visibility = Visibility.Collapsed
                    Exit Sub
                Else
                    For j As Integer = 0 To CInt(obj.Items.Count - 1)
                        Dim rif As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem = DirectCast(obj.Items(j), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem)
                        If rif.Name.Trim().ToUpper() = "mntATS".ToUpper + pstrarray(1).Trim().ToUpper() Then
                            rif.Visibility = Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Help variant: searches mntHelp with the prefix mntHelp. It uses the same trimmed,
    ''' case-insensitive name rule and the same one-level descent.
    ''' </summary>
    Private Sub RemoveMenuFromHelp(ByVal pstrarray() As String)
        For i As Integer = 0 To mntHelp.Items.Count - 1
            Dim obj As Object = mntHelp.Items(i)

            If obj.GetType() Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If DirectCast(obj, System.Windows.Controls.Control).Name.Trim().ToUpper() = "mntHelp".ToUpper + pstrarray(1).Trim().ToUpper() Then
                    DirectCast(obj, System.Windows.Controls.Control).Visibility = Visibility.Collapsed
                    Exit Sub
                End If
            Else
                If DirectCast(obj, System.Windows.Controls.Control).Name.Trim().ToUpper() = "mntHelp".ToUpper + pstrarray(1).Trim().ToUpper() Then
                    DirectCast(obj, System.Windows.Controls.Control).Visibility = Visibility.Collapsed
                    Exit Sub
                Else
                    For j As Integer = 0 To CInt(obj.Items.Count - 1)
                        Dim rif As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem = DirectCast(obj.Items(j), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem)
                        If rif.Name.Trim().ToUpper() = "mntHelp".ToUpper + pstrarray(1).Trim().ToUpper() Then
                            rif.Visibility = Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next
    End Sub

End Class
