' Handles the chart window's commands and housekeeping: toolbar actions, screen snapshots, saving
' and loading charts and templates, printing, emailing via Outlook, and cleanup on close.
' toolBarFucntion is the central dispatcher; the price and volume combo handlers also pass their
' selected text into it. The EMAIL command captures the chart into mPrintBitMap and opens
' frmEmail, and getEmailParams later consumes that bitmap. Closing removes this chart from the
' shared collections and may notify the server over the socket. After FormClosed, unsubscribeSM
' detaches the shared event handlers.
Imports GUI
Imports GUI.vb
Imports System.text
Imports Utilities
Imports System.IO
Imports System.ComponentModel
Imports System.Drawing.printing
Imports AxSTOCKCHARTXLib
Imports Infrastructure

Namespace Chart
Partial Public Class frmChart
    Inherits GUI.cmpForm


#Region "Variables"

#End Region

#Region "ToolBar Click Function"

    ''' <summary>
    ''' Matches the command text exactly and case-sensitively, so callers must pass upper case. Many
    ''' cases have no body, and unknown strings fall through, so both do nothing. Zoom and scroll
    ''' act only when mblnIsTechnicalChart is True. Any exception is written to the log as message
    ''' and stack trace and is not rethrown.
    ''' </summary>
    Public Sub toolBarFucntion(ByVal pstrMenutext As String)
        Try
            Select Case pstrMenutext
                Case "LEGENDS"
                Case "INDHELP"
                    ' The selected combo item is cast to Indicator. If nothing is selected, the
                    ' cast yields Nothing and reading IndicatorID throws, which the Catch below
                    ' logs.
                    StockChartX1.ShowHelp("TA.chm", CType(cboIndicators.SelectedItem, Indicator).IndicatorID)
                Case "ZOOMIN"
                    If mblnIsTechnicalChart = False Then Exit Sub

                    StockChartX1.ZoomUserDefined()

                Case "ZOOMOUT"
                    If mblnIsTechnicalChart = False Then Exit Sub
                    StockChartX1.ResetZoom()

                Case "PRINT"
                    Call printPicture(False)

                Case "DATAPOINTS"
                Case "DEFAULTS"
                Case "SCROLLLEFT"
                    If mblnIsTechnicalChart = True Then
                        ' The scroll step is fixed at 1 per click. Scroll right below mirrors
                        ' this.
                        StockChartX1.ScrollLeft(1)
                    End If
                Case "SCROLLRIGHT"
                    If mblnIsTechnicalChart = True Then
                        StockChartX1.ScrollRight(1)
                    End If
                Case "2D BAR"
                Case "3D BAR"
                Case "2D LINE"
                Case "3D LINE"
                Case "2D AREA"
                Case "3D AREA"
                Case "2D STEP"
                Case "3D STEP"
                Case "2D COMBO"
                Case "3D COMBO"
                Case "2D PIE"
                Case "WALLCOLOR"
                    ' Each colour case follows the same pattern. Cancel leaves the whole sub, so
                    ' the previously stored array is kept. OK rebuilds the array with ReDim (no
                    ' Preserve) as three Int32 slots: R, G, B, each 0–255. For example, picking
                    ' (255,165,0) gives CurrentWallColor = {255,165,0}. These cases only record
                    ' the colour; BACKDROP alone also applies it at once.
                    Dim dlgcolor As ColorDialog
                    Dim lngRed As Int32
                    Dim lngGreen As Int32
                    Dim lngBlue As Int32
                    dlgcolor = Me.dlgchart
                    If dlgcolor.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        lngRed = Me.dlgchart.Color.R
                        lngGreen = Me.dlgchart.Color.G
                        lngBlue = Me.dlgchart.Color.B
                    Else
                        Exit Sub
                    End If
                    dlgcolor = Nothing
                    ReDim CurrentWallColor(2)
                    CurrentWallColor(0) = lngRed
                    CurrentWallColor(1) = lngGreen
                    CurrentWallColor(2) = lngBlue
                Case "BACKDROP"
                    Dim dlgcolor As ColorDialog
                    Dim lngRed As Int32
                    Dim lngGreen As Int32
                    Dim lngBlue As Int32
                    dlgcolor = Me.dlgchart
                    If dlgcolor.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        lngRed = Me.dlgchart.Color.R
                        lngGreen = Me.dlgchart.Color.G
                        lngBlue = Me.dlgchart.Color.B
                        ' This is the only colour command that changes the display immediately, by
                        ' setting the panel's BackColor.
                        pnlChart.BackColor = dlgchart.Color
                    Else
                        Exit Sub
                    End If
                    dlgcolor = Nothing
                    ReDim CurrentBackDropColor(2)
                    CurrentBackDropColor(0) = lngRed
                    CurrentBackDropColor(1) = lngGreen
                    CurrentBackDropColor(2) = lngBlue

                Case "GRIDSCOLOR"
                    Dim dlgcolor As ColorDialog
                    Dim lngRed As Int32
                    Dim lngGreen As Int32
                    Dim lngBlue As Int32
                    dlgcolor = Me.dlgchart
                    If dlgcolor.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        lngRed = Me.dlgchart.Color.R
                        lngGreen = Me.dlgchart.Color.G
                        lngBlue = Me.dlgchart.Color.B
                    Else
                        Exit Sub
                    End If
                    dlgcolor = Nothing
                    ReDim CurrentGridsColor(2)
                    CurrentGridsColor(0) = lngRed
                    CurrentGridsColor(1) = lngGreen
                    CurrentGridsColor(2) = lngBlue
                Case "FOOTNOTECOLOR"
                    Dim dlgcolor As ColorDialog
                    Dim lngRed As Int32
                    Dim lngGreen As Int32
                    Dim lngBlue As Int32
                    dlgcolor = Me.dlgchart
                    If dlgcolor.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        lngRed = Me.dlgchart.Color.R
                        lngGreen = Me.dlgchart.Color.G
                        lngBlue = Me.dlgchart.Color.B
                    Else
                        Exit Sub
                    End If
                    dlgcolor = Nothing
                    ReDim CurrentFootNoteColor(2)
                    CurrentFootNoteColor(0) = lngRed
                    CurrentFootNoteColor(1) = lngGreen
                    CurrentFootNoteColor(2) = lngBlue
                Case "AXISCOLORS"
                    Dim dlgcolor As ColorDialog
                    Dim lngRed As Int32
                    Dim lngGreen As Int32
                    Dim lngBlue As Int32
                    dlgcolor = Me.dlgchart
                    If dlgcolor.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        lngRed = Me.dlgchart.Color.R
                        lngGreen = Me.dlgchart.Color.G
                        lngBlue = Me.dlgchart.Color.B
                    Else
                        Exit Sub
                    End If
                    dlgcolor = Nothing
                    ReDim currentAxisColor(2)
                    currentAxisColor(0) = lngRed
                    currentAxisColor(1) = lngGreen
                    currentAxisColor(2) = lngBlue
                Case "LEGENDCOLORS"

                    Dim dlgcolor As ColorDialog
                    Dim lngRed As Int32
                    Dim lngGreen As Int32
                    Dim lngBlue As Int32
                    dlgcolor = Me.dlgchart
                    If dlgcolor.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                        lngRed = Me.dlgchart.Color.R
                        lngGreen = Me.dlgchart.Color.G
                        lngBlue = Me.dlgchart.Color.B
                    Else
                        Exit Sub
                    End If
                    dlgcolor = Nothing
                    ReDim CurrentLegendsColor(2)
                    CurrentLegendsColor(0) = lngRed
                    CurrentLegendsColor(1) = lngGreen
                    CurrentLegendsColor(2) = lngBlue
                Case "CHARTGRIDS"
                Case "SAVECOLORS"
                Case "DEFAULTCOLORS"
                    ' Only raises the flag. The stored colour arrays are not cleared here.
                    mblnUseDefaultColors = True

                Case "PREVIEW"

                    ' Lets pending window messages, such as repaints after the menu closes, run
                    ' before printing starts. printPicture treats True the same as False.
                    System.Windows.Forms.Application.DoEvents()
                    Call printPicture(True)


                Case "NORMALVIEW"

                    ' Restores the chart panel to the top of the z-order above its sibling
                    ' controls.
                    pnlChart.BringToFront()

                Case "ROTATE"
                Case "STOPROTATE"
                Case "DIVISION"
                Case "MARKER"
                Case "MAXIMUM"
                Case "MINIMUM"
                Case "SHOW/HIDE MEAN"

                Case "SHOW/HIDE REGRESSION"

                Case "SHOW/HIDE DEVIATION"

                Case "BORDER"


                Case "SHADOW"

                Case "SAVE"

                    Call SaveChartFile()

                Case "EMAIL"
                    ' The snapshot is taken now; frmEmail's SetEmailParams hands back the address.
                    mPrintBitMap = CreateBitmap(StockChartX1)
                    mobjEmail = New frmEmail
                    mobjEmail.Show()
            End Select
            Exit Sub
        Catch ex As Exception
            Logger.WriteLog("Error in ToolBarFunction." & ex.Message)
            Logger.WriteLog("Error in ToolBarFunction." & ex.StackTrace)
        End Try

    End Sub


