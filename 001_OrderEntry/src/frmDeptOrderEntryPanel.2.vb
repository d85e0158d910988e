' A trading order entry panel that places itself from stored settings and saves its position and
' size back to the SQL or SQLite store. It lets the user drag it by its body, steps price and
' value fields with the arrow keys, and enables fields by the contract's segment. It checks that
' values are multiples of the face value and turns a typed yield into a price. Closing only hides
' the form so it can be reused, and raises OrderSent(True) on the way.
Partial Public Class frmDeptOrderEntryPanel
    Inherits GUI.cmpForm

#Region "Functions"

    ''' <summary>
    ''' Restores only the saved Location, keyed by the form's Name. The stored size is not applied
    ''' here even though SaveWinSizenLoc writes it.
    ''' </summary>
    Private Sub SetSizeNLoc()

        Dim lobjWindowLocationAndSize As GUI.WindowLocationAndSize
        Dim lWinAndLoc As Hashtable

        ' The ZALRORO flags choose the SQL store over the SQLite store, and SaveWinSizenLoc uses the
        ' same choice.
        If gblnZALROROSelf = True OrElse gblnZALROROAll = True Then lWinAndLoc = UserWindowSettingsSQL.GetWindowsLocationAndSize(gobjUserScreenFieldsConn, gobjUtilityLoginDetails.UserId) Else lWinAndLoc = UserWindowSettings.GetWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, gobjUtilityLoginDetails.UserId)
        ' A missing store result or no entry for this form falls through to the default placement
        ' below.
        If (Not lWinAndLoc Is Nothing AndAlso lWinAndLoc.ContainsKey(Me.Name) = True) Then
            lobjWindowLocationAndSize = lWinAndLoc(Me.Name)
            Me.Location = lobjWindowLocationAndSize.Location
            lobjWindowLocationAndSize = Nothing
            lWinAndLoc.Clear()
            lWinAndLoc = Nothing
        Else
            ' With the single-line broadcast shown, the panel sits at x = 10 with its top 2 pixels
            ' above the broadcast box. Otherwise it goes to the fixed point (10, 465).
            If gblnShowSingleLineBroadCast = True Then
                Me.Location = New Point(10, gfrmMDIMain.txtBroadcast.Top - 2)
            Else
                Me.Location = New Point(10, 465)
            End If
        End If


    End Sub

    ''' <summary>
    ''' Saves a one-entry table keyed by the form's Name, holding the last tracked location and the
    ''' current size. Any exception from either store is swallowed, so a failed save leaves no
    ''' trace.
    ''' </summary>
    Public Sub SaveWinSizenLoc()
        Dim lobjWindowLocationAndSize As GUI.WindowLocationAndSize
        Dim lWindowsLocnAndSize As Hashtable
        Try

            lWindowsLocnAndSize = New Hashtable
            ' An X of 0 is taken as "never tracked", and the live Location is used instead. A form
            ' really placed at X = 0 also takes this path, which reads the same point anyway.
            If mCurrFormLocation.X = 0 Then
                mCurrFormLocation = Me.Location
            End If
            lobjWindowLocationAndSize = New GUI.WindowLocationAndSize(Me.Name, mCurrFormLocation.X, mCurrFormLocation.Y, Me.Size.Width, Me.Size.Height)

            lWindowsLocnAndSize.Add(Me.Name, lobjWindowLocationAndSize)

            If gblnZALROROSelf = True OrElse gblnZALROROAll = True Then UserWindowSettingsSQL.SaveWindowsLocationAndSize(gobjUserScreenFieldsConn, lWindowsLocnAndSize, False) Else UserWindowSettings.SaveWindowsLocationAndSize(gobjSQLLiteUserScreenFieldsCon, lWindowsLocnAndSize, False)
        Catch ex As Exception

        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Order matters here: mobjSize is captured before SetSizeNLoc moves the form, and
    ''' mCurrFormLocation is taken after it. That way a save with no drag writes back the restored
    ''' position.
    ''' </summary>
    Private Sub frmDepthOrderEntryPanel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        mobjSize = Me.Size
        ' Wraps OrderResponseArrived in the HTTP helper's ResponseReturned delegate type so it can
        ' be handed on as the callback for order responses.
        mobjMessageArrivedDelegate = New HTTPRequestHelper.HTTPHelper.ResponseReturned(AddressOf OrderResponseArrived)
        FillClientType()
        FillGoodTillCancel()
        SetSizeNLoc()
        mCurrFormLocation = Me.Location
    End Sub

    ''' <summary>
    ''' The panel is dragged by its body: MouseDown keeps the grip, MouseMove follows it until
    ''' MouseUp, and the place reached is the one SaveWinSizenLoc stores.
    ''' </summary>
    Private Sub frmDepthOrderEntryPanel_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        mblnClick = True
        ' The client-area click point is stored negated, so adding it to the screen cursor keeps
        ' the grabbed spot under the mouse. For example, a click at (30, 12) with the cursor at
        ' screen (500, 300) puts the form at (470, 288).
        mouse_offset = New Point(-e.X, -e.Y)
    End Sub

    Private Sub frmDepthOrderEntryPanel_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If mblnClick Then
            newLocation = Control.MousePosition
            newLocation.Offset(mouse_offset.X, mouse_offset.Y)
            Me.Location = newLocation
            ' Tracked separately so SaveWinSizenLoc stores the dragged position.
            mCurrFormLocation = newLocation
        End If
    End Sub

    Private Sub frmDepthOrderEntryPanel_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp

        mblnClick = False

    End Sub

