' The partial UserControl1 switches a ribbon and its application menu between a fully shown state
' and a logged-out state. It also saves the names of the controls sitting in a fixed set of ribbon
' groups to a per-user text file, and hides menus and tabs according to a comma-separated text
' file. loadOriginalRibbon and loadLogOutRibbon walk the same tab, group and menu tree; both empty
' every group, and they differ only in the visibility they apply and in clearing mlist.
' WriteQuickMenusInFile writes one comma-joined line under pstrPath and struser.
' Removemenusaspertextfile reads a file line by line and either collapses a whole menu area or
' passes the line to the matching RemoveMenuFrom method.
Imports System.Windows
Imports System.Windows.Controls
Imports System.IO
Imports System.Security.Principal
Imports System.Linq
Imports System.Windows.Markup
Imports Microsoft.Windows.Controls.Ribbon
Partial Public Class UserControl1
    Inherits UserControl

    ''' <summary>
    ''' Clears mlist, empties every group on every tab and makes each tab visible. It then makes the
    ''' application menu visible down to two nested levels, so later code can refill the groups.
    ''' </summary>
    Public Sub loadOriginalRibbon()
        mlist.Clear()

        For intFileCount = 0 To MyRibbon.Items.Count - 1
            Dim tab1 As RibbonTab
            ' The assignment treats each ribbon item as a RibbonTab and each tab item as a
            ' RibbonGroup, so any other item type placed there raises an invalid cast exception.
            tab1 = MyRibbon.Items(intFileCount)
            tab1.Visibility = Visibility.Visible
            For index1 = 0 To tab1.Items.Count - 1
                Dim grp As RibbonGroup
                grp = tab1.Items(index1)
                ' Groups are emptied even though their tabs stay visible, so the ribbon shows
                ' empty groups until something repopulates them.
                grp.Items.Clear()
            Next
        Next
        For index = 0 To rAppMenu.Items.Count - 1
            Dim item2 = rAppMenu.Items(index)
            item2.Visibility = Visibility.Visible
            ' Separators are skipped because they are not descended into. item2 and subItem are
            ' late-bound, so their Items property is looked up at run time.
            If Not item2.[GetType]() Is GetType(RibbonSeparator) Then
                For index1 As Integer = 0 To item2.Items.Count - 1
                    Dim subItem = item2.Items(index1)
                    subItem.Visibility = Visibility.Visible
                    If Not subItem.[GetType]() Is GetType(RibbonSeparator) Then
                        For index2 As Integer = 0 To subItem.Items.Count - 1
                            Dim subItem1 = subItem.Items(index2)
                            subItem1.Visibility = Visibility.Visible
                        Next
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Follows the same walk as loadOriginalRibbon but collapses tabs and menu items instead of
    ''' showing them. Unlike loadOriginalRibbon, it leaves mlist untouched.
    ''' </summary>
    Public Sub loadLogOutRibbon()
        For intFileCount = 0 To MyRibbon.Items.Count - 1
            Dim tab1 As RibbonTab
            tab1 = MyRibbon.Items(intFileCount)
            tab1.Visibility = Visibility.Collapsed
            For index1 = 0 To tab1.Items.Count - 1
                Dim grp As RibbonGroup
                grp = tab1.Items(index1)
                grp.Items.Clear()
            Next
        Next
        For index = 0 To rAppMenu.Items.Count - 1
            Dim item2 = rAppMenu.Items(index)
            item2.Visibility = Visibility.Collapsed
            If Not item2.[GetType]() Is GetType(RibbonSeparator) Then
                For index1 As Integer = 0 To item2.Items.Count - 1
                    Dim subItem = item2.Items(index1)
                    subItem.Visibility = Visibility.Collapsed
                    If Not subItem.[GetType]() Is GetType(RibbonSeparator) Then
                        For index2 As Integer = 0 To subItem.Items.Count - 1
                            Dim subItem1 = subItem.Items(index2)
                            subItem1.Visibility = Visibility.Collapsed
                        Next
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Builds one line from the Name of each item in thirteen ribbon groups, in the fixed order
    ''' listed below, with a comma after every name. For example, if rgQuickAccess holds rmiA and
    ''' rgView holds rmiB and the rest are empty, the line becomes "rmiA,rmiB,". Empty groups add
    ''' nothing, so with no items at all an empty line is written.
    ''' </summary>
    Public Sub WriteQuickMenusInFile()

        Dim strQuickMenus As String = String.Empty
        For index1 = 0 To rgQuickAccess.Items.Count - 1
            Dim quickmenu
            quickmenu = rgQuickAccess.Items(index1)
            ' Each item is cast to Control to read its Name, so a group item that is not a Control
            ' raises an invalid cast exception.
            strQuickMenus += CType(quickmenu, Control).Name + ","
        Next

        For index1 = 0 To rgView.Items.Count - 1
            Dim view
            view = rgView.Items(index1)
            strQuickMenus += CType(view, Control).Name + ","
        Next
        For index1 = 0 To rgAts.Items.Count - 1
            Dim ats
            ats = rgAts.Items(index1)
            strQuickMenus += CType(ats, Control).Name + ","
        Next
        For index1 = 0 To rgFile.Items.Count - 1
            Dim fil
            fil = rgFile.Items(index1)
            strQuickMenus += CType(fil, Control).Name + ","
        Next
        For index1 = 0 To rgAdmin.Items.Count - 1

            Dim ad
            ad = rgAdmin.Items(index1)
            strQuickMenus += CType(ad, Control).Name + ","
        Next
        For index1 = 0 To rgTools.Items.Count - 1
            Dim Tool
            Tool = rgTools.Items(index1)
            strQuickMenus += CType(Tool, Control).Name + ","
        Next
        For index1 = 0 To rgEmployee.Items.Count - 1
            Dim Employee
            Employee = rgEmployee.Items(index1)
            strQuickMenus += CType(Employee, Control).Name + ","
        Next

        For index1 = 0 To rgFundTrans.Items.Count - 1
            Dim FundTrans
            FundTrans = rgFundTrans.Items(index1)
            strQuickMenus += CType(FundTrans, Control).Name + ","
        Next
        For index1 = 0 To rgOrderEntry.Items.Count - 1
            Dim OrderEntry
            OrderEntry = rgOrderEntry.Items(index1)
            strQuickMenus += CType(OrderEntry, Control).Name + ","
        Next
        For index1 = 0 To rgMarketReport.Items.Count - 1
            Dim MarketReport
            MarketReport = rgMarketReport.Items(index1)
            strQuickMenus += CType(MarketReport, Control).Name + ","
        Next
        For index1 = 0 To rgMarketAnalytics.Items.Count - 1
            Dim MarketAnalytics
            MarketAnalytics = rgMarketAnalytics.Items(index1)
            strQuickMenus += CType(MarketAnalytics, Control).Name + ","
        Next
        For index1 = 0 To rgMutualFund.Items.Count - 1
            Dim MutualFund
            MutualFund = rgMutualFund.Items(index1)
            strQuickMenus += CType(MutualFund, Control).Name + ","
        Next
        For index1 = 0 To rgMarketEye.Items.Count - 1
            Dim MarketEye
            MarketEye = rgMarketEye.Items(index1)
            strQuickMenus += CType(MarketEye, Control).Name + ","
        Next


        ' Replace works on the whole string, so every occurrence of "rmi" inside any name is
        ' changed, not just a leading prefix. The example line above becomes "mntA,mntB,".
        strQuickMenus = strQuickMenus.Replace("rmi", "mnt")


        ' WorkArea.Width is a Double and is rounded into the Integer. The Integer is then compared
        ' with the string "1024" through late conversion. A width of exactly 1024 writes
        ' QuickMenus1024.txt, and every other width writes QuickMenus.txt.
        Dim intResolution As Integer = SystemParameters.WorkArea.Width
        Select Case intResolution
            Case "1024"
                ' The file path is built by plain concatenation, so the pstrPath and struser
                ' folder must already exist or the StreamWriter constructor throws.
                If File.Exists(pstrPath + "\" + struser + "\QuickMenus" + intResolution.ToString + ".txt") Then
                    File.Delete(pstrPath + "\" + struser + "\QuickMenus" + intResolution.ToString + ".txt")
                End If
                Dim sw1 As StreamWriter = New StreamWriter(pstrPath + "\" + struser + "\QuickMenus" + intResolution.ToString + ".txt")
                sw1.WriteLine(strQuickMenus)
                sw1.Close()
            ' The fallback file name carries no resolution, so all widths other than 1024 share
            ' one file and each save replaces the last.
            Case Else
                If File.Exists(pstrPath + "\" + struser + "\QuickMenus.txt") Then
                    File.Delete(pstrPath + "\" + struser + "\QuickMenus.txt")
                End If
                Dim sw1 As StreamWriter = New StreamWriter(pstrPath + "\" + struser + "\QuickMenus.txt")
                sw1.WriteLine(strQuickMenus)
                sw1.Close()
        End Select
    End Sub


    ''' <summary>
    ''' pstrMenuName is a full file path, and a missing file makes the method return without
    ''' changing anything. Each line's first field, compared case-insensitively, picks a menu area.
    ''' For example, the line "Admin" collapses mntAdmin and tabAdmin. The line "Admin,x,y" instead
    ''' passes the whole array, including "Admin" itself, to RemoveMenuFromAdmin.
    ''' </summary>
    Public Sub Removemenusaspertextfile(ByVal pstrMenuName As String)
        Dim line As String = String.Empty
        Dim objreader As StreamReader
        Dim strarray() As String
        Dim strTemp As String
        If Not File.Exists(pstrMenuName) Then
            Return
        End If
        objreader = New StreamReader(pstrMenuName)

        line = objreader.ReadLine

        While line IsNot Nothing
            strarray = (line.Split(","c))
            ' Split always returns at least one element, so an empty line yields a single empty
            ' field that matches no case.
            If strarray.Length > 0 Then
                ' The first field is upper-cased but not trimmed, so a line such as " File,x"
                ' matches nothing and is ignored.
                strTemp = strarray(0).ToUpper
                Select Case strTemp
                    ' Each case label is upper-cased at run time to match strTemp, so "file",
                    ' "FILE" and "File" all select this branch.
                    Case "File".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromFile(strarray)
                        Else
                            mntFile.Visibility = Visibility.Collapsed
                            tabFile.Visibility = Visibility.Collapsed
                        End If
                    Case "View".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromView(strarray)
                        Else
                            mntView.Visibility = Visibility.Collapsed
                            tabView.Visibility = Visibility.Collapsed
                        End If
                    Case "MarketEye".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromMarketEye(strarray)
                        Else
                            mntMarketEye.Visibility = Visibility.Collapsed
                            tabMarketEye.Visibility = Visibility.Collapsed
                        End If
                    Case "Admin".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromAdmin(strarray)
                        Else
                            mntAdmin.Visibility = Visibility.Collapsed
                            tabAdmin.Visibility = Visibility.Collapsed
                        End If
                    Case "Tools".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromTools(strarray)
                        Else
                            mntTools.Visibility = Visibility.Collapsed
                            tabTools.Visibility = Visibility.Collapsed
                        End If
                    Case "Employee".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromEmployee(strarray)
                        Else
                            mntEmployee.Visibility = Visibility.Collapsed
                            tabEmployee.Visibility = Visibility.Collapsed
                        End If
                    ' UsefulLinks has no tab in this code, so a lone "UsefulLinks" field collapses
                    ' only the menu entry.
                    Case "UsefulLinks".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromUseFullLinks(strarray)
                        Else
                            mntUsefulLinks.Visibility = Visibility.Collapsed
                        End If
                    Case "FundTrans".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromFundTrans(strarray)
                        Else
                            mntFundTrans.Visibility = Visibility.Collapsed
                            tabFundTrans.Visibility = Visibility.Collapsed
                        End If
                    Case "MutualFund".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromMutualFund(strarray)
                        Else
                            mntMutualFund.Visibility = Visibility.Collapsed
                            tabMutualFund.Visibility = Visibility.Collapsed
                        End If
                    Case "OrderEntry".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromOrderEntry(strarray)
                        Else
                            mntOrderEntry.Visibility = Visibility.Collapsed
                            tabOrderEntry.Visibility = Visibility.Collapsed
                        End If
                    Case "MarketReport".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromMarketReport(strarray)
                        Else
                            mntMarketReport.Visibility = Visibility.Collapsed
                            tabMarketReport.Visibility = Visibility.Collapsed
                        End If
                    Case "MarketAnalytics".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromMarketAnalytics(strarray)
                        Else
                            mntMarketAnalytics.Visibility = Visibility.Collapsed
                            tabMarketAnalytics.Visibility = Visibility.Collapsed
                        End If
                    Case "ATS".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromAts(strarray)
                        Else
                            mntATS.Visibility = Visibility.Collapsed
                            tabAts.Visibility = Visibility.Collapsed
                        End If
                    ' HELP, like UsefulLinks, collapses only its menu entry when it appears
                    ' without further fields.
                    Case "HELP".ToUpper
                        If strarray.Length > 1 Then
                            RemoveMenuFromHelp(strarray)
                        Else
                            mntHelp.Visibility = Visibility.Collapsed

                        End If

                    ' Unrecognised first fields fall through silently, so unknown area names in
                    ' the file have no effect.
                    Case Else
                End Select
            End If
            ' Reading the next line at the end of the loop body means a file with no lines skips
            ' the loop entirely.
            line = objreader.ReadLine
        End While
        ' The reader is closed only after the last line is read, so the file stays open for the
        ' whole loop.
        objreader.Close()
    End Sub


End Class