#End Region

#Region "Paint Event"
    ''' <summary>
    ''' Reacts only when the panel being painted holds the close series. When RealTimeXLabels is on,
    ''' it reads the close value at the last visible record and shows it as the last tick. Despite
    ''' their m prefixes, mintPanelNo and mdblLastTick are locals.
    ''' </summary>
    Private Sub StockChartX1_PaintEvent(ByVal eventSender As System.Object, ByVal eventArgs As AxSTOCKCHARTXLib._DStockChartXEvents_PaintEvent) Handles StockChartX1.PaintEvent
        Dim mintPanelNo As Integer
        Dim mdblLastTick As Double

        mintPanelNo = StockChartX1.GetPanelBySeriesName(mstrSymbolClose)
        If mintPanelNo <> eventArgs.panel Then Exit Sub
        If StockChartX1.RealTimeXLabels = True Then
            mdblLastTick = StockChartX1.GetValue(mstrSymbolClose, StockChartX1.LastVisibleRecord)
            StockChartX1.ShowLastTick(mstrSymbolClose, mdblLastTick)
        End If

    End Sub

#End Region

#Region "Create snapshot of chart in bitmap"

    ''' <summary>
    ''' Copies the control's on-screen pixels into a new bitmap via GDI. It takes the window DC of
    ''' the control's handle, then BitBlts Width × Height from (0,0) with SRCCOPY into the bitmap's
    ''' HDC. Both DCs are released afterwards. The result is whatever is currently displayed in that
    ''' area, not a fresh redraw. On failure the error is logged and the method returns Nothing, or
    ''' the bitmap if it had already been created.
    ''' </summary>
    Public Function CreateBitmap(ByVal Control As Control) As Bitmap
        Dim bmp As Bitmap = Nothing
        Try
            Dim hwnd As Int32 = Control.Handle.ToInt32
            ' A control with zero width or height makes the Bitmap constructor throw, so the
            ' method returns Nothing.
            bmp = New Bitmap(Control.Width, Control.Height)
            Dim g As Graphics = Graphics.FromImage(bmp)
            Dim sourcedc As Int32 = GetWindowDC(hwnd)
            Dim destdc As IntPtr = g.GetHdc()
            BitBlt(destdc.ToInt32, 0, 0, Control.Width, Control.Height, sourcedc, 0, 0, SRCCOPY)
            g.ReleaseHdc(destdc)
            ReleaseDC(hwnd, sourcedc)
        Catch ex As Exception
            Logger.WriteLog("Error in CreateBitMap" & ex.Message)
            Logger.WriteLog("Error in CreateBitMap" & ex.StackTrace)

        End Try

        Return bmp
    End Function

