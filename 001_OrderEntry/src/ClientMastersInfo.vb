''' <summary>
''' Holds one user row read from Users.txt by ClientMastersController. The numeric USID is the
''' ClientMastersHash key; the other values are the login and back-office IDs, first and last names,
''' creation text, status and type. Status and type hold display names, not the numeric codes found
''' in the file, because the controller translates codes through its name arrays before filling
''' them. Every property is a plain get and set over a private field with no validation. A column
''' the controller skipped as null therefore leaves its default: 0 for USID and Nothing for the
''' strings.
''' </summary>
Public Class ClientMastersInfo


#Region "PRIVATE VARIABLES FOR PROPERTIES"
    Private mintUSID As Integer
    Private mstrUSLoginID As String
    Private mstrUSBackOfficeID As String
    Private mstrFirstName As String
    Private mstrLastName As String
    Private mstrUSstatus As String
    Private mstrUSType As String
    Private mstrUSCreatedAt As String
#End Region

#Region "PUBLIC PROPERTIES"
    Public Property USID() As Integer
        Get
            Return mintUSID
        End Get
        Set(ByVal value As Integer)
            mintUSID = value
        End Set
    End Property

    Public Property USLoginID() As String
        Get
            Return mstrUSLoginID
        End Get
        Set(ByVal value As String)
            mstrUSLoginID = value
        End Set
    End Property

    Public Property USBackOfficeID() As String
        Get
            Return mstrUSBackOfficeID
        End Get
        Set(ByVal value As String)
            mstrUSBackOfficeID = value
        End Set
    End Property

    Public Property FirstName() As String
        Get
            Return mstrFirstName
        End Get
        Set(ByVal value As String)
            mstrFirstName = value
        End Set
    End Property

    Public Property LastName() As String
        Get
            Return mstrLastName
        End Get
        Set(ByVal value As String)
            mstrLastName = value
        End Set
    End Property

    Public Property USstatus() As String
        Get
            Return mstrUSstatus
        End Get
        Set(ByVal value As String)
            mstrUSstatus = value
        End Set
    End Property

    Public Property USType() As String
        Get
            Return mstrUSType
        End Get
        Set(ByVal value As String)
            mstrUSType = value
        End Set
    End Property

    Public Property USCreatedAt() As String
        Get
            Return mstrUSCreatedAt
        End Get
        Set(ByVal value As String)
            mstrUSCreatedAt = value
        End Set
    End Property

#End Region

End Class
