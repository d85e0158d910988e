''' <summary>
''' One user as the back-office id pick lists hold it: ids, name, participant code and OFS codes.
''' The list shows and matches the back-office id.
''' </summary>
<Serializable()> _
Public Class UserDetails
    Public Property UserId As Integer
    Public Property LoginId As String
    Public Property BackOfficeId As String
    Public Property FirstName As String
    Public Property LastName As String
    Public Property ParticipantCode As String
    Public Property OFSCATEGORY As String
    Public Property OFSCPCODE As String
    Public Property OFSCUSTODIANCODE As String

    Public Overrides Function ToString() As String
        Return BackOfficeId
    End Function
End Class
