''' <summary>
''' Exposes five shared values as properties that read and write gobj-prefixed variables directly,
''' with no checks, so assigning through a property or through the variable changes the same stored
''' value.
''' </summary>
Public Class PoplulateGlobal
    ''' <summary>
    ''' Nothing runs on assignment, so code holding the previous value sees no notice that
    ''' gobjZALROROUtilityEMS was replaced.
    ''' </summary>
    Public Shared Property Ems() As Utilities.UtilitiesHelper.UtilityEMS
        Get
            Return gobjZALROROUtilityEMS
        End Get
        Set(value As Utilities.UtilitiesHelper.UtilityEMS)
            gobjZALROROUtilityEMS = value
        End Set
    End Property

    ''' <summary>
    ''' A read before any assignment returns whatever gobjZALROROUtilityScript holds initially.
    ''' </summary>
    Public Shared Property UtilityScrip() As Utilities.UtilitiesHelper.UtilityScript
        Get
            Return gobjZALROROUtilityScript
        End Get
        Set(value As Utilities.UtilitiesHelper.UtilityScript)
            gobjZALROROUtilityScript = value
        End Set
    End Property
    Public Shared Property LoginDetails() As Utilities.UtilitiesHelper.UtilityLoginDetails
        Get
            Return gobjZALROROUtilityLoginDetails
        End Get
        Set(value As Utilities.UtilitiesHelper.UtilityLoginDetails)
            gobjZALROROUtilityLoginDetails = value
        End Set
    End Property
    Public Shared Property ConnectionParameters() As Utilities.UtilitiesHelper.UtilityConnParameters
        Get
            Return gobjZALROROUtilityConnParameters
        End Get
        Set(value As Utilities.UtilitiesHelper.UtilityConnParameters)
            gobjZALROROUtilityConnParameters = value
        End Set
    End Property
    ''' <summary>
    ''' The getter does not check whether the connection is open; every caller receives the one
    ''' connection object stored in gobjSQLLiteUserScreenFieldsCon.
    ''' </summary>
    Public Shared Property SQLLiteUserScreenFieldsCon() As Finisar.SQLite.SQLiteConnection
        Get
            Return gobjSQLLiteUserScreenFieldsCon
        End Get
        Set(value As Finisar.SQLite.SQLiteConnection)
            gobjSQLLiteUserScreenFieldsCon = value
        End Set
    End Property
End Class
