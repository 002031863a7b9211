' Declares three delegate signatures for this form: two take a result string, and one takes two
' flags, filter strings and a RecordHelper.
Imports GUI
Imports System.Web
Imports Utilities
Partial Public Class frmOFSBulkOrderModificationBook
    Inherits GUI.cmpForm
    Implements IBaseForm
    ''' <summary>
    ''' Private, so only this class can create or invoke it.
    ''' </summary>
    Private Delegate Sub del_RefreshTradeBook(ByVal pstrResult As String)

    Public Delegate Sub del_RefreshForm(ByVal pstrResult As String, ByVal pstrOrdNumber As String)

    ''' <summary>
    ''' Two Boolean flags come before the order, user, exchange, token, trade and transaction-code
    ''' strings.
    ''' </summary>
    Public Delegate Sub del_ListOrders(ByVal pblnGetValuesFromControl As Boolean, ByVal pblnSetPrefix As Boolean, ByVal pstrOrdNum As String, ByVal pstrUsId As String, ByVal pstrExch As String, ByVal pstrToken As String, ByVal pstrTrdNum As String, ByVal pstrOrdTrnsCd As String, ByVal pobjRecordHelper As RecordSplitter.RecordHelper)
End Class