#Region "Properties"

    ''' <summary>
    ''' Joins the contract's Token, ExchangeId and MarketId with "^", for example "123^1^2". It
    ''' returns an empty string when there is no order entry or no contract.
    ''' </summary>
    Private ReadOnly Property CurrentKey() As String
        Get
            If mobjDeptOrderEntry IsNot Nothing AndAlso mobjDeptOrderEntry.DeptContract IsNot Nothing Then
                Return mobjDeptOrderEntry.DeptContract.Token & "^" & mobjDeptOrderEntry.DeptContract.ExchangeId & "^" & mobjDeptOrderEntry.DeptContract.MarketId
            End If
            Return ""
        End Get
    End Property
#End Region

#Region "Private Methods "

    ''' <summary>
    ''' Lists the three client types and preselects the first one (INSTITUTION).
    ''' </summary>
    Private Sub FillClientType()

        cboClientType.Items.Clear()
        cboClientType.Items.Add(Constants.General.INSTITUTION)
        cboClientType.Items.Add(Constants.General.CLIENT)
        cboClientType.Items.Add(Constants.General.OWN)
        cboClientType.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Segment "I" offers only T+1 and "R" offers only T+2. This needs mobjDeptOrderEntry and its
    ''' DeptContract to be set.
    ''' </summary>
    Private Sub FillSettlementTypeBasedOnSegment()

        cboSettlementType.Items.Clear()

        If mobjDeptOrderEntry.DeptContract.Segment = "I" Then
            cboSettlementType.Items.Add("T+1")
        ElseIf mobjDeptOrderEntry.DeptContract.Segment = "R" Then
            cboSettlementType.Items.Add("T+2")
        End If
        cboSettlementType.SelectedIndex = 0
    End Sub

    Private Sub FillGoodTillCancel()

        cboGoodTillCancel.Items.Clear()
        ' The blank first entry is the default, meaning no retention is chosen; IOC is the only
        ' explicit choice.
        cboGoodTillCancel.Items.Add("")
        cboGoodTillCancel.Items.Add(Constants.General.RETEN_IOC)
        cboGoodTillCancel.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Symbol and ISIN autocomplete lists are loaded only when the market, trimmed and uppercased,
    ''' equals MKT_DEBT. Other markets keep whatever choices were there.
    ''' </summary>
    Private Sub PopulateAutoFillTextBoxes(ByRef pstrMarket As String)

        cboMarket.Text = pstrMarket

        If pstrMarket.Trim.ToUpper = Constants.General.MKT_DEBT Then
            txtSymbol.Choices = gobjUtilityScript.GetDeptSymbols("")
            txtISIN.Choices = gobjUtilityScript.GetDeptISINs("")
        End If

    End Sub

    Private Sub SelectSettlementType()

        ' NoneSelected leaves the combo's current selection untouched.
        If mobjDeptOrderEntry.SettlementType = OrderEntry.SettlementType.NoneSelected Then Exit Sub

        If mobjDeptOrderEntry.SettlementType = OrderEntry.SettlementType.T1 Then
            cboSettlementType.Text = "T+1"
        ElseIf mobjDeptOrderEntry.SettlementType = OrderEntry.SettlementType.T2 Then
            cboSettlementType.Text = "T+2"
        End If

    End Sub

    ''' <summary>
    ''' Good-till-date shows the picker as a dd-MMM-yyyy calendar, and good-till-time shows it as a
    ''' time spinner. Any other retention hides the panel.
    ''' </summary>
    Private Sub SetOrderRetention(ByVal pstrOrderRetention As String)

        If pstrOrderRetention = Constants.General.GOOD_TILL_DATE Then
            pnlGoogTill.Visible = True
            dtpGoodTillDate.Format = DateTimePickerFormat.Custom
            dtpGoodTillDate.CustomFormat = "dd-MMM-yyyy"
            dtpGoodTillDate.ShowUpDown = False
        ElseIf pstrOrderRetention = Constants.General.GOOD_TILL_TIME Then
            pnlGoogTill.Visible = True
            dtpGoodTillDate.Format = DateTimePickerFormat.Time
            dtpGoodTillDate.CustomFormat = ""
            dtpGoodTillDate.ShowUpDown = True
        Else
            pnlGoogTill.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Segment "I" orders are entered by value, so volume is disabled and the disclosed-value panel
    ''' is shown. Segment "R" orders are entered by volume. Focus moves to whichever field is
    ''' editable, and other segments leave the controls as they are.
    ''' </summary>
    Private Sub SetControlBasedOnSegment()

        If mobjDeptOrderEntry.DeptContract.Segment = "I" Then
            Me.txtVolume.Enabled = False
            Me.txtValue.Enabled = True
            Me.pnlDisclosedQty.Visible = False
            Me.pnlDisclosedValue.Visible = True
            Me.txtValue.Focus()
        ElseIf mobjDeptOrderEntry.DeptContract.Segment = "R" Then
            Me.txtVolume.Enabled = True
            Me.txtValue.Enabled = False
            Me.pnlDisclosedQty.Visible = True
            Me.pnlDisclosedValue.Visible = False
            Me.txtVolume.Focus()
        End If

    End Sub

    Private Sub frmDepthOrderEntryPanel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Me.SuspendLayout()

        ' Cancelling the close keeps the form alive. Listeners are told through OrderSent(True),
        ' and the panel is hidden rather than disposed.
        RaiseEvent OrderSent(True)
        Me.Hide()
        e.Cancel = True

    End Sub

    Private Sub frmDepthOrderEntryPanel_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' Escape goes through Close, so it ends in the hide path above. Every other key except
        ' Delete and numeric-keypad Add/Subtract is forwarded to the main MDI window's key
        ' handler, so its shortcuts still work while the panel has focus.
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        ElseIf e.KeyCode <> Keys.Delete AndAlso e.KeyCode <> Keys.Add AndAlso e.KeyCode <> Keys.Subtract Then
            gfrmMDIMain.frmMDI_KeyDown(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Up/Down step the price by the contract's ActualTickSize, and Ctrl+Up/Down step it by four
    ''' ticks. With a tick of 0.01 and a price of 99.50, Up gives 99.51, Ctrl+Up gives 99.54 and
    ''' Down gives 99.49.
    ''' </summary>
    Private Sub txtPrice_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPrice.KeyUp

        Try
            If e.KeyCode <> Keys.Back AndAlso e.KeyCode <> Keys.Delete AndAlso e.KeyCode <> Keys.Right AndAlso e.KeyCode <> Keys.Left Then 'To avoid TickSize being added once more after Back Key or Delete Key is pressed.
                Dim dTickSize As Double = 0
                Dim dPrice As Double = 0
                Dim blnNegSign As Boolean = False
                Dim objtxt As TextBox = CType(sender, TextBox) : Dim intCurPos As Integer
                intCurPos = objtxt.SelectionStart
                ' A blank box or a lone "/" counts as price 0. Any other text is converted
                ' implicitly, and non-numeric input throws into the silent Catch.
                If objtxt.Text.Trim.Length = 0 OrElse objtxt.Text.Trim = "/" Then
                    dPrice = 0
                Else
                    dPrice = objtxt.Text
                End If
                If mobjDeptOrderEntry IsNot Nothing AndAlso mobjDeptOrderEntry.DeptContract IsNot Nothing Then dTickSize = mobjDeptOrderEntry.DeptContract.ActualTickSize
                If dTickSize > 0 AndAlso e.KeyCode = Keys.Down AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                    ' When the price equals exactly one tick, Ctrl+Down leaves it unchanged.
                    If dPrice <> dTickSize OrElse blnNegSign Then : objtxt.Text = dPrice - dTickSize * 4 : End If
                    ' The string is compared numerically. A step below zero, such as 0.02 minus 4
                    ' × 0.01 giving -0.02, is reset to "0".
                    If Not blnNegSign AndAlso objtxt.Text.Trim < 0 Then objtxt.Text = "0"
                ElseIf dTickSize > 0 AndAlso e.KeyCode = Keys.Up AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                    objtxt.Text = dPrice + dTickSize * 4
                ElseIf dTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                    ' A plain Down step is clamped at 0 the same way.
                    objtxt.Text = dPrice - dTickSize : If objtxt.Text.Trim < 0 Then objtxt.Text = "0"
                ElseIf dTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                    objtxt.Text = dPrice + dTickSize
                End If
            End If '''End If statement added for checking Back key pressed
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors txtPrice_KeyUp but steps by the contract's FaceValue. With a face value of 1000 and
    ''' a value of 5000, Up gives 6000, Ctrl+Up gives 9000 and Down gives 4000, never going below 0.
    ''' </summary>
    Private Sub txtValue_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtValue.KeyUp

        Try
            If e.KeyCode <> Keys.Back AndAlso e.KeyCode <> Keys.Delete AndAlso e.KeyCode <> Keys.Right AndAlso e.KeyCode <> Keys.Left Then 'To avoid FaceValue being added once more after Back Key or Delete Key is pressed.
                Dim dTickSize As Double = 0
                Dim dPrice As Double = 0
                Dim blnNegSign As Boolean = False
                Dim objtxt As TextBox = CType(sender, TextBox) : Dim intCurPos As Integer
                intCurPos = objtxt.SelectionStart
                If objtxt.Text.Trim.Length = 0 OrElse objtxt.Text.Trim = "/" Then
                    dPrice = 0
                Else
                    dPrice = objtxt.Text
                End If
                If mobjDeptOrderEntry IsNot Nothing AndAlso mobjDeptOrderEntry.DeptContract IsNot Nothing Then dTickSize = mobjDeptOrderEntry.DeptContract.FaceValue
                If dTickSize > 0 AndAlso e.KeyCode = Keys.Down AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                    If dPrice <> dTickSize OrElse blnNegSign Then : objtxt.Text = dPrice - dTickSize * 4 : End If
                    If Not blnNegSign AndAlso objtxt.Text.Trim < 0 Then objtxt.Text = "0"
                ElseIf dTickSize > 0 AndAlso e.KeyCode = Keys.Up AndAlso (e.Modifiers = Keys.Control OrElse e.Modifiers = Keys.ControlKey) Then
                    objtxt.Text = dPrice + dTickSize * 4
                ElseIf dTickSize > 0 AndAlso e.KeyCode = Keys.Down Then
                    objtxt.Text = dPrice - dTickSize : If objtxt.Text.Trim < 0 Then objtxt.Text = "0"
                ElseIf dTickSize > 0 AndAlso e.KeyCode = Keys.Up Then
                    objtxt.Text = dPrice + dTickSize
                End If
            End If '''End If statement added for checking Back key pressed
        Catch ex As Exception
        End Try

    End Sub

    Private Sub txtValue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue.LostFocus

        ' Skipped until loading is complete, so fields filled during setup are not checked.
        If mblnLoadingComplete Then
            If String.IsNullOrWhiteSpace(txtValue.Text) Then Return
            ' Only segment "I" derives volume from value. For example, 25000 with a face value of
            ' 1000 sets volume to 25.
            If mobjDeptOrderEntry.DeptContract.Segment = "I" Then
                If CDec(txtValue.Text) Mod mobjDeptOrderEntry.DeptContract.FaceValue = 0 Then
                    txtVolume.Text = CInt(CDec(txtValue.Text) / mobjDeptOrderEntry.DeptContract.FaceValue)
                Else
                    ' A value that is not a multiple is reset to "0", focus returns to the box,
                    ' and the face value is shown in the message.
                    txtValue.Focus()
                    txtValue.Text = "0"
                    MessageBox_Show(Me, "Please specify a Value in multiples of Face Value i.e.(" & mobjDeptOrderEntry.DeptContract.FaceValue & ")", gstrMyTitle, gstrMyTitle, MessageBoxIcon.Asterisk)
                End If
            End If
        End If

    End Sub

    Private Sub txtDisclosedValue_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDisclosedValue.LostFocus

        If mblnLoadingComplete Then
            If String.IsNullOrWhiteSpace(txtDisclosedValue.Text) Then Return
            If mobjDeptOrderEntry.DeptContract.Segment = "I" Then
                ' Unlike txtValue, a bad disclosed value is kept as typed; the user is only warned
                ' and focus is sent back.
                If CDec(txtDisclosedValue.Text) Mod mobjDeptOrderEntry.DeptContract.FaceValue <> 0 Then
                    MessageBox_Show(Me, "Please specify a Value in multiples of Face Value i.e.(" & mobjDeptOrderEntry.DeptContract.FaceValue & ")", gstrMyTitle, gstrMyTitle, MessageBoxIcon.Asterisk)
                    txtDisclosedValue.Focus()
                End If
            End If
        End If

    End Sub
    Private Sub txtPrice_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.LostFocus
        If Not String.IsNullOrWhiteSpace(txtPrice.Text) Then
            ' Formats to four decimals with digit grouping, so 1234.5 becomes "1,234.5000" under
            ' comma-grouping cultures.
            txtPrice.Text = FormatNumber(txtPrice.Text, 4, TriState.UseDefault, TriState.UseDefault, TriState.True)
        End If
    End Sub
    ''' <summary>
    ''' Runs on LostFocus, despite its name, and turns the yield into a price. It solves the
    ''' approximate yield-to-maturity relation, yield ≈ (coupon + (par − price)/years) / ((par +
    ''' price)/2), for price.
    ''' </summary>
    Private Sub txtYield_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtYield.LostFocus
        If Not String.IsNullOrWhiteSpace(txtYield.Text) Then
            If mobjDeptOrderEntry IsNot Nothing AndAlso mobjDeptOrderEntry.DeptContract IsNot Nothing Then
                Dim dtExp As Date = New Date(1970, 1, 1)
                ' LongExpiryDate is read as minutes after 1 January 1970.
                dtExp = dtExp.AddMinutes(mobjDeptOrderEntry.DeptContract.LongExpiryDate)
                ' Days to maturity are counted from tomorrow, not from today.
                Dim intTimesToMaturity As Integer = DateDiff(DateInterval.Day, Now().AddDays(1), dtExp)
                ' Zero days would divide by zero in 1/years, so the price is left unchanged.
                If intTimesToMaturity = 0 Then Return
                ' A 365-day year is used, so 730 days gives 2 years.
                Dim dTimesToMaturityYears As Decimal = intTimesToMaturity / 365
                If mobjDeptOrderEntry.DeptContract.Segment = "I" Then
                    Dim dPremumDiscountPerRecieved As Decimal = (CDbl(txtYield.Text) * CDbl(mobjDeptOrderEntry.DeptContract.FaceValue)) / 100
                    ' Par is 100 for segment "I". With an 8% coupon, a 10% yield and 2 years, the
                    ' price is 100 × (0.08 + 0.5 − 0.05) / (0.5 + 0.05) = 96.3636.
                    txtPrice.Text = (100 * ((mobjDeptOrderEntry.DeptContract.Coupon / 100) + (1 / dTimesToMaturityYears) - (CDec(txtYield.Text) / 100 / 2))) / ((1 / dTimesToMaturityYears) + CDec(CDec(CDec(txtYield.Text) / 100) / 2))
                Else
                    Dim dDiscountPercentage As Decimal = (CDbl(txtYield.Text) * 100) / CDbl(mobjDeptOrderEntry.DeptContract.FaceValue)
                    ' For other segments, the contract's FaceValue takes the place of 100 as par
                    ' in the same formula.
                    txtPrice.Text = (mobjDeptOrderEntry.DeptContract.FaceValue * ((mobjDeptOrderEntry.DeptContract.Coupon / 100) + (1 / dTimesToMaturityYears) - (CDec(txtYield.Text) / 100 / 2))) / ((1 / dTimesToMaturityYears) + CDec(CDec(CDec(txtYield.Text) / 100) / 2))
                End If
                ' Unlike txtPrice_LostFocus, grouping is left to the regional default here.
                txtPrice.Text = FormatNumber(txtPrice.Text, 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
            End If
        End If
    End Sub

#End Region

End Class
