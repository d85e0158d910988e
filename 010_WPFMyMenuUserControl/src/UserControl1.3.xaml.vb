Imports RibbonControlsLibrary
Imports System.Windows
Imports System.Windows.Automation
Imports System.Windows.Automation.Peers
Imports System.Windows.Automation.Provider
Imports System.Windows.Controls

Partial Public Class UserControl1
    Inherits UserControl
#Region "UsercontrolRelatedEvents"
#Region "TradeMenu"

#End Region

#Region "Reports"
#End Region

#Region "Stocklending"
#End Region

#Region "Depository Participanit"
#End Region

#Region "Auctions"
#End Region
#Region "Exercise"

#End Region
#Region "Messages"
#End Region

#Region "MarketWatch"

#End Region
#End Region

End Class