#End Region

#Region "Load Chart from FilePath"

    ''' <summary>
    ''' A blank or whitespace path is ignored. Any exception from LoadFile is swallowed with no log
    ''' or message.
    ''' </summary>
    Public Sub LoadChartFile(ByVal pstrFilePath As String)
        Try
            If Not String.IsNullOrWhiteSpace(pstrFilePath) Then
                StockChartX1.LoadFile(pstrFilePath)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Save Chart to bmp file "

    ''' <summary>
    ''' Offers mstrTitle as the default name. Cancel or an empty name saves nothing. The DoEvents
    ''' before the capture lets the area under the closed dialog repaint, since CreateBitmap copies
    ''' screen pixels. If CreateBitmap returns Nothing, Save throws and the error message box is
    ''' shown.
    ''' </summary>
    Public Sub SavePicture()
        Try
            Dim objFD As SaveFileDialog
            objFD = New SaveFileDialog

            objFD.Filter = "Chart Files|*.bmp"
            objFD.FileName = mstrTitle
            If objFD.ShowDialog() = DialogResult.OK Then
                If objFD.FileName = "" Then
                    Exit Sub
                End If
                Application.DoEvents()

                Dim bm As Bitmap = Me.CreateBitmap(Me.pnlChart)
                bm.Save(objFD.FileName)
                bm = Nothing

            End If

        Catch ex As Exception
            ShowMessageBox("Couldn't save chart", "Chart", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Save Chart to scf file "

    ''' <summary>
    ''' The dialog result is not checked. On Cancel, FileName stays empty, so nothing is saved. The
    ''' inner Catch reports failures of SaveFile itself; the outer Catch reports errors from the
    ''' dialog.
    ''' </summary>
    Public Sub SaveChartFile()
        Try
            Dim objFD As SaveFileDialog
            objFD = New SaveFileDialog

            objFD.Filter = "Stock Chart Files|*.scf"
            objFD.ShowDialog()

            Try
                If String.IsNullOrWhiteSpace(objFD.FileName) = False Then
                    StockChartX1.SaveFile(objFD.FileName)
                End If

            Catch ex As Exception
                ShowMessageBox("Couldn't save chart", "Save Chart.", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try

        Catch ex As Exception
            ShowMessageBox("Couldn't save chart", "Chart", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Call the printer object for print "

    ''' <summary>
    ''' Prints through the chart control, and only for technical charts. The pblnPreview argument is
    ''' not read.
    ''' </summary>
    Public Sub printPicture(ByVal pblnPreview As Boolean)
        If mblnIsTechnicalChart = True Then

            StockChartX1.PrintChart()

        End If

    End Sub

#End Region

#Region "Email Functions Using MS Outlook"

    ''' <summary>
    ''' The email form is closed and disposed first, whatever follows. An empty address ends here
    ''' without sending and leaves mPrintBitMap untouched. Otherwise it writes the bitmap to the
    ''' startup folder as mstrTitle &amp; ".bmp" (title "ABC" gives StartupPath\ABC.bmp). It then
    ''' creates a mail item through late-bound Outlook COM, where CreateItem(0) is a mail item, and
    ''' sends it with the file attached.
    ''' </summary>
    Private Sub getEmailParams(ByVal pstrToEmailID As String, ByVal pstrEmailBody As String)

        mobjEmail.Close()
        mobjEmail.Dispose()
        If pstrToEmailID = "" Then Exit Sub

        Try
            Dim filename As String = IO.Path.Combine(System.Windows.Forms.Application.StartupPath, mstrTitle & ".bmp")

            mPrintBitMap.Save(filename)

            mPrintBitMap = Nothing
            'Create an instance in Memory of the Outlook Application.
            Dim newOutlook As Object = CreateObject("Outlook.Application")

            'Create the new mail item.
            Dim newMail As Object = newOutlook.CreateItem(0)

            'Set the properties of the MailItem object e.g. Subject, Body, To etc.
            newMail.To = pstrToEmailID
            newMail.Subject = mstrTitle
            newMail.Body = pstrEmailBody
            ' The attachment file must still exist when Send runs. It is deleted only afterwards,
            ' and only if it exists.
            newMail.Attachments.Add(filename)
            ' Send the Email.
            newMail.Send()
            newMail = Nothing
            newOutlook = Nothing
            If System.IO.File.Exists(filename) = True Then System.IO.File.Delete(filename)
            ShowMessageBox("Chart emailed successfully ", mstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch exp_er As Exception
            ShowMessageBox("Unable to Send Email -" + exp_er.Message.ToString(), mstrTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally

        End Try
    End Sub

#End Region

#Region "Set the combinational chart "

    ''' <summary>
    ''' Setting SelectedIndex raises each combo's SelectedIndexChanged, which may forward the new
    ''' text to toolBarFucntion. An index of -1 clears the selection; an index past the item count
    ''' throws.
    ''' </summary>
    Private Sub SetCombinationalCharts(ByVal pintPriceChart As Int32, ByVal pintVolChart As Int32)
        cboPriceChartType.SelectedIndex = pintPriceChart
        cboVolChartType.SelectedIndex = pintVolChart
    End Sub

#End Region

#Region "Print the Chart"
    ''' <summary>
    ''' Draws mPrintBitMap at the page origin at its own size. If mPrintBitMap is Nothing, DrawImage
    ''' throws.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim newFont As Font

        newFont = New Font("tahoma", 6)

        e.Graphics.DrawImage(mPrintBitMap, 0, 0)

    End Sub

#End Region

#Region "Control Visibility hiding the price chart"

    ''' <summary>
    ''' Together with chkVolume_Click, this keeps at least one of price and volume checked.
    ''' Unchecking price forces volume on and enables its chart-type combo.
    ''' </summary>
    Private Sub chkPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPrice.Click
        If chkPrice.Checked = True Then
            Me.cboPriceChartType.Enabled = True
        Else
            Me.cboPriceChartType.Enabled = False
            Me.ChkVolume.Checked = True
            Me.cboVolChartType.Enabled = True
        End If
    End Sub

#End Region

#Region "Control the Visibility  of Volume"

    ''' <summary>
    ''' Mirror of chkPrice_Click: unchecking volume forces price back on.
    ''' </summary>
    Private Sub chkVolume_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkVolume.Click
        If ChkVolume.Checked = True Then
            Me.cboVolChartType.Enabled = True
        Else
            Me.cboVolChartType.Enabled = False
            chkPrice.Checked = True
            cboPriceChartType.Enabled = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Suppressed while mblnIsDefault is True, and forwarded only when volume is unchecked, so
    ''' price is shown alone. The text is trimmed and upper-cased; for example, " 2d bar " becomes
    ''' "2D BAR", which matches a case with no body and so does nothing.
    ''' </summary>
    Private Sub cboPriceChartType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPriceChartType.SelectedIndexChanged
        If mblnIsDefault = True Then Exit Sub
        If ChkVolume.Checked = True Then Exit Sub

        Call toolBarFucntion(UCase(cboPriceChartType.Text.Trim))
    End Sub

    ''' <summary>
    ''' Mirror of the price handler: forwards only when price is unchecked.
    ''' </summary>
    Private Sub cboVolChartType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboVolChartType.SelectedIndexChanged
        If mblnIsDefault = True Then Exit Sub
        If chkPrice.Checked = True Then Exit Sub

        Call toolBarFucntion(UCase(cboVolChartType.Text.Trim))
    End Sub

    Private Sub btnIndHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnIndHelp.Click
        Call toolBarFucntion("INDHELP")
    End Sub


    ''' <summary>
    ''' Removes this chart from gobjChartsColl under the key type &amp; "^" &amp; Key (type 2 with
    ''' Key "K" gives "2^K") and from the open-token collection. Only for chart type 0 with a
    ''' non-blank Key does it send a close message over the socket. A Key ending in "^0" sends
    ''' CLOSEINDEX, anything else sends CLOSEMBP, in the form command|UserId|LoginKeyValue|Key.
    ''' </summary>
    Private Sub frmChart_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        If Not gobjChartsColl Is Nothing Then
            If gobjChartsColl.ContainsKey(mintChartType & "^" & Key) Then
                gobjChartsColl.Remove(mintChartType & "^" & Key)
            End If
        End If

        If Not modStartUp.gobjOpenTokenColl Is Nothing Then
            If modStartUp.gobjOpenTokenColl.Contains(Key) = True Then
                modStartUp.gobjOpenTokenColl.Remove(Key)
            End If
        End If

        Dim mintIndex As Integer
        Dim mstrErrorString As String
        ' mintIndex only acts as a flag. It starts at 0 and becomes 1 when a close message must be
        ' sent.
        If mintChartType = 0 AndAlso Not String.IsNullOrWhiteSpace(Key) Then mintIndex = 1
        If mintIndex <> 0 Then
            mstrErrorString = ""
            ' Key must be at least two characters here, or Substring throws. This handler has no
            ' Try.
            If Key.Substring(Key.Length - 2, 2) = "^0" Then
                mstrErrorString = "CHART~CLOSEINDEX|" & mobjBusinessLogic.LoginDetails.UserId & "|" & mobjBusinessLogic.LoginDetails.LoginKeyValue & "|" & Key
            Else
                mstrErrorString = "CHART~CLOSEMBP|" & mobjBusinessLogic.LoginDetails.UserId & "|" & mobjBusinessLogic.LoginDetails.LoginKeyValue & "|" & Key
            End If
            gfrmMdiMain.SendMessageOverSocket(mstrErrorString)
        End If

    End Sub

    ''' <summary>
    ''' Records this chart as the active one in the global key and type whenever the form is
    ''' activated.
    ''' </summary>
    Private Sub frmChart_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        gstrActiveChartKey = Key
        gstrActiveChartChartType = CStr(ChartType)
    End Sub

    ''' <summary>
    ''' Does the same when focus goes straight to the chart control without the form's Activated
    ''' event being raised.
    ''' </summary>
    Private Sub StockChartX1_GotFocus(sender As Object, e As EventArgs) Handles StockChartX1.GotFocus
        gstrActiveChartKey = Key
        gstrActiveChartChartType = CStr(ChartType)
    End Sub

    Private Sub frmChart_Closed(sender As Object, e As EventArgs) Handles Me.FormClosed
        Try
            ' Queues unsubscribeSM on the form's message loop instead of calling it directly, so
            ' it runs after FormClosed returns. Errors from BeginInvoke are ignored.
            Me.BeginInvoke(New MethodInvoker(AddressOf unsubscribeSM))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Detaches this chart from the shared events that LoadInitialSettings subscribed it to.
    ''' </summary>
    Private Sub unsubscribeSM()
        ' After both removals, the shared events no longer call into this closed form.
        RemoveHandler frmEmail.SetEmailParams, AddressOf getEmailParams
        RemoveHandler frmCombinationalCharts.onChartTypeSelection, AddressOf SetCombinationalCharts
    End Sub

    ''' <summary>
    ''' Writes two files from a single name: the general template at the chosen path and the object
    ''' template at path + "_Objects". For example, "my.template" gives "my.template_Objects".
    ''' AddExtension appends .template when the user omits it. Cancel leaves FileName empty, so
    ''' neither file is written.
    ''' </summary>
    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        Try
            Dim objFD As SaveFileDialog
            objFD = New SaveFileDialog

            objFD.AddExtension = True
            objFD.DefaultExt = ".template"
            objFD.Filter = "Chart Template Files (*.template)|*.template"
            objFD.ShowDialog()

            If String.IsNullOrWhiteSpace(objFD.FileName) = False Then
                StockChartX1.SaveGeneralTemplate(objFD.FileName)
            End If

            If String.IsNullOrWhiteSpace(objFD.FileName) = False Then
                StockChartX1.SaveObjectTemplate(objFD.FileName + "_Objects")
            End If

        Catch ex As Exception
            ShowMessageBox("Error while Saving Chart Template", "Save Chart Template.", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    Private Sub LoadChartTemplateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadChartTemplateToolStripMenuItem.Click
        Try
            Dim lobjOpenFileDialog As New OpenFileDialog
            lobjOpenFileDialog.DefaultExt = ".template"
            lobjOpenFileDialog.Filter = "Chart Template Files (*.template)|*.template"
            lobjOpenFileDialog.ShowDialog()

            If String.IsNullOrWhiteSpace(lobjOpenFileDialog.FileName) = False Then
                ' The path is kept in mstrChartsTemplate so that LoadChartTemplate, which takes no
                ' argument, can read it.
                mstrChartsTemplate = lobjOpenFileDialog.FileName
                LoadChartTemplate()
            End If
        Catch ex As Exception
            ShowMessageBox("Error while Loading Chart Template", "Load Chart Template.", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when no template path is set. Failures of the general template propagate to the
    ''' caller. A failure loading the "_Objects" companion file is only logged, so the general
    ''' template still applies without it.
    ''' </summary>
    Public Sub LoadChartTemplate()
        If String.IsNullOrWhiteSpace(mstrChartsTemplate) = False Then
            StockChartX1.LoadGeneralTemplate(mstrChartsTemplate)
            Try
                StockChartX1.LoadObjectTemplate(mstrChartsTemplate + "_Objects")
            Catch ex As Exception
                Logger.WriteLog("Error while loading Object Template for a chart." + ex.Message)
            End Try

        End If
    End Sub

    Private Sub AddaChartPanel_Click(sender As Object, e As EventArgs) Handles mntAddChartPanel.Click
        ' AddChartPanel returns the new panel's index. IncreaseChartSize runs before PanelY1 of
        ' that panel is set to SizeVarition.
        Dim i As Integer = StockChartX1.AddChartPanel
        IncreaseChartSize()
        StockChartX1.PanelY1(i) = SizeVarition
    End Sub

End Class

End Namespace
