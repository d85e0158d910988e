' Shows socket messages grouped by message code in a set of tabs built at run time, one list view
' per code. The user can copy a selected row as a pipe-joined string or export a tab's rows to a
' comma-separated text file. Loading the form reads the code-to-name table. The Get Keys button
' then rebuilds the tabs from the arrived-message codes, loads the message and column-header
' tables, clears the list views and fills each one. Pages are named "tpg" plus the code and their
' list views "lvw" plus the code, and the fill step parses the code back out of the page name to
' find that code's messages.
Imports System.IO
Imports CommonDialog

Imports Gui

''' <summary>
''' State lives in the hashtables filled from SocketConnection.SocketMessagesCollection; the
''' generated controls are not held in fields but found again each time by walking pnlTabs.
''' </summary>
Public Class frmSocketMessages
    Inherits cmpForm

#Region "Private Variables"
    'This Collection having Messages like ActiveOrders,ExcuteOrders
    Private mobjSocketHash As Hashtable

    'This Collection having message Columns
    Private mobjArrayList As ArrayList

    'This Collection containing Column Header Codes
    Private mobjColumnHeaderHash As Hashtable

    'This Collection containing Column Node Code
    Private mobjMessageCodesHash As Hashtable

    'This Hashtable having only arrived Messages
    Private mobjArrivedMessagesHash As Hashtable

#End Region

#Region "Events"
    Public Event Selected()
#End Region

    'Load Messages From the Files and Set the Value for Collections


