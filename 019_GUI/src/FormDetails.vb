''' <summary>
''' Keeps a process-wide table of window positions and sizes that other code can read or replace,
''' and lets saving be switched on or off. Switching saving on creates an empty table if none
''' exists, and switching it off drops the table. WindowLocationAndSize carries one named window's
''' point, size and change flag.
''' </summary>
Public Class FormDetails

  Private Shared mobjWindowsLocationAndSize As Collections.Hashtable
  Private Shared mblnSaveWindowsLocationAndSize As Boolean

  Public Shared Property WindowsLocationAndSize() As Collections.Hashtable
    Get
      Return mobjWindowsLocationAndSize
    End Get
    Set(ByVal Value As Collections.Hashtable)
      mobjWindowsLocationAndSize = Value
    End Set
  End Property

  Public Shared Property SaveWindowsLocationAndSize() As Boolean
    Get
      Return mblnSaveWindowsLocationAndSize
    End Get
    Set(ByVal Value As Boolean)
      mblnSaveWindowsLocationAndSize = Value
      ' Turning saving on keeps any table already present, so repeated True assignments never
      ' clear stored entries; turning it off sets the table to Nothing, so readers of
      ' WindowsLocationAndSize must expect Nothing.
      If mblnSaveWindowsLocationAndSize Then
        If mobjWindowsLocationAndSize Is Nothing Then
          mobjWindowsLocationAndSize = New Collections.Hashtable
        End If
      Else
        mobjWindowsLocationAndSize = Nothing
      End If
    End Set
  End Property

End Class
''' <summary>
''' Plain holder built from raw coordinates, for example New("main", 10, 20, 300, 200) gives
''' Location (10,20) and Size 300x200, with StateChanged starting False.
''' </summary>
Public Class WindowLocationAndSize
  Private mobjLocation As Drawing.Point
  Private mobjSize As Drawing.Size
  Private mstrName As String
  Private mblnStateChanged As Boolean = False

  Public Sub New(ByVal pstrName As String, ByVal pintX As Integer, ByVal pintY As Integer, ByVal pintWidth As Integer, ByVal pintHeight As Integer)
    mstrName = pstrName
    mobjLocation = New Drawing.Point(pintX, pintY)
    mobjSize = New Drawing.Size(pintWidth, pintHeight)
  End Sub

  Property Name() As String
    Get
      Return mstrName
    End Get
    Set(ByVal Value As String)
      mstrName = Value
    End Set
  End Property

  Public Property Location() As System.Drawing.Point
    Get
      Return mobjLocation
    End Get
    Set(ByVal Value As System.Drawing.Point)
      mobjLocation = Value
    End Set
  End Property

  Public Property Size() As System.Drawing.Size
    Get
      Return mobjSize
    End Get
    Set(ByVal Value As System.Drawing.Size)
      mobjSize = Value
    End Set
  End Property

  Public Property StateChanged() As Boolean
    Get
      Return mblnStateChanged
    End Get
    Set(ByVal Value As Boolean)
      mblnStateChanged = Value
    End Set
  End Property

End Class
