' Builds a home page that hosts several list forms and one market watch inside docked panels of a
' single window, and restores its layout for each user. On load, OpenForms reads a comma-separated
' form order from the user's folder. ShowFormInPnl creates each named form, parents it into a
' panel and records it in mPnlFrmRel by panel name. SetAllPanelsize restores panel sizes and the
' last market watch, which the combo's selection handler then opens through CloseMarketWatch and
' OpenMarketWatch. Hosted forms are also registered in the global gfrmMstrChilds table, so shared
' routines such as OpenOrd and CallMethodFromKeyMap and broadcast handlers such as GetRefreshData
' can reach them. Closing saves the sizes and the open market watch before disposing every child
' in that table.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.IO
Imports GUI
Imports Infrastructure
Imports ZALRORO.LocalMarketWatch
Imports CommonDialog.MyMessage

Public Class frmMasters

    ''' <summary>
    ''' OpenForms disposes and clears this instance before laying out the panels, so the order book
    ''' actually shown is the one ShowFormInPnl builds; it stays Nothing when the sequence names no
    ''' order book.
    ''' </summary>
    Private mobjfrmOrd As New frmListOrders
    ''' <summary>
    ''' Set by ShowFormInPnl when the sequence names this form and left Nothing otherwise; methods
    ''' here test these references for Nothing before using them.
    ''' </summary>
    Private mobjfrmTrd As frmListTrades
    Private mobjfrmRms As frmUserMarginDetail
    Private mobjfrmDP As frmUserStocks
    Private mobjfrmNet As frmListNetPosition

    ''' <summary>
    ''' The market watch form hosted in pnlMW; CloseMarketWatch clears it and pnlMW_Resize
    ''' re-maximises it.
    ''' </summary>
    Private mobjFrmMultiLegMW As frmMultiLegMW
    ''' <summary>
    ''' Id of the market watch shown in pnlMW, where 0 means none; the combo handler compares
    ''' against it to skip reopening the same one, and closing the form saves it to the size file.
    ''' </summary>
    Private mintCurrentOpenMWID As Integer = 0

    ''' <summary>
    ''' Both files sit under the application startup folder, in a subfolder named after the login
    ''' user id.
    ''' </summary>
    Private Const FORMSSEQFILE As String = "MyHomePageFormsSeq.txt"
    Private Const PANELSIZEFILE As String = "MyHomePagePanelsSize.txt"
    ''' <summary>
    ''' Slots 0 to 3 stack in pnl2 as pnlNet, pnlTrd, pnlOrd and pnlDP, and slot 4 goes into
    ''' pnlMargin under the market watch; an empty entry leaves its slot's panel hidden.
    ''' </summary>
    Private Const DEFAULTFORMSEQ As String = "Net Position,Trade Book,Order Book,User Stocks,User Margin"
    ''' <summary>
    ''' Market watch id and name read from the size file at load and overwritten just before saving
    ''' at close; a blank or 0 id means there is nothing to reopen.
    ''' </summary>
    Private mstrMWIDfromFile As String = ""
    Private mstrMWNameFromFile As String = ""
    Private mstrFormSeq As String = ""
    ''' <summary>
    ''' mstrFormSeq split on commas; also seeds the configuration dialog.
    ''' </summary>
    Private mstrFormSeqArr As String()
    ''' <summary>
    ''' Maps a panel's Name to the form hosted in it; the resize handlers look forms up by these
    ''' names, and OpenForms removes an entry before rehosting so Hashtable.Add does not meet a
    ''' duplicate key.
    ''' </summary>
    Private mPnlFrmRel As Hashtable
    ''' <summary>
    ''' Places the form of the first handle inside the panel of the second as a child control
    ''' (user32's SetParent, which placed its window there, is missing under Mono).
    ''' </summary>
    Public Shared Function SetParent(ByVal hWndChild As IntPtr, ByVal nWndPArent As IntPtr) As Integer
        Dim lobjForm As Form = CType(Control.FromHandle(hWndChild), Form)
        ' A Form must stop being top-level before it can be added to another control's Controls
        ' collection, otherwise WinForms throws.
        lobjForm.TopLevel = False
        Control.FromHandle(nWndPArent).Controls.Add(lobjForm)
        ' Maximized, as the home page shows each form, fills the panel.
        lobjForm.Dock = DockStyle.Fill
        ' Always 0; the calls in this class ignore the result.
        Return 0
    End Function

#Region "Constructor and destructors"
    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

#End Region

#Region "Form Load Event"
    Private Sub frmMasters_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            Me.ctlBackOffice.LoginDetails = gobjUtilityLoginDetails
            gfrmMDIMain.ShowHideMsgPnl()

            gobjUtilityEMS.FillExchangeCombo(Me.cmbExchanges, True)
            gobjUtilityEMS.FillMarketCombo(Me.cmbMarket, True)

            ' Symbol suggestions start as the equity list for exchange id 0 and are replaced when
            ' cmbMarket changes.
            Me.txtSymbol.Choices = gobjUtilityScript.GetScriptSymbols(0, CInt(Constants.General.MKT_EQUITY_VALUE), "", "", False, False, "", "")

            ' FillMarketWatchCombo runs first so the combo has items; OpenForms must run before
            ' any market watch opens, because it creates the gfrmMstrChilds table that
            ' OpenMarketWatch adds to; SetAllPanelsize then sizes the panels and reads the saved
            ' market watch.
            Me.FillMarketWatchCombo()
            OpenForms()
            SetAllPanelsize()
            Me.cmbMarketWatch.Focus()
            ' Putting the saved name into the combo lets its selection handler open that market
            ' watch; a blank or 0 id skips this, and a non-numeric id makes CInt throw into the
            ' catch below.
            If Not (Me.mstrMWIDfromFile.Trim = "" OrElse CInt(Me.mstrMWIDfromFile) = 0) Then
                Me.cmbMarketWatch.Text = Me.mstrMWNameFromFile
            End If
            ' Users with sub-users must pick one in ctlBackOffice and press Refresh first, since
            ' RefreshForms insists on a sub-user login id.
            If gobjUtilityLoginDetails.HasSubUsers = False Then
                RefreshForms()
            End If
        Catch ex As Exception
            Logger.WriteLog("Error:While loading My HomePage " & ex.Message.ToString)
        End Try
        ' Set outside the Try so the cursor and the open flag are restored even after a logged
        ' failure.
        Me.Cursor = System.Windows.Forms.Cursors.Default
        gblnIsMasterFormOpen = True
    End Sub

#End Region

#Region "Form Closing Event"
    Private Sub frmMasters_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Try
            ' Captured before CloseMarketWatch, which zeroes mintCurrentOpenMWID, so
            ' SaveAllPanelsize writes the market watch that was open; 0 is saved when none was.
            Me.mstrMWIDfromFile = CStr(Me.mintCurrentOpenMWID)
            Me.mstrMWNameFromFile = Me.cmbMarketWatch.Text
            If Not (Me.mintCurrentOpenMWID = 0) Then
                CloseMarketWatch(Me.mintCurrentOpenMWID)
            End If

            Me.mintCurrentOpenMWID = 0
            ' Runs after the id and name are captured and before the children are disposed, while
            ' the panels still hold their sizes.
            Me.SaveAllPanelsize()
            Me.Hide()

            ' The net position form gets its close message before the loop below disposes it.
            If gblnRefreshMTM AndAlso Not mobjfrmNet Is Nothing Then
                mobjfrmNet.SendCloseMessage()
            End If
            ' Every form still in gfrmMstrChilds is disposed, and the table is then emptied so
            ' shared lookups such as OpenOrd find nothing.
            For Each strkey As String In gfrmMstrChilds.Keys
                CType(gfrmMstrChilds.Item(strkey), cmpForm).Dispose()
            Next
            gfrmMstrChilds.Clear()

            If Not mPnlFrmRel Is Nothing Then
                mPnlFrmRel.Clear()
            End If
            mobjfrmOrd = Nothing
            mobjfrmTrd = Nothing
            mobjfrmNet = Nothing
            mobjfrmDP = Nothing
            mobjfrmRms = Nothing
            gblnIsMasterFormOpen = False
        Catch ex As Exception
            Logger.WriteLog("Error : While Clearing gfrmMstrChilds on closing  My HomePage " & ex.Message.ToString)
        End Try
    End Sub
#End Region

#Region "Form Activated Event"
    Private Sub frmMasters_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Keeps keyboard focus on the market watch selector whenever the home page becomes active
        ' again.
        Me.cmbMarketWatch.Focus()
    End Sub
#End Region

#Region "Set Panels Size"
    Private Sub SetAllPanelsize()
        Dim strFilePath As String
        Dim objFile As FileStream
        Dim objFileReader As StreamReader
        Dim strFileRecord As String
        Dim strsavedPanelSize As String()
        Dim strTempArr As String()
        Try
            strFilePath = (Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & PANELSIZEFILE)
            If File.Exists(strFilePath) = True Then
                Try
                    System.IO.File.SetAttributes(strFilePath, IO.FileAttributes.Normal)
                    objFile = File.Open(strFilePath, FileMode.Open, FileAccess.Read)
                    objFileReader = New StreamReader(objFile)
                    strFileRecord = objFileReader.ReadLine
                    ' ReadLine returns Nothing past the end of the file, so a file with fewer than
                    ' two lines makes Trim throw; the inner catch then closes the streams and logs
                    ' it.
                    strFileRecord = objFileReader.ReadLine

                    If Not strFileRecord.Trim = "" Then
                        strsavedPanelSize = strFileRecord.Split("|"c)
                        strTempArr = strsavedPanelSize(0).Split(","c)
                        ' The market watch entry also sets the left column's width; for example
                        ' '600,400|...' gives pnl1 a width of 600 and pnlMW a size of 600 by 400.
                        pnl1.Width = CInt(strTempArr(0))

                        pnlMW.Size = New Size(CInt(strTempArr(0)), CInt(strTempArr(1)))
                        ' Entry 6 is Splitter1's saved location; only its X is applied, as the
                        ' splitter's Left.
                        strTempArr = strsavedPanelSize(6).Split(","c)
                        Splitter1.Left = CInt(strTempArr(0))
                        strTempArr = strsavedPanelSize(1).Split(","c)
                        pnlNet.Size = New Size(CInt(strTempArr(0)), CInt(strTempArr(1)))
                        strTempArr = strsavedPanelSize(2).Split(","c)
                        pnlTrd.Size = New Size(CInt(strTempArr(0)), CInt(strTempArr(1)))
                        strTempArr = strsavedPanelSize(3).Split(","c)
                        pnlOrd.Size = New Size(CInt(strTempArr(0)), CInt(strTempArr(1)))
                        strTempArr = strsavedPanelSize(4).Split(","c)
                        pnlDP.Size = New Size(CInt(strTempArr(0)), CInt(strTempArr(1)))
                        strTempArr = strsavedPanelSize(5).Split(","c)
                        pnlMargin.Size = New Size(CInt(strTempArr(0)), CInt(strTempArr(1)))
                    End If
                    strFileRecord = objFileReader.ReadLine
                    strFileRecord = objFileReader.ReadLine
                    objFileReader.Close()
                    objFile.Close()
                    objFileReader = Nothing
                    objFile = Nothing

                    If strFileRecord.Trim = "" Then
                        Exit Sub
                    End If
                    ' For example '12|Intraday' gives id '12' and name 'Intraday'; a line without
                    ' '|' throws on index 1 after the id has already been stored.
                    Me.mstrMWIDfromFile = strFileRecord.Split("|"c)(0)
                    Me.mstrMWNameFromFile = strFileRecord.Split("|"c)(1)
                Catch ex As Exception
                    If Not objFileReader Is Nothing Then objFileReader.Close()
                    If Not objFile Is Nothing Then objFile.Close()
                    Logger.WriteLog("Error:While reading and applying Panels size from file " & ex.Message.ToString)
                End Try
            End If
        Catch ex As Exception
            Logger.WriteLog("Error:While reading and applying Panels size from file " & ex.Message.ToString)
        End Try
    End Sub

#End Region

#Region "Save Form Size file"
    ''' <summary>
    ''' Writes the four-line format that SetAllPanelsize reads back. Deleting first and then opening
    ''' in Append mode yields a fresh file each time. A missing user folder or any IO error is only
    ''' logged, and the layout is then not saved for that session.
    ''' </summary>
    Private Sub SaveAllPanelsize()
        Dim strFilePath As String
        Dim objFile As FileStream
        Dim objFileWriter As StreamWriter
        strFilePath = (Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & PANELSIZEFILE)

        Try
            If File.Exists(strFilePath) = True Then
                File.Delete(strFilePath)
            End If
            objFile = New FileStream(strFilePath, FileMode.Append, FileAccess.Write)
            objFileWriter = New StreamWriter(objFile)

            objFileWriter.WriteLine("PANEL1|PANEL2|PANEL3|PANEL4|PANEL5")
            ' Example of this line: '600,400|500,150|500,150|500,150|500,150|600,200|600,0'.
            objFileWriter.WriteLine(pnlMW.Width.ToString & "," & pnlMW.Height.ToString & "|" & pnlNet.Width.ToString & "," & pnlNet.Height.ToString & "|" & pnlTrd.Width.ToString & "," & pnlTrd.Height.ToString & "|" & pnlOrd.Width.ToString & "," & pnlOrd.Height.ToString & "|" & pnlDP.Width.ToString & "," & pnlDP.Height.ToString & "|" & pnlMargin.Width.ToString & "," & pnlMargin.Height.ToString & "|" & Splitter1.Location.X.ToString & "," & Splitter1.Location.Y.ToString)
            objFileWriter.WriteLine("MWID|MWNAME")
            ' Writes the values captured in frmMasters_Closing, not the live combo, so they must
            ' be set before this method is called.
            objFileWriter.WriteLine(Me.mstrMWIDfromFile & "|" & Me.mstrMWNameFromFile)
            objFileWriter.Flush()
            objFileWriter.Close()
            objFile.Close()
            objFileWriter = Nothing
            objFile = Nothing
        Catch ex As Exception
            Logger.WriteLog("Error while creating MyHomePageFormsSeq.txt file: " & ex.Message.ToString)
        End Try
    End Sub
#End Region

#Region "Open Different Forms"
    Private Sub OpenForms()
        Dim blnIsAnyFormOpen As Boolean
        Dim strFilePath As String
        Dim objFile As FileStream
        Dim objFileReader As StreamReader
        Dim strFileRecord As String
        Try
            strFilePath = Application.StartupPath & "\" & gobjUtilityLoginDetails.UserId & "\" & FORMSSEQFILE
            mstrFormSeq = ""
            If File.Exists(strFilePath) = True Then
                Try
                    System.IO.File.SetAttributes(strFilePath, IO.FileAttributes.Normal)
                    objFile = File.Open(strFilePath, FileMode.Open, FileAccess.Read)
                    objFileReader = New StreamReader(objFile)
                    strFileRecord = objFileReader.ReadLine
                    strFileRecord = objFileReader.ReadLine
                    ' A file with a single line returns Nothing here, so Trim throws; the catch
                    ' logs it and the default order is used.
                    If Not strFileRecord.Trim = "" Then
                        mstrFormSeq = strFileRecord
                    End If
                    objFileReader.Close()
                    objFile.Close()
                    objFileReader = Nothing
                    objFile = Nothing

                Catch ex As Exception
                    If Not objFileReader Is Nothing Then objFileReader.Close()
                    If Not objFile Is Nothing Then objFile.Close()
                    Logger.WriteLog("Error:While reading MyHomePageFormsSeqFile " & ex.Message.ToString)
                End Try
            End If
            If Me.mstrFormSeq.Trim = "" Then
                mstrFormSeq = DEFAULTFORMSEQ
            End If
            ' At least five items are needed. A shorter list throws on a missing index, and the
            ' catch at the end logs it and leaves the layout partly built.
            mstrFormSeqArr = mstrFormSeq.Split(","c)

            ' A fresh table on every call, so panel names from an earlier layout cannot collide
            ' with the Add calls in ShowFormInPnl.
            If Not mPnlFrmRel Is Nothing Then
                mPnlFrmRel.Clear()
                mPnlFrmRel = Nothing
            End If
            mPnlFrmRel = New Hashtable

            ' The net position form is closed while the others are disposed; all references are
            ' cleared so the slot checks below decide which forms exist.
            If Not mobjfrmNet Is Nothing Then
                mobjfrmNet.Close()
                mobjfrmNet = Nothing
            End If
            If Not mobjfrmTrd Is Nothing Then
                mobjfrmTrd.Dispose()
                mobjfrmTrd = Nothing
            End If
            If Not mobjfrmOrd Is Nothing Then
                mobjfrmOrd.Dispose()
                mobjfrmOrd = Nothing
            End If
            If Not mobjfrmDP Is Nothing Then
                mobjfrmDP.Dispose()
                mobjfrmDP = Nothing
            End If
            If Not mobjfrmRms Is Nothing Then
                mobjfrmRms.Dispose()
                mobjfrmRms = Nothing
            End If

            ' Slots 0 to 3 form a chain in pnl2: each filled slot takes DockStyle.Fill and pushes
            ' the previous panel to DockStyle.Top. With the default order, pnlNet, pnlTrd and
            ' pnlOrd are docked Top in turn, and pnlDP fills what is left.
            blnIsAnyFormOpen = False
            Me.pnl2.Visible = True
            Me.pnl2.Dock = DockStyle.Fill
            Me.Splitter1.Visible = True
            Me.pnl1.Dock = DockStyle.Left
            If Not mstrFormSeqArr(0) Is Nothing AndAlso Not mstrFormSeqArr(0).Trim = "" Then
                Me.pnlNet.Visible = True
                pnlNet.Dock = DockStyle.Fill
                Me.SplitterPnl21.Visible = True
                ShowFormInPnl(mstrFormSeqArr(0), Me.pnlNet)
                blnIsAnyFormOpen = True
            Else
                Me.pnlNet.Visible = False
                Me.SplitterPnl21.Visible = False
            End If
            If Not mstrFormSeqArr(1) Is Nothing AndAlso Not mstrFormSeqArr(1).Trim = "" Then
                Me.pnlTrd.Visible = True
                ' The panel above changes from Fill to Top, so its form is disposed, dropped from
                ' mPnlFrmRel and created again for the re-docked panel; removing the key first
                ' keeps ShowFormInPnl's Add from failing. Slot 0 must name a form ShowFormInPnl
                ' recognises, because otherwise no entry exists to cast and Dispose throws into
                ' the outer catch.
                If Me.pnlNet.Visible = True Then
                    Me.pnlNet.Dock = DockStyle.Top
                    Me.SplitterPnl21.Visible = True

                    CType(mPnlFrmRel.Item(Me.pnlNet.Name), cmpForm).Dispose()
                    mPnlFrmRel.Remove(Me.pnlNet.Name)
                    ShowFormInPnl(mstrFormSeqArr(0), Me.pnlNet)
                End If
                Me.pnlTrd.Dock = DockStyle.Fill
                ShowFormInPnl(mstrFormSeqArr(1), Me.pnlTrd)
                blnIsAnyFormOpen = True
            Else
                Me.pnlTrd.Visible = False
                If Me.pnlNet.Visible = False Then
                    Me.SplitterPnl21.Visible = False
                End If
            End If
            If Not mstrFormSeqArr(2) Is Nothing AndAlso Not mstrFormSeqArr(2).Trim = "" Then
                Me.pnlOrd.Visible = True
                ' The same rehosting step for the form in slot 1, now that pnlTrd moves to the
                ' top.
                If Me.pnlTrd.Visible = True Then
                    Me.Splitterpnl22.Visible = True
                    Me.pnlTrd.Dock = DockStyle.Top
                    CType(mPnlFrmRel.Item(Me.pnlTrd.Name), cmpForm).Dispose()
                    mPnlFrmRel.Remove(Me.pnlTrd.Name)
                    ShowFormInPnl(mstrFormSeqArr(1), Me.pnlTrd)
                End If
                Me.pnlOrd.Dock = DockStyle.Fill
                ShowFormInPnl(mstrFormSeqArr(2), Me.pnlOrd)
                blnIsAnyFormOpen = True
            Else
                Me.pnlOrd.Visible = False
                If Me.pnlTrd.Visible = False Then Me.SplitterPnl21.Visible = False
                Me.Splitterpnl22.Visible = False
            End If
            If Not mstrFormSeqArr(3) Is Nothing AndAlso Not mstrFormSeqArr(3).Trim = "" Then
                Me.pnlDP.Visible = True
                ' The same rehosting step for the form in slot 2.
                If Me.pnlOrd.Visible = True Then
                    Me.pnlOrd.Dock = DockStyle.Top
                    Me.SplitterPnl23.Visible = True
                    CType(mPnlFrmRel.Item(Me.pnlOrd.Name), cmpForm).Dispose()
                    mPnlFrmRel.Remove(Me.pnlOrd.Name)
                    ShowFormInPnl(mstrFormSeqArr(2), Me.pnlOrd)
                End If
                Me.pnlDP.Dock = DockStyle.Fill
                blnIsAnyFormOpen = True
                ShowFormInPnl(mstrFormSeqArr(3), Me.pnlDP)
            Else
                Me.pnlDP.Visible = False
                Me.SplitterPnl23.Visible = False
            End If
            ' When slots 0 to 3 are all empty, pnl2 and its splitter are hidden and pnl1 takes the
            ' whole form.
            If blnIsAnyFormOpen = False Then
                Me.Splitter1.Visible = False
                Me.pnl2.Visible = False
                Me.pnl1.Dock = DockStyle.Fill
            End If

            ' Slot 4 shares pnl1 with the market watch: pnlMW docks Top above pnlMargin, and
            ' without slot 4 pnlMW fills pnl1.
            If Not mstrFormSeqArr(4) Is Nothing AndAlso Not mstrFormSeqArr(4).Trim = "" Then
                Me.pnlMW.Dock = DockStyle.Top
                Me.pnlMargin.Visible = True
                Me.pnlMargin.Dock = DockStyle.Fill
                Me.SplitterPnl1.Visible = True
                ShowFormInPnl(mstrFormSeqArr(4), Me.pnlMargin)
            Else
                Me.pnlMargin.Visible = False
                Me.SplitterPnl1.Visible = False
                Me.pnlMW.Dock = DockStyle.Fill
            End If
            ' Rebuilt from scratch, which also drops any 'frmMultiLegMW' entry added by
            ' OpenMarketWatch until another market watch is opened.
            If Not gfrmMstrChilds Is Nothing Then
                gfrmMstrChilds.Clear()
                gfrmMstrChilds = Nothing
            End If
            gfrmMstrChilds = New Hashtable
            gfrmMstrChilds.Clear()
            ' Each hosted list form is shown borderless and maximised in its panel with its own
            ' find and cancel buttons hidden, and RefreshForms supplies its filters instead.
            ' KeyPreview together with the added handler routes its key presses through
            ' frmMasters_KeyDown.
            If Not mobjfrmNet Is Nothing Then
                mobjfrmNet.Location = New System.Drawing.Point(0, 0)
                mobjfrmNet.WindowState = FormWindowState.Maximized
                mobjfrmNet.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjfrmNet.AutoScroll = True
                mobjfrmNet.SetMultiFrmOnwer = Me
                mobjfrmNet.btnFind.Visible = False
                mobjfrmNet.btnCancel.Visible = False
                mobjfrmNet.KeyPreview = True
                AddHandler mobjfrmNet.KeyDown, AddressOf Me.frmMasters_KeyDown
                mobjfrmNet.Show()
                ' Registered under its class name so shared code can reach it through
                ' gfrmMstrChilds.
                gfrmMstrChilds.Add("frmListNetPosition", mobjfrmNet)
                mobjfrmNet.dockmanger.HideAllContents()
            End If

            If Not mobjfrmTrd Is Nothing Then
                mobjfrmTrd.Location = New System.Drawing.Point(0, 0)
                mobjfrmTrd.WindowState = FormWindowState.Maximized
                mobjfrmTrd.AutoScroll = True
                mobjfrmTrd.SetMultiFrmOnwer = Me
                mobjfrmTrd.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjfrmTrd.cmdFind.Visible = False
                mobjfrmTrd.btnCancel.Visible = False
                mobjfrmTrd.KeyPreview = True
                AddHandler mobjfrmTrd.KeyDown, AddressOf Me.frmMasters_KeyDown
                mobjfrmTrd.Show()
                gfrmMstrChilds.Add("frmListTrades", mobjfrmTrd)
                mobjfrmTrd.dockmanger.HideAllContents()
            End If
            If Not mobjfrmOrd Is Nothing Then
                mobjfrmOrd.AutoScroll = True
                mobjfrmOrd.Location = New System.Drawing.Point(0, 0)
                mobjfrmOrd.WindowState = FormWindowState.Maximized
                mobjfrmOrd.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjfrmOrd.SetMultiFrmOnwer = Me
                mobjfrmOrd.cmdFind.Visible = False
                mobjfrmOrd.btnCancel.Visible = False
                mobjfrmOrd.KeyPreview = True
                AddHandler mobjfrmOrd.KeyDown, AddressOf Me.frmMasters_KeyDown
                mobjfrmOrd.Show()
                mobjfrmOrd.showCombinedBook(False)
                gfrmMstrChilds.Add("frmListOrders", mobjfrmOrd)
                mobjfrmOrd.dockmanger.HideAllContents()
            End If
            If Not mobjfrmDP Is Nothing Then
                mobjfrmDP.Location = New System.Drawing.Point(0, 0)
                mobjfrmDP.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjfrmDP.SetMultiFrmOnwer = Me
                mobjfrmDP.ctlBackOffice.Visible = False
                mobjfrmDP.lblClientId.Visible = False
                mobjfrmDP.btnFind.Visible = False
                mobjfrmDP.btnClose.Visible = False
                mobjfrmDP.WindowState = FormWindowState.Maximized
                mobjfrmDP.AutoScroll = True
                mobjfrmDP.KeyPreview = True
                AddHandler mobjfrmDP.KeyDown, AddressOf Me.frmMasters_KeyDown
                mobjfrmDP.Show()
                gfrmMstrChilds.Add("frmUserStocks", mobjfrmDP)
                mobjfrmDP.dockmanger.HideAllContents()
            End If
            If Not mobjfrmRms Is Nothing Then
                mobjfrmRms.Location = New System.Drawing.Point(0, 0)
                mobjfrmRms.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                mobjfrmRms.SetMultiFrmOnwer = Me
                mobjfrmRms.WindowState = FormWindowState.Maximized
                mobjfrmRms.pnlDepositDetails.Height = 100
                mobjfrmRms.AutoScroll = True
                mobjfrmRms.btnRefresh.Visible = False
                mobjfrmRms.KeyPreview = True
                AddHandler mobjfrmRms.KeyDown, AddressOf Me.frmMasters_KeyDown
                mobjfrmRms.Show()
                gfrmMstrChilds.Add("frmUserMarginDetail", mobjfrmRms)
                mobjfrmRms.dockmanger.HideAllContents()
            End If

        Catch ex As Exception
            Logger.WriteLog("Error:While opening forms in My HomePage " & ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Creates the form named by one sequence entry. The match ignores case but does not trim, so '
    ''' trade book' with a leading space matches nothing and leaves the panel empty with no
    ''' mPnlFrmRel entry. The new form replaces the matching mobjfrm reference, is parented into the
    ''' panel and is recorded under the panel's Name, which must not already be in mPnlFrmRel.
    ''' OpenForms does the styling and the gfrmMstrChilds registration afterwards.
    ''' </summary>
    Private Sub ShowFormInPnl(ByVal pstrForm As String, ByVal pobjPanel As cmpPanel)
        Select Case UCase(pstrForm)
            Case "NET POSITION"
                mobjfrmNet = New frmListNetPosition
                mobjfrmNet.Location = New System.Drawing.Point(0, 0)
                SetParent(mobjfrmNet.Handle, pobjPanel.Handle)
                mobjfrmNet.Size = New Size(pobjPanel.Width, pobjPanel.Height)
                mPnlFrmRel.Add(pobjPanel.Name, mobjfrmNet)
            Case "TRADE BOOK"
                mobjfrmTrd = New frmListTrades
                mobjfrmTrd.Location = New System.Drawing.Point(0, 0)
                SetParent(mobjfrmTrd.Handle, pobjPanel.Handle)
                mobjfrmTrd.Size = New Size(pobjPanel.Width, pobjPanel.Height)
                mPnlFrmRel.Add(pobjPanel.Name, mobjfrmTrd)
            Case "ORDER BOOK"
                mobjfrmOrd = New frmListOrders
                mobjfrmOrd.Location = New System.Drawing.Point(0, 0)
                SetParent(mobjfrmOrd.Handle, pobjPanel.Handle)
                mobjfrmOrd.Size = New Size(pobjPanel.Width, pobjPanel.Height)
                mPnlFrmRel.Add(pobjPanel.Name, mobjfrmOrd)
            Case "USER STOCKS"
                mobjfrmDP = New frmUserStocks
                ' Orders sent from the user stocks form are reported through the MDI main form's
                ' broadcast message handler.
                AddHandler mobjfrmDP.OrderSent, AddressOf gfrmMDIMain.OrderSentShowBroadCastMsg
                mobjfrmDP.Location = New System.Drawing.Point(0, 0)
                SetParent(mobjfrmDP.Handle, pobjPanel.Handle)
                mobjfrmDP.Size = New Size(pobjPanel.Width, pobjPanel.Height)
                mPnlFrmRel.Add(pobjPanel.Name, mobjfrmDP)
            Case "USER MARGIN"
                mobjfrmRms = New frmUserMarginDetail
                mobjfrmRms.Location = New System.Drawing.Point(0, 0)
                SetParent(mobjfrmRms.Handle, pobjPanel.Handle)
                mobjfrmRms.Size = New Size(pobjPanel.Width, pobjPanel.Height)
                mPnlFrmRel.Add(pobjPanel.Name, mobjfrmRms)
        End Select
    End Sub
#End Region

#Region "Market Watch Section "
#Region "Filling MarketWatch Combo"
    ''' <summary>
    ''' Closes whatever market watch is open, then lists market watches from gobjMarketWatchColl.
    ''' Only the first gintNumberOfMarketWatch entries are considered, counting every type, and of
    ''' those only Type 1 is added; with a limit of 3, a Type 1 entry in fourth place is never
    ''' listed. Errors are swallowed, which can leave the combo partly filled.
    ''' </summary>
    Public Sub FillMarketWatchCombo()
        Try
            Me.cmbMarketWatch.Items.Clear()
            If Not Me.mintCurrentOpenMWID = 0 Then
                CloseMarketWatch(Me.mintCurrentOpenMWID)
            End If
            Dim intCount As Integer
            For Each pobjMarketWatch As MarketWatch In gobjMarketWatchColl
                intCount = intCount + 1
                If intCount <= gintNumberOfMarketWatch Then
                    If pobjMarketWatch.Type = 1 Then
                        Me.cmbMarketWatch.Items.Add(New ComboBoxItem(CStr(pobjMarketWatch.Id), pobjMarketWatch.Name))
                    End If

                End If

            Next
            If Me.cmbMarketWatch.Items.Count > 0 Then
                ' The blank entry at index 0 means no market watch, and the selection handler
                ' ignores index 0, so selecting it opens nothing; with no qualifying entries the
                ' combo stays empty and has no blank entry.
                Me.cmbMarketWatch.Items.Insert(0, "")
                Me.cmbMarketWatch.SelectedIndex = 0
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "MarketWatch Combo Event"
    Private Sub cmbMarketWatch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMarketWatch.SelectedIndexChanged
        ' Index 0 is the blank entry and does nothing; choosing the market watch already shown
        ' exits early, and otherwise the current one is closed before the new one is opened.
        If Me.cmbMarketWatch.SelectedIndex > 0 Then
            If mintCurrentOpenMWID = CType(Me.cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId Then Exit Sub
            If Not mintCurrentOpenMWID = 0 Then CloseMarketWatch(mintCurrentOpenMWID)
            OpenMarketWatch(CInt(CType(Me.cmbMarketWatch.SelectedItem, ComboBoxItem).MarketWatchId), Me.cmbMarketWatch.Text)
        End If

    End Sub
#End Region

#Region "Close Market Watch(MW Id) "
    ''' <summary>
    ''' Scans the global gfrmMarketWatch list for the given id, closes and removes that form, and
    ''' resets this page's current id and form reference. The loop must stop right after RemoveAt,
    ''' because the For bound was fixed at the start and the list has shifted. It also stops once it
    ''' has passed gintNoOfMWOpen non-matching entries. An id that is not found changes nothing.
    ''' </summary>
    Public Sub CloseMarketWatch(ByVal pintMWId As Integer)
        Try
            Dim intCount As Integer = 0
            Dim intIndex As Integer
            For intIndex = 0 To gfrmMarketWatch.Count - 1
                If Not gfrmMarketWatch.Item(intIndex) Is Nothing Then
                    If gfrmMarketWatch.Item(intIndex).MarketWatchId = pintMWId Then
                        gfrmMarketWatch.Item(intIndex).CloseMW()
                        Me.mintCurrentOpenMWID = 0
                        mobjFrmMultiLegMW = Nothing
                        gfrmMarketWatch.RemoveAt(intIndex)
                        Exit For
                    Else
                        intCount = intCount + 1
                    End If
                End If
                If intCount = gintNoOfMWOpen Then
                    Exit For
                End If
            Next
        Catch ex As Exception
            Logger.WriteLog("Error: While Closing Previously Open MW in Master Screen " & ex.Message.ToString)
        End Try

    End Sub
#End Region

#Region "Open MarketWatch in MultilegMw form"
    ''' <summary>
    ''' Any existing gfrmMarketWatch entry with the same id is removed first so the market watch is
    ''' not listed twice, and nothing opens beyond MAX_NO_OF_MARKET_WATCHES_OPEN. The new
    ''' frmMultiLegMW is parented into pnlMW, maximised and borderless, and loaded with the id. It
    ''' is then added to gfrmMarketWatch and to gfrmMstrChilds under 'frmMultiLegMW', and
    ''' gintNoOfMWOpen is incremented.
    ''' </summary>
    Public Sub OpenMarketWatch(ByVal pintNewMarketwatchId As Integer, ByVal pstrNewMarketName As String)
        Dim blnIsTracked As Boolean = False
        Try
            Dim intIndex As Integer
            Dim intCount As Integer
            Dim blnIsMarketOpen As Boolean = True
            intCount = 0
            For intIndex = 0 To gfrmMarketWatch.Count - 1
                If Not gfrmMarketWatch.Item(intIndex) Is Nothing Then
                    If Not gfrmMarketWatch(intIndex).IsDisposed Then
                        If gfrmMarketWatch.Item(intIndex).MarketWatchId = pintNewMarketwatchId Then
                            gfrmMarketWatch.Item(intIndex).CloseMW()
                            blnIsMarketOpen = True
                            gfrmMarketWatch.RemoveAt(intIndex)
                            Exit For
                        End If
                    End If
                    intCount = intCount + 1
                End If

                If intCount = gintNoOfMWOpen Then
                    Exit For
                End If
            Next
            If blnIsMarketOpen Then
                ' The limit is checked after the same-id entry has been removed, so reopening a
                ' market watch that was already counted does not trip it.
                If IsMaxNoOfOpenMWsLimitReached() Then
                    CommonDialog.MyMessage.Show("Cannot open more than " & MAX_NO_OF_MARKET_WATCHES_OPEN & " Market Watches", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
                    Exit Sub
                End If

                'MultilegMW multilegmw form will be cast to my home page panel
                mobjFrmMultiLegMW = New frmMultiLegMW
                mobjFrmMultiLegMW.MarketWatchId = pintNewMarketwatchId
                mobjFrmMultiLegMW.Text = pstrNewMarketName
                SetParent(mobjFrmMultiLegMW.Handle, Me.pnlMW.Handle)
                AddHandler mobjFrmMultiLegMW.KeyDown, AddressOf Me.frmMasters_KeyDown
                mobjFrmMultiLegMW.Size = New Size(pnlMW.Width, pnlMW.Height)
                mobjFrmMultiLegMW.Location = New System.Drawing.Point(0, 0)
                mobjFrmMultiLegMW.WindowState = FormWindowState.Maximized
                mobjFrmMultiLegMW.MaximizeBox = False
                mobjFrmMultiLegMW.SetMultiFrmOnwer = Me
                mobjFrmMultiLegMW.AutoScroll = True
                Me.mintCurrentOpenMWID = pintNewMarketwatchId
                mobjFrmMultiLegMW.FormBorderStyle = FormBorderStyle.None
                mobjFrmMultiLegMW.Show()
                mobjFrmMultiLegMW.LoadMultiLegMW(pintNewMarketwatchId)
                mobjFrmMultiLegMW.RefreshColorSettings()
                gfrmMarketWatch.Add(mobjFrmMultiLegMW)
                ' Hashtable.Add throws on an existing key, so the entry for the previous market
                ' watch is removed first.
                If gfrmMstrChilds.ContainsKey("frmMultiLegMW") Then
                    gfrmMstrChilds.Remove("frmMultiLegMW")
                End If
                gfrmMstrChilds.Add("frmMultiLegMW", mobjFrmMultiLegMW)
                gintNoOfMWOpen = gintNoOfMWOpen + 1
                blnIsTracked = True
            End If

        Catch ex As Exception
            Logger.WriteLog("Error: While Opening MW in Master Screen " & ex.Message.ToString)
            ' When the failure comes before blnIsTracked is set, the form for this id is disposed
            ' and the current id is reset to 0, so the page does not point at a half-built market
            ' watch.
            If Not blnIsTracked AndAlso Not mobjFrmMultiLegMW Is Nothing AndAlso mobjFrmMultiLegMW.MarketWatchId = pintNewMarketwatchId Then
                mobjFrmMultiLegMW.Dispose()
                mobjFrmMultiLegMW = Nothing
                Me.mintCurrentOpenMWID = 0
            End If
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' With a limit of 4 and four undisposed forms in gfrmMarketWatch, the test 4 &lt; 4 fails and
    ''' True is returned; a limit of 0 or below never blocks.
    ''' </summary>
    Private Function IsMaxNoOfOpenMWsLimitReached() As Boolean
        Dim intCurrentnoofOpenMW As Integer

        intCurrentnoofOpenMW = GetNumberOfOpenMWs()

        If MAX_NO_OF_MARKET_WATCHES_OPEN <= 0 Then ' 0 indicates no limit
            Return False
        End If

        If intCurrentnoofOpenMW < MAX_NO_OF_MARKET_WATCHES_OPEN Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Counts list entries that are neither Nothing nor disposed; on an exception, the count
    ''' reached so far is returned.
    ''' </summary>
    Private Shared Function GetNumberOfOpenMWs() As Integer
        Dim intCount As Integer = 0

        Try
            Dim intIndex As Integer

            For intIndex = 0 To gfrmMarketWatch.Count - 1
                If Not gfrmMarketWatch.Item(intIndex) Is Nothing Then
                    If Not gfrmMarketWatch(intIndex).IsDisposed Then
                        intCount = intCount + 1
                    End If
                End If
            Next

            Return intCount

        Catch ex As Exception
            Logger.WriteLog(" Error in GetNumberOfOpenMWs : " & ex.Message)
        End Try

        Return intCount

    End Function
#Region "ResetMWComboBoxSelectedIndex"
    ''' <summary>
    ''' Forgets the current market watch id without closing its form, then selects the blank entry,
    ''' which the selection handler ignores.
    ''' </summary>
    Public Sub ResetMWComboSelInd()
        Try
            Me.mintCurrentOpenMWID = 0
            Me.cmbMarketWatch.SelectedIndex = 0
        Catch ex As Exception

        End Try
    End Sub
#End Region
#End Region

#Region "OpenOrdTrdFromMarketWatch for open ord trd and net from MW"
    ''' <summary>
    ''' Finds the order book registered in gfrmMstrChilds under pstrFrmName and relists it filtered
    ''' to a symbol. Segment 1 uses the CM symbol argument, and any other segment uses the global
    ''' FNO symbol and instrument name. A missing key returns Nothing and exits, while a form of
    ''' another type, or a gfrmMstrChilds set to Nothing, throws and is only logged.
    ''' </summary>
    Public Shared Sub OpenOrd(ByVal pstrFrmName As String, ByVal pstrCMSymbol As String, _
                                    ByVal pstrCMSeries As String, ByVal pstrFNOSymbol As String, _
                                     ByVal pstrFNOInstrumentName As String)
        Dim frmLordOrd As frmListOrders
        Try
            If gfrmMstrChilds.Item(pstrFrmName) Is Nothing Then Exit Sub
            frmLordOrd = CType(gfrmMstrChilds.Item(pstrFrmName), frmListOrders)
            frmLordOrd.RefreshControls()
            If gintCurrentSegment = 1 Then
                frmLordOrd.SetSymbol = pstrCMSymbol
                frmLordOrd.SetSymbol = pstrCMSymbol
            Else
                frmLordOrd.SetSymbol = gstrFNOSymbol
                frmLordOrd.SetInstrumentName = gstrFNOInstrumentName
            End If

            frmLordOrd.ListOrder(True, True, True, "", "", "", "", "", "", Nothing)
            frmLordOrd.Activate()
        Catch ex As Exception
            Logger.WriteLog("Error:in To open Ord,Trd and net from master screens" & ex.Message.ToString)
        Finally
            frmLordOrd = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' The same lookup and symbol rules as OpenOrd, applied to a trade book and relisted through
    ''' FindTrade.
    ''' </summary>
    Public Shared Sub OpenTrd(ByVal pstrFrmName As String, ByVal pstrCMSymbol As String, _
                                    ByVal pstrCMSeries As String, ByVal pstrFNOSymbol As String, _
                                     ByVal pstrFNOInstrumentName As String)
        Dim frmLordTrd As frmListTrades
        Try
            If gfrmMstrChilds.Item(pstrFrmName) Is Nothing Then Exit Sub
            frmLordTrd = CType(gfrmMstrChilds.Item(pstrFrmName), frmListTrades)
            frmLordTrd.RefreshControls()
            If gintCurrentSegment = 1 Then
                frmLordTrd.SetSymbol = pstrCMSymbol
                frmLordTrd.SetSymbol = pstrCMSymbol
            Else
                frmLordTrd.SetSymbol = gstrFNOSymbol
                frmLordTrd.SetInstrumentName = gstrFNOInstrumentName
            End If

            frmLordTrd.FindTrade(True, True, "", "", "", "", "", Nothing)
            frmLordTrd.Activate()
        Catch ex As Exception
            Logger.WriteLog("Error:in To Trd from master screens" & ex.Message.ToString)
        Finally
            frmLordTrd = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' The same again for a net position form, relisted through ListNetPositions.
    ''' </summary>
    Public Shared Sub OpenNet(ByVal pstrFrmName As String, ByVal pstrCMSymbol As String, _
                                    ByVal pstrCMSeries As String, ByVal pstrFNOSymbol As String, _
                                     ByVal pstrFNOInstrumentName As String)
        Dim frmLnet As frmListNetPosition
        Try
            If gfrmMstrChilds.Item(pstrFrmName) Is Nothing Then Exit Sub
            frmLnet = CType(gfrmMstrChilds.Item(pstrFrmName), frmListNetPosition)
            frmLnet.RefreshControls()
            If gintCurrentSegment = 1 Then
                frmLnet.SetSymbol = pstrCMSymbol
                frmLnet.SetSymbol = pstrCMSymbol
            Else
                frmLnet.SetSymbol = gstrFNOSymbol
                frmLnet.SetInstrumentName = gstrFNOInstrumentName
            End If

            frmLnet.ListNetPositions(True, True, True, "", "", "", Nothing, "")
            frmLnet.Activate()
        Catch ex As Exception
            Logger.WriteLog("Error:in To net from master screens" & ex.Message.ToString)
        Finally
            frmLnet = Nothing
        End Try
    End Sub
#End Region

#Region "Executives on form Resize Event"
    ''' <summary>
    ''' Finds the form hosted in pnlOrd by panel name and, while it is hidden, switches it to Normal
    ''' and back to Maximized so it lays itself out again at the panel's new size. The literal
    ''' 'pnlOrd' must equal the panel's Name, because ShowFormInPnl keys mPnlFrmRel by Name. An
    ''' empty panel or an unset table exits, and errors are ignored.
    ''' </summary>
    Private Sub pnlOrd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlOrd.Resize
        Dim frm As Windows.Forms.Form
        Try
            If mPnlFrmRel Is Nothing Then Exit Sub
            frm = CType(mPnlFrmRel.Item("pnlOrd"), cmpForm)
            If frm Is Nothing Then Exit Sub
            frm.Location = New System.Drawing.Point(0, 0)
            frm.Visible = False
            frm.WindowState = FormWindowState.Normal
            frm.WindowState = FormWindowState.Maximized
            frm.Visible = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The same re-maximise step for the market watch, which is not in mPnlFrmRel and is reached
    ''' through mobjFrmMultiLegMW instead.
    ''' </summary>
    Private Sub pnlMW_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pnlMW.Resize
        Try
            If IsNothing(mobjFrmMultiLegMW) Then Exit Sub
            mobjFrmMultiLegMW.Visible = False
            mobjFrmMultiLegMW.WindowState = FormWindowState.Normal
            mobjFrmMultiLegMW.WindowState = FormWindowState.Maximized
            mobjFrmMultiLegMW.Visible = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The same re-maximise step for the form in pnlNet.
    ''' </summary>
    Private Sub pnlNet_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlNet.Resize
        Dim frm As Windows.Forms.Form
        Try
            If mPnlFrmRel Is Nothing Then Exit Sub
            frm = CType(mPnlFrmRel.Item("pnlNet"), cmpForm)
            If frm Is Nothing Then Exit Sub
            frm.Location = New System.Drawing.Point(0, 0)
            frm.Visible = False
            frm.WindowState = FormWindowState.Normal
            frm.WindowState = FormWindowState.Maximized
            frm.Visible = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The same re-maximise step for the form in pnlTrd.
    ''' </summary>
    Private Sub pnlTrd_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlTrd.Resize
        Dim frm As Windows.Forms.Form
        Try
            If mPnlFrmRel Is Nothing Then Exit Sub
            frm = CType(mPnlFrmRel.Item("pnlTrd"), cmpForm)
            If frm Is Nothing Then Exit Sub
            frm.Location = New System.Drawing.Point(0, 0)
            frm.Visible = False
            frm.WindowState = FormWindowState.Normal
            frm.WindowState = FormWindowState.Maximized
            frm.Visible = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The same re-maximise step for the form in pnlMargin.
    ''' </summary>
    Private Sub pnlMargin_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlMargin.Resize
        Dim frm As Windows.Forms.Form
        Try
            If mPnlFrmRel Is Nothing Then Exit Sub
            frm = CType(mPnlFrmRel.Item("pnlMargin"), cmpForm)
            If frm Is Nothing Then Exit Sub
            frm.Location = New System.Drawing.Point(0, 0)
            frm.Visible = False
            frm.WindowState = FormWindowState.Normal
            frm.WindowState = FormWindowState.Maximized
            frm.Visible = True
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The same re-maximise step for the form in pnlDP.
    ''' </summary>
    Private Sub pnlDP_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles pnlDP.Resize
        Dim frm As Windows.Forms.Form
        Try
            If mPnlFrmRel Is Nothing Then Exit Sub
            frm = CType(mPnlFrmRel.Item("pnlDP"), cmpForm)
            If frm Is Nothing Then Exit Sub
            frm.Location = New System.Drawing.Point(0, 0)
            frm.Visible = False
            frm.WindowState = FormWindowState.Normal
            frm.WindowState = FormWindowState.Maximized
            frm.Visible = True
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Control Commandkeys functionality"
    ''' <summary>
    ''' Receives keys from every hosted form through the KeyDown handlers added in OpenForms and
    ''' OpenMarketWatch, and from this form's own KeyUp. Escape coming from the market watch is
    ''' dropped here. Otherwise the MDI main form's key map gets the first chance with the sending
    ''' form, and frmMDI_KeyDown handles any key it does not map.
    ''' </summary>
    Private Sub frmMasters_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        If e.KeyCode = Windows.Forms.Keys.Escape AndAlso sender.GetType() Is GetType(frmMultiLegMW) Then Exit Sub

        If gfrmMDIMain.CallKeyMappedFunction(e, CType(sender, cmpForm)) = False Then
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Applies the filter bar to every hosted list form.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        RefreshForms()
    End Sub

    Public Overloads Sub MenuOnClick(ByRef e As EventArgs, ByRef pobjActiveFrm As cmpForm)
        ' Key-mapped menu actions are forwarded only while this page is an MDI child.
        If Me.MdiParent Is Nothing = False Then
            gfrmMDIMain.CallKeyMappedFunction(e, pobjActiveFrm)
        End If
    End Sub
    ''' <summary>
    ''' Requires a sub-user login id in ctlBackOffice; without one, it shows a message and focuses
    ''' that control. Each hosted list form gets, in its search control, the exchange and market ids
    ''' for the combos' text, the sub-user account and the typed symbol, and then relists. User
    ''' stocks and margin reload by back-office id and login id instead, and forms not shown are
    ''' skipped.
    ''' </summary>
    Private Sub RefreshForms()
        If Me.ctlBackOffice.SubUserLoginId = "" Then
            CommonDialog.MyMessage.Show("User BackOffice Id is mandatory", gstrMyTitle, Me.Text, CommonDialog.CustomDialogIcons.Information)
            Me.ctlBackOffice.Focus()
            Exit Sub
        End If
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            If Not mobjfrmNet Is Nothing Then
                mobjfrmNet.RefreshControls()
                mobjfrmNet.scNetPosition.SelectedExchangeId = gobjUtilityEMS.GetExchangeId(cmbExchanges.Text)
                mobjfrmNet.scNetPosition.SelectedMarketId = gobjUtilityEMS.GetMarketId(cmbMarket.Text)
                mobjfrmNet.scNetPosition.SelectedAccount = Me.ctlBackOffice.SubUserLoginId
                mobjfrmNet.scNetPosition.SelectedSymbol = txtSymbol.Text
                mobjfrmNet.ListNetPositions(True, True, True, "", "", "", Nothing, "")
            End If

            If Not mobjfrmTrd Is Nothing Then
                mobjfrmTrd.RefreshControls()
                mobjfrmTrd.ctlSearchControl.SelectedExchangeId = gobjUtilityEMS.GetExchangeId(cmbExchanges.Text)
                mobjfrmTrd.ctlSearchControl.SelectedMarketId = gobjUtilityEMS.GetMarketId(cmbMarket.Text)
                mobjfrmTrd.ctlSearchControl.SelectedAccount = Me.ctlBackOffice.SubUserLoginId
                mobjfrmTrd.ctlSearchControl.SelectedSymbol = txtSymbol.Text
                mobjfrmTrd.FindTrade(True, True, "", "", "", "", "", Nothing)
            End If

            If Not mobjfrmOrd Is Nothing Then
                mobjfrmOrd.RefreshControls()
                mobjfrmOrd.ctlSearchControl.SelectedExchangeId = gobjUtilityEMS.GetExchangeId(cmbExchanges.Text)
                mobjfrmOrd.ctlSearchControl.SelectedMarketId = gobjUtilityEMS.GetMarketId(cmbMarket.Text)
                mobjfrmOrd.ctlSearchControl.SelectedAccount = Me.ctlBackOffice.SubUserLoginId
                mobjfrmOrd.ctlSearchControl.SelectedSymbol = txtSymbol.Text
                mobjfrmOrd.ListOrder(True, True, True, "", "", "", "", "", "", Nothing)
            End If

            If Not mobjfrmDP Is Nothing Then
                mobjfrmDP.ctlBackOffice.SetTxtBackOfficeId = Me.ctlBackOffice.SubUserBackOfficeId
                mobjfrmDP.OpenDP(ctlBackOffice.SubUserBackOfficeId, Me.ctlBackOffice.SubUserLoginId)
            End If

            If Not mobjfrmRms Is Nothing Then
                mobjfrmRms.OpenMargin(ctlBackOffice.SubUserBackOfficeId, Me.ctlBackOffice.SubUserLoginId)
                mobjfrmRms.ctlBackOffice.SetTxtBackOfficeId = Me.ctlBackOffice.SubUserBackOfficeId
            End If
        Catch ex As Exception
            Logger.WriteLog("Error: in RefreshForms() in My HomePage " & ex.Message.ToString)
        End Try
        ' Reset outside the Try so a logged failure does not leave the wait cursor showing.
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Shows the form registered under pstrKey and calls its method pstrFuncName by reflection,
    ''' with pintBindingsFlg cast to BindingFlags and ppramValues as arguments. A missing method is
    ''' rethrown as MissingMethodException so callers can catch it separately; any other error,
    ''' including a key not in the table, comes back as a plain Exception carrying the same message.
    ''' </summary>
    Public Shared Sub CallMethodFromKeyMap(ByVal pobjFrm As IBaseForm, ByVal pstrKey As String, ByVal pType As Type, ByVal pstrFuncName As String, ByVal pintBindingsFlg As Integer, ByVal ppramValues As Object())
        Try
            CType(gfrmMstrChilds.Item(pstrKey), cmpForm).Show()
            CType(gfrmMstrChilds.Item(pstrKey), cmpForm).GetType().InvokeMember(pstrFuncName, CType(pintBindingsFlg, Reflection.BindingFlags), Nothing, CType(gfrmMstrChilds.Item(pstrKey), cmpForm), ppramValues)
        Catch exMissingMethod As MissingMethodException
            Throw New MissingMethodException(exMissingMethod.Message.ToString)
        Catch ex As Exception
            Throw New Exception(ex.Message.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Routes a broadcast update to the hosted list forms by book type, which is trimmed and
    ''' upper-cased so ' o' acts like 'O'. Unknown types and forms that are not shown are ignored,
    ''' and failures are logged with the book type. 'N' passes the raw data string to the net form's
    ''' AutoRefreshNetBook.
    ''' </summary>
    Public Sub GetRefreshData(ByVal pstrBookType As String, Optional ByVal pstrUsid As String = "", Optional ByVal pstrToken As String = "", Optional ByVal pstrExch As String = "", Optional ByVal pstrMkt As String = "", Optional ByVal pstrOrdNum As String = "", Optional ByVal pstrTrdNum As String = "", Optional ByVal pstrOrdTrnsCd As String = "", Optional ByVal pobjRecordHelper As RecordSplitter.RecordHelper = Nothing, Optional ByVal pstrdata As String = "")
        Try
            Select Case pstrBookType.Trim.ToUpper
                Case "O"
                    If Not mobjfrmOrd Is Nothing Then mobjfrmOrd.ListOrders(False, True, pstrOrdNum, pstrUsid, pstrExch, pstrToken, "", pstrOrdTrnsCd, pobjRecordHelper)
                Case "T"
                    ' A trade updates the order book as well. Net positions are relisted only when
                    ' neither ZALRORO flag is set.
                    If Not mobjfrmOrd Is Nothing Then mobjfrmOrd.ListOrders(False, True, pstrOrdNum, pstrUsid, pstrExch, pstrToken, "", pstrOrdTrnsCd, pobjRecordHelper)
                    If Not mobjfrmTrd Is Nothing Then mobjfrmTrd.FindTrades(False, True, pstrTrdNum, pstrUsid, pstrExch, pstrToken, pstrOrdNum, pobjRecordHelper)
                    If gblnZALROROSelf = False AndAlso gblnZALROROAll = False Then
                        If Not mobjfrmNet Is Nothing Then mobjfrmNet.ListNetPositions(False, True, True, "", "", "", Nothing, "")
                    End If
                Case "N"
                    If Not mobjfrmNet Is Nothing Then mobjfrmNet.AutoRefreshNetBook(pstrUsid, pstrExch, pstrToken, pobjRecordHelper, pstrdata)
            End Select
        Catch ex As Exception
            Logger.WriteLog("Error:in master form while refreshing BookType : " & pstrBookType & " on broad cast" & ex.Message.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Relists one list form in full, with empty filters and no record helper; 'D' and 'M' reload
    ''' user stocks and margin for the sub-user chosen in ctlBackOffice. Errors are swallowed.
    ''' </summary>
    Public Sub ActivateChildForm(ByVal pstrBookType As String)
        Try
            Select Case pstrBookType.Trim.ToUpper
                Case "O"
                    If Not mobjfrmOrd Is Nothing Then mobjfrmOrd.ListOrder(False, True, True, "", "", "", "", "", "", Nothing)
                Case "T"
                    If Not mobjfrmTrd Is Nothing Then mobjfrmTrd.FindTrade(False, True, "", "", "", "", "", Nothing)
                Case "N"
                    If Not mobjfrmNet Is Nothing Then mobjfrmNet.ListNetPositions(False, True, True, "", "", "", Nothing, "")
                Case "D"
                    If Not mobjfrmDP Is Nothing Then mobjfrmDP.OpenDP(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
                Case "M"
                    If Not mobjfrmRms Is Nothing Then mobjfrmRms.OpenMargin(ctlBackOffice.SubUserBackOfficeId, ctlBackOffice.SubUserLoginId)
            End Select
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Edit Order And Set Focus "
    ''' <summary>
    ''' These calls act only when an order book is hosted, and otherwise do nothing.
    ''' </summary>
    Public Sub EditOrder()
        If Not Me.mobjfrmOrd Is Nothing Then
            Me.mobjfrmOrd.EditOrder(True)
        End If
    End Sub
    Public Sub SetFocus()
        If Not Me.mobjfrmOrd Is Nothing Then
            Me.mobjfrmOrd.SetFocus(True)
        End If
    End Sub
#End Region

#Region "Refreshing MTM Value"
    ''' <summary>
    ''' Passes MTM messages to the net position form and swallows errors, unlike
    ''' RefreshCMPInUserStocks, whose exceptions reach the caller.
    ''' </summary>
    Public Sub RefreshMTMInNetPostion(ByVal pstrMessage As String)
        Try
            If Not Me.mobjfrmNet Is Nothing Then
                Me.mobjfrmNet.UpdateMTM(pstrMessage)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub RefreshCMPInUserStocks(ByVal pstrMessage As String)
        If Not Me.mobjfrmDP Is Nothing Then Me.mobjfrmDP.UpdateCMP(pstrMessage)
    End Sub
#End Region

#Region "Form Configuration"
    ''' <summary>
    ''' Seeds the configuration dialog with the five current slots; mstrFormSeqArr needs five
    ''' entries here, and this handler has no catch. Only a Yes result rebuilds the layout, and
    ''' OpenForms then takes the new order from the sequence file rather than from the dialog's
    ''' properties.
    ''' </summary>
    Private Sub btnConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfig.Click

        Dim objfrmCNFR As New frmMstrScreenConfig
        objfrmCNFR.Pnl1Form = mstrFormSeqArr(0)
        objfrmCNFR.Pnl2Form = mstrFormSeqArr(1)
        objfrmCNFR.Pnl3Form = mstrFormSeqArr(2)
        objfrmCNFR.Pnl4Form = mstrFormSeqArr(3)
        objfrmCNFR.Pnl5Form = mstrFormSeqArr(4)

        If objfrmCNFR.ShowDialog() = System.Windows.Forms.DialogResult.Yes Then
            OpenForms()
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Reloads symbol suggestions for the chosen exchange and market, replacing the equity list
    ''' loaded at startup; a failure leaves the previous list in place.
    ''' </summary>
    Private Sub cmbMarket_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMarket.SelectedIndexChanged
        Try
            Dim pintExchangeId As Integer
            Dim pintMarketId As Integer

            pintExchangeId = CInt(gobjUtilityEMS.GetExchangeId(Me.cmbExchanges.Text))
            pintMarketId = CInt(gobjUtilityEMS.GetMarketId(Me.cmbMarket.Text))
            txtSymbol.Choices = gobjUtilityScript.GetScriptSymbols(pintExchangeId, pintMarketId, "", "", False, False, "", "")

        Catch ex As Exception

        End Try
    End Sub
End Class
