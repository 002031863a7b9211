' Turns menu and ribbon actions on the control into parameterless events for its host. Each
' handler only raises one matching event, so any response lives in the code that subscribes;
' raising an event with no subscribers does nothing. The handlers that take sender and
' ExecutedRoutedEventArgs match the WPF command Executed handler signature, while the rest take no
' arguments and are called directly. No state is kept or shared, and the handlers can be called in
' any order.
#Region " Imports "

Imports System
Imports System.Windows
Imports System.Windows.Input

Imports Microsoft.Win32
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Markup

Imports VB = Microsoft.VisualBasic

#End Region

Partial Public Class UserControl1
    Inherits System.Windows.Controls.UserControl

#Region "RaiseEvent"

#End Region

#Region "Commands"

    ''' <summary>
    ''' This fits the ExecutedRoutedEventHandler shape, but sender and e are ignored, so the raised
    ''' event does not depend on which command source fired.
    ''' </summary>
    Private Sub ZALVITROStarMF_onClicked(ByVal sender As System.Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        RaiseEvent ZALVITROStarMF_Clicked()
    End Sub

    Private Sub SIP_onClicked(ByVal sender As System.Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        RaiseEvent SIP_Clicked()
    End Sub

    Private Sub ProductHelp_onClicked(ByVal sender As System.Object, ByVal e As System.Windows.Input.ExecutedRoutedEventArgs)
        RaiseEvent ProductHelp_Clicked()
    End Sub

#End Region

    ''' <summary>
    ''' From here on the handlers take no arguments, so subscribers learn only that the action was
    ''' chosen, with no event data.
    ''' </summary>
    Sub StockLoosingMomentum_onClicked()
        RaiseEvent StockLoosingMomentum_Clicked()
    End Sub

    Sub StockGainingMomentum_onClicked()
        RaiseEvent StockGainingMomentum_Clicked()
    End Sub

    Sub New52WeekHighLow_onClicked()
        RaiseEvent New52WeekHighLow_Clicked()
    End Sub

    Sub GappingUpToday_OnClicked()
        RaiseEvent GappingUpToday_Clicked()
    End Sub

    Sub GappingDownToday_OnClicked()
        RaiseEvent GappingDownToday_Clicked()
    End Sub

    Sub BullishBarReversal_OnClicked()
        RaiseEvent BullishBarReversal_Clicked()
    End Sub

    Sub BearishBarReversal_OnClicked()
        RaiseEvent BearishBarReversal_Clicked()
    End Sub

    Sub MarketStatistics_OnClicked()
        RaiseEvent MarketStatistics_Clicked()
    End Sub

    ''' <summary>
    ''' Unlike its neighbours this one is Private, so only code inside UserControl1 can trigger
    ''' ActionWatch_Clicked.
    ''' </summary>
    Private Sub ActionWatch_onClicked()
        RaiseEvent ActionWatch_Clicked()
    End Sub

    Sub MutualFund_onClicked()
        RaiseEvent MutualFund_Clicked()
    End Sub

    Sub OFS_onClicked()
        RaiseEvent OFS_Clicked()
    End Sub

    Sub MultiLegOrder_onClicked()
        RaiseEvent MultiLegOrder_Clicked()
    End Sub

    Sub AuctionMbp_onClicked()
        RaiseEvent AuctionMbp_Clicked()
    End Sub
    Sub IndicesBoard_onClicked()
        RaiseEvent IndicesBoard_Clicked()
    End Sub

    Sub WelcomeLetter_onClicked()
        RaiseEvent WelcomeLetter_Clicked()
    End Sub

    Sub DisConnect_onClicked()
        RaiseEvent DisConnect_Clicked()
    End Sub

    Sub CorporateInfoAnalysis_onClicked()
        RaiseEvent CorporateInfoAnalysis_Clicked()
    End Sub

    Sub ExportToExcel_onClicked()
        RaiseEvent ExportToExcel_Clicked()
    End Sub
    Sub ExchangeTime_onClicked()
        RaiseEvent ExchangeTime_Clicked()
    End Sub
    ''' <summary>
    ''' This raises SingleSingOn_Clicked, so subscribers must handle that event name rather than one
    ''' spelled like this method.
    ''' </summary>
    Sub SingleSign_onClicked()
        RaiseEvent SingleSingOn_Clicked()
    End Sub


End Class
