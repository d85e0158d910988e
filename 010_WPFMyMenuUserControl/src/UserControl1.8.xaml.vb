' Copies an application menu item that was picked earlier into one of the MyMenus ribbon groups.
' The item comes from the shared field mobjappMenuItem. A new RibbonMenuItem is built with a
' renamed Name, the same Command, a shortened header and an alternate icon. It goes into the
' ribbon group whose key appears in the new name, unless that group already has an item with the
' same name. After an add, WriteQuickMenusInFile persists the quick menus, and mobjappMenuItem is
' cleared on every path past the null check.
Imports System.Windows.Controls
Imports System.Windows.Media.Imaging
Imports WPF = System.Windows.Controls
Imports MyMenuRibbon = Microsoft.Windows.Controls.Ribbon


Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "Adds the selected application menu item to MyMenus."
    ''' <summary>
    ''' Handles the add-to-MyMenus click for the menu item stored in mobjappMenuItem, so that field
    ''' must be set before this runs.
    ''' </summary>
    Private Sub AddToMenuToolBar_Click(ByVal sender As Object, ByVal e As System.Windows.RoutedEventArgs)
        Try

            ' With no stored item there is nothing to copy, so the handler returns without
            ' touching the ribbon or the saved menus.
            If mobjappMenuItem Is Nothing Then Exit Sub

            Dim objapp As MyMenuRibbon.RibbonApplicationMenuItem = CType(mobjappMenuItem, MyMenuRibbon.RibbonApplicationMenuItem)
            ' Every "mnt" in the name becomes "rmi", so "mntFileOpen" becomes "rmiFileOpen". The
            ' later Contains checks pick the target group from this new name.
            Dim strNewMenuName As String = objapp.Name.Replace("mnt", "rmi")
            Dim objRibbonMnu As New MyMenuRibbon.RibbonMenuItem
            objRibbonMnu.Name = strNewMenuName
            ' Sharing the Command object means the copy runs the same action as the original item.
            DirectCast(objRibbonMnu, WPF.MenuItem).Command = DirectCast(objapp, WPF.MenuItem).Command
            ' Headers shorter than mintHeaderlength are kept whole. Longer ones are cut to that
            ' many characters and then trimmed. With a limit of 10, "Market Watch Window" would
            ' become "Market Wat".
            If objapp.Header.ToString().Length < mintHeaderlength Then
                DirectCast(objRibbonMnu, WPF.HeaderedItemsControl).Header = objapp.Header.ToString().Trim()
            Else
                DirectCast(objRibbonMnu, WPF.HeaderedItemsControl).Header = objapp.Header.ToString().Substring(0, mintHeaderlength).Trim()
            End If

            Dim imageUri As String
            ' Swaps ".png" for "_new.png", so ".../open.png" becomes ".../open_new.png". The
            ' string must form an absolute URI, or the next line throws and the Catch shows the
            ' message.
            imageUri = DirectCast(objapp, MyMenuRibbon.RibbonMenuItem).ImageSource.ToString().Replace(".png", "_new.png")
            Dim imgUri = New System.Uri(imageUri, UriKind.Absolute)
            Dim bimg As BitmapImage = New BitmapImage(imgUri)
            Dim img = New Image()
            img.Source = bimg
            objRibbonMnu.ImageSource = bimg

            ' The copy gets the ContexMenuRemove context menu and the
            ' mntMyMarketWatch_MouseRightButtonUp handler, so it reacts to right-clicks in
            ' MyMenus.
            objRibbonMnu.ContextMenu = ContexMenuRemove
            AddHandler objRibbonMnu.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp

            ' The branches are tested in order and only the first matching key is used. If the
            ' name contains none of the keys, nothing is added, but the quick menus are still
            ' written below.
            If strNewMenuName.Contains("rmiFile") = True Then
                ' Compares trimmed names with every item already in the group. A match means this
                ' item was added before, so the handler clears the stored item and exits without
                ' adding or saving.
                For intCount As Integer = 0 To rgFile.Items.Count - 1
                    If DirectCast(rgFile.Items.Item(intCount), Control).Name.Trim() = strNewMenuName.Trim() Then
                        mobjappMenuItem = Nothing

                        Exit Sub
                    End If
                Next
                rgFile.Items.Add(objRibbonMnu)

            ElseIf strNewMenuName.Contains("rmiView") = True Then
                For intCount As Integer = 0 To rgView.Items.Count - 1
                    If DirectCast(rgView.Items.Item(intCount), Control).Name.Trim() = strNewMenuName.Trim() Then
                        mobjappMenuItem = Nothing

                        Exit Sub
                    End If
                Next
                rgView.Items.Add(objRibbonMnu)
            ElseIf strNewMenuName.Contains("rmiMarketEye") = True Then
                For intCount As Integer = 0 To rgMarketEye.Items.Count - 1
                    If DirectCast(rgMarketEye.Items.Item(intCount), Control).Name.Trim() = strNewMenuName.Trim() Then
                        mobjappMenuItem = Nothing

                        Exit Sub
                    End If
                Next
                rgMarketEye.Items.Add(objRibbonMnu)
            ElseIf strNewMenuName.Contains("rmiAdmin") = True Then
                For intCount As Integer = 0 To rgAdmin.Items.Count - 1
                    If DirectCast(rgAdmin.Items.Item(intCount), Control).Name.Trim() = strNewMenuName.Trim() Then
                        mobjappMenuItem = Nothing

                        Exit Sub
                    End If
                Next
                rgAdmin.Items.Add(objRibbonMnu)
            ElseIf strNewMenuName.Contains("rmiTools") = True Then
                For intCount As Integer = 0 To rgTools.Items.Count - 1
                    If DirectCast(rgTools.Items.Item(intCount), Control).Name.Trim() = strNewMenuName.Trim() Then
                        mobjappMenuItem = Nothing

                        Exit Sub
                    End If
                Next
                rgTools.Items.Add(objRibbonMnu)
            ElseIf strNewMenuName.Contains("rmiATS") = True Then
                For intCount As Integer = 0 To rgAts.Items.Count - 1
                    If DirectCast(rgAts.Items.Item(intCount), Control).Name.Trim() = strNewMenuName.Trim() Then
                        mobjappMenuItem = Nothing

                        Exit Sub
                    End If
                Next
                rgAts.Items.Add(objRibbonMnu)
            ElseIf strNewMenuName.Contains("rmiFundTrans") = True Then
                For intCount As Integer = 0 To rgFundTrans.Items.Count - 1
                    If DirectCast(rgFundTrans.Items.Item(intCount), Control).Name.Trim() = strNewMenuName.Trim() Then
                        mobjappMenuItem = Nothing

                        Exit Sub
                    End If
                Next
                rgFundTrans.Items.Add(objRibbonMnu)
            ElseIf strNewMenuName.Contains("rmiOrderEntry") = True Then
                For intCount As Integer = 0 To rgOrderEntry.Items.Count - 1
                    If DirectCast(rgOrderEntry.Items.Item(intCount), Control).Name.Trim() = strNewMenuName.Trim() Then
                        mobjappMenuItem = Nothing

                        Exit Sub
                    End If
                Next
                rgOrderEntry.Items.Add(objRibbonMnu)
            ElseIf strNewMenuName.Contains("rmiMarketReport") = True Then
                For intCount As Integer = 0 To rgMarketReport.Items.Count - 1
                    If DirectCast(rgMarketReport.Items.Item(intCount), Control).Name.Trim() = strNewMenuName.Trim() Then
                        mobjappMenuItem = Nothing

                        Exit Sub
                    End If
                Next
                rgMarketReport.Items.Add(objRibbonMnu)
            ElseIf strNewMenuName.Contains("rmiMarketAnalytics") = True Then
                For intCount As Integer = 0 To rgMarketAnalytics.Items.Count - 1
                    If DirectCast(rgMarketAnalytics.Items.Item(intCount), Control).Name.Trim() = strNewMenuName.Trim() Then
                        mobjappMenuItem = Nothing

                        Exit Sub
                    End If
                Next
                rgMarketAnalytics.Items.Add(objRibbonMnu)
            ElseIf strNewMenuName.Contains("rmiMutualFund") = True Then
                For intCount As Integer = 0 To rgMutualFund.Items.Count - 1
                    If DirectCast(rgMutualFund.Items.Item(intCount), Control).Name.Trim() = strNewMenuName.Trim() Then
                        mobjappMenuItem = Nothing

                        Exit Sub
                    End If
                Next
                rgMutualFund.Items.Add(objRibbonMnu)
            ElseIf strNewMenuName.Contains("rmiEmployee") = True Then
                For intCount As Integer = 0 To rgEmployee.Items.Count - 1
                    If DirectCast(rgEmployee.Items.Item(intCount), Control).Name.Trim() = strNewMenuName.Trim() Then
                        mobjappMenuItem = Nothing

                        Exit Sub
                    End If
                Next
                rgEmployee.Items.Add(objRibbonMnu)
            End If

            ' Runs only after an add or an unmatched name, never after a duplicate exit. This
            ' keeps the saved quick menus in step with the ribbon groups.
            WriteQuickMenusInFile()
            mobjappMenuItem = Nothing
        Catch ex As Exception
            ' Clearing the stored item on errors too means the next click needs a fresh selection.
            mobjappMenuItem = Nothing
            System.Windows.MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region


End Class
