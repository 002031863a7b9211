Option Explicit On

''' <summary>
''' Searched warehouse.
''' </summary>
Public Class SearchedWarehouse

#Region "Member Variables"

    ''' <summary>
    ''' All four fields are strings with no validation and start as Nothing. The id is kept as text.
    ''' </summary>
    Private mstrWarehouseID As String
    Private mstrWareHouseLocationName As String
    Private mstrSymbol As String
    Private mstrSeries As String

#End Region

#Region "Constructor"

    ''' <summary>
    ''' The empty constructor leaves every field Nothing. Callers fill the object through the
    ''' properties, so it is usable before any value is known.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Returns or sets the warehouseID.
    ''' </summary>
    Public Property WareHouseId() As String
        Get
            Return mstrWarehouseID
        End Get
        Set(ByVal value As String)
            mstrWarehouseID = value
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets the warehouseLocationName.
    ''' </summary>
    Public Property WareHouseLocationName() As String
        Get
            Return mstrWareHouseLocationName
        End Get
        Set(ByVal value As String)
            mstrWareHouseLocationName = value
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets the symbol.
    ''' </summary>
    Public Property Symbol() As String
        Get
            Return mstrSymbol
        End Get
        Set(ByVal value As String)
            mstrSymbol = value
        End Set
    End Property

    ''' <summary>
    ''' Returns or sets the series.
    ''' </summary>
    Public Property Series() As String
        Get
            Return mstrSeries
        End Get
        Set(ByVal value As String)
            mstrSeries = value
        End Set
    End Property

#End Region

End Class
