Imports Infrastructure

''' <summary>
''' Builds spread formulas over the legs of a multi-leg market watch. A formula names a leg's
''' column as "&lt;leg&gt;.&lt;column&gt;", e.g. "0.LastTradePrice - 1.LastTradePrice".
''' The caller opens it modally: a new formula has FormulaID -1. In local mode (LoadFromLocal) Save
''' raises SaveLocal and the caller writes the database and closes the builder; in server mode the
''' builder posts the formula itself, raises Save once the server took it and closes.
''' </summary>
Public Class frmFormulaBuilder

    Public Event SaveLocal(ByVal pobjFormulaData As FormulaData)
    Public Event Save(ByVal pobjFormulaData As FormulaData)
    Public Event Cancel()

    Public Property FormulaID() As Integer = -1
    Public Property LoadFromLocal() As Boolean
    ''' <summary>The local formulas (FormulaData): a name another of them holds is refused.</summary>
    Public Property FormulaCollection() As ArrayList
    ''' <summary>The server's formulas keyed by name: a name another of them holds is refused.</summary>
    Public Property dctFormulaColl() As Dictionary(Of String, struFormula)

    Public Property NoOfLegs() As Integer
        Get
            Return CInt(nudNoOfLegs.Value)
        End Get
        Set(ByVal value As Integer)
            nudNoOfLegs.Value = value
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            Return txtUser.Text
        End Get
        Set(ByVal value As String)
            txtUser.Text = value
        End Set
    End Property

    Public Property FormulaName() As String
        Get
            Return txtFormulaName.Text
        End Get
        Set(ByVal value As String)
            txtFormulaName.Text = value
        End Set
    End Property

    Public Property Formula() As String
        Get
            Return txtFormula.Text
        End Get
        Set(ByVal value As String)
            txtFormula.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Hides the user box: the formula then belongs to the BackOfficeId the caller sets.
    ''' </summary>
    Public Sub HideUserSelection()
        lblUser.Visible = False
        txtUser.Visible = False
    End Sub

    Private Sub frmFormulaBuilder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each lobjColumn As Column In ListColoumn.listColumn
            cboColumn.Items.Add(lobjColumn.Name)
        Next
        cboColumn.SelectedIndex = 0
        FillLegs()
    End Sub

    Private Sub nudNoOfLegs_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNoOfLegs.ValueChanged
        FillLegs()
    End Sub

    ''' <summary>
    ''' Legs are numbered from 0, as the market watch rows key them.
    ''' </summary>
    Private Sub FillLegs()
        cboLeg.Items.Clear()
        For lintLeg As Integer = 0 To NoOfLegs - 1
            cboLeg.Items.Add(lintLeg.ToString)
        Next
        cboLeg.SelectedIndex = 0
    End Sub

    Private Sub btnAddColumn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddColumn.Click
        AppendToFormula(cboLeg.Text & "." & cboColumn.Text)
    End Sub

    Private Sub Operator_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPlus.Click, btnMinus.Click, btnMultiply.Click, btnDivide.Click, btnOpenBracket.Click, btnCloseBracket.Click
        AppendToFormula(CType(sender, Button).Text)
    End Sub

    ''' <summary>
    ''' Terms and operators are parted by one space: "0.LastTradePrice - 1.LastTradePrice".
    ''' </summary>
    Private Sub AppendToFormula(ByVal pstrPart As String)
        txtFormula.Text = (txtFormula.Text.TrimEnd & " " & pstrPart).TrimStart
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim lstrError As String = CheckFormula()
        If lstrError <> "" Then
            MessageBox.Show(Me, lstrError, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim lobjFormulaData As New FormulaData
        lobjFormulaData.Id = FormulaID
        lobjFormulaData.BackOfficeId = BackOfficeId.Trim
        lobjFormulaData.FormulaName = FormulaName.Trim
        lobjFormulaData.Formula = Formula.Trim
        lobjFormulaData.NoOfLegs = NoOfLegs
        lobjFormulaData.RowState = 1
        If LoadFromLocal Then
            RaiseEvent SaveLocal(lobjFormulaData)
        ElseIf PostFormula(lobjFormulaData) Then
            RaiseEvent Save(lobjFormulaData)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Why the formula cannot be saved, "" when it can: it needs a name and a formula, and the name
    ''' may not belong to another formula of the list the caller handed in.
    ''' </summary>
    Private Function CheckFormula() As String
        Dim lstrName As String = FormulaName.Trim
        If lstrName = "" Then Return "Please enter the Formula Name."
        If Formula.Trim = "" Then Return "Please build the Formula."
        If LoadFromLocal Then
            If FormulaCollection IsNot Nothing Then
                For Each lobjFormula As FormulaData In FormulaCollection
                    If lobjFormula.FormulaName = lstrName AndAlso lobjFormula.Id <> FormulaID Then Return "Formula Name already exists."
                Next
            End If
        ElseIf dctFormulaColl IsNot Nothing AndAlso dctFormulaColl.ContainsKey(lstrName) AndAlso dctFormulaColl(lstrName).intFormulaId <> FormulaID Then
            Return "Formula Name already exists."
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Posts the formula to the AddFormula servlet; False, with the server's message shown, when it
    ''' is refused. The formula texts go URL-encoded, as the list screens post them.
    ''' </summary>
    Private Function PostFormula(ByVal pobjFormulaData As FormulaData) As Boolean
        ' Two slots more for the login key and the thick-client flag that GetDataFromServer fills.
        Dim lstrNames(SaveParameters.size + 1) As String
        Dim lstrValues(SaveParameters.size + 1) As String
        Dim lstrAnswer() As String
        Try
            lstrNames(SaveParameters.BackOfficeId) = Constants.UserConstants.PARAMUSERBACKOFFICEID
            lstrValues(SaveParameters.BackOfficeId) = pobjFormulaData.BackOfficeId
            lstrNames(SaveParameters.FormulaName) = Constants.Formula.f_Name
            lstrValues(SaveParameters.FormulaName) = pobjFormulaData.FormulaName
            lstrNames(SaveParameters.Formula) = Constants.Formula.f_FormuLa
            lstrValues(SaveParameters.Formula) = Web.HttpUtility.UrlEncode(pobjFormulaData.Formula)
            lstrNames(SaveParameters.NoOfLegs) = Constants.Formula.f_NoofleGs
            lstrValues(SaveParameters.NoOfLegs) = pobjFormulaData.NoOfLegs.ToString
            lstrNames(SaveParameters.Rowstate) = Constants.Formula.f_RowState
            lstrValues(SaveParameters.Rowstate) = pobjFormulaData.RowState.ToString
            lstrNames(SaveParameters.FormulaId) = Constants.Formula.f_Id
            lstrValues(SaveParameters.FormulaId) = pobjFormulaData.Id.ToString
            lstrNames(SaveParameters.FormulaDesc) = Constants.Formula.f_Field1
            lstrValues(SaveParameters.FormulaDesc) = Web.HttpUtility.UrlEncode(pobjFormulaData.Formula)
            lstrAnswer = DataForStocks.GetDataForStocks.GetInstance.GetDataFromServer(Constants.UserConstants.URL_ADD_Formula, lstrNames, lstrValues).Split("~"c)(0).Split("|"c)
        Catch ex As Exception
            Logger.WriteLog("Error in frmFormulaBuilder.PostFormula " & ex.Message)
            lstrAnswer = New String() {"1", ex.Message}
        End Try
        If lstrAnswer(0) = Constants.General.SUCCESS_FLAG Then Return True
        MessageBox.Show(Me, If(lstrAnswer.Length > 1, lstrAnswer(1), lstrAnswer(0)), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Return False
    End Function

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        RaiseEvent Cancel()
        Me.Close()
    End Sub

    ''' <summary>A column a formula can use, and its cell in the broadcast row (MWRef).</summary>
    Public Class Column
        Public Name As String
        Public PositionInBC As Integer
    End Class

    ''' <summary>The columns a formula can use: the fields of the market watch broadcast.</summary>
    Public Class ListColoumn
        Public Shared ReadOnly listColumn() As Column = LoadColumns()

        Private Shared Function LoadColumns() As Column()
            Dim lobjColumns As New List(Of Column)
            For Each lenmField As MultiLegMW.BROADCAST_MSG_NEW In [Enum].GetValues(GetType(MultiLegMW.BROADCAST_MSG_NEW))
                If lenmField <> MultiLegMW.BROADCAST_MSG_NEW.SIZE Then
                    lobjColumns.Add(New Column With {.Name = lenmField.ToString, .PositionInBC = lenmField})
                End If
            Next
            Return lobjColumns.ToArray
        End Function
    End Class
End Class
