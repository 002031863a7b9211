' Part of the trading-server stand-in: the commodity warehouses of data/warehouses.txt (Symbol|Location), which the NCDEX
' exercise and delivery screen lists for its contract's symbol (ListWarehouseDetails): the location fourth in each row, where the
' screen reads it, and the count in the status record.
Imports System.IO

Namespace TradingServer

    Public Module Commodities

        ''' <summary>ListWarehouseDetails (WHSymbol): the warehouses of the symbol, every one without it.</summary>
        Public Function ListWarehouses(ByVal pobjParams As Params) As String
            Dim lstrSymbol As String = pobjParams.Value("whsymbol")
            Dim lobjRows As New List(Of Dictionary(Of String, String))
            Dim lstrFile As String = Path.Combine(DataFolder, "warehouses.txt")
            If File.Exists(lstrFile) Then
                For Each lstrLine As String In File.ReadAllLines(lstrFile)
                    If lstrLine.Trim.Length = 0 OrElse lstrLine.StartsWith("#") Then Continue For
                    Dim f() As String = lstrLine.Split("|"c)
                    If lstrSymbol = "" OrElse String.Equals(f(0).Trim, lstrSymbol, StringComparison.OrdinalIgnoreCase) Then
                        lobjRows.Add(New Dictionary(Of String, String) From {{"WHId", CStr(lobjRows.Count + 1)}, {"WHSymbol", f(0).Trim}, {"WHDeleteFlag", "N"}, {"WHLocation", f(1).Trim}})
                    End If
                Next
            End If
            Return Reply.List("", {"WHId", "WHSymbol", "WHDeleteFlag", "WHLocation"}, lobjRows)
        End Function

    End Module

End Namespace
