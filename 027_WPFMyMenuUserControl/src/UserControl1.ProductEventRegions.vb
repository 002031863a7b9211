Imports System.Windows
Imports System.Windows.Controls

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "Events"

#Region "Branded Equity"
#End Region

#Region "Free Equity"


#End Region

#Region "Depository"

#End Region

#Region "Eqty Challenger"

#End Region
#Region "EDB"

#End Region
#Region "MyReports"

#End Region
#Region "MyQuote"

#End Region
#Region "MyCommodities"

#End Region

#Region "MyTools"
#End Region
#Region "MyTrackSMS"

#End Region
#Region "My Exposure"
#End Region
#Region "BulkOrders"
#End Region
#Region "MySpotPrice"
#End Region
#Region "MySpanMargin"
#End Region
#Region "Administration"

#End Region
#Region "Users"
#End Region
#Region "Setup"


#End Region


#End Region



End Class
