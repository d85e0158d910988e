Imports Infrastructure.Users.Entities
Imports Utilities.Network
Imports Utilities.DataTypeConverter
Imports Infrastructure.Users.ClientEntities
Imports Utilities

Partial Public Class frmUser
    Inherits GUI.cmpForm

End Class
