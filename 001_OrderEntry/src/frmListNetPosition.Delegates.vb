' Declares delegate signatures for this form's net position listing, delegated messages and
' refreshes, plus a private enum of numbered record field positions.
Imports GUI
Imports InfraGard
Imports LoginBackOfficeIdControl
Imports NSE.TokenByCompany
Imports System.Windows.Forms
Imports RecordSplitter
Imports NSE
Imports Utilities
Imports Infrastructure.Interfaces
Imports BOLTPlus.DerivativeContractDetails
Imports Constants
Imports Downloads
Imports KeyMaps
Imports System.Drawing.Drawing2D
Imports System.Timers


Partial Public Class frmListNetPosition
    Inherits cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' A method bound here must take seven parameters in this exact order: two Boolean flags, then
    ''' user, exchange and token strings, a RecordHelper and raw data.
    ''' </summary>
    Public Delegate Sub del_ListNetPosition( _
        ByVal pblnGetValuesFromControl As Boolean, _
        ByVal pblnSetPrefix As Boolean, _
        ByVal pstrUsID As String, _
        ByVal pstrExch As String, _
        ByVal pstrToken As String, _
        ByVal pobjRecordHelper As RecordHelper, _
        ByVal pstrData As String)

    Public Delegate Sub SetDelegatedMessage(ByVal pobjRecordHelper As RecordHelper)

    ''' <summary>
    ''' Values are explicit and not contiguous; 7 and 9–64 have no member.
    ''' </summary>
    Private Enum POSITION
        Exchange = 2
        Segment = 3
        CommonToken = 4
        NseToken = 5
        ZalvitroToken = 6
        LastTradePrice = 8
        Numerator = 65
        Denominator = 66
    End Enum


    ''' <summary>
    ''' Private, so only code within this class can use it.
    ''' </summary>
    Private Delegate Sub del_RefreshForm(ByVal lstrResults As String, ByVal pstrKey As String)

    Private Delegate Sub RefreshBook()

End Class
