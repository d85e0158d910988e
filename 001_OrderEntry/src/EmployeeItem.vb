' A list-view row that keeps an employee's identifiers, names, login and status on the item
' itself, so whoever holds the row can read those values back from it directly.
Imports System.Windows.Forms

Friend Class EmployeeItem
    Inherits ListViewItem
    Private mstrUSId As String
    Private mstrFname As String
    Private mstrLname As String
    ''' <summary>
    ''' The constructor never sets this, so it stays Nothing until the Status property is assigned.
    ''' </summary>
    Private mstrStatus As String
    Private mstrLoginId As String
    Private mstrBackOfficeId As String

    Public Property USId() As String
        Get
            Return mstrUSId
        End Get
        Set(ByVal value As String)
            mstrUSId = value
        End Set
    End Property

    Public Property FName() As String
        Get
            Return mstrFname
        End Get
        Set(ByVal value As String)
            mstrFname = value
        End Set
    End Property

    Public Property LName() As String
        Get
            Return mstrLname
        End Get
        Set(ByVal value As String)
            mstrLname = value
        End Set
    End Property


    Public Property Status() As String
        Get
            Return mstrStatus
        End Get
        Set(ByVal value As String)
            mstrStatus = value
        End Set
    End Property

    Public Property LoginId() As String
        Get
            Return mstrLoginId
        End Get
        Set(ByVal value As String)
            mstrLoginId = value
        End Set
    End Property

    Public Property BackOfficeId() As String
        Get
            Return mstrBackOfficeId
        End Get
        Set(ByVal value As String)
            mstrBackOfficeId = value
        End Set
    End Property


    ''' <summary>
    ''' Stores five of the six fields; of them only the back-office id and first name feed the
    ''' visible text.
    ''' </summary>
    Public Sub New(ByVal pstrUSId As String, ByVal pstrFname As String, ByVal pstrLname As String, ByVal pstrLoginId As String, ByVal pstrBackOfficeId As String)
        mstrUSId = pstrUSId
        mstrFname = pstrFname
        mstrLname = pstrLname
        mstrLoginId = pstrLoginId
        mstrBackOfficeId = pstrBackOfficeId
        ' The row shows the back-office id, five spaces, then the first name, e.g. "B12" and "Ann"
        ' give "B12     Ann". Later changes to BackOfficeId or FName do not update this text.
        Me.Text = pstrBackOfficeId + "     " + pstrFname
    End Sub
End Class
