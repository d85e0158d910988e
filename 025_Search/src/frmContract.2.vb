Imports Utilities.DataTypeExtensions
Imports Utilities.ValidationExtensions
Imports Utilities.Network
Imports Utilities

Imports NetworkMessage.Methods

Imports DataBaseConnector.SQLiteNet
Imports DataBaseConnector.DatabaseQueryHelper

Imports GUI

Imports Constants.FilePaths
Imports Constants.SearchValues
Imports NetworkMessage.Constants
Imports CommonDialog
Imports Search.Methods.Helper

Partial Public Class frmContract
    Inherits cmpForm

#Region "Form - UI Controls"

#Region "Form - UI Controls - Contract Entry"

#End Region


#End Region

End Class
