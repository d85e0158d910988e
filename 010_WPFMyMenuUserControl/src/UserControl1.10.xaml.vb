' Hides one named entry in one of eight ribbon menus: File, View, MarketEye, Admin, Employee,
' FundTrans, MutualFund and MarketReport. Each menu has its own method. The target name is that
' menu's own name followed by the second element of the string array passed in. Names are compared
' case-insensitively, ignoring surrounding spaces. Each method searches the menu's direct items
' and, for items that are not exactly RibbonApplicationMenuItem, their immediate children,
' collapsing the first match and returning. No method here ever makes an item visible again.
Option Explicit On
Imports Constants
Imports Infrastructure.Interface
Imports Utilities
Imports System.Windows.Forms

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl
    Implements System.Windows.Markup.IComponentConnector

#Region "MODULE LEVEL VARIABLES"

#End Region

    ''' <summary>
    ''' Collapses the mntFile item whose name is "mntFile" plus pstrArray(1). Only index 1 is read,
    ''' so the array needs at least two elements. Example: pstrArray = {"a", " Open "} gives the
    ''' target "MNTFILEOPEN", which matches an item named "mntFileOpen" or " MNTFILEOPEN ". If
    ''' nothing matches, both loops run out and nothing changes.
    ''' </summary>
    Private Sub RemoveMenuFromFile(ByVal pstrArray() As String)
        Dim intMnu As Integer
        Dim intSubMnu As Integer
        ' Declared as Object so that Name, Items and Visibility are bound at run time, letting one
        ' variable hold whatever item type the menu contains.
        Dim objMnuSplitItem As Object
        For intMnu = 0 To mntFile.Items.Count - 1
            objMnuSplitItem = mntFile.Items(intMnu)
            ' The test is for the exact type, so a subclass of RibbonApplicationMenuItem goes to
            ' the Else branch. Items of exactly this type are checked by their own name only;
            ' their children are never searched.
            If objMnuSplitItem.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If objMnuSplitItem.Name.Trim.ToUpper = "mntFile".ToUpper & pstrArray(1).Trim.ToUpper Then
                    ' Collapsed rather than Hidden, so the item also gives up its space in the
                    ' menu layout.
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    ' Returns on the first match, so a later item with the same name, at either
                    ' level, stays visible.
                    Exit Sub
                End If
            Else
                ' Any other item type, such as one holding subitems, is first matched by its own
                ' name and only then searched one level down.
                If objMnuSplitItem.Name.Trim.ToUpper = "mntFile".ToUpper & pstrArray(1).Trim.ToUpper Then
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    Exit Sub
                Else
                    Dim objMnuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
                    ' Walks only the immediate children; anything nested deeper is not visited.
                    For intSubMnu = 0 To objMnuSplitItem.Items.Count - 1
                        ' Each child is assigned to a RibbonApplicationMenuItem variable, so the
                        ' children searched here are expected to be of that type.
                        objMnuItem = objMnuSplitItem.Items(intSubMnu)
                        If objMnuItem.Name.Trim.ToUpper = "mntFile".ToUpper & pstrArray(1).Trim.ToUpper Then
                            objMnuItem.Visibility = System.Windows.Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same search as RemoveMenuFromFile, applied to mntView with the prefix "mntView". The
    ''' difference is that separators among the top-level items are skipped before their children
    ''' are read.
    ''' </summary>
    Private Sub RemoveMenuFromView(ByVal pstrArray() As String)
        Dim intMnu As Integer
        Dim intSubMnu As Integer
        Dim objMnuSplitItem As Object
        For intMnu = 0 To mntView.Items.Count - 1
            objMnuSplitItem = mntView.Items(intMnu)
            If objMnuSplitItem.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If objMnuSplitItem.Name.Trim.ToUpper = "mntView".ToUpper & pstrArray(1).Trim.ToUpper Then
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    Exit Sub
                End If
            Else
                If objMnuSplitItem.Name.Trim.ToUpper = "mntView".ToUpper & pstrArray(1).Trim.ToUpper Then
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    Exit Sub
                Else
                    ' A RibbonSeparator has no Items collection to walk, so it is passed over
                    ' here. It has already been checked by name just above.
                    If Not (objMnuSplitItem.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonSeparator)) Then
                        Dim objMnuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
                        For intSubMnu = 0 To objMnuSplitItem.Items.Count - 1
                            objMnuItem = objMnuSplitItem.Items(intSubMnu)
                            If objMnuItem.Name.Trim.ToUpper = "mntView".ToUpper & pstrArray(1).Trim.ToUpper Then
                                objMnuItem.Visibility = System.Windows.Visibility.Collapsed
                                Exit Sub
                            End If
                        Next
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same search as RemoveMenuFromFile, applied to mntMarketEye with the prefix "mntMarketEye".
    ''' Unlike the View and Admin versions there is no separator check, so Items is read on every
    ''' top-level item that is not exactly RibbonApplicationMenuItem and did not match by name.
    ''' </summary>
    Private Sub RemoveMenuFromMarketEye(ByVal pstrArray() As String)
        Dim intMnu As Integer
        Dim intSubMnu As Integer
        Dim objMnuSplitItem As Object
        For intMnu = 0 To mntMarketEye.Items.Count - 1
            objMnuSplitItem = mntMarketEye.Items(intMnu)
            If objMnuSplitItem.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If objMnuSplitItem.Name.Trim.ToUpper = "mntMarketEye".ToUpper & pstrArray(1).Trim.ToUpper Then
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    Exit Sub
                End If
            Else
                If objMnuSplitItem.Name.Trim.ToUpper = "mntMarketEye".ToUpper & pstrArray(1).Trim.ToUpper Then
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    Exit Sub
                Else
                    Dim objMnuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
                    For intSubMnu = 0 To objMnuSplitItem.Items.Count - 1
                        objMnuItem = objMnuSplitItem.Items(intSubMnu)
                        If objMnuItem.Name.Trim.ToUpper = "mntMarketEye".ToUpper & pstrArray(1).Trim.ToUpper Then
                            objMnuItem.Visibility = System.Windows.Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same search, applied to mntAdmin with the prefix "mntAdmin", including the separator skip
    ''' used by RemoveMenuFromView.
    ''' </summary>
    Private Sub RemoveMenuFromAdmin(ByVal pstrArray() As String)
        Dim intMnu As Integer
        Dim intSubMnu As Integer
        Dim objMnuSplitItem As Object
        For intMnu = 0 To mntAdmin.Items.Count - 1
            objMnuSplitItem = mntAdmin.Items(intMnu)
            If objMnuSplitItem.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If objMnuSplitItem.Name.Trim.ToUpper = "mntAdmin".ToUpper & pstrArray(1).Trim.ToUpper Then
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    Exit Sub
                End If
            Else
                If objMnuSplitItem.Name.Trim.ToUpper = "mntAdmin".ToUpper & pstrArray(1).Trim.ToUpper Then
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    Exit Sub
                Else
                    ' Separators are excluded before descending into children, as in
                    ' RemoveMenuFromView.
                    If Not (objMnuSplitItem.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonSeparator)) Then
                        Dim objMnuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
                        For intSubMnu = 0 To objMnuSplitItem.Items.Count - 1
                            objMnuItem = objMnuSplitItem.Items(intSubMnu)
                            If objMnuItem.Name.Trim.ToUpper = "mntAdmin".ToUpper & pstrArray(1).Trim.ToUpper Then
                                objMnuItem.Visibility = System.Windows.Visibility.Collapsed
                                Exit Sub
                            End If
                        Next
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same search as RemoveMenuFromFile, applied to mntEmployee. The target is "MNTEMPLOYEE"
    ''' followed by the trimmed, upper-cased pstrArray(1), so pstrArray(1) = "List" collapses an
    ''' item named "mntEmployeeList".
    ''' </summary>
    Private Sub RemoveMenuFromEmployee(ByVal pstrArray() As String)
        Dim intMnu As Integer
        Dim intSubMnu As Integer
        Dim objMnuSplitItem As Object
        For intMnu = 0 To mntEmployee.Items.Count - 1
            objMnuSplitItem = mntEmployee.Items(intMnu)
            If objMnuSplitItem.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If objMnuSplitItem.Name.Trim.ToUpper = "mntEmployee".ToUpper & pstrArray(1).Trim.ToUpper Then
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    Exit Sub
                End If
            Else
                If objMnuSplitItem.Name.Trim.ToUpper = "mntEmployee".ToUpper & pstrArray(1).Trim.ToUpper Then
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    Exit Sub
                Else
                    Dim objMnuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
                    For intSubMnu = 0 To objMnuSplitItem.Items.Count - 1
                        objMnuItem = objMnuSplitItem.Items(intSubMnu)
                        If objMnuItem.Name.Trim.ToUpper = "mntEmployee".ToUpper & pstrArray(1).Trim.ToUpper Then
                            objMnuItem.Visibility = System.Windows.Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same search as RemoveMenuFromFile, applied to mntFundTrans with the prefix "mntFundTrans".
    ''' It checks the top level first, then one level of children, and stops at the first hit.
    ''' </summary>
    Private Sub RemoveMenuFromFundTrans(ByVal pstrArray() As String)
        Dim intMnu As Integer
        Dim intSubMnu As Integer
        Dim objMnuSplitItem As Object
        For intMnu = 0 To mntFundTrans.Items.Count - 1
            objMnuSplitItem = mntFundTrans.Items(intMnu)
            If objMnuSplitItem.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If objMnuSplitItem.Name.Trim.ToUpper = "mntFundTrans".ToUpper & pstrArray(1).Trim.ToUpper Then
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    Exit Sub
                End If
            Else
                If objMnuSplitItem.Name.Trim.ToUpper = "mntFundTrans".ToUpper & pstrArray(1).Trim.ToUpper Then
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    Exit Sub
                Else
                    Dim objMnuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
                    For intSubMnu = 0 To objMnuSplitItem.Items.Count - 1
                        objMnuItem = objMnuSplitItem.Items(intSubMnu)
                        If objMnuItem.Name.Trim.ToUpper = "mntFundTrans".ToUpper & pstrArray(1).Trim.ToUpper Then
                            objMnuItem.Visibility = System.Windows.Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same search, applied to mntMutualFund with the prefix "mntMutualFund". Because the prefix is
    ''' part of the target, passing the same pstrArray to several of these methods only collapses
    ''' items whose names start with each menu's own prefix.
    ''' </summary>
    Private Sub RemoveMenuFromMutualFund(ByVal pstrArray() As String)
        Dim intMnu As Integer
        Dim intSubMnu As Integer
        Dim objMnuSplitItem As Object
        For intMnu = 0 To mntMutualFund.Items.Count - 1
            objMnuSplitItem = mntMutualFund.Items(intMnu)
            If objMnuSplitItem.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If objMnuSplitItem.Name.Trim.ToUpper = "mntMutualFund".ToUpper & pstrArray(1).Trim.ToUpper Then
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    Exit Sub
                End If
            Else
                If objMnuSplitItem.Name.Trim.ToUpper = "mntMutualFund".ToUpper & pstrArray(1).Trim.ToUpper Then
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    Exit Sub
                Else
                    Dim objMnuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
                    For intSubMnu = 0 To objMnuSplitItem.Items.Count - 1
                        objMnuItem = objMnuSplitItem.Items(intSubMnu)
                        If objMnuItem.Name.Trim.ToUpper = "mntMutualFund".ToUpper & pstrArray(1).Trim.ToUpper Then
                            objMnuItem.Visibility = System.Windows.Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same search, applied to mntMarketReport with the prefix "mntMarketReport". If
    ''' mntMarketReport has no items, the outer loop runs zero times and the method returns without
    ''' change.
    ''' </summary>
    Private Sub RemoveMenuFromMarketReport(ByVal pstrArray() As String)
        Dim intMnu As Integer
        Dim intSubMnu As Integer
        Dim objMnuSplitItem As Object
        For intMnu = 0 To mntMarketReport.Items.Count - 1
            objMnuSplitItem = mntMarketReport.Items(intMnu)
            If objMnuSplitItem.GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) Then
                If objMnuSplitItem.Name.Trim.ToUpper = "mntMarketReport".ToUpper & pstrArray(1).Trim.ToUpper Then
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    Exit Sub
                End If
            Else
                If objMnuSplitItem.Name.Trim.ToUpper = "mntMarketReport".ToUpper & pstrArray(1).Trim.ToUpper Then
                    objMnuSplitItem.Visibility = System.Windows.Visibility.Collapsed
                    Exit Sub
                Else
                    Dim objMnuItem As Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem
                    ' Children are checked in index order, so if two children share the target
                    ' name, only the first is collapsed.
                    For intSubMnu = 0 To objMnuSplitItem.Items.Count - 1
                        objMnuItem = objMnuSplitItem.Items(intSubMnu)
                        If objMnuItem.Name.Trim.ToUpper = "mntMarketReport".ToUpper & pstrArray(1).Trim.ToUpper Then
                            objMnuItem.Visibility = System.Windows.Visibility.Collapsed
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Next
    End Sub

End Class
