' Builds user-specific ribbon shortcuts from a saved list of menu item names. The list comes from
' a per-user text file under pstrPath; if that file is absent, a shared default is first copied
' into the user's folder. When the work area is 1024 units wide, a separate list file is used and
' two tabs are hidden. Each comma-separated entry is sent by keyword to one application menu
' (mntFile, mntView and so on). There, a visible item with the same name is cloned into a new
' RibbonMenuItem that shares its Command. Clones whose entry carries QuickAccess go to
' rgQuickAccess, the others mostly to that menu's own group, and the Quick Access tab is selected
' at the end.
Imports System.IO
Imports System.Windows
Imports System.Windows.Media.Imaging

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Works only through class-level state: pstrPath for the folder, mintHeaderlength for caption
    ''' width, ContexMenuRemove for every clone, and the mnt menus as sources with the rg groups as
    ''' targets. When only the shared default exists, the folder pstrPath\pstruser must already
    ''' exist, because File.Copy does not create directories. Every exception is caught at the end
    ''' and shown in a message box, and any clones added before it stay in place. Nothing is removed
    ''' from the groups first, so a second call appends a second set of clones.
    ''' </summary>
    Public Sub AddtoQuickAcessandToolBarMenu(ByVal pstruser As String)
        ' Used only on the default-width path; the 1024 path declares its own reader inside its
        ' branch, so each file is opened and closed within the branch that needs it.
        Dim objreader As StreamReader

        Try
            ' Stays empty when neither the per-user nor the shared file is found; the
            ' IsNullOrEmpty check after the file lookup turns that into an early exit before any
            ' menu is searched.
            Dim strFileName As String = String.Empty
            ' Stored in the class-level field before any file access, so the user is recorded even
            ' when reading or copying fails and the Catch ends the call.
            struser = pstruser
            Dim intWidth As Integer
            ' WorkArea is the desktop area left after the taskbar, in device-independent units, as
            ' a Double. Assigning it to an Integer rounds to the nearest whole number, so 1023.6
            ' becomes 1024 and 1024.4 also becomes 1024, and both take the 1024 branch below.
            intWidth = SystemParameters.WorkArea.Width

            ' The string literal is converted for a numeric comparison, so only a rounded width of
            ' exactly 1024 enters this branch. A width of 1280 or 1366 goes to the Else part and
            ' reads the general QuickMenus.txt instead of a width-specific list.
            If intWidth = "1024" Then
                ' Declared per branch; each reader is closed straight after ReadToEnd, so the file
                ' is not kept open while the ribbon items are being built.
                Dim readerresolution As StreamReader

                ' The width is part of the file name, giving <pstrPath>\<user>\QuickMenus1024.txt.
                ' A list already saved for this user always takes precedence over the shared
                ' default, so edits the user made are kept.
                If System.IO.File.Exists(pstrPath + "\" + pstruser + "\QuickMenus" + intWidth.ToString + ".txt") Then
                    readerresolution = New StreamReader(pstrPath + "\" + pstruser + "\QuickMenus" + intWidth.ToString + ".txt")
                    ' ReadToEnd returns the whole file as one string, line breaks included. They
                    ' are never removed as a whole; each entry is trimmed later, which strips them
                    ' from the ends of entries.
                    strFileName = readerresolution.ReadToEnd()
                    readerresolution.Close()
                Else
                    ' Fallback to the shared <pstrPath>\QuickMenus1024.txt. Copying it into the
                    ' user folder means the next call finds the per-user file and takes the first
                    ' branch instead. If this file is also missing, strFileName stays empty.
                    If System.IO.File.Exists(pstrPath + "\QuickMenus" + intWidth.ToString + ".txt") Then
                        ' File.Copy without overwrite would throw if the target already existed,
                        ' but the Exists check just above rules that out. It still throws when the
                        ' user's folder does not exist, and the Catch then reports the message.
                        System.IO.File.Copy(pstrPath + "\QuickMenus" + intWidth.ToString + ".txt", pstrPath + "\" + pstruser + "\QuickMenus" + intWidth.ToString + ".txt")
                        ' Reads the fresh copy rather than the shared original, so what is loaded
                        ' now matches what later calls will find in the user's folder.
                        readerresolution = New StreamReader(pstrPath + "\" + pstruser + "\QuickMenus" + intWidth.ToString + ".txt")
                        strFileName = readerresolution.ReadToEnd()
                        readerresolution.Close()
                    End If
                End If
                ' Runs whether or not a list was found, so at this width both tabs are hidden even
                ' when the method exits early on an empty list a few lines later.
                tabFundTrans.Visibility = Windows.Visibility.Collapsed
                tabMutualFund.Visibility = Windows.Visibility.Collapsed
            Else
                'Read text file from the selected path
                If System.IO.File.Exists(pstrPath + "\" + pstruser + "\QuickMenus.txt") Then
                    ' Same per-user-then-shared lookup as the 1024 branch, with file names that
                    ' carry no width suffix: <pstrPath>\<user>\QuickMenus.txt first, then
                    ' <pstrPath>\QuickMenus.txt.
                    objreader = New StreamReader(pstrPath + "\" + pstruser + "\QuickMenus.txt")
                    strFileName = objreader.ReadToEnd()
                    objreader.Close()
                Else
                    ' The default list is copied into the user folder on first use, so from then
                    ' on this user reads their own copy. A missing user folder makes File.Copy
                    ' throw into the Catch, and nothing is added.
                    If System.IO.File.Exists(pstrPath + "\QuickMenus.txt") Then
                        System.IO.File.Copy(pstrPath + "\QuickMenus.txt", pstrPath + "\" + pstruser + "\QuickMenus.txt")
                        objreader = New StreamReader(pstrPath + "\" + pstruser + "\QuickMenus.txt")
                        strFileName = objreader.ReadToEnd()
                        objreader.Close()
                    End If
                End If
            End If
            'If no menu Detais return the function

            If String.IsNullOrEmpty(strFileName.Trim) Then
                ' Whitespace-only content also exits here, because Trim reduces it to an empty
                ' string. The ribbon groups are left untouched and tabQuickAccess is not selected.
                Exit Sub
            End If

            ' Entries are separated by commas with no quoting or escaping, and surrounding spaces
            ' and line breaks stay in each piece. For example,
            ' "mntFileSaveQuickAccess,\r\nmntViewGrid" splits into "mntFileSaveQuickAccess" and
            ' "\r\nmntViewGrid". A trailing comma gives an empty last entry; it contains no
            ' keyword and so falls through every branch.
            Dim astrMenuLines() As String = strFileName.Split(",")
            ' Each entry is handled on its own, and no record is kept of entries already
            ' processed. A name listed twice therefore produces two RibbonMenuItem clones with the
            ' same Name in the same group.
            For z As Integer = 0 To astrMenuLines.Length - 1
                ' Routing is a case-insensitive substring test on the raw entry, tried in the
                ' order of this ElseIf chain; the first keyword whose menu is visible wins. An
                ' entry such as mntProfileX lands here because PROFILE contains FILE, and it is
                ' then searched only in mntFile. If mntFile is not visible, the entry falls
                ' through to the later keywords instead.
                If astrMenuLines(z).ToUpper.Contains("File".ToUpper) AndAlso mntFile.Visibility = Windows.Visibility.Visible Then
                    ' Walks the top-level items of mntFile in order. Only
                    ' RibbonApplicationMenuItem and RibbonApplicationSplitMenuItem items are
                    ' examined; anything else matches neither test below and is passed over.
                    For x As Integer = 0 To mntFile.Items.Count - 1
                        ' GetType Is GetType compares exact runtime types, so an item of a derived
                        ' type does not enter this branch. Top-level items that are hidden or
                        ' collapsed are skipped here, so they are never cloned.
                        If mntFile.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) AndAlso CType(mntFile.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Visibility = Windows.Visibility.Visible Then
                            ' The name must match exactly and case-sensitively. Both sides are
                            ' trimmed, and every QuickAccess occurrence is removed from the entry:
                            ' " mntFileSaveQuickAccess" becomes "mntFileSave", which then equals
                            ' an item named mntFileSave.
                            If CType(mntFile.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") Then
                                ' The clone's name is built by replacing every mnt in the source
                                ' name with rmi, so mntFileSave becomes rmiFileSave. A source name
                                ' without mnt is kept as it is.
                                Dim strmntName As String = CStr(mntFile.Items(x).Name.Replace("mnt", "rmi"))
                                ' A new item is built instead of moving the original, so the entry
                                ' stays in its application menu and the clone only shares its
                                ' Command and, for split children, its image.
                                Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                ' Every clone gets the same ContexMenuRemove instance and the same
                                ' right-click handler. The handler receives the clone as its
                                ' sender, which is the only link from that event back to the item
                                ' created here.
                                rmi.ContextMenu = ContexMenuRemove

                                AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                ' Set before the QuickAccess decision; on the Quick Access path it
                                ' is overwritten with a suffixed name a few lines further on.
                                rmi.Name = strmntName

                                ' The caption is cut to exactly mintHeaderlength characters, and
                                ' padding it first keeps Substring from throwing on short headers.
                                ' With mintHeaderlength 10, "_Order Book Summary" becomes "_Order
                                ' Boo" and then "Order Boo", while "Quit" is padded to ten
                                ' characters and trimmed back to "Quit". Underscores, which WPF
                                ' treats as access-key markers, are removed after the cut, so such
                                ' a caption ends up shorter than the limit.
                                rmi.Header = CType(mntFile.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                Dim bmpimg As BitmapImage
                                Dim imgUri As Uri
                                Dim strimg As String
                                ' ImageSource.ToString gives the image's URI text, and the
                                ' alternate icon is chosen by renaming .png to _new.png, as in
                                ' …/save.png becoming …/save_new.png. Replace acts on every
                                ' occurrence, so a .png appearing earlier in the path is renamed
                                ' too.
                                strimg = CType(mntFile.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource.ToString.Replace(".png", "_new.png")
                                ' UriKind.Absolute makes a relative source string throw
                                ' UriFormatException. That ends the whole run in the Catch, so
                                ' later entries are not processed. A null ImageSource fails one
                                ' step earlier, at ToString.
                                imgUri = New Uri(strimg, UriKind.Absolute)
                                ' Loads the alternate icon. Top-level clones therefore show a
                                ' different image from their menu item, while most split-child
                                ' clones further down reuse the original ImageSource object
                                ' unchanged.
                                bmpimg = New BitmapImage(imgUri)
                                Dim img As New System.Windows.Controls.Image
                                img.Source = bmpimg
                                rmi.ImageSource = bmpimg
                                ' Shares the source item's ICommand object. Invoking the clone
                                ' runs the same command, and its enabled state follows the same
                                ' CanExecute as the original menu entry.
                                rmi.Command = DirectCast(mntFile.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command

                                ' QuickAccess is detected anywhere in the entry, ignoring case,
                                ' but the Replace used for the name match is case-sensitive. An
                                ' entry ending in "quickaccess" would pass this test only if its
                                ' name had already matched, which the lowercase suffix prevents.
                                If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                    ' The suffix keeps a Quick Access clone's name apart from a
                                    ' group clone of the same item, as in rmiFileSaveQuickAccess
                                    ' beside rmiFileSave.
                                    rmi.Name = strmntName & "QuickAccess"
                                    rgQuickAccess.Items.Add(rmi)
                                Else
                                    ' Entries without the QuickAccess suffix become shortcuts in
                                    ' the File group rather than in Quick Access.
                                    rgFile.Items.Add(rmi)
                                End If
                                ' Stops the scan of mntFile once one top-level item has matched,
                                ' so only the first visible item with that name is cloned for this
                                ' entry.
                                Exit For
                            End If
                        ElseIf mntFile.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then
                            For y As Integer = 0 To CType(mntFile.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                ' A collapsed split item makes the child loop exit on its first
                                ' pass, so none of its children are considered. The outer loop
                                ' then moves on to the next top-level item.
                                If CType(mntFile.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If
                                ' Uses the same trimmed, exact name test as for top-level items,
                                ' plus each child's own visibility. A visible child can match even
                                ' when some of its siblings are hidden.
                                If CType(mntFile.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") AndAlso CType(mntFile.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Visibility = Windows.Visibility.Visible Then
                                    Dim strmntName As String = CStr(CType(mntFile.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Replace("mnt", "rmi"))
                                    Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                    rmi.ContextMenu = ContexMenuRemove
                                    AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                    rmi.Name = strmntName

                                    rmi.Header = CType(mntFile.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                    ' The child's original ImageSource object is reused as is, so
                                    ' these clones show the menu's own icon rather than a _new
                                    ' variant. CType throws InvalidCastException if a matching
                                    ' child is of some other type, and that aborts all remaining
                                    ' entries.
                                    rmi.ImageSource = CType(CType(mntFile.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource
                                    ' Shares the child's command the same way as for top-level
                                    ' items; the split item's own command is not used.
                                    rmi.Command = DirectCast(CType(mntFile.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command
                                    If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                        rmi.Name = strmntName & "QuickAccess"
                                        rgQuickAccess.Items.Add(rmi)
                                    Else
                                        rgFile.Items.Add(rmi)
                                    End If
                                    ' Exit For here leaves only the child loop. The scan over
                                    ' mntFile's top-level items continues, so this entry can still
                                    ' be compared against later items.
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                ElseIf astrMenuLines(z).ToUpper.Contains("View".ToUpper) AndAlso mntView.Visibility = Windows.Visibility.Visible Then
                    ' Same top-level and split-child matching as the File branch, applied to
                    ' mntView. It is reached only when the entry lacks FILE or mntFile is hidden,
                    ' and clones not marked QuickAccess go to rgView.
                    For x As Integer = 0 To mntView.Items.Count - 1
                        If mntView.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) AndAlso CType(mntView.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Visibility = Windows.Visibility.Visible Then
                            If CType(mntView.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") Then
                                Dim strmntName As String = CStr(mntView.Items(x).Name.Replace("mnt", "rmi"))
                                Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                rmi.ContextMenu = ContexMenuRemove

                                AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                rmi.Name = strmntName

                                rmi.Header = CType(mntView.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                Dim bmpimg As BitmapImage
                                Dim imgUri As Uri
                                Dim strimg As String
                                ' The icon rename depends on the source ending in .png. A source
                                ' with another extension keeps its URI unchanged, so that clone
                                ' loads the same image as its menu entry.
                                strimg = CType(mntView.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource.ToString.Replace(".png", "_new.png")
                                imgUri = New Uri(strimg, UriKind.Absolute)
                                bmpimg = New BitmapImage(imgUri)
                                Dim img As New System.Windows.Controls.Image
                                img.Source = bmpimg
                                rmi.ImageSource = bmpimg
                                rmi.Command = DirectCast(mntView.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command

                                If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                    rmi.Name = strmntName & "QuickAccess"
                                    rgQuickAccess.Items.Add(rmi)
                                Else
                                    rgView.Items.Add(rmi)
                                End If
                                Exit For
                            End If
                        ElseIf mntView.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then
                            ' A hidden split item in mntView drops all of its children at once.
                            ' Inside a visible split item, hidden children are skipped one by one
                            ' by the name test.
                            For y As Integer = 0 To CType(mntView.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mntView.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If
                                If CType(mntView.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") AndAlso CType(mntView.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Visibility = Windows.Visibility.Visible Then
                                    Dim strmntName As String = CStr(CType(mntView.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Replace("mnt", "rmi"))
                                    Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                    rmi.ContextMenu = ContexMenuRemove
                                    AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                    rmi.Name = strmntName

                                    rmi.Header = CType(mntView.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                    rmi.ImageSource = CType(CType(mntView.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource
                                    rmi.Command = DirectCast(CType(mntView.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command
                                    If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                        rmi.Name = strmntName & "QuickAccess"
                                        rgQuickAccess.Items.Add(rmi)
                                    Else
                                        ' View split children that are not marked QuickAccess land
                                        ' in rgView next to the top-level View clones, in the
                                        ' order their entries appear in the list.
                                        rgView.Items.Add(rmi)
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                ElseIf astrMenuLines(z).ToUpper.Contains("MarketEye".ToUpper) AndAlso mntMarketEye.Visibility = Windows.Visibility.Visible Then
                    ' MarketEye is tested after View, so an entry containing both words, such as
                    ' mntMarketEyeView, is searched in mntView whenever that menu is visible and
                    ' never reaches mntMarketEye.
                    For x As Integer = 0 To mntMarketEye.Items.Count - 1
                        If mntMarketEye.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) AndAlso CType(mntMarketEye.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Visibility = Windows.Visibility.Visible Then
                            If CType(mntMarketEye.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") Then
                                Dim strmntName As String = CStr(mntMarketEye.Items(x).Name.Replace("mnt", "rmi"))
                                Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                rmi.ContextMenu = ContexMenuRemove
                                AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                rmi.Name = strmntName

                                rmi.Header = CType(mntMarketEye.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                Dim bmpimg As BitmapImage
                                Dim imgUri As Uri
                                Dim strimg As String
                                ' Each matching entry creates its own BitmapImage, so two entries
                                ' for the same item load the alternate icon twice, once for each
                                ' clone.
                                strimg = CType(mntMarketEye.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource.ToString.Replace(".png", "_new.png")
                                imgUri = New Uri(strimg, UriKind.Absolute)
                                bmpimg = New BitmapImage(imgUri)
                                Dim img As New System.Windows.Controls.Image
                                img.Source = bmpimg
                                rmi.ImageSource = bmpimg
                                rmi.Command = DirectCast(mntMarketEye.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command

                                If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                    rmi.Name = strmntName & "QuickAccess"
                                    rgQuickAccess.Items.Add(rmi)
                                Else
                                    rgMarketEye.Items.Add(rmi)
                                End If
                                Exit For
                            End If
                        ElseIf mntMarketEye.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then
                            For y As Integer = 0 To CType(mntMarketEye.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mntMarketEye.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If
                                ' For MarketEye split children, both the parent's Collapsed state
                                ' and the child's Visible state must allow the match before a
                                ' clone is built.
                                If CType(mntMarketEye.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") AndAlso CType(mntMarketEye.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Visibility = Windows.Visibility.Visible Then
                                    Dim strmntName As String = CStr(CType(mntMarketEye.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Replace("mnt", "rmi"))
                                    Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                    rmi.ContextMenu = ContexMenuRemove
                                    AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                    rmi.Name = strmntName

                                    rmi.Header = CType(mntMarketEye.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                    rmi.ImageSource = CType(CType(mntMarketEye.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource
                                    rmi.Command = DirectCast(CType(mntMarketEye.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command
                                    If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                        rmi.Name = strmntName & "QuickAccess"
                                        rgQuickAccess.Items.Add(rmi)
                                    Else
                                        rgMarketEye.Items.Add(rmi)
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                ElseIf astrMenuLines(z).ToUpper.Contains("Admin".ToUpper) AndAlso mntAdmin.Visibility = Windows.Visibility.Visible Then
                    ' Admin is tested after File, View and MarketEye. An admin entry whose name
                    ' also contains VIEW, such as mntAdminViewLog, is looked up only in mntView
                    ' when that menu is visible.
                    For x As Integer = 0 To mntAdmin.Items.Count - 1
                        If mntAdmin.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) AndAlso CType(mntAdmin.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Visibility = Windows.Visibility.Visible Then
                            If CType(mntAdmin.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") Then
                                Dim strmntName As String = CStr(mntAdmin.Items(x).Name.Replace("mnt", "rmi"))
                                Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                rmi.ContextMenu = ContexMenuRemove
                                AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                rmi.Name = strmntName

                                rmi.Header = CType(mntAdmin.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                Dim bmpimg As BitmapImage
                                Dim imgUri As Uri
                                Dim strimg As String
                                strimg = CType(mntAdmin.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource.ToString.Replace(".png", "_new.png")
                                imgUri = New Uri(strimg, UriKind.Absolute)
                                bmpimg = New BitmapImage(imgUri)
                                Dim img As New System.Windows.Controls.Image
                                img.Source = bmpimg
                                rmi.ImageSource = bmpimg
                                rmi.Command = DirectCast(mntAdmin.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command

                                If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                    rmi.Name = strmntName & "QuickAccess"
                                    rgQuickAccess.Items.Add(rmi)
                                Else
                                    ' Top-level Admin clones that are not marked QuickAccess go to
                                    ' rgAdmin, the group paired with this menu.
                                    rgAdmin.Items.Add(rmi)
                                End If
                                Exit For
                            End If
                        ElseIf mntAdmin.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then
                            For y As Integer = 0 To CType(mntAdmin.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mntAdmin.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If
                                If CType(mntAdmin.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") AndAlso CType(mntAdmin.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Visibility = Windows.Visibility.Visible Then
                                    Dim strmntName As String = CStr(CType(mntAdmin.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Replace("mnt", "rmi"))
                                    Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                    rmi.ContextMenu = ContexMenuRemove
                                    AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                    rmi.Name = strmntName

                                    rmi.Header = CType(mntAdmin.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                    rmi.ImageSource = CType(CType(mntAdmin.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource
                                    rmi.Command = DirectCast(CType(mntAdmin.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command
                                    If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                        rmi.Name = strmntName & "QuickAccess"
                                        rgQuickAccess.Items.Add(rmi)
                                    Else
                                        rgAdmin.Items.Add(rmi)
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                ElseIf astrMenuLines(z).ToUpper.Contains("Tools".ToUpper) AndAlso mntTools.Visibility = Windows.Visibility.Visible Then
                    ' When mntTools is hidden, entries containing TOOLS fall through to Employee
                    ' and the later keywords. They match there only if they also contain one of
                    ' those words and a visible item carries their exact name.
                    For x As Integer = 0 To mntTools.Items.Count - 1
                        If mntTools.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) AndAlso CType(mntTools.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Visibility = Windows.Visibility.Visible Then
                            If CType(mntTools.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") Then
                                Dim strmntName As String = CStr(mntTools.Items(x).Name.Replace("mnt", "rmi"))
                                Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                rmi.ContextMenu = ContexMenuRemove
                                AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                rmi.Name = strmntName

                                rmi.Header = CType(mntTools.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                Dim bmpimg As BitmapImage
                                Dim imgUri As Uri
                                Dim strimg As String
                                strimg = CType(mntTools.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource.ToString.Replace(".png", "_new.png")
                                imgUri = New Uri(strimg, UriKind.Absolute)
                                bmpimg = New BitmapImage(imgUri)
                                Dim img As New System.Windows.Controls.Image
                                img.Source = bmpimg
                                rmi.ImageSource = bmpimg
                                rmi.Command = DirectCast(mntTools.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command

                                If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                    rmi.Name = strmntName & "QuickAccess"
                                    rgQuickAccess.Items.Add(rmi)
                                Else
                                    rgTools.Items.Add(rmi)
                                End If
                                Exit For
                            End If
                        ElseIf mntTools.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then
                            For y As Integer = 0 To CType(mntTools.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mntTools.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If
                                ' Tools split children follow the same two-level visibility rule;
                                ' a matching child of a collapsed split item is never cloned.
                                If CType(mntTools.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") AndAlso CType(mntTools.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Visibility = Windows.Visibility.Visible Then
                                    Dim strmntName As String = CStr(CType(mntTools.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Replace("mnt", "rmi"))
                                    Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                    rmi.ContextMenu = ContexMenuRemove
                                    AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                    rmi.Name = strmntName

                                    rmi.Header = CType(mntTools.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                    rmi.ImageSource = CType(CType(mntTools.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource
                                    rmi.Command = DirectCast(CType(mntTools.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command
                                    If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                        rmi.Name = strmntName & "QuickAccess"
                                        rgQuickAccess.Items.Add(rmi)
                                    Else
                                        rgTools.Items.Add(rmi)
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                ElseIf astrMenuLines(z).ToUpper.Contains("Employee".ToUpper) AndAlso mntEmployee.Visibility = Windows.Visibility.Visible Then
                    ' Admin and Tools come before Employee in the chain, so an entry such as
                    ' mntEmployeeAdmin is routed to mntAdmin whenever that menu is visible.
                    For x As Integer = 0 To mntEmployee.Items.Count - 1
                        If mntEmployee.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) AndAlso CType(mntEmployee.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Visibility = Windows.Visibility.Visible Then
                            If CType(mntEmployee.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") Then
                                Dim strmntName As String = CStr(mntEmployee.Items(x).Name.Replace("mnt", "rmi"))
                                Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                rmi.ContextMenu = ContexMenuRemove
                                AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                rmi.Name = strmntName

                                rmi.Header = CType(mntEmployee.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                Dim bmpimg As BitmapImage
                                Dim imgUri As Uri
                                Dim strimg As String
                                strimg = CType(mntEmployee.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource.ToString.Replace(".png", "_new.png")
                                imgUri = New Uri(strimg, UriKind.Absolute)
                                bmpimg = New BitmapImage(imgUri)
                                Dim img As New System.Windows.Controls.Image
                                img.Source = bmpimg
                                rmi.ImageSource = bmpimg
                                rmi.Command = DirectCast(mntEmployee.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command

                                If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                    rmi.Name = strmntName & "QuickAccess"
                                    rgQuickAccess.Items.Add(rmi)
                                Else
                                    ' Top-level Employee clones not marked QuickAccess are placed
                                    ' in rgEmployee.
                                    rgEmployee.Items.Add(rmi)
                                End If
                                Exit For
                            End If
                        ElseIf mntEmployee.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then
                            For y As Integer = 0 To CType(mntEmployee.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mntEmployee.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If
                                If CType(mntEmployee.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") AndAlso CType(mntEmployee.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Visibility = Windows.Visibility.Visible Then
                                    Dim strmntName As String = CStr(CType(mntEmployee.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Replace("mnt", "rmi"))
                                    Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                    rmi.ContextMenu = ContexMenuRemove
                                    AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                    rmi.Name = strmntName

                                    rmi.Header = CType(mntEmployee.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                    rmi.ImageSource = CType(CType(mntEmployee.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource
                                    rmi.Command = DirectCast(CType(mntEmployee.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command
                                    If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                        rmi.Name = strmntName & "QuickAccess"
                                        rgQuickAccess.Items.Add(rmi)
                                    Else
                                        rgEmployee.Items.Add(rmi)
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                ElseIf astrMenuLines(z).ToUpper.Contains("MutualFund".ToUpper) AndAlso mntMutualFund.Visibility = Windows.Visibility.Visible Then
                    ' At a width of 1024, tabMutualFund is collapsed near the top of the method,
                    ' but this branch still runs whenever mntMutualFund itself is visible. Clones
                    ' can therefore still be added to rgMutualFund and to rgQuickAccess at that
                    ' width.
                    For x As Integer = 0 To mntMutualFund.Items.Count - 1
                        If mntMutualFund.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) AndAlso CType(mntMutualFund.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Visibility = Windows.Visibility.Visible Then
                            If CType(mntMutualFund.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") Then
                                Dim strmntName As String = CStr(mntMutualFund.Items(x).Name.Replace("mnt", "rmi"))
                                Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                rmi.ContextMenu = ContexMenuRemove
                                AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                rmi.Name = strmntName

                                rmi.Header = CType(mntMutualFund.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                Dim bmpimg As BitmapImage
                                Dim imgUri As Uri
                                Dim strimg As String
                                strimg = CType(mntMutualFund.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource.ToString.Replace(".png", "_new.png")
                                imgUri = New Uri(strimg, UriKind.Absolute)
                                bmpimg = New BitmapImage(imgUri)
                                Dim img As New System.Windows.Controls.Image
                                img.Source = bmpimg
                                rmi.ImageSource = bmpimg
                                rmi.Command = DirectCast(mntMutualFund.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command

                                If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                    rmi.Name = strmntName & "QuickAccess"
                                    rgQuickAccess.Items.Add(rmi)
                                Else
                                    rgMutualFund.Items.Add(rmi)
                                End If
                                Exit For
                            End If
                        ElseIf mntMutualFund.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then
                            For y As Integer = 0 To CType(mntMutualFund.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mntMutualFund.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If
                                ' Mutual fund split children are matched only while both the split
                                ' item and the child are visible, as in the other menus.
                                If CType(mntMutualFund.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") AndAlso CType(mntMutualFund.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Visibility = Windows.Visibility.Visible Then
                                    Dim strmntName As String = CStr(CType(mntMutualFund.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Replace("mnt", "rmi"))
                                    Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                    rmi.ContextMenu = ContexMenuRemove
                                    AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                    rmi.Name = strmntName

                                    rmi.Header = CType(mntMutualFund.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                    rmi.ImageSource = CType(CType(mntMutualFund.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource
                                    rmi.Command = DirectCast(CType(mntMutualFund.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command
                                    If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                        rmi.Name = strmntName & "QuickAccess"
                                        rgQuickAccess.Items.Add(rmi)
                                    Else
                                        rgMutualFund.Items.Add(rmi)
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                ElseIf astrMenuLines(z).ToUpper.Contains("FundTrans".ToUpper) AndAlso mntFundTrans.Visibility = Windows.Visibility.Visible Then
                    ' Like MutualFund, this branch does not depend on tabFundTrans, which is
                    ' collapsed at width 1024; only mntFundTrans's visibility and the FUNDTRANS
                    ' keyword decide whether the entry is searched here.
                    For x As Integer = 0 To mntFundTrans.Items.Count - 1
                        If mntFundTrans.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) AndAlso CType(mntFundTrans.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Visibility = Windows.Visibility.Visible Then
                            If CType(mntFundTrans.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") Then
                                Dim strmntName As String = CStr(mntFundTrans.Items(x).Name.Replace("mnt", "rmi"))
                                Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                rmi.ContextMenu = ContexMenuRemove
                                AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                rmi.Name = strmntName

                                rmi.Header = CType(mntFundTrans.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                Dim bmpimg As BitmapImage
                                Dim imgUri As Uri
                                Dim strimg As String
                                strimg = CType(mntFundTrans.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource.ToString.Replace(".png", "_new.png")
                                imgUri = New Uri(strimg, UriKind.Absolute)
                                bmpimg = New BitmapImage(imgUri)
                                Dim img As New System.Windows.Controls.Image
                                img.Source = bmpimg
                                rmi.ImageSource = bmpimg
                                rmi.Command = DirectCast(mntFundTrans.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command

                                If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                    rmi.Name = strmntName & "QuickAccess"
                                    rgQuickAccess.Items.Add(rmi)
                                Else
                                    ' FundTrans clones not marked QuickAccess go to rgFundTrans,
                                    ' whether or not its tab is currently shown.
                                    rgFundTrans.Items.Add(rmi)
                                End If
                                Exit For
                            End If
                        ElseIf mntFundTrans.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then
                            For y As Integer = 0 To CType(mntFundTrans.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mntFundTrans.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If
                                If CType(mntFundTrans.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") AndAlso CType(mntFundTrans.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Visibility = Windows.Visibility.Visible Then
                                    Dim strmntName As String = CStr(CType(mntFundTrans.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Replace("mnt", "rmi"))
                                    Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                    rmi.ContextMenu = ContexMenuRemove
                                    AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                    rmi.Name = strmntName

                                    rmi.Header = CType(mntFundTrans.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                    rmi.ImageSource = CType(CType(mntFundTrans.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource
                                    rmi.Command = DirectCast(CType(mntFundTrans.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command
                                    If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                        rmi.Name = strmntName & "QuickAccess"
                                        rgQuickAccess.Items.Add(rmi)
                                    Else
                                        rgFundTrans.Items.Add(rmi)
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                ElseIf astrMenuLines(z).ToUpper.Contains("MarketReport".ToUpper) AndAlso mntMarketReport.Visibility = Windows.Visibility.Visible Then
                    ' MARKETREPORT must appear as one unbroken word. Because MarketEye is tested
                    ' earlier, an entry containing both MARKETEYE and MARKETREPORT is searched
                    ' only in mntMarketEye while that menu is visible.
                    For x As Integer = 0 To mntMarketReport.Items.Count - 1
                        If mntMarketReport.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) AndAlso CType(mntMarketReport.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Visibility = Windows.Visibility.Visible Then
                            If CType(mntMarketReport.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") Then
                                Dim strmntName As String = CStr(mntMarketReport.Items(x).Name.Replace("mnt", "rmi"))
                                Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                rmi.ContextMenu = ContexMenuRemove
                                AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                rmi.Name = strmntName

                                rmi.Header = CType(mntMarketReport.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                Dim bmpimg As BitmapImage
                                Dim imgUri As Uri
                                Dim strimg As String
                                strimg = CType(mntMarketReport.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource.ToString.Replace(".png", "_new.png")
                                imgUri = New Uri(strimg, UriKind.Absolute)
                                bmpimg = New BitmapImage(imgUri)
                                Dim img As New System.Windows.Controls.Image
                                img.Source = bmpimg
                                rmi.ImageSource = bmpimg
                                rmi.Command = DirectCast(mntMarketReport.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command
                                ' Same QuickAccess test as the other branches: the suffix sends
                                ' the clone to rgQuickAccess, otherwise it goes to rgMarketReport.
                                If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                    rmi.Name = strmntName & "QuickAccess"
                                    rgQuickAccess.Items.Add(rmi)
                                Else
                                    rgMarketReport.Items.Add(rmi)
                                End If
                                Exit For
                            End If
                        ElseIf mntMarketReport.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then
                            For y As Integer = 0 To CType(mntMarketReport.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mntMarketReport.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If
                                If CType(mntMarketReport.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") AndAlso CType(mntMarketReport.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Visibility = Windows.Visibility.Visible Then
                                    Dim strmntName As String = CStr(CType(mntMarketReport.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Replace("mnt", "rmi"))
                                    Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                    rmi.ContextMenu = ContexMenuRemove
                                    AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                    rmi.Name = strmntName

                                    rmi.Header = CType(mntMarketReport.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                    rmi.ImageSource = CType(CType(mntMarketReport.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource
                                    rmi.Command = DirectCast(CType(mntMarketReport.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command
                                    If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                        rmi.Name = strmntName & "QuickAccess"
                                        rgQuickAccess.Items.Add(rmi)
                                    Else
                                        rgMarketReport.Items.Add(rmi)
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                ElseIf astrMenuLines(z).ToUpper.Contains("OrderEntry".ToUpper) AndAlso mntOrderEntry.Visibility = Windows.Visibility.Visible Then
                    ' ORDERENTRY is checked after MarketReport, so an entry containing both words
                    ' goes to mntMarketReport while that menu is visible.
                    For x As Integer = 0 To mntOrderEntry.Items.Count - 1
                        If mntOrderEntry.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) AndAlso CType(mntOrderEntry.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Visibility = Windows.Visibility.Visible Then
                            If CType(mntOrderEntry.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") Then
                                Dim strmntName As String = CStr(mntOrderEntry.Items(x).Name.Replace("mnt", "rmi"))
                                Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                rmi.ContextMenu = ContexMenuRemove
                                AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                rmi.Name = strmntName

                                rmi.Header = CType(mntOrderEntry.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                Dim bmpimg As BitmapImage
                                Dim imgUri As Uri
                                Dim strimg As String
                                strimg = CType(mntOrderEntry.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource.ToString.Replace(".png", "_new.png")
                                imgUri = New Uri(strimg, UriKind.Absolute)
                                bmpimg = New BitmapImage(imgUri)
                                Dim img As New System.Windows.Controls.Image
                                img.Source = bmpimg
                                rmi.ImageSource = bmpimg
                                rmi.Command = DirectCast(mntOrderEntry.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command

                                If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                    rmi.Name = strmntName & "QuickAccess"
                                    rgQuickAccess.Items.Add(rmi)
                                Else
                                    rgOrderEntry.Items.Add(rmi)
                                End If
                                Exit For
                            End If
                        ElseIf mntOrderEntry.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then
                            For y As Integer = 0 To CType(mntOrderEntry.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mntOrderEntry.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If
                                ' Order entry split children are matched by exact trimmed name,
                                ' with QuickAccess removed from the entry, as for top-level items.
                                If CType(mntOrderEntry.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") AndAlso CType(mntOrderEntry.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Visibility = Windows.Visibility.Visible Then
                                    Dim strmntName As String = CStr(CType(mntOrderEntry.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Replace("mnt", "rmi"))
                                    Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                    rmi.ContextMenu = ContexMenuRemove
                                    AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                    rmi.Name = strmntName

                                    rmi.Header = CType(mntOrderEntry.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                    rmi.ImageSource = CType(CType(mntOrderEntry.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource
                                    rmi.Command = DirectCast(CType(mntOrderEntry.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command
                                    If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                        rmi.Name = strmntName & "QuickAccess"
                                        rgQuickAccess.Items.Add(rmi)
                                    Else
                                        rgOrderEntry.Items.Add(rmi)
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    Next

                ElseIf astrMenuLines(z).ToUpper.Contains("MarketAnalytics".ToUpper) AndAlso mntMarketAnalytics.Visibility = Windows.Visibility.Visible Then
                    ' MarketAnalytics is the last multi-word keyword before ATS. An entry reaches
                    ' this branch only if none of the earlier keywords matched with a visible
                    ' menu.
                    For x As Integer = 0 To mntMarketAnalytics.Items.Count - 1
                        If mntMarketAnalytics.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) AndAlso CType(mntMarketAnalytics.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Visibility = Windows.Visibility.Visible Then
                            If CType(mntMarketAnalytics.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") Then
                                Dim strmntName As String = CStr(mntMarketAnalytics.Items(x).Name.Replace("mnt", "rmi"))
                                Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                rmi.ContextMenu = ContexMenuRemove
                                AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                rmi.Name = strmntName

                                rmi.Header = CType(mntMarketAnalytics.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                Dim bmpimg As BitmapImage
                                Dim imgUri As Uri
                                Dim strimg As String
                                strimg = CType(mntMarketAnalytics.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource.ToString.Replace(".png", "_new.png")
                                imgUri = New Uri(strimg, UriKind.Absolute)
                                bmpimg = New BitmapImage(imgUri)
                                Dim img As New System.Windows.Controls.Image
                                img.Source = bmpimg
                                rmi.ImageSource = bmpimg
                                rmi.Command = DirectCast(mntMarketAnalytics.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command

                                If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                    rmi.Name = strmntName & "QuickAccess"
                                    rgQuickAccess.Items.Add(rmi)
                                Else
                                    rgMarketAnalytics.Items.Add(rmi)
                                End If
                                Exit For
                            End If
                        ElseIf mntMarketAnalytics.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then
                            For y As Integer = 0 To CType(mntMarketAnalytics.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mntMarketAnalytics.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If
                                If CType(mntMarketAnalytics.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") AndAlso CType(mntMarketAnalytics.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Visibility = Windows.Visibility.Visible Then
                                    Dim strmntName As String = CStr(CType(mntMarketAnalytics.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Replace("mnt", "rmi"))
                                    Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                    rmi.ContextMenu = ContexMenuRemove
                                    AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                    rmi.Name = strmntName

                                    rmi.Header = CType(mntMarketAnalytics.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                    ' Only in this menu do split-child clones get the _new icon
                                    ' variant, built the same way as for top-level items. A
                                    ' relative or null image source on such a child therefore
                                    ' throws here as well, ending the run in the Catch.
                                    Dim bmpimg As BitmapImage
                                    Dim imgUri As Uri
                                    Dim strimg As String
                                    strimg = CType(CType(mntMarketAnalytics.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource.ToString.Replace(".png", "_new.png")
                                    imgUri = New Uri(strimg, UriKind.Absolute)
                                    bmpimg = New BitmapImage(imgUri)
                                    Dim img As New System.Windows.Controls.Image
                                    img.Source = bmpimg
                                    rmi.ImageSource = bmpimg
                                    ' The command is still taken from the child itself; only the
                                    ' icon handling differs from the other menus' split branches.
                                    rmi.Command = DirectCast(CType(mntMarketAnalytics.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command
                                    If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                        rmi.Name = strmntName & "QuickAccess"
                                        rgQuickAccess.Items.Add(rmi)
                                    Else
                                        rgMarketAnalytics.Items.Add(rmi)
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                ElseIf astrMenuLines(z).ToUpper.Contains("ATS".ToUpper) AndAlso mntATS.Visibility = Windows.Visibility.Visible Then

                    ' ATS is a short keyword tested near the end of the chain, so any earlier
                    ' keyword takes precedence. An entry like mntMarketStats lands here because
                    ' STATS contains ATS, and it is then searched only in mntATS.
                    For x As Integer = 0 To mntATS.Items.Count - 1
                        If mntATS.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) AndAlso CType(mntATS.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Visibility = Windows.Visibility.Visible Then
                            If CType(mntATS.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") Then
                                Dim strmntName As String = CStr(mntATS.Items(x).Name.Replace("mnt", "rmi"))
                                Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                rmi.ContextMenu = ContexMenuRemove
                                AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                rmi.Name = strmntName

                                rmi.Header = CType(mntATS.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                Dim bmpimg As BitmapImage
                                Dim imgUri As Uri
                                Dim strimg As String
                                strimg = CType(mntATS.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource.ToString.Replace(".png", "_new.png")
                                imgUri = New Uri(strimg, UriKind.Absolute)
                                bmpimg = New BitmapImage(imgUri)
                                Dim img As New System.Windows.Controls.Image
                                img.Source = bmpimg
                                rmi.ImageSource = bmpimg
                                rmi.Command = DirectCast(mntATS.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command

                                If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                    rmi.Name = strmntName & "QuickAccess"
                                    rgQuickAccess.Items.Add(rmi)
                                Else
                                    ' Top-level ATS clones not marked QuickAccess go to rgAts.
                                    rgAts.Items.Add(rmi)
                                End If
                                Exit For
                            End If
                        ElseIf mntATS.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem) Then
                            For y As Integer = 0 To CType(mntATS.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items.Count - 1
                                If CType(mntATS.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Visibility = Windows.Visibility.Collapsed Then
                                    Exit For
                                End If
                                If CType(mntATS.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") AndAlso CType(mntATS.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Visibility = Windows.Visibility.Visible Then
                                    Dim strmntName As String = CStr(CType(mntATS.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Name.Replace("mnt", "rmi"))
                                    Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                    rmi.ContextMenu = ContexMenuRemove
                                    AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                    rmi.Name = strmntName

                                    rmi.Header = CType(mntATS.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                    rmi.ImageSource = CType(CType(mntATS.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource
                                    rmi.Command = DirectCast(CType(mntATS.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationSplitMenuItem).Items(y), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command
                                    If astrMenuLines(z).ToUpper.Contains("QuickAccess".ToUpper) Then
                                        rmi.Name = strmntName & "QuickAccess"
                                        rgQuickAccess.Items.Add(rmi)
                                    Else
                                        rgAts.Items.Add(rmi)
                                    End If
                                    Exit For
                                End If
                            Next
                        End If
                    Next

                ElseIf astrMenuLines(z).ToUpper.Contains("UseFull".ToUpper) AndAlso mntUsefulLinks.Visibility = Windows.Visibility.Visible Then
                    ' The keyword is compared as USEFULL, so it matches Useful followed by an L:
                    ' mntUsefulLinks qualifies because USEFUL plus LINKS contains USEFULL. Only
                    ' top-level RibbonApplicationMenuItem items are searched here; split items in
                    ' mntUsefulLinks are not examined.
                    For x As Integer = 0 To mntUsefulLinks.Items.Count - 1
                        If mntUsefulLinks.Items(x).GetType Is GetType(Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem) AndAlso CType(mntUsefulLinks.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Visibility = Windows.Visibility.Visible Then
                            If CType(mntUsefulLinks.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Name.Trim = astrMenuLines(z).Trim.Replace("QuickAccess", "") Then
                                Dim strmntName As String = CStr(mntUsefulLinks.Items(x).Name.Replace("mnt", "rmi"))
                                Dim rmi As New Microsoft.Windows.Controls.Ribbon.RibbonMenuItem
                                rmi.ContextMenu = ContexMenuRemove
                                AddHandler rmi.MouseRightButtonUp, AddressOf mntMyMarketWatch_MouseRightButtonUp
                                rmi.Name = strmntName

                                rmi.Header = CType(mntUsefulLinks.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Header.ToString.PadRight(mintHeaderlength).Substring(0, mintHeaderlength).Trim.Replace("_", "")
                                Dim bmpimg As BitmapImage
                                Dim imgUri As Uri
                                Dim strimg As String
                                ' Icon handling matches the other top-level clones: the .png
                                ' source is renamed to its _new.png variant and loaded from an
                                ' absolute URI.
                                strimg = CType(mntUsefulLinks.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).ImageSource.ToString.Replace(".png", "_new.png")
                                imgUri = New Uri(strimg, UriKind.Absolute)
                                bmpimg = New BitmapImage(imgUri)
                                Dim img As New System.Windows.Controls.Image
                                img.Source = bmpimg
                                rmi.ImageSource = bmpimg
                                rmi.Command = DirectCast(mntUsefulLinks.Items(x), Microsoft.Windows.Controls.Ribbon.RibbonApplicationMenuItem).Command

                                ' Unlike the other branches, the clone always gets the QuickAccess
                                ' suffix and is always added to rgQuickAccess, whether or not the
                                ' entry carried the suffix.
                                rmi.Name = strmntName & "QuickAccess"
                                rgQuickAccess.Items.Add(rmi)
                                Exit For
                            End If
                        End If
                    Next

                End If
            Next
            ' Reached only when every entry was processed without an exception. The tab is
            ' selected even when no entry matched any menu item, so the user may land on an empty
            ' Quick Access group.
            tabQuickAccess.IsSelected = True
            ' Focus moves to the group after the tab switch, so keyboard input starts in the Quick
            ' Access group that was just filled.
            rgQuickAccess.Focus()
        Catch ex As Exception
            ' Any failure, such as a missing user folder during the copy, a relative icon URI or a
            ' failed cast, stops processing of the remaining entries. Clones already added stay in
            ' their groups, only the exception text is shown, and the Quick Access tab is not
            ' selected.
            MessageBox.Show(ex.Message)
        End Try
    End Sub
End Class
