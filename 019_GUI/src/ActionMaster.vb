''' <summary>
''' Holds one action record: a numeric id, a display name and a function name. Each is read and
''' written through a property over a private field, with no checks or conversion. Three private
''' shared strings hold key texts that match the three properties.
''' </summary>
Public Class ActionMaster
    Private Shared ACTION_ID As String = "ActionId"
    Private Shared ACTION_NAME As String = "Name"
    Private Shared FUNCTION_NAME As String = "FunctionName"
    Private mintActionID As Long
    Private mstrActionName As String
    Private mstrFunctionName As String

    Public Property ActionID() As Long
        Get
            Return mintActionID
        End Get
        Set(ByVal Value As Long)
            mintActionID = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return mstrActionName
        End Get
        Set(ByVal Value As String)
            mstrActionName = Value
        End Set
    End Property
    Public Property FunctionName() As String
        Get
            Return mstrFunctionName
        End Get
        Set(ByVal Value As String)
            mstrFunctionName = Value
        End Set
    End Property
End Class
