''' <summary>
''' The scrip IScripFactory hands back for a class name it does not know: a security with nothing
''' filled in, so callers get an IScript rather than Nothing.
''' </summary>
<Serializable()> _
Public Class UnknownScrip
    Inherits SecurityBase
End Class