#Region "EventHandlers"

    ''' <summary>
    ''' Builds the tab structure only and loads no rows. If the arrived-message table is Nothing the
    ''' existing tabs stay as they are. If the code-to-name table was never loaded, every key is
    ''' skipped and the new tab control is left empty. A code missing from that table gets a page
    ''' with a blank caption.
    ''' </summary>
    Public Sub GetMessageCodes()


        'This Hashtable have only the arrived messages
        mobjArrivedMessagesHash = SocketConnection.SocketMessagesCollection.ReadArrivedMessages()

        'This Collection Contains the Key from Arrived message hashtable
        If (mobjArrivedMessagesHash IsNot Nothing) Then

            'Reading the keys from the arrived message hashtable
            Dim lobjcolKeys As ICollection
            Dim lintkey As Integer
            Dim lstrNodeText As String

            lobjcolKeys = (mobjArrivedMessagesHash.Keys)

            'Generate a Tab for the Form
            GenerateTab()


            For Each lintkey In lobjcolKeys

                'If The Node Collection is Not Empty
                If (mobjMessageCodesHash Is Nothing) Then
                    Continue For
                End If

                'Check whether the Key is Exists or Not
                If (mobjMessageCodesHash.ContainsKey(lintkey)) Then

                    'Get the Name of the Message
                    lstrNodeText = CStr(mobjMessageCodesHash.Item(lintkey))
                Else
                    lstrNodeText = ""
                End If

                'Generate a Tab Page for the Tab
                GenerateTabPage(lintkey, lstrNodeText)
            Next

        End If


    End Sub

    ''' <summary>
    ''' Looks for a ListView on the selected page of each TabControl in pnlTabs, keeps the last one
    ''' found and shows its name, such as "lvw12", in an information dialog. Nothing is shown when
    ''' no page is selected or the page has no list view.
    ''' </summary>
    Public Sub SelectedListview()
        Dim msg As ListView = Nothing
        For Each lobjControl As Control In Me.pnlTabs.Controls
            If TypeOf lobjControl Is TabControl AndAlso CType(lobjControl, TabControl).SelectedTab IsNot Nothing Then
                For Each lobjCntrl As Control In CType(lobjControl, TabControl).SelectedTab.Controls
                    If TypeOf lobjCntrl Is ListView Then msg = CType(lobjCntrl, ListView)
                Next
            End If
        Next
        If msg Is Nothing Then Exit Sub
        MyMessage.Show(msg.Name.ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Information)
    End Sub

    Public Sub GenerateTab()

        'Dynamically generate a tab control and tab pages and assign it to the data grid.
        Dim lobjctrlTab As New TabControl
        ' The old controls are copied to an array before Clear so they can be disposed after
        ' removal without altering the collection being walked. Every child of pnlTabs is removed,
        ' but only TabControls are disposed.
        If (Me.pnlTabs.Controls.Count > 0) Then
            Dim lobjOldControls(Me.pnlTabs.Controls.Count - 1) As Control
            Me.pnlTabs.Controls.CopyTo(lobjOldControls, 0)
            Me.pnlTabs.Controls.Clear()
            For Each lobjOldControl As Control In lobjOldControls
                If TypeOf lobjOldControl Is TabControl Then lobjOldControl.Dispose()
            Next
        End If
        Me.pnlTabs.Controls.Add(lobjctrlTab)

        lobjctrlTab.Name = "tabMessages"
        lobjctrlTab.Parent = Me.pnlTabs
        lobjctrlTab.Width = Me.pnlTabs.Width
        lobjctrlTab.Height = Me.pnlTabs.Height
        lobjctrlTab.Multiline = True
        ' Clicking the tab strip refreshes the message count label for whichever page is then
        ' selected.
        AddHandler lobjctrlTab.Click, AddressOf lobjctrlTab_Click
        Exit Sub
    End Sub

    ''' <summary>
    ''' Counts the items of the ListView on the selected page and writes that number to
    ''' lblMessageCount. If a page held several list views, the last one would set the label.
    ''' </summary>
    Private Sub lobjctrlTab_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lobjTabControl As TabControl
        Dim lobjTabPage As TabPage
        lobjTabControl = CType(sender, TabControl)

        lobjTabPage = lobjTabControl.SelectedTab

        For Each lobjControl As Control In lobjTabPage.Controls

            If TypeOf lobjControl Is ListView Then
                Dim lobjListView As ListView
                lobjListView = CType(lobjControl, ListView)
                lblMessageCount.Text = "Total Number Of Messages Is " & lobjListView.Items.Count

            End If

        Next

    End Sub
    ''' <summary>
    ''' Adds one page for each TabControl in pnlTabs, and GenerateTab leaves exactly one. The page
    ''' name is "tpg" followed by the key, so key 12 gives "tpg12". GenerateListView and
    ''' CreateAndLoadListView both rely on this form, so it must not change.
    ''' </summary>
    Public Sub GenerateTabPage(ByVal pintKey As Integer, ByVal pstrMessageName As String)

        'Create a tab page
        Dim lobjctrlTabPage As TabPage
        Dim lobjctrlTab As TabControl

        For Each lobjControl As Control In Me.pnlTabs.Controls

            If TypeOf (lobjControl) Is TabControl Then
                lobjctrlTab = CType(lobjControl, TabControl)
                'Create a Tab Page and set the properties
                lobjctrlTabPage = New TabPage

                ''Add Tab page to the Tab
                lobjctrlTab.TabPages.Add(lobjctrlTabPage)
                'Set the properties for the tab page
                lobjctrlTabPage.Name = "tpg" & pintKey
                lobjctrlTabPage.Text = pstrMessageName
                lobjctrlTabPage.Height = 1000
                lobjctrlTabPage.Width = 1000
                lobjctrlTabPage.Parent = lobjctrlTab

                'Create a Listview for the Tab Page
                GenerateListView(lobjctrlTab, lobjctrlTabPage)

            End If
        Next

    End Sub

    Public Sub GenerateListView(ByVal pobjctrlTab As TabControl, ByVal pobjctrlTabPage As TabPage)

        Dim lobjListView As New ListView
        Dim lstrListViewName As String

        With pobjctrlTabPage

            'Adding a Listview to the Tab Page
            .Controls.Add(lobjListView)
            'Setting the Name for Listview

            lstrListViewName = pobjctrlTabPage.Name.ToString()
            ' The list view name is made by swapping the prefix, so "tpg12" becomes "lvw12";
            ' SelectedListview reports this name.
            lobjListView.Name = lstrListViewName.Replace("tpg", "lvw")

            lobjListView.Width = pobjctrlTabPage.Width
            lobjListView.Height = pobjctrlTabPage.Height
            'Set the View to the ListView
            lobjListView.View = System.Windows.Forms.View.Details
            lobjListView.GridLines = True
            lobjListView.FullRowSelect = True
            lobjListView.Scrollable = True
            lobjListView.Parent = pobjctrlTabPage
            ' All generated list views share this handler, so selecting a row in any tab fills
            ' txtSelectedMessage.
            AddHandler lobjListView.SelectedIndexChanged, AddressOf lvwMessages_SelectedIndexChanged

        End With


    End Sub

    Private Sub lvwMessages_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim lobjListView As ListView
        Dim lintCount As Integer
        Dim lstrMessage As String

        lobjListView = CType(sender, ListView)

        For Each lobjItem As ListViewItem In lobjListView.SelectedItems

            ' Rebuilds a pipe-delimited line from the item text and subitems 1 to Columns.Count -
            ' 1, trimming each subitem and putting no pipe after the last. With three columns
            ' holding "7", "A" and "B" the result is "7|A|B". With a single column the inner loop
            ' never runs and the result is "7|". When several rows are selected, each overwrites
            ' the text box in turn.
            lstrMessage = lobjItem.Text.ToString & "|"
            For lintCount = 1 To lobjListView.Columns.Count - 1
                If lintCount < (lobjListView.Columns.Count - 1) Then
                    lstrMessage &= lobjItem.SubItems(lintCount).Text.Trim & "|"
                Else
                    lstrMessage &= lobjItem.SubItems(lintCount).Text.Trim
                End If
            Next
            txtSelectedMessage.Text = lstrMessage
        Next

    End Sub


