Imports RecordSplitter

''' <summary>
''' A named arbitrage portfolio on the server. FutureLeg is the contract month stored one-based
''' (1 Current, 2 Near, 3 Far) and read back as the zero-based index of the screens' contract
''' combo.
''' </summary>
Public Class ArbitragePortfolio
    Public mintID As Integer
    Private mstrName As String
    Private mintFutureLeg As Integer

    Public Sub New(ByVal pstrName As String, ByVal pintFutureLeg As Integer)
        mstrName = pstrName
        mintFutureLeg = pintFutureLeg
    End Sub

    Public ReadOnly Property ID() As Integer
        Get
            Return mintID
        End Get
    End Property

    Public ReadOnly Property Name() As String
        Get
            Return mstrName
        End Get
    End Property

    Public ReadOnly Property FutureLeg() As Integer
        Get
            Return mintFutureLeg - 1
        End Get
    End Property

    ''' <summary>
    ''' Saves the portfolio and takes the ID that the server gives it.
    ''' </summary>
    Public Function Add() As Boolean
        Dim lobjAnswer As RecordHelper = Request("AddArbitragePortfolio", New String() {"APID", "APName", "APFutureLeg"}, New String() {"0", mstrName, mintFutureLeg.ToString})
        mintID = CInt(lobjAnswer.getFieldByName(5, "APID", 1))
        Return True
    End Function

    ''' <summary>
    ''' Deletes the portfolio; pstrMessage gets the server's answer.
    ''' </summary>
    Public Function Delete(ByRef pstrMessage As String) As Boolean
        Dim lobjAnswer As RecordHelper = Request("DeleteArbitragePortfolio", New String() {"APID"}, New String() {mintID.ToString})
        pstrMessage = lobjAnswer.getField(0, 1)
        Return True
    End Function

    ''' <summary>
    ''' Fills the combo with the server's portfolios, the list narrowed by the parameters given
    ''' (pobjNames and pobjValues may be Nothing), and returns them keyed by ID.
    ''' </summary>
    Public Shared Function ListShared(ByVal pobjCombo As ComboBox, ByVal pobjNames As ArrayList, ByVal pobjValues As ArrayList) As Hashtable
        If pobjNames Is Nothing Then pobjNames = New ArrayList
        If pobjValues Is Nothing Then pobjValues = New ArrayList
        Dim lobjAnswer As RecordHelper = Request("ListArbitragePortfolio", CType(pobjNames.ToArray(GetType(String)), String()), _
                                                 Array.ConvertAll(pobjValues.ToArray(), Function(o) CStr(o)))
        Dim lobjPortfolios As New Hashtable
        pobjCombo.Items.Clear()
        pobjCombo.DisplayMember = "Name"
        For lintRecord As Integer = 5 To lobjAnswer.numberOfRecords - 1
            Dim lobjPortfolio As New ArbitragePortfolio(lobjAnswer.getFieldByName(lintRecord, "APName", 1), CInt(lobjAnswer.getFieldByName(lintRecord, "APFutureLeg", 1)))
            lobjPortfolio.mintID = CInt(lobjAnswer.getFieldByName(lintRecord, "APID", 1))
            pobjCombo.Items.Add(lobjPortfolio)
            lobjPortfolios(lobjPortfolio.mintID) = lobjPortfolio
        Next
        Return lobjPortfolios
    End Function
End Class
