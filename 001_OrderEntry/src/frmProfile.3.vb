' Adds ProfileItem, a list view row that also carries a profile name and description through plain
' get/set properties over mstrPFName and mstrPFDesc.
Partial Public Class frmProfile
    Inherits GUI.cmpForm

    Partial Public Class ProfileItem
        Inherits ListViewItem


        Public Property PFName() As String
            Get
                Return mstrPFName
            End Get
            Set(ByVal value As String)
                ' Only stores the value; the row's displayed text is not changed here.
                mstrPFName = value
            End Set
        End Property

        Public Property PFDescription() As String
            Get
                Return mstrPFDesc
            End Get
            Set(ByVal value As String)
                mstrPFDesc = value
            End Set
        End Property
    End Class
End Class
