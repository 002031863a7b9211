Option Explicit On
''' <summary>
''' Carries the warehouses a search returned. The one-based Visual Basic Collection is stored as
''' given, and Nothing is accepted.
''' </summary>
Public Class WarehouseSearchEventargs
    Inherits EventArgs

#Region "Member Variables"

    ''' <summary>
    ''' collection of warehouses.
    ''' </summary>
    Private mobjWareHouse As Collection

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="pobjWarehouse"> warehouses</param>
    Public Sub New(ByVal pobjWarehouse As Collection)

        mobjWareHouse = pobjWarehouse

    End Sub

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' returns or sets the warehouses.
    ''' </summary>
    Public Property WareHouse() As Collection
        Get
            Return mobjWareHouse
        End Get
        Set(ByVal value As Collection)

            mobjWareHouse = value

        End Set
    End Property

#End Region

End Class
