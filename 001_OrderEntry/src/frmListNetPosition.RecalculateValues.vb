' Recomputes a net-position record received as a delimited message, then renders it as one row of
' text for a set of configured columns. ReCalculateValues parses the message into a RecordHelper
' and loads start-of-day buy and sell totals for the record's user, exchange, field-6 code, token
' and admin user. It uses the field-8 code to choose which raw buy and sell fields feed the
' carried-forward quantity, value and average price. It then scales the values by the field-6 code
' and writes the results back into fixed field positions of row 0, keeping intermediate results in
' form-level fields shared with the rest of the partial class. getDataString takes a helper, such
' as the one returned here, and maps each column header to a field index or to a composite
' identifier.
Option Strict Off
Option Explicit On

Imports System.Text
Imports GUI.clsModifyStr
Imports System.Collections.Generic
Imports System.Data

Partial Public Class frmListNetPosition
    Inherits GUI.cmpForm
    Implements IBaseForm

    ''' <summary>
    ''' pintTotalRecinData is ByRef and is set only when pblnCreateIntra is False. When
    ''' pblnCreateIntra is True, the caller's value is left unchanged.
    ''' </summary>
    Public Function ReCalculateValues(ByVal pstrMsg As String, ByVal pblnCreateIntra As Boolean, ByRef pintTotalRecinData As Short) As RecordSplitter.RecordHelper
        Dim lblnAdjust As Boolean

        ' Runs before any field is read. Cases 7, 8, 9 and Case Else assign no quantities or
        ' values, so those records carry whatever clearGlobals leaves in the form-level fields.
        clearGlobals()

        Dim dblAvgCFPrice As Double = 0
        Dim lobjRecHelper As New RecordSplitter.RecordHelper(pstrMsg)
        Dim mstrMult As String
        Try
            mintExchId = lobjRecHelper.getField(0, 3)
            mintSelranexId = lobjRecHelper.getField(0, 6)
            mstrTokenVal = lobjRecHelper.getField(0, 7)
            mMPCnid = lobjRecHelper.getField(0, 8)
            mstruserID = lobjRecHelper.getField(0, 4)
            mstrAdminUSID = lobjRecHelper.getField(0, 58)
            mstrSegName = lobjRecHelper.getField(0, 47)
            ' The field-47 value is passed through GetSegmentString and written back, so later
            ' readers see the converted string. getDataString turns it back with GetSegmentId when
            ' building the unique identifier.
            mstrSegName = gobjUtilityEMS.GetSegmentString(mstrSegName)
            lobjRecHelper.setField(0, 47, mstrSegName)
            lobjRecHelper.setField(0, 9, gobjUtilityEMS.GetExchangeString(mintExchId))

            mdblPL = lobjRecHelper.getField(0, 33)
            ' Field 33 is held scaled by 10000. For example, 1250000 becomes 125, and that value
            ' is written back to field 33 near the end.
            mdblPL = mdblPL / 10000

            mSDvalue = LDB.StartOfDayPositions.getSDBSQtyNAmnt(mstruserID, _
                                                               mintExchId, _
                                                               mintSelranexId, _
                                                               mstrTokenVal, _
                                                               mstrAdminUSID)

            ' Amount is sell minus buy, while quantity is buy minus sell. For example,
            ' start-of-day buy 10 for 5000 and sell 4 for 2400 give a net amount of -2600 and a
            ' net quantity of 6.
            mSdNetAmnt = mSDvalue.SDSellAmount - mSDvalue.SDBuyAmount
            mSdNetQty = mSDvalue.SDBuyQuantity - mSDvalue.SDSellQuantity

            If Not pblnCreateIntra Then ' Correcting the Intra Record

                '---- Setting paramter to store total records in one hash
                pintTotalRecinData = 0

                Select Case mMPCnid
                    Case 1

                        lblnAdjust = False

                        '--- Overnight Generating buy and sell record in one row
                        mlngBuyQty = lobjRecHelper.getField(0, 21)
                        mlngSellQty = lobjRecHelper.getField(0, 23)
                        mdblBuyVal = lobjRecHelper.getField(0, 22)
                        mdblSellVal = lobjRecHelper.getField(0, 24)

                        mlngBuytrdlmtQty = lobjRecHelper.getField(0, 17)
                        mlngSelltrdlmtQty = lobjRecHelper.getField(0, 19)

                        ' Any quantity in fields 21 or 23, or any start-of-day quantity, makes
                        ' this a CNC row. That row folds the start-of-day net amount and quantity
                        ' into the carried-forward figures.
                        If mlngBuyQty > 0 OrElse _
                            mlngSellQty > 0 OrElse _
                            mSDvalue.SDBuyQuantity > 0 OrElse _
                            mSDvalue.SDSellQuantity > 0 Then


                            mdblCFVal = mdblSellVal - mdblBuyVal + mSdNetAmnt
                            mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty

                            mstrDelIntra = "Y"
                            mstrDelIntraDescp = "CNC"
                            lblnAdjust = True

                            pintTotalRecinData = pintTotalRecinData + 1

                        End If
                        ' Fields 17 and 19 are the quantities the fallback below reads. Either
                        ' being positive adds a second row to the count, even when the CNC row was
                        ' built.
                        If mlngBuytrdlmtQty > 0 OrElse _
                           mlngSelltrdlmtQty > 0 Then

                            pintTotalRecinData = pintTotalRecinData + 1
                        End If

                        ' When the CNC row was built, nothing more is computed. Otherwise the
                        ' record falls through to an intra row built from fields 17 to 20, without
                        ' start-of-day amounts.
                        If lblnAdjust Then Exit Select


                        '--- Overnight Generating buy and sell record in one row
                        mlngBuyQty = lobjRecHelper.getField(0, 17)
                        mlngSellQty = lobjRecHelper.getField(0, 19)
                        mdblBuyVal = lobjRecHelper.getField(0, 18)
                        mdblSellVal = lobjRecHelper.getField(0, 20)

                        mdblCFVal = mdblSellVal - mdblBuyVal
                        mlngCfQty = mlngBuyQty - mlngSellQty

                        mstrDelIntra = "N"
                        mstrDelIntraDescp = "INTRA"

                    Case 4

                        mlngBuyQty = lobjRecHelper.getField(0, 21)
                        mlngSellQty = lobjRecHelper.getField(0, 23)
                        mdblBuyVal = lobjRecHelper.getField(0, 22)
                        mdblSellVal = lobjRecHelper.getField(0, 24)

                        ' Start-of-day totals are taken off buy and sell, and the net start-of-day
                        ' quantity is added back. The quantity therefore equals raw buy minus raw
                        ' sell, while the value excludes start-of-day amounts. For example, buy
                        ' 10, sell 4, SD buy 3, SD sell 1 gives 7 - 3 + 2 = 6.
                        mlngBuyQty = mlngBuyQty - mSDvalue.SDBuyQuantity
                        mdblBuyVal = mdblBuyVal - mSDvalue.SDBuyAmount

                        mlngSellQty = mlngSellQty - mSDvalue.SDSellQuantity
                        mdblSellVal = mdblSellVal - mSDvalue.SDSellAmount

                        mdblCFVal = mdblSellVal - mdblBuyVal
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty

                        mstrDelIntra = "N"
                        mstrDelIntraDescp = "INTRA"

                    Case 3, 6

                        ' Quantities come from fields 17 and 19, but values come from 22 and 24,
                        ' the same mix used by codes 11 and 14.
                        mlngBuyQty = lobjRecHelper.getField(0, 17)
                        mlngSellQty = lobjRecHelper.getField(0, 19)
                        mdblBuyVal = lobjRecHelper.getField(0, 22)
                        mdblSellVal = lobjRecHelper.getField(0, 24)

                        mlngBuyQty = mlngBuyQty - mSDvalue.SDBuyQuantity
                        mdblBuyVal = mdblBuyVal - mSDvalue.SDBuyAmount

                        mlngSellQty = mlngSellQty - mSDvalue.SDSellQuantity
                        mdblSellVal = mdblSellVal - mSDvalue.SDSellAmount

                        mdblCFVal = mdblSellVal - mdblBuyVal
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty

                        mstrDelIntra = "N"
                        mstrDelIntraDescp = "INTRA"

                    Case 2, 5

                        ' Same arithmetic as code 4, but applied to fields 17 to 20.
                        mlngBuyQty = lobjRecHelper.getField(0, 17)
                        mlngSellQty = lobjRecHelper.getField(0, 19)
                        mdblBuyVal = lobjRecHelper.getField(0, 18)
                        mdblSellVal = lobjRecHelper.getField(0, 20)

                        mlngBuyQty = mlngBuyQty - mSDvalue.SDBuyQuantity
                        mdblBuyVal = mdblBuyVal - mSDvalue.SDBuyAmount

                        mlngSellQty = mlngSellQty - mSDvalue.SDSellQuantity
                        mdblSellVal = mdblSellVal - mSDvalue.SDSellAmount

                        mdblCFVal = mdblSellVal - mdblBuyVal
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty

                        mstrDelIntra = "N"
                        mstrDelIntraDescp = "INTRA"

                    Case 10, 13

                        mlngBuyQty = lobjRecHelper.getField(0, 17)
                        mlngSellQty = lobjRecHelper.getField(0, 19)
                        mdblBuyVal = lobjRecHelper.getField(0, 18)
                        mdblSellVal = lobjRecHelper.getField(0, 20)

                        mlngBuyQty = mlngBuyQty - mSDvalue.SDBuyQuantity
                        mdblBuyVal = mdblBuyVal - mSDvalue.SDBuyAmount

                        mlngSellQty = mlngSellQty - mSDvalue.SDSellQuantity
                        mdblSellVal = mdblSellVal - mSDvalue.SDSellAmount

                        mdblCFVal = mdblSellVal - mdblBuyVal
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty


                        ' Uses the same fields and arithmetic as codes 2 and 5, but flags the row
                        ' as CNC.
                        mstrDelIntra = "Y"
                        mstrDelIntraDescp = "CNC"

                    Case 12

                        mlngBuyQty = lobjRecHelper.getField(0, 21)
                        mlngSellQty = lobjRecHelper.getField(0, 23)
                        mdblBuyVal = lobjRecHelper.getField(0, 22)
                        mdblSellVal = lobjRecHelper.getField(0, 24)

                        mlngBuyQty = mlngBuyQty - mSDvalue.SDBuyQuantity
                        mdblBuyVal = mdblBuyVal - mSDvalue.SDBuyAmount

                        mlngSellQty = mlngSellQty - mSDvalue.SDSellQuantity
                        mdblSellVal = mdblSellVal - mSDvalue.SDSellAmount

                        mdblCFVal = mdblSellVal - mdblBuyVal
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty


                        mstrDelIntra = "Y"
                        mstrDelIntraDescp = "CNC"

                    ' These codes assign no quantities or values. The flag and description written
                    ' later are therefore whatever clearGlobals left.
                    Case 7, 8, 9

                    Case 11, 14

                        mlngBuyQty = lobjRecHelper.getField(0, 17)
                        mlngSellQty = lobjRecHelper.getField(0, 19)
                        mdblBuyVal = lobjRecHelper.getField(0, 22)
                        mdblSellVal = lobjRecHelper.getField(0, 24)

                        mlngBuyQty = mlngBuyQty - mSDvalue.SDBuyQuantity
                        mdblBuyVal = mdblBuyVal - mSDvalue.SDBuyAmount

                        mlngSellQty = mlngSellQty - mSDvalue.SDSellQuantity
                        mdblSellVal = mdblSellVal - mSDvalue.SDSellAmount

                        mdblCFVal = mdblSellVal - mdblBuyVal
                        mlngCfQty = mlngBuyQty - mlngSellQty + mSdNetQty

                        mstrDelIntra = "Y"
                        mstrDelIntraDescp = "CNC"

                    Case Else

                End Select

            Else ' Creating the Intra Part



                ' Building the intra part uses raw fields 17 to 20 with no start-of-day
                ' adjustment. Its description is the mixed-case Intra, unlike the INTRA used in
                ' the correcting branch.
                mlngBuyQty = lobjRecHelper.getField(0, 17)
                mlngSellQty = lobjRecHelper.getField(0, 19)
                mdblBuyVal = lobjRecHelper.getField(0, 18)
                mdblSellVal = lobjRecHelper.getField(0, 20)

                mdblCFVal = mdblSellVal - mdblBuyVal
                mlngCfQty = mlngBuyQty - mlngSellQty

                mstrDelIntra = "N"
                mstrDelIntraDescp = "Intra"

            End If

            lobjRecHelper.setField(0, 25, mstrDelIntra)
            ' Field 20 was read above as the sell value in several cases. It is overwritten with
            ' text only after every read, so any new numeric read of field 20 must come before
            ' this line.
            lobjRecHelper.setField(0, 20, mstrDelIntraDescp)

            ' A flat position carries no value, which also keeps the average below at 0.
            If mlngCfQty = 0 Then mdblCFVal = 0
            mdblAvgBprice = 0
            mdblAvgSPrice = 0

            ' IIf evaluates both arguments, so the division runs even when the quantity is 0, but
            ' 0 is then selected. For example, a value of -5000 over a quantity of 10 gives 500,
            ' and Abs drops the sign.
            Me.mdblCfApr = Math.Abs(IIf(mlngCfQty <> 0, mdblCFVal / mlngCfQty, 0))
            dblAvgCFPrice = mdblCfApr
            ' Field 54 is the lot divisor for the averages below. The currency branch overrides it
            ' to 1000 for NSE.
            mlngBroadLot = lobjRecHelper.getField(0, 54)


            Select Case mintSelranexId
                Case Constants.General.SELRANEX_CURRENCY_VALUE

                    If (mintExchId = Constants.General.EX_NSE_VALUE) Then
                        mlngBroadLot = 1000
                    End If

                    ' MCX currency values are scaled by 0.00001 and others by 0.0001. mstrMult is
                    ' 0.0001 in both branches, so the carried-forward value and average use the
                    ' same factor on either exchange.
                    If (mintExchId = Constants.General.EX_MCX_VALUE) Then
                        mstrMult = "0.0001"
                        ' FormatNumber returns a string rounded to 4 decimals with digit grouping.
                        ' With Option Strict Off, that string is converted back to Double on
                        ' assignment.
                        mdblBuyVal = FormatNumber(mdblBuyVal * 0.00001, 4, TriState.True)
                        mdblSellVal = FormatNumber(mdblSellVal * 0.00001, 4, TriState.True)
                    Else
                        mstrMult = "0.0001"
                        mdblBuyVal = FormatNumber(mdblBuyVal * 0.0001, 4, TriState.True)
                        mdblSellVal = FormatNumber(mdblSellVal * 0.0001, 4, TriState.True)
                    End If
                    mdblCfApr = mdblCfApr * CDbl(mstrMult) / mlngBroadLot
                    dblAvgCFPrice = FormatNumber(dblAvgCFPrice * CDbl(mstrMult) / mlngBroadLot, 4, TriState.True)
                    mdblCFVal = FormatNumber(mdblCFVal * CDbl(mstrMult), 4, TriState.True)
                    ' Averages divide by quantity and then by lot, and are computed only when the
                    ' scaled value is positive; otherwise they stay at the 0 set above. For
                    ' example, an NSE buy value of 6500000 scales to 650, and with quantity 1 and
                    ' lot 1000 gives 0.65.
                    If mdblBuyVal > 0 Then mdblAvgBprice = FormatNumber(mdblBuyVal / mlngBuyQty / mlngBroadLot, 4, TriState.True)
                    If mdblSellVal > 0 Then mdblAvgSPrice = FormatNumber(mdblSellVal / mlngSellQty / mlngBroadLot, 4, TriState.True)


                    If (mintExchId = Constants.General.EX_MCX_VALUE) Then
                        ' MCX averages are scaled once more by 0.0001, after the lot division.
                        mdblAvgBprice = FormatNumber(mdblAvgBprice * CDbl("0.0001"), 4, TriState.True) 'Data Of Millons For Pricing
                        mdblAvgSPrice = FormatNumber(mdblAvgSPrice * CDbl("0.0001"), 4, TriState.True) 'Data Of Millons For Pricing
                    End If

                Case Else
                    ' Other field-6 codes round to 2 decimals. mdblCfApr takes the unrounded
                    ' scaled average, while dblAvgCFPrice is rounded.
                    mdblBuyVal = FormatNumber(mdblBuyVal * 0.0001, 2) 'Data Of Millons For Pricing
                    mdblSellVal = FormatNumber(mdblSellVal * 0.0001, 2) 'Data Of Millons For Pricing
                    mdblCfApr = dblAvgCFPrice * 0.0001
                    dblAvgCFPrice = FormatNumber(dblAvgCFPrice * 0.0001, 2)
                    mdblCFVal = FormatNumber(mdblCFVal * 0.0001, 2) 'Data Of Millons For Pricing

                    ' ZALVITRO derivatives divide by quantity only, and their carried-forward average
                    ' is not divided by the lot.
                    If (mintExchId = Constants.General.EX_ZALVITRO_VALUE AndAlso mintSelranexId = Constants.General.SELRANEX_DERIVATIVE_VALUE) = True Then
                        If mdblBuyVal > 0 Then mdblAvgBprice = FormatNumber(mdblBuyVal / mlngBuyQty, 2)
                        If mdblSellVal > 0 Then mdblAvgSPrice = FormatNumber(mdblSellVal / mlngSellQty, 2)
                    Else
                        If mdblBuyVal > 0 Then mdblAvgBprice = FormatNumber(mdblBuyVal / mlngBuyQty / mlngBroadLot, 2)
                        If mdblSellVal > 0 Then mdblAvgSPrice = FormatNumber(mdblSellVal / mlngSellQty / mlngBroadLot, 2)

                        ' The lot division of the carried-forward average is skipped when the
                        ' scaled carried-forward value is 0.
                        If mdblCFVal <> 0 Then dblAvgCFPrice = FormatNumber(dblAvgCFPrice / mlngBroadLot, 2)
                        If mdblCFVal <> 0 Then mdblCfApr = FormatNumber(mdblCfApr / mlngBroadLot, 2)
                    End If
            End Select

            '------------------------------------
            If mintSelranexId = Constants.General.SELRANEX_REPO_VALUE Then
                ' Repo records zero the carried-forward quantity, value and average fields.
                lobjRecHelper.setField(0, 29, 0)
                lobjRecHelper.setField(0, 31, 0)
                lobjRecHelper.setField(0, 30, 0)
            Else
                lobjRecHelper.setField(0, 29, mlngCfQty)
                ' The value is written unsigned, so the direction of the position is kept only in
                ' the signed quantity in field 29.
                lobjRecHelper.setField(0, 31, Math.Abs(mdblCFVal))
                lobjRecHelper.setField(0, 30, dblAvgCFPrice)
            End If
            lobjRecHelper.setField(0, 33, mdblPL)
            lobjRecHelper.setField(0, 21, mlngBuyQty)
            lobjRecHelper.setField(0, 22, mdblBuyVal)
            lobjRecHelper.setField(0, 23, mlngSellQty)
            lobjRecHelper.setField(0, 24, mdblSellVal)

            ' Fields 42 and 43 receive copies of the scaled buy and sell values.
            lobjRecHelper.setField(0, 43, mdblSellVal)
            lobjRecHelper.setField(0, 42, mdblBuyVal)


            lobjRecHelper.setField(0, 10, mdblAvgBprice)
            lobjRecHelper.setField(0, 11, mdblAvgSPrice)
        Catch ex As Exception
            ' Errors are only logged. The helper is still returned, holding whatever fields were
            ' set before the failure.
            Infrastructure.Logger.WriteLog("Error in Recalculate Values" & ex.Message)
        End Try
        Return lobjRecHelper
    End Function


    ''' <summary>
    ''' Builds one row of text: a fixed prefix, the column count, then one pipe-separated cell per
    ''' header in mobjNetPosColHeaders order. Any exception makes it return an empty string.
    ''' </summary>
    Private Function getDataString(ByVal pobjRecHelper As RecordSplitter.RecordHelper) As String
        Try
            Dim mintindex As Integer
            ' The header-to-field map is built on first use by PopulateNetPosColMap.
            If mobjNetPosLocationMap Is Nothing Then
                PopulateNetPosColMap()
            End If

            Dim strBuilder As New StringBuilder


            ' For example, two headers produce 0||1|2~ ~ ~ ~ ~ followed by the cells, with no
            ' separator before the first cell.
            strBuilder.Append("0||1|")
            strBuilder.Append(mobjNetPosColHeaders.Length)
            strBuilder.Append("~ ~ ~ ~ ~")

            For lintCtr As Short = 0 To mobjNetPosColHeaders.Length - 1

                ' Lookup keys are upper-cased and trimmed, so the map must hold keys in that form.
                ' -1 marks a column written as 0, and -99 marks a column built from several
                ' fields.
                mintindex = mobjNetPosLocationMap(UCase(mobjNetPosColHeaders(lintCtr)).Trim)
                If mintindex = -1 Then
                    strBuilder.Append("0")
                ElseIf mintindex = -99 Then
                    ' The CMP IDENTIFIER joins the token and fields 3 and 6 with ^.
                    If UCase(mobjNetPosColHeaders(lintCtr)).Trim = "CMP IDENTIFIER" Then

                        strBuilder.Append(pobjRecHelper.getField(0, 7) & "^" & _
                        pobjRecHelper.getField(0, 3) & "^" & pobjRecHelper.getField(0, 6))

                    ElseIf UCase(mobjNetPosColHeaders(lintCtr)).Trim = "UNIQUE IDENTIFIER" Then

                        ' Field 25 is the Y/N flag that ReCalculateValues writes, so CNC and intra
                        ' rows for one token get different identifiers. The segment string is
                        ' turned back into its id here.
                        strBuilder.Append(pobjRecHelper.getField(0, 7) & "^" & _
                        pobjRecHelper.getField(0, 3) & "^" & pobjRecHelper.getField(0, 6) & "^" & _
                        modMDI.gobjUtilityEMS.GetSegmentId(pobjRecHelper.getField(0, 47)) & "^" & _
                        pobjRecHelper.getField(0, 4) & "^" & pobjRecHelper.getField(0, 25) & "^" & pobjRecHelper.getField(0, 58))
                    ElseIf UCase(mobjNetPosColHeaders(lintCtr)).Trim = "DEALER ID" Then

                        strBuilder.Append(pobjRecHelper.getField(0, 58))
                    End If
                Else
                    strBuilder.Append(pobjRecHelper.getField(0, mintindex))
                End If
                ' Every cell is followed by a pipe, including the empty cell left by a -99 header
                ' not matched above. The trailing pipe is removed below.
                strBuilder.Append("|")

            Next
            ' The guard stops a character of the prefix from being removed when there are no
            ' headers.
            If mobjNetPosColHeaders.Length > 0 Then
                strBuilder.Remove(strBuilder.Length - 1, 1)
            End If
            Return strBuilder.ToString()

        Catch ex As Exception
        End Try

        ' Reached only after an exception.
        Return ""
    End Function

End Class
