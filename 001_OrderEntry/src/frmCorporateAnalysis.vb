' Lets the user choose a corporate action type and an optional symbol, then asks the server for
' matching records and shows them in the list control. Loading the form fills the action choices
' and gets the symbol choices from one of two script sources. The fetch button calls FetchData.
' FetchData sends the choices to the server as paired name and value arrays, and hands the raw
' server output to the list only when its first field is the success flag.
Imports Constants.General

Public Class frmCorporateAnalysis

    Private Sub frmCorporateAnalysis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.cboActions.Items.Clear()
        Me.cboActions.Items.Add("BONUS")
        Me.cboActions.Items.Add("RIGHTS")
        Me.cboActions.Items.Add("DIVIDENDS")
        Me.cboActions.Items.Add("BOARD MEETINGS")
        Me.cboActions.Items.Add("SCHEME ARRANGEMENT")
        Me.cboActions.Items.Add("INTEREST PAYMENT")
        Me.cboActions.Focus()


        ' When either global flag is set, symbols come from the SQL script utility; otherwise they
        ' come from the other utility, which takes two extra empty arguments.
        If gblnZALROROAll = True Or gblnZALROROSelf = True Then
            Me.txtSymbol.ChoiceswithBlank = gobjUtilitySQLScript.GetScriptSymbols(CInt(EX_NSE_VALUE), CInt(MKT_EQUITY_VALUE), "", "", False, False)
        Else
            Me.txtSymbol.ChoiceswithBlank = gobjUtilityScript.GetScriptSymbols(CInt(EX_NSE_VALUE), CInt(MKT_EQUITY_VALUE), "", "", False, False, "", "")
        End If
    End Sub

    Private Sub btnFetch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFetch.Click
        FetchData()
    End Sub

    Private Sub FillListView()
        Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub FetchData()
        Dim Request() As String
        Dim Param() As String
        Dim ServerOutput As String
        Dim objRecordHelper As RecordSplitter.RecordHelper
        Try

            ' A blank action returns before the cursor or button is changed, so nothing needs
            ' restoring.
            If Me.cboActions.Text.Trim.Length = 0 Then
                MessageBox.Show("Please select Corporate Action.", "Corporate Info Analysis")
                Exit Sub
            End If

            Me.Cursor = Cursors.WaitCursor
            Me.btnFetch.Enabled = False
            Me.lblnote.Text = ""

            ' Clearing before the request means a failed or empty fetch leaves no earlier rows
            ' showing.
            Me.ctlInheritedList.ClearObjects()


            ReDim Request(5) : ReDim Param(5)
            ' Each name in Request pairs with the value at the same index in Param, e.g.
            ' Request(2) "UnExpiredOnly" with Param(2) "Y" when the box is checked.
            Request(0) = "Action"
            Param(0) = Me.cboActions.Text.Trim

            Request(1) = "Symbol"
            Param(1) = Me.txtSymbol.Text.Trim

            Request(2) = "UnExpiredOnly"
            If Me.chkUnExpiredOnly.Checked = True Then
                Param(2) = "Y"
            Else
                Param(2) = "N"
            End If


            ServerOutput = GetDataFromServer("ListCorporateInfoAnalysis", Request, Param, False, Nothing, False, "")
            objRecordHelper = New RecordSplitter.RecordHelper(ServerOutput)
            If objRecordHelper.getField(0, 0) = SUCCESS_FLAG Then
                Me.ctlInheritedList.SetMessage(ServerOutput)
            Else
                Me.lblnote.Text = "No Record Found"
                MessageBox.Show("No Record Found.", "Corporate Info Analysis")
                ' Exit Sub skips the cursor reset after the Try block, so it is done here.
                Me.Cursor = Cursors.Default
                Exit Sub
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "Corporate Info Analysis")
        Finally
            ' Runs on every exit, including the no-record path and caught exceptions.
            Me.btnFetch.Enabled = True
        End Try

        ' Reached after a successful fetch or a caught exception.
        Me.Cursor = Cursors.Default
    End Sub


End Class
