''' <summary>
''' Holds the display settings of one list column: name, position, length, sort value and a set of
''' single-character codes. SetType fills the visibility, alignment, data type and exchange codes
''' from one packed string, one character each. For date columns it also takes the rest of that
''' string as the format. The properties only store and return values and check nothing.
''' </summary>
Public Class ColumnDetail

    ''' <summary>
    ''' These codes are what SetType reads: visibility from character 1, alignment from character 2
    ''' and data type from character 3; no constants exist for the exchange character.
    ''' </summary>
    Public Const VISIBILITY_VISIBLE As String = "S"
    Public Const VISIBILITY_HIDE As String = "H"
    Public Const RIGHT_ALIGNED As String = "R"
    Public Const LEFT_ALIGNED As String = "L"
    Public Const CENTER_ALIGNED As String = "C"
    Public Const TYPE_DATE As String = "D"
    Public Const TYPE_NUMBER As String = "N"
    Public Const TYPE_ALPHANUMERIC As String = "A"

    Private mstrName As String

    Public Property Name() As String
        Get
            Return mstrName
        End Get
        Set(ByVal Value As String)
            mstrName = Value
        End Set
    End Property

    Private mintPosition As Integer
    Public Property Position() As Integer
        Get
            Return mintPosition
        End Get
        Set(ByVal Value As Integer)
            mintPosition = Value
        End Set
    End Property

    Private mstrAlignment As String

    Public Property Alignment() As String
        Get
            Return mstrAlignment
        End Get
        Set(ByVal Value As String)
            mstrAlignment = Value
        End Set
    End Property

    Private mintLength As Integer

    Public Property Length() As Integer
        Get
            Return mintLength
        End Get
        Set(ByVal Value As Integer)
            mintLength = Value
        End Set
    End Property

    Private mstrVisible As String

    Public Property Visible() As String
        Get
            Return mstrVisible
        End Get
        Set(ByVal Value As String)
            mstrVisible = Value
        End Set
    End Property

    Private mstrDataType As String

    Public Property DataType() As String
        Get
            Return mstrDataType
        End Get
        Set(ByVal Value As String)
            mstrDataType = Value
        End Set
    End Property

    Private mstrFormat As String

    Public Property Format() As String
        Get
            Return mstrFormat
        End Get
        Set(ByVal Value As String)
            mstrFormat = Value
        End Set
    End Property
    
    Private mstrSortValue As String

    Public Property SortValue() As String
        Get
            Return mstrSortValue
        End Get
        Set(ByVal Value As String)
            mstrSortValue = Value
        End Set
    End Property

    Private mstrExchange As String

    Public Property Exchange() As String
        Get
            Return mstrExchange
        End Get
        Set(ByVal Value As String)
            mstrExchange = Value
        End Set
    End Property
    ''' <summary>
    ''' Extracts the visiblity , alignment ,data type , exchange value and date format from passed string
    ''' </summary>
    ''' <param name="pstrType">the string to be converted</param>
    Public Sub SetType(ByVal pstrType As String)
        ' Mid is 1-based, so "SRDXdd/MM/yyyy" gives Visible "S", Alignment "R", DataType "D" and
        ' Exchange "X"; characters past the end of a short string come back as an empty string.
        mstrVisible = Mid(pstrType, 1, 1)
        mstrAlignment = Mid(pstrType, 2, 1)
        mstrDataType = Mid(pstrType, 3, 1)
        mstrExchange = Mid(pstrType, 4, 1)
        ' Format is set only for a date type with more than four characters, so "SRDXdd/MM/yyyy"
        ' gives "dd/MM/yyyy", while any other input keeps the format from an earlier call or
        ' property set.
        If mstrDataType = TYPE_DATE Then
            If Len(pstrType) > 4 Then
                mstrFormat = Mid(pstrType, 5)
            End If
        End If
    End Sub

End Class
