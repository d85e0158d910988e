''' <summary>
''' The controller's lookups: project name to its forms, "project|form" to its controls,
''' "project|form|control" to its ToolTipData, and a control's handle to the ToolTipData of its
''' on-demand tip.
''' </summary>
Public Class MyProjects
    Inherits Hashtable
End Class

Public Class MyForms
    Inherits Hashtable
End Class

Public Class MyControls
    Inherits Hashtable
End Class

Public Class MyControlHandles
    Inherits Hashtable
End Class