#End Region

    Public Sub InitializeSocketHashTable()
        mobjSocketHash = SocketConnection.SocketMessagesCollection.GetSocketMessages()
    End Sub

    ''' <summary>
    ''' Runs at form load, so message names are ready before GetMessageCodes looks them up.
    ''' </summary>
    Public Sub InitializeMessageCodesHash()
        mobjMessageCodesHash = SocketConnection.SocketMessagesCollection.ReadMessageCodeFiles()
    End Sub

    ''' <summary>
    ''' Must run before GetValuesFromHashAndCreateListView, because InitializeListviewHeaders reads
    ''' this table's Count.
    ''' </summary>
    Public Sub InitializeColumnHeaderHashTable()
        mobjColumnHeaderHash = SocketConnection.SocketMessagesCollection.ReadColumnHeaderFiles()
    End Sub

    'This is the Sub Where the Listview Creating
    Public Sub InitializeListviewHeaders(ByVal pobjListView As ListView, ByVal pintMessageCode As Integer, ByVal pobjArrayList As ArrayList)

        Dim lrecColumnHeader As Hashtable
        Dim lintCount As Integer
        Dim lstrListViewName As String

        'If column Header is Empty No Need to go any further
        If mobjColumnHeaderHash.Count <= 0 Then Exit Sub

        ' When the header table is empty, the method exits earlier and adds no columns at all, not
        ' even the numbered fallback. Rows then show only their first field.
        If mobjColumnHeaderHash.ContainsKey(pintMessageCode) Then

            'Creating a Hash Code to Hold Columns Header
            lrecColumnHeader = CType(mobjColumnHeaderHash.Item(pintMessageCode), Hashtable)
            If lrecColumnHeader.Count > 0 Then
                ' The inner table is keyed by the integers 1 to Count, which fixes column order. A
                ' missing index yields Nothing, which CStr turns into an empty header.
                For lintCount = 1 To lrecColumnHeader.Count
                    lstrListViewName = CStr(lrecColumnHeader.Item(lintCount))
                    pobjListView.Columns.Add(lstrListViewName, 100, System.Windows.Forms.HorizontalAlignment.Center)
                Next
            End If

        Else
            'If The Header Codes are Not Available 
            If pobjArrayList.Count > 0 Then
                Dim lstrMessage As String
                Dim larrstrMessage() As String

                ' Without headers for the code, the field count of the first message sets the
                ' columns, so "7|A|B" gives COLUMN1, COLUMN2 and COLUMN3.
                lstrMessage = CStr(pobjArrayList(0))
                larrstrMessage = lstrMessage.Split("|")
                For lintCount = 1 To larrstrMessage.Length
                    pobjListView.Columns.Add("COLUMN" & lintCount, 100, System.Windows.Forms.HorizontalAlignment.Center)
                Next
            End If
        End If
    End Sub

    Public Sub SplitMessage(ByVal pobjListView As ListView, ByVal pstrMessage As String)

        Dim larrstrMessage() As String


        larrstrMessage = pstrMessage.Split("|")

        ' Split returns at least one element even for an empty string, so every message becomes a
        ' row.
        If larrstrMessage.Length > 0 Then
            AddMessageToListview(pobjListView, larrstrMessage)
        End If

    End Sub

    Public Sub AddMessageToListview(ByVal pobjListView As ListView, ByVal parrstrMessage() As String)

        Dim lintCount As Integer
        Dim lobjListViewItem As ListViewItem

        ' The first field becomes the item text. Subitems are added only up to the column count,
        ' so extra fields are dropped and short messages are padded with empty strings. With four
        ' columns, "7|A" gives "7", "A", "" and "".
        lobjListViewItem = pobjListView.Items.Add(parrstrMessage(0).ToString)
        For lintCount = 1 To pobjListView.Columns.Count - 1
            If lintCount < parrstrMessage.Length Then
                lobjListViewItem.SubItems.Add(parrstrMessage(lintCount))
            Else
                lobjListViewItem.SubItems.Add("")
            End If
        Next

    End Sub

    Public Sub ExportToTextFile(ByVal pstrFileName As String, ByVal pobjListView As ListView)

        Dim lintCount As Integer
        Dim lobjStreamWrite As StreamWriter = Nothing
        Dim lstrColumnHeader As String

        Try

            ' Deleting first and then appending means the file always starts empty.
            If File.Exists(pstrFileName) Then File.Delete(pstrFileName)
            lobjStreamWrite = File.AppendText(pstrFileName)

            'Writing the Column Header
            For lintCount = 0 To pobjListView.Columns.Count - 1
                ' The header line holds the column texts joined by commas and ends with a line
                ' break.
                lstrColumnHeader = pobjListView.Columns(lintCount).Text.ToString.Trim
                If lintCount < pobjListView.Columns.Count - 1 Then
                    lobjStreamWrite.Write(lstrColumnHeader & ",")
                Else
                    lobjStreamWrite.Write(lstrColumnHeader & vbNewLine)
                End If
            Next


            Dim lobjListViewItem As ListViewItem
            Dim lstrText As String
            Dim lintSubCount As Integer

            'Writing the Items

            For Each lobjListViewItem In pobjListView.Items
                lstrText = lobjListViewItem.Text.Trim
                lobjStreamWrite.Write(lstrText & ",")
                ' Each row is the item text, a comma, then the subitems joined by commas with a
                ' line break after the last. An item with no subitems writes its text and comma
                ' but no line break, so the next row continues on the same line.
                For lintSubCount = 1 To lobjListViewItem.SubItems.Count - 1
                    lstrText = ""
                    lstrText = lobjListViewItem.SubItems(lintSubCount).Text.Trim

                    If lintSubCount < (lobjListViewItem.SubItems.Count - 1) Then
                        lobjStreamWrite.Write(lstrText & ",")
                    Else
                        lobjStreamWrite.Write(lstrText & vbNewLine)
                    End If
                Next
            Next

            MyMessage.Show("Message Successfully stored In The Path " & pstrFileName.Trim, gstrMyTitle, Me.Text, CustomDialogIcons.Information)

        Catch lEx As Exception
            MyMessage.Show(lEx.Message.ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        Finally
            ' Closing in Finally releases the file whether the write finished or an exception was
            ' reported.
            If lobjStreamWrite IsNot Nothing Then lobjStreamWrite.Close()
        End Try

    End Sub

#Region "EventHandlers"

    Private Sub btnGetKeys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetKeys.Click
        Try
            ' Order matters here: the tabs must exist and the socket and header tables must be
            ' loaded before GetValuesFromHashAndCreateListView walks the pages. Any exception from
            ' these steps is shown in a dialog rather than propagated.
            GetMessageCodes()
            'Reading the Socket Hash Table
            InitializeSocketHashTable()
            'Reading the Column Header Code
            InitializeColumnHeaderHashTable()

            ClearValuesFromListView()
            'Read the values from Socket Hash Table 
            GetValuesFromHashAndCreateListView()

            ' The selected-message panel is revealed only after a load has run.
            pnlSelectedMessages.Visible = True
        Catch lEx As Exception
            MyMessage.Show(lEx.Message.ToString, gstrMyTitle, Me.Text, CustomDialogIcons.Error)
        End Try

    End Sub

    Private Sub btnExporttoTextFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExporttoTextFile.Click

        Dim lstrFilePath As String
        Dim lobjListView As ListView = Nothing

        ' Takes the list view on the selected page of the tab control. Export is offered only when
        ' such a list view exists and has at least one row.
        For Each lobjCntrlTab As Control In pnlTabs.Controls
            If TypeOf lobjCntrlTab Is TabControl Then
                Dim lobjTabControl As TabControl = CType(lobjCntrlTab, TabControl)
                Dim lobjTabPage As TabPage = lobjTabControl.SelectedTab

                If lobjTabPage IsNot Nothing Then
                    For Each lobjCntrl As Control In lobjTabPage.Controls
                        If TypeOf lobjCntrl Is ListView Then
                            lobjListView = CType(lobjCntrl, ListView)
                        End If
                    Next
                End If

            End If
        Next
        If lobjListView IsNot Nothing AndAlso lobjListView.Items.Count > 0 Then

            dlgSave.Filter = "Text files (*.txt)|*.txt"

            If dlgSave.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                lstrFilePath = dlgSave.FileName.ToString.Trim
                ExportToTextFile(lstrFilePath, lobjListView)
            End If
        Else
            MyMessage.Show("There are No Messages In the Listview", gstrMyTitle, Me.Text, CustomDialogIcons.Information)
        End If
    End Sub


    ''' <summary>
    ''' Only the code-to-name table is read on load. Everything else waits for the Get Keys button,
    ''' and the selected-message panel stays hidden until then.
    ''' </summary>
    Private Sub frmSocketMessages_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitializeMessageCodesHash()
        pnlSelectedMessages.Visible = False
    End Sub


    Public Sub ClearValuesFromListView()

        For Each lobjControl As Control In Me.pnlTabs.Controls
            If TypeOf lobjControl Is TabControl Then
                Dim ltabcontrol As TabControl = CType(lobjControl, TabControl)
                For Each lobjtabpage As Control In ltabcontrol.Controls
                    If TypeOf lobjtabpage Is TabPage Then
                        Dim ltabpage As TabPage = CType(lobjtabpage, TabPage)
                        For Each lobjlistview As Control In ltabpage.Controls
                            If TypeOf lobjlistview Is ListView Then
                                Dim llstview As ListView = CType(lobjlistview, ListView)
                                ' ListView.Clear removes columns as well as items, so the headers
                                ' are rebuilt on the next fill.
                                llstview.Clear()
                            End If
                        Next

                    End If
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Visits every page of every TabControl in pnlTabs and fills the list view on each one.
    ''' </summary>
    Public Sub GetValuesFromHashAndCreateListView()

        For Each lobjControl As Control In Me.pnlTabs.Controls
            If TypeOf lobjControl Is TabControl Then
                Dim ltabcontrol As TabControl = CType(lobjControl, TabControl)
                For Each lobjtabpage As Control In ltabcontrol.Controls
                    If TypeOf lobjtabpage Is TabPage Then
                        Dim ltabpage As TabPage = CType(lobjtabpage, TabPage)
                        CreateAndLoadListView(ltabpage)
                    End If
                Next
            End If
        Next


    End Sub

    Public Sub CreateAndLoadListView(ByVal pobjctrlTabPage As TabPage)

        Dim lobjListView As New ListView
        Dim lrecArrayList As ArrayList
        Dim lintcount As Integer
        Dim lintCode As Integer
        Dim lstrMessage As String
        Dim larrstrMessage As String()

        'If the Socket Hash Table is Not Available
        If mobjSocketHash Is Nothing Then Exit Sub


        For Each lobjControl As Control In pobjctrlTabPage.Controls
            If TypeOf lobjControl Is ListView Then
                'This Control is nothing But the Listview Control
                lobjListView = CType(lobjControl, ListView)
                ' The code is parsed back from the page name, so "tpg12" gives 12. A name with
                ' anything but digits after the prefix throws, and so does a code outside the
                ' Int16 range.
                lintCode = Convert.ToInt16((pobjctrlTabPage.Name.ToString.Replace("tpg", "")))
                ' A code with no entry in the socket table gives Nothing, which leaves that list
                ' view empty.
                lrecArrayList = CType(mobjSocketHash.Item(lintCode), ArrayList)

                'If Message collection is Null Don't Go Any further
                If Not (lrecArrayList Is Nothing) Then

                    'Create a Listview By Looping the Messages
                    For lintcount = 0 To lrecArrayList.Count - 1
                        ' Entry 0 only sets the headers, taking its first field as the message
                        ' code, and is not shown as a row. Entries 1 onwards become rows. For
                        ' {"7|x|y", "7|a|b"}, the headers come from code 7 and the single row is
                        ' "7", "a", "b". A non-numeric first field in entry 0 makes CInt throw.
                        lstrMessage = CStr(lrecArrayList(lintcount))
                        'If Count = 0 Then means It is Column Header
                        If lintcount = 0 Then
                            larrstrMessage = lstrMessage.Split("|")
                            InitializeListviewHeaders(lobjListView, CInt(larrstrMessage(0)), lrecArrayList)
                        Else
                            SplitMessage(lobjListView, lstrMessage)
                        End If
                    Next

                End If
            End If
        Next
    End Sub

#End Region

End Class
