' Runs one header-data query against a shared screen object and hands the resulting text to
' subscribers of ReturnZALROROData. A caller builds the object with a where clause, a record
' helper and a screen, may record a thread through ThreadInstance, and then calls GetData. The
' event carries the text, this instance and whatever thread was recorded. If ThreadInstance was
' never called, that thread is Nothing. A failure inside GetData is logged and no event is raised,
' so listeners hear nothing for that fetch.
#Region "Imports..."

Imports Infrastructure

#End Region

''' <summary>
''' Runs one local-database query for a screen and returns the result through ReturnZALROROData. It
''' passes itself and the thread recorded by ThreadInstance along with the result.
''' </summary>
Public Class FetchDataFromZALRORO

#Region "Delegate "
    ''' <summary>
    ''' Raised at most once per GetData call. The text is empty when no screen was supplied.
    ''' </summary>
    Public Event ReturnZALROROData(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromZALRORO, ByRef pobjThreadInstance As System.Threading.Thread)
#End Region

#Region " Memeber Variables "

    Private mstrWhereClause As String
    Private mobjRecordHelper As RecordSplitter.RecordHelper
    Private mobjScreen As LocalDb.ScreenSQL
    ''' <summary>
    ''' Stays Nothing until ThreadInstance is called; GetData passes it on unchanged.
    ''' </summary>
    Private mobjThreadInstance As System.Threading.Thread

#End Region

#Region " Properties "

    Public Property WhereClause() As String
        Get
            Return mstrWhereClause
        End Get
        Set(ByVal value As String)
            mstrWhereClause = value
        End Set
    End Property
    Public Property RecordHelper() As RecordSplitter.RecordHelper
        Get
            Return mobjRecordHelper
        End Get
        Set(ByVal value As RecordSplitter.RecordHelper)
            mobjRecordHelper = value
        End Set
    End Property

    Public Property Screen() As LocalDb.ScreenSQL
        Get
            Return mobjScreen
        End Get
        Set(ByVal value As LocalDb.ScreenSQL)
            mobjScreen = value
        End Set
    End Property

#End Region

#Region " Constructor "

    Public Sub New(ByVal pstrWhereClause As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper, ByVal pobjScreen As LocalDb.ScreenSQL)
        mstrWhereClause = pstrWhereClause
        mobjRecordHelper = pobjRecordHelper
        mobjScreen = pobjScreen
    End Sub

#End Region

#Region " Public Methods "
    Public Sub GetData()
        Try
            Dim strListMessage As String
            ' Reads the field once into a local, so the null check, the lock and the calls all use
            ' one object even if Screen is reassigned meanwhile.
            Dim objScreen As LocalDb.ScreenSQL = mobjScreen
            If Not objScreen Is Nothing Then
                ' Holds the screen's lock across both calls. Other fetches that share this screen
                ' and also lock it cannot run ProcessHeaderData between this fetch's processing
                ' and its read of FullData.
                SyncLock objScreen
                    objScreen.ProcessHeaderData(mstrWhereClause, mobjRecordHelper)
                    strListMessage = objScreen.FullData
                End SyncLock
            Else
                ' A missing screen still raises the event, with an empty string.
                strListMessage = ""
            End If
            ' Raised after the lock is released, so handlers do not run while holding the screen.
            RaiseEvent ReturnZALROROData(strListMessage, Me, mobjThreadInstance)
        Catch ex As Exception
            ' The exception is only logged; the event is skipped for this call.
            Logger.WriteLog("Error in GetDataFromZALRORO " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Only stores the reference it is given. Call this before GetData for the event to carry the
    ''' thread.
    ''' </summary>
    Public Sub ThreadInstance(ByRef pobjThreadInstance As System.Threading.Thread)
        mobjThreadInstance = pobjThreadInstance
    End Sub

#End Region


End Class
