' Defines the event-argument payloads and plain record types used to pass search results around.
' SearchEventArgs carries a ScriptCollection, the caller object and a function-name string.
' ProfileSearchEventArgs, UserSearchEventArgs and WarehouseSearchEventargs each wrap a single
' Collection. SearchedProfile, SearchedUser and SearchedWarehouse are string-only property bags.
' Nothing here validates input or shares state, and every constructor stores the reference it is
' handed as-is.
Imports Utilities
Imports InheritedList

''' <summary>
''' Contract for the search payload, so a handler can read the scripts, the caller and the function
''' name without depending on the EventArgs subclass. SearchEventArgs is the only implementer shown.
''' </summary>
Public Interface ISearchEventArgs

    Property Script() As ScriptCollection
    Property Caller() As Object
    Property ReceiveScripFuncName() As String

End Interface

''' <summary>
''' Every property is read-write, so any handler can replace the scripts, caller or function name on
''' the instance that later handlers receive.
''' </summary>
Public Class SearchEventArgs
    Inherits EventArgs
    Implements ISearchEventArgs

    Private mobjScripts As ScriptCollection
    Private mobjCaller As Object
    ''' <summary>
    ''' The "" default never survives construction, because the only constructor overwrites it with
    ''' whatever is passed, including Nothing.
    ''' </summary>
    Private mstrReceiveScripFuncName As String = ""
    ''' <summary>
    ''' Stores all three arguments directly, with no null or empty checks.
    ''' </summary>
    Public Sub New(ByVal pobjScript As ScriptCollection, ByVal pobjCaller As Object, ByVal pstrReceiveScripFuncName As String)
        mobjScripts = pobjScript
        mobjCaller = pobjCaller
        mstrReceiveScripFuncName = pstrReceiveScripFuncName
    End Sub

    Public Property Script() As ScriptCollection Implements ISearchEventArgs.Script
        Get
            Return mobjScripts
        End Get
        Set(ByVal value As ScriptCollection)
            mobjScripts = value
        End Set
    End Property

    Public Property Caller() As Object Implements ISearchEventArgs.Caller
        Get
            Return mobjCaller
        End Get
        Set(ByVal value As Object)
            mobjCaller = value
        End Set
    End Property

    Public Property ReceiveScripFuncName() As String Implements ISearchEventArgs.ReceiveScripFuncName
        Get
            Return mstrReceiveScripFuncName
        End Get
        Set(ByVal value As String)
            mstrReceiveScripFuncName = value
        End Set
    End Property
End Class

''' <summary>
''' Each field stays Nothing until its setter is called, because there is no constructor or default
''' value.
''' </summary>
Public Class SearchedProfile
    Private mstrProfileId As String
    Private mstrProfileName As String
    Private mstrProfileDesc As String

    Public Property ProfileId() As String
        Get
            Return mstrProfileId
        End Get
        Set(ByVal value As String)
            mstrProfileId = value
        End Set
    End Property

    Public Property ProfileName() As String
        Get
            Return mstrProfileName
        End Get
        Set(ByVal value As String)
            mstrProfileName = value
        End Set
    End Property

    Public Property ProfileDescription() As String
        Get
            Return mstrProfileDesc
        End Get
        Set(ByVal value As String)
            mstrProfileDesc = value
        End Set
    End Property
End Class

''' <summary>
''' The Collection is held by reference, so items the raiser adds or removes after raising are
''' visible to handlers, and a handler can swap the whole collection through the setter.
''' </summary>
Public Class ProfileSearchEventArgs
    Inherits System.EventArgs

    Private mobjProfiles As Collection
    Public Sub New(ByVal pobjProfiles As Collection)
        mobjProfiles = pobjProfiles
    End Sub

    Public Property Profiles() As Collection
        Get
            Return mobjProfiles
        End Get
        Set(ByVal value As Collection)
            mobjProfiles = value
        End Set
    End Property
End Class

''' <summary>
''' Five independent string fields with no constructor, so an unset field reads as Nothing.
''' </summary>
Public Class SearchedUser
    Private mstrId As String
    Private mstrFirstName As String
    Private mstrLastName As String
    Private mstrLoginId As String
    Private mstrBackOfficeId As String

    Public Property Id() As String
        Get
            Return mstrId
        End Get
        Set(ByVal value As String)
            mstrId = value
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

End Class

''' <summary>
''' Same shape as ProfileSearchEventArgs: the Collection passed in is stored by reference and
''' exposed through a read-write property.
''' </summary>
Public Class UserSearchEventArgs
    Inherits EventArgs

    Private mobjUsers As Collection
    Public Sub New(ByVal pobjUsers As Collection)
        mobjUsers = pobjUsers
    End Sub
    Public Property Users() As Collection
        Get
            Return mobjUsers
        End Get
        Set(ByVal value As Collection)
            mobjUsers = value
        End Set
    End Property
End Class

''' <summary>
''' Four string fields with no constructor or defaults, so each reads as Nothing until assigned.
''' </summary>
Public Class SearchedWarehouse
    Private mstrWarehouseID As String
    Private mstrWareHouseLocationName As String
    Private mstrSymbol As String
    Private mstrSeries As String

    Public Property WareHouseId() As String
        Get
            Return mstrWarehouseID
        End Get
        Set(ByVal value As String)
            mstrWarehouseID = value
        End Set
    End Property
    Public Property WareHouseLocationName() As String
        Get
            Return mstrWareHouseLocationName
        End Get
        Set(ByVal value As String)
            mstrWareHouseLocationName = value
        End Set
    End Property
    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal value As String)
            mstrSymbol = value
        End Set
    End Property
    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal value As String)
            mstrSeries = value
        End Set
    End Property
End Class

''' <summary>
''' Wraps one Collection passed by reference, exposed read-write through WareHouse.
''' </summary>
Public Class WarehouseSearchEventargs
    Inherits EventArgs

    Private mobjWareHouse As Collection
    Public Sub New(ByVal pobjWarehouse As Collection)
        mobjWareHouse = pobjWarehouse
    End Sub
    Public Property WareHouse() As Collection
        Get
            Return mobjWareHouse
        End Get
        Set(ByVal value As Collection)
            mobjWareHouse = value
        End Set
    End Property
End Class
