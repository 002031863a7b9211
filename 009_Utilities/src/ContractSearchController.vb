' Builds three SQLite views in the masters database, each merging the per-exchange contract tables
' into one uniformly shaped result: full contract rows, distinct expiry dates, and distinct
' symbols. Each method walks the same nine tables, asks LocalDbUtility.DoesTableExist whether each
' one is present on UtilityScript.MastersConnection, and appends one SELECT for every table found,
' joined with UNION ALL. Every SELECT tags its rows with an exchange constant and a market
' constant from General, so readers of a view can filter by those two columns. The finished
' statement is trimmed, upper-cased and executed only when the shared connection is already open,
' and the methods never open or close it themselves. The three methods share no state and can run
' in any order, but each reads the table list when it runs, so a view covers only the tables that
' existed at that moment.
Imports System.Text
Imports Finisar.SQLite
Imports Constants
Imports CommonDialog
Imports Utilities.UtilitiesHelper

''' <summary>
''' The class declares no instance fields; everything the methods read comes from UtilityScript,
''' General and LocalDbUtility.
''' </summary>
<Serializable()> _
Public Class ContractSearchController

    Public Sub New()
        If (System.IO.File.Exists(Windows.Forms.Application.StartupPath() & "\Masters.db")) Then
        End If

    End Sub

    ''' <summary>
    ''' Creates the MYCONTRACTS view with seventeen columns per row, from ID through Market, using
    ''' one SELECT per contract table that exists. Columns a source table lacks are filled with
    ''' constants such as '' or 0 so that every branch has the same column count, which UNION ALL
    ''' requires. Adding a column to one branch means adding it, in the same position, to all nine
    ''' branches.
    ''' </summary>
    Private Sub CreateViewMyContracts()

        Dim lSqlCommand As SQLiteCommand
        Dim lStrQuery As StringBuilder = New StringBuilder
        lStrQuery.Append(" CREATE VIEW MYCONTRACTS AS  ")
        ' True once at least one SELECT has been appended, so each later branch knows to write
        ' UNION ALL first. Example: if only the MCX and NCDEX tables exist, the MCX branch appends
        ' its SELECT and sets the flag, then the NCDEX branch writes UNION ALL before its own
        ' SELECT.
        Dim lBlnisFirstQuery As Boolean = False

        ' The flag is still False at this point, so the first branch never writes a UNION ALL
        ' before its SELECT.
        If (LocalDbUtility.DoesTableExist(General.TABLE_CONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append(" UNION ALL")
            End If

            lBlnisFirstQuery = True
            ' In SQLite a compound SELECT takes its column names from its first SELECT, so these
            ' aliases name the view's columns whenever this table exists; a later branch's aliases
            ' matter only when the tables before it are absent.
            lStrQuery.Append(" SELECT  NCNID AS ID ,NCNTOKEN AS Token , ")
            lStrQuery.Append(" NCNINSTRUMENTNAME AS InstrumentName,")
            lStrQuery.Append(" NCNSYMBOL AS Symbol,")
            lStrQuery.Append(" NCNEXPIRYDATE AS ExpiryDate,")
            lStrQuery.Append(" NCNSTRIKEPRICE AS StrikePrice,")
            lStrQuery.Append(" NCNOPTIONTYPE AS OptionType,")
            ' '' for SERIES and 0 for PQFactor and TradingUnit fill columns this table has no
            ' source for, keeping the branch at seventeen columns.
            lStrQuery.Append(" '' AS SERIES ,")
            ' This column is read without the NCN prefix that the table's other columns carry.
            lStrQuery.Append(" DisplayExpiryDate AS DisplayExpiryDate,")
            lStrQuery.Append(" NCNBoardLotQuantity AS BoardLotQuantity,")
            lStrQuery.Append(" NCNTickSize AS TickSize,")
            lStrQuery.Append(" NCNName AS Name,")
            lStrQuery.Append(" 0 AS PQFactor,")
            lStrQuery.Append(" 0 AS TradingUnit,")
            lStrQuery.Append(" NCNSequenceId AS SequenceId, ")
            ' The exchange and market constants are concatenated straight into the SQL text, so
            ' they become literal values repeated on every row of this branch, and the later
            ' ToUpper call applies to that text too.
            lStrQuery.Append(General.EX_NSE_VALUE & " AS Exchange ,")
            lStrQuery.Append(General.SELRANEX_DERIVATIVE_VALUE & " AS Market  ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_CONTRACTS)

        End If

        If (LocalDbUtility.DoesTableExist(General.TABLE_BSECONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append("  UNION ALL")
            End If
            lBlnisFirstQuery = True

            ' In this branch BoardLotQuantity and TradingUnit are fixed at 0, while SERIES and
            ' Name both read the series name column.
            lStrQuery.Append(" SELECT  BCNID AS ID,BCNTOKEN AS Token ,")
            ' The instrument type column feeds InstrumentName and the asset code feeds Symbol, so
            ' a single view column can hold differently named source fields depending on the
            ' exchange.
            lStrQuery.Append(" BCNINSTRUMENTTYPE AS InstrumentName,")
            lStrQuery.Append(" BCNASSETCODE AS Symbol ,")
            lStrQuery.Append(" BCNEXPIRYDATE AS ExpiryDate,")
            lStrQuery.Append(" BCNSTRIKEPRICE AS StrikePrice ,")
            lStrQuery.Append(" BCNOPTIONSTYLE AS OptionType ,")
            lStrQuery.Append(" BCNSERIESNAME  AS SERIES,")
            lStrQuery.Append(" BCNDisplayExpiryDate AS DisplayExpiryDate,")
            lStrQuery.Append(" 0 AS BoardLotQuantity,")
            lStrQuery.Append(" BCNTickSize AS TickSize,")
            lStrQuery.Append(" BCNSeriesName AS Name,")
            lStrQuery.Append(" BCNPQFactor AS PQFactor,")
            lStrQuery.Append(" 0 AS TradingUnit,")
            lStrQuery.Append(" BCNSequenceId AS SequenceId,")
            lStrQuery.Append(General.EX_ZALVITRO_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_DERIVATIVE_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_BSECONTRACTS)

        End If

        ' Same shape as the branch above, except the lot size comes from BCCMarketLot and Market
        ' carries the currency constant instead of the derivative one.
        If (LocalDbUtility.DoesTableExist(General.TABLE_BSECURRENCY_CONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append("  UNION ALL")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  BCCID AS ID,BCCTOKEN AS Token ,")
            lStrQuery.Append(" BCCINSTRUMENTTYPE AS InstrumentName,")
            lStrQuery.Append(" BCCASSETCODE AS Symbol ,")
            lStrQuery.Append(" BCCEXPIRYDATE AS ExpiryDate,")
            lStrQuery.Append(" BCCSTRIKEPRICE AS StrikePrice ,")
            lStrQuery.Append(" BCCOPTIONSTYLE AS OptionType ,")
            lStrQuery.Append(" BCCSERIESNAME  AS SERIES,")
            lStrQuery.Append(" BCCDisplayExpiryDate AS DisplayExpiryDate,")
            lStrQuery.Append(" BCCMarketLot AS BoardLotQuantity,")
            lStrQuery.Append(" BCCTickSize AS TickSize,")
            lStrQuery.Append(" BCCSeriesName AS Name,")
            lStrQuery.Append(" BCCPQFactor AS PQFactor,")
            lStrQuery.Append(" 0 AS TradingUnit,")
            lStrQuery.Append(" BCCSequenceId AS SequenceId,")
            lStrQuery.Append(General.EX_ZALVITRO_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_CURRENCY_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_BSECURRENCY_CONTRACTS)

        End If

        ' Symbol and Name both read the contract code here. This is one of three branches, with
        ' MCX and NMCE, that supply a real TradingUnit; the other six write 0.
        If (LocalDbUtility.DoesTableExist(General.TABLE_GBOTCONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append("  UNION ALL")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  GBID AS ID ,GBTOKEN AS Token ,")
            lStrQuery.Append(" GBINSTRUMENTNAME AS InstrumentName , ")
            lStrQuery.Append(" GBCONTRACTCODE AS Symbol, ")
            lStrQuery.Append(" GBEXPIRYDATE AS ExpiryDate ,")
            lStrQuery.Append(" GBSTRIKEPRICE AS StrikePrice,")
            lStrQuery.Append(" GBOPTIONTYPE AS OptionType,")
            lStrQuery.Append(" '' AS SERIES ,")
            lStrQuery.Append(" GBDisplayExpiryDate AS DisplayExpiryDate,")
            lStrQuery.Append(" GBBoardLot AS BoardLotQuantity,")
            lStrQuery.Append(" GBPriceTick AS TickSize,")
            lStrQuery.Append(" GBContractCode AS Name,")
            lStrQuery.Append(" GBPQFactor AS PQFactor,")
            lStrQuery.Append(" GBTradingUnit AS TradingUnit,")
            lStrQuery.Append(" GBSequenceId AS SequenceId,")
            lStrQuery.Append(General.EX_DGCX_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_COMMODITIES_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_GBOTCONTRACTS)
        End If

        ' Same column layout as the branch above, tagged with the MCX exchange constant and the
        ' commodities market.
        If (LocalDbUtility.DoesTableExist(General.TABLE_MCXCONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append("  UNION ALL")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  MCID AS ID ,MCTOKEN AS Token ,")
            lStrQuery.Append(" MCINSTRUMENTNAME AS InstrumentName , ")
            lStrQuery.Append(" MCCONTRACTCODE AS Symbol, ")
            lStrQuery.Append(" MCEXPIRYDATE AS ExpiryDate ,")
            lStrQuery.Append(" MCSTRIKEPRICE AS StrikePrice,")
            lStrQuery.Append(" MCOPTIONTYPE AS OptionType,")
            lStrQuery.Append(" '' AS SERIES ,")
            lStrQuery.Append(" MCDisplayExpiryDate AS DisplayExpiryDate,")
            lStrQuery.Append(" MCBoardLot AS BoardLotQuantity,")
            lStrQuery.Append(" MCPriceTick AS TickSize,")
            lStrQuery.Append(" MCContractCode AS Name,")
            lStrQuery.Append(" MCPQFactor AS PQFactor,")
            lStrQuery.Append(" MCTradingUnit AS TradingUnit,")
            lStrQuery.Append(" MCSequenceId AS SequenceId,")
            lStrQuery.Append(General.EX_MCX_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_COMMODITIES_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_MCXCONTRACTS)
        End If

        ' Currency counterpart of the MCX branch; unlike it, TradingUnit is fixed at 0 and Market
        ' carries the currency constant.
        If (LocalDbUtility.DoesTableExist(General.TABLE_MCXCURRENCY_CONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append("  UNION ALL")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  MCCID AS ID ,MCCTOKEN AS Token ,")
            lStrQuery.Append(" MCCINSTRUMENTNAME AS InstrumentName , ")
            lStrQuery.Append(" MCCCONTRACTCODE AS Symbol, ")
            lStrQuery.Append(" MCCEXPIRYDATE AS ExpiryDate ,")
            lStrQuery.Append(" MCCSTRIKEPRICE AS StrikePrice,")
            lStrQuery.Append(" MCCOPTIONTYPE AS OptionType,")
            lStrQuery.Append(" '' AS SERIES ,")
            lStrQuery.Append(" MCCDisplayExpiryDate AS DisplayExpiryDate,")
            lStrQuery.Append(" MCCBoardLot AS BoardLotQuantity,")
            lStrQuery.Append(" MCCPriceTick AS TickSize,")
            lStrQuery.Append(" MCCContractCode AS Name,")
            lStrQuery.Append(" MCCPQFactor AS PQFactor,")
            lStrQuery.Append(" 0 AS TradingUnit,")
            lStrQuery.Append(" MCCSequenceId AS SequenceId,")
            lStrQuery.Append(General.EX_MCX_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_CURRENCY_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_MCXCURRENCY_CONTRACTS)
        End If

        ' PQFactor and TradingUnit are fixed at 0, and Symbol and Name come from separate source
        ' columns.
        If (LocalDbUtility.DoesTableExist(General.TABLE_NCDEXCONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append("  UNION ALL")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT NCDID AS ID ,NCDTOKEN AS Token ,")
            lStrQuery.Append(" NCDINSTRUMENTNAME AS InstrumentName ,")
            lStrQuery.Append(" NCDSYMBOL AS Symbol,")
            lStrQuery.Append(" NCDEXPIRYDATE AS ExpiryDate,")
            lStrQuery.Append(" NCDSTRIKEPRICE AS StrikePrice,")
            lStrQuery.Append(" NCDOPTIONTYPE AS OptionType,")
            lStrQuery.Append(" '' AS SERIES ,")
            lStrQuery.Append(" NCDDisplayExpiryDate AS DisplayExpiryDate,")
            lStrQuery.Append(" NCDBoardLotQuantity AS BoardLotQuantity,")
            lStrQuery.Append(" NCDTickSize AS TickSize,")
            lStrQuery.Append(" NCDName AS Name,")
            lStrQuery.Append(" 0 AS PQFactor,")
            lStrQuery.Append(" 0 AS TradingUnit,")
            lStrQuery.Append(" NCDSequenceId AS SequenceId,")
            lStrQuery.Append(General.EX_NCDEX_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_COMMODITIES_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_NCDEXCONTRACTS)

        End If

        ' Name reads the series code, and the lot size comes from the market lot column.
        If (LocalDbUtility.DoesTableExist(General.TABLE_NMCECONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append("  UNION ALL")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT NMID AS ID ,NMTOKEN AS Token ,")
            lStrQuery.Append(" NMINSTRUMENTTYPE AS InstrumentName ,")
            lStrQuery.Append(" NMASSETCODE AS Symbol , ")
            lStrQuery.Append(" NMEXPIRYDATE AS ExpiryDate ,")
            lStrQuery.Append(" NMSTRIKEPRICE AS StrikePrice,")
            lStrQuery.Append("  NMOPTIONSTYLE AS OptionType,")
            lStrQuery.Append(" '' AS SERIES ,")
            lStrQuery.Append(" NMDisplayExpiryDate AS DisplayExpiryDate,")
            lStrQuery.Append(" NMMarketLot AS BoardLotQuantity,")
            lStrQuery.Append(" NMTickSize AS TickSize,")
            lStrQuery.Append(" NMSeriesCode AS Name,")
            lStrQuery.Append(" NMPQFactor AS PQFactor,")
            lStrQuery.Append(" NMTradingUnit AS TradingUnit,")
            lStrQuery.Append(" NMSequenceId AS SequenceId,")
            lStrQuery.Append(General.EX_NMCE_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_COMMODITIES_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_NMCECONTRACTS)
        End If

        ' Rows from this table carry an empty Name and zero PQFactor and TradingUnit. Being the
        ' last branch, it only has to check whether an earlier SELECT was written.
        If (LocalDbUtility.DoesTableExist(General.TABLE_NSECURRENCY_CONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append("  UNION ALL  ")
            End If

            ' Token is read from the contract token column, whose name differs from the other
            ' tables' token columns.
            lStrQuery.Append(" SELECT NCCID AS ID,NCCCONTRACTTOKEN AS Token ,")
            lStrQuery.Append(" NCCINSTRUMENT AS InstrumentName,")
            lStrQuery.Append(" NCCSYMBOL AS Symbol ,")
            lStrQuery.Append(" NCCEXPIRYDATE AS ExpiryDate,")
            lStrQuery.Append(" NCCSTRIKEPRICE AS StrikePrice,")
            lStrQuery.Append(" NCCOPTIONTYPE AS OptionType,")
            lStrQuery.Append(" '' AS SERIES ,")
            lStrQuery.Append(" NCCDisplayExpiryDate AS DisplayExpiryDate,")
            lStrQuery.Append(" NCCBoardLotQty AS BoardLotQuantity,")
            lStrQuery.Append(" NCCTICKSIZE AS TickSize,")
            lStrQuery.Append(" '' AS Name,")
            lStrQuery.Append(" 0 AS PQFactor,")
            lStrQuery.Append(" 0 AS TradingUnit,")
            lStrQuery.Append(" NCCSequenceId AS SequenceId,")
            lStrQuery.Append(General.EX_NSE_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_CURRENCY_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_NSECURRENCY_CONTRACTS)

        End If

        ' If no contract table exists, the text is only the CREATE VIEW header with no SELECT;
        ' SQLite rejects it and the error is written to the trace output instead of being raised.
        ' The same happens when a view with this name already exists, because the statement has no
        ' IF NOT EXISTS clause.
        Try
            ' A connection that is not open skips execution silently: no view is created and
            ' nothing is logged.
            If (UtilityScript.MastersConnection.State = ConnectionState.Open) Then
                lSqlCommand = UtilityScript.MastersConnection.CreateCommand
                ' Trim removes the header's leading space, and ToUpper upper-cases the whole
                ' statement, aliases included, so the view and its columns are stored with
                ' capitalised names. SQLite matches identifiers without regard to case, so queries
                ' written in mixed case still resolve.
                lSqlCommand.CommandText = lStrQuery.ToString().Trim().ToUpper
                lSqlCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            Trace.WriteLine("Error while Creating the MyContracts View" & ex.Message)
        Finally
            ' The finally block runs whether execution succeeded, failed or was skipped; the
            ' Nothing check covers the skipped case, where no command was created.
            If lSqlCommand IsNot Nothing Then
                lSqlCommand.Dispose()
            End If
            lSqlCommand = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Creates the MyExpiryDates view: within each contract table, one row per distinct pair of
    ''' expiry date and display expiry date, tagged with that table's exchange and market. It visits
    ''' the same nine tables as CreateViewMyContracts, in a different order, and the flag works the
    ''' same way, prefixing UNION ALL to every SELECT after the first one written. Every branch uses
    ''' the same four aliases, so the column names do not depend on which table comes first.
    ''' </summary>
    Private Sub CreateViewMyExpiryDates()
        Dim lSqlCommand As SQLiteCommand
        Dim lStrQuery As StringBuilder = New StringBuilder
        lStrQuery.Append(" CREATE VIEW MyExpiryDates AS  ")
        Dim lBlnisFirstQuery As Boolean = False

        If (LocalDbUtility.DoesTableExist(General.TABLE_CONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append(" UNION ALL ")
            End If
            lBlnisFirstQuery = True

            ' DISTINCT applies to each SELECT on its own, and UNION ALL keeps every row it is
            ' given. For example, if three NSE derivative contracts share one expiry, this SELECT
            ' yields one row. If a ZALVITRO derivative contract has the same expiry, the view holds a
            ' second row for it, each row carrying its own Exchange and Market.
            lStrQuery.Append(" SELECT  DISTINCT ")
            ' DISTINCT covers all four selected columns, but Exchange and Market are constant
            ' within a branch, so only the two date columns decide which rows are merged. Example:
            ' two contracts in this table sharing an expiry but stored with different display
            ' strings give two rows.
            lStrQuery.Append(" NCNEXPIRYDATE AS ExpiryDate,")
            ' As in MYCONTRACTS, the display column is read without the NCN prefix.
            lStrQuery.Append(" DisplayExpiryDate AS DisplayExpiryDate,")
            lStrQuery.Append(General.EX_NSE_VALUE & " AS Exchange ,")
            lStrQuery.Append(General.SELRANEX_DERIVATIVE_VALUE & " AS Market  ")

            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_CONTRACTS)
        End If

        If (LocalDbUtility.DoesTableExist(General.TABLE_BSECONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append(" UNION ALL ")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" BCNEXPIRYDATE AS ExpiryDate,")
            lStrQuery.Append(" BCNDisplayExpiryDate AS DisplayExpiryDate, ")
            lStrQuery.Append(General.EX_ZALVITRO_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_DERIVATIVE_VALUE & " AS Market ")

            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_BSECONTRACTS)
        End If

        If (LocalDbUtility.DoesTableExist(General.TABLE_GBOTCONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append(" UNION ALL ")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" GBEXPIRYDATE AS ExpiryDate ,")
            lStrQuery.Append(" GBDisplayExpiryDate AS DisplayExpiryDate, ")
            lStrQuery.Append(General.EX_DGCX_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_COMMODITIES_VALUE & " AS Market ")

            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_GBOTCONTRACTS)
        End If

        If (LocalDbUtility.DoesTableExist(General.TABLE_MCXCONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append(" UNION ALL ")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" MCEXPIRYDATE AS ExpiryDate ,")
            lStrQuery.Append(" MCDisplayExpiryDate AS DisplayExpiryDate, ")
            lStrQuery.Append(General.EX_MCX_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_COMMODITIES_VALUE & " AS Market ")

            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_MCXCONTRACTS)
        End If

        If (LocalDbUtility.DoesTableExist(General.TABLE_NCDEXCONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append(" UNION ALL ")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" NCDEXPIRYDATE AS ExpiryDate, ")
            lStrQuery.Append(" NCDDisplayExpiryDate AS DisplayExpiryDate, ")
            lStrQuery.Append(General.EX_NCDEX_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_COMMODITIES_VALUE & " AS Market ")

            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_NCDEXCONTRACTS)
        End If
        If (LocalDbUtility.DoesTableExist(General.TABLE_NMCECONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append(" UNION ALL ")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" NMEXPIRYDATE AS ExpiryDate ,")
            lStrQuery.Append(" NMDisplayExpiryDate AS DisplayExpiryDate, ")
            lStrQuery.Append(General.EX_NMCE_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_COMMODITIES_VALUE & " AS Market ")

            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_NMCECONTRACTS)
        End If

        ' Currency rows from this table carry the NSE exchange constant, just like the derivative
        ' rows above, and differ only in their Market value.
        If (LocalDbUtility.DoesTableExist(General.TABLE_NSECURRENCY_CONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append(" UNION ALL ")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" NCCEXPIRYDATE AS ExpiryDate, ")
            lStrQuery.Append(" NCCDisplayExpiryDate AS DisplayExpiryDate, ")
            lStrQuery.Append(General.EX_NSE_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_CURRENCY_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_NSECURRENCY_CONTRACTS)
        End If

        ' The currency tables are visited last here, whereas CreateViewMyContracts places the
        ' ZALVITRO currency table second. The view has no ORDER BY, so this order fixes neither
        ' row order nor content.
        If (LocalDbUtility.DoesTableExist(General.TABLE_BSECURRENCY_CONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append(" UNION ALL ")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" BCCEXPIRYDATE AS ExpiryDate,")
            lStrQuery.Append(" BCCDisplayExpiryDate AS DisplayExpiryDate, ")
            lStrQuery.Append(General.EX_ZALVITRO_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_CURRENCY_VALUE & " AS Market ")

            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_BSECURRENCY_CONTRACTS)
        End If

        If (LocalDbUtility.DoesTableExist(General.TABLE_MCXCURRENCY_CONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append(" UNION ALL ")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" MCCEXPIRYDATE AS ExpiryDate,")
            lStrQuery.Append(" MCCDisplayExpiryDate AS DisplayExpiryDate, ")
            lStrQuery.Append(General.EX_MCX_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_CURRENCY_VALUE & " AS Market ")

            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_MCXCURRENCY_CONTRACTS)
        End If


        ' Same execution path as for MYCONTRACTS: the statement runs only on an open connection,
        ' and a statement with no SELECT, or a view that already exists, sends its error to the
        ' trace output.
        Try
            If (UtilityScript.MastersConnection.State = ConnectionState.Open) Then
                lSqlCommand = UtilityScript.MastersConnection.CreateCommand
                ' Upper-casing stores the view as MYEXPIRYDATES; SQLite resolves names without
                ' regard to case, so the mixed-case name in the header still refers to it.
                lSqlCommand.CommandText = lStrQuery.ToString().Trim().ToUpper
                lSqlCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            Trace.WriteLine("Error while Creating the MyExpiryDates View" & ex.Message)
        Finally
            If lSqlCommand IsNot Nothing Then
                lSqlCommand.Dispose()
            End If
            lSqlCommand = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Creates the MySymbols view: three columns per row, the distinct symbol values of each
    ''' contract table tagged with exchange and market. For each of the nine tables the column read
    ''' here is the same one CreateViewMyContracts maps to Symbol, so a symbol taken from this view
    ''' can be matched in MYCONTRACTS by Symbol, Exchange and Market.
    ''' </summary>
    Private Sub CreateViewMySymbols()
        Dim lSqlCommand As SQLiteCommand
        Dim lStrQuery As StringBuilder = New StringBuilder
        lStrQuery.Append(" CREATE VIEW MySymbols AS  ")
        Dim lBlnisFirstQuery As Boolean = False

        If (LocalDbUtility.DoesTableExist(General.TABLE_CONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append(" UNION ALL ")
            End If
            lBlnisFirstQuery = True

            ' Within one branch DISTINCT reduces to distinct symbols. Across branches the same
            ' symbol appears once per table holding it; for example, a code present in both the
            ' MCX commodity and MCX currency tables gives two rows that differ only in Market.
            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" NCNSymbol AS Symbol, ")
            lStrQuery.Append(General.EX_NSE_VALUE & " AS Exchange ,")
            lStrQuery.Append(General.SELRANEX_DERIVATIVE_VALUE & " AS Market  ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_CONTRACTS)
        End If
        If (LocalDbUtility.DoesTableExist(General.TABLE_BSECONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                ' The separators differ only in spacing, which SQL ignores. Every SELECT fragment
                ' begins with a space, so UNION ALL and SELECT never run together.
                lStrQuery.Append("  UNION ALL")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" BCNASSETCODE AS Symbol,")
            lStrQuery.Append(General.EX_ZALVITRO_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_DERIVATIVE_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_BSECONTRACTS)
        End If

        If (LocalDbUtility.DoesTableExist(General.TABLE_GBOTCONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append("  UNION ALL")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            ' For the commodity tables the contract code, not a separate symbol column, serves as
            ' the symbol.
            lStrQuery.Append(" GBCONTRACTCODE AS Symbol ,")
            lStrQuery.Append(General.EX_DGCX_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_COMMODITIES_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_GBOTCONTRACTS)

        End If

        If (LocalDbUtility.DoesTableExist(General.TABLE_MCXCONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append("  UNION ALL")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" MCCONTRACTCODE AS Symbol ,")
            lStrQuery.Append(General.EX_MCX_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_COMMODITIES_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_MCXCONTRACTS)

        End If

        If (LocalDbUtility.DoesTableExist(General.TABLE_NCDEXCONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append("  UNION ALL")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" NCDSYMBOL AS Symbol, ")
            lStrQuery.Append(General.EX_NCDEX_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_COMMODITIES_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_NCDEXCONTRACTS)

        End If

        If (LocalDbUtility.DoesTableExist(General.TABLE_NMCECONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append("  UNION ALL")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" NMASSETCODE AS Symbol , ")
            lStrQuery.Append(General.EX_NMCE_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_COMMODITIES_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_NMCECONTRACTS)

        End If

        ' NSE currency symbols share the NSE exchange constant with the derivative branch, so
        ' Market is the only column separating the two sets.
        If (LocalDbUtility.DoesTableExist(General.TABLE_NSECURRENCY_CONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append("  UNION ALL  ")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" NCCSYMBOL AS Symbol ,")
            lStrQuery.Append(General.EX_NSE_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_CURRENCY_VALUE & " AS Market ")

            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_NSECURRENCY_CONTRACTS)

        End If

        If (LocalDbUtility.DoesTableExist(General.TABLE_BSECURRENCY_CONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append("  UNION ALL ")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" BCCASSETCODE AS Symbol ,")
            lStrQuery.Append(General.EX_ZALVITRO_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_CURRENCY_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_BSECURRENCY_CONTRACTS)
        End If
        If (LocalDbUtility.DoesTableExist(General.TABLE_MCXCURRENCY_CONTRACTS, UtilityScript.MastersConnection)) Then
            If lBlnisFirstQuery = True Then
                lStrQuery.Append("  UNION ALL ")
            End If
            lBlnisFirstQuery = True

            lStrQuery.Append(" SELECT  DISTINCT ")
            lStrQuery.Append(" MCCCONTRACTCODE AS Symbol ,")
            lStrQuery.Append(General.EX_MCX_VALUE & " AS Exchange , ")
            lStrQuery.Append(General.SELRANEX_CURRENCY_VALUE & " AS Market ")
            lStrQuery.Append(" FROM ")
            lStrQuery.Append(General.TABLE_MCXCURRENCY_CONTRACTS)
        End If

        ' Runs under the same rules as the other two views: nothing happens on a closed
        ' connection, and a failure, including an empty table list or an existing MYSYMBOLS view,
        ' reaches only the trace output.
        Try
            If (UtilityScript.MastersConnection.State = ConnectionState.Open) Then
                lSqlCommand = UtilityScript.MastersConnection.CreateCommand
                ' The trimmed, upper-cased text becomes a single statement, so the view is created
                ' in full or not at all.
                lSqlCommand.CommandText = lStrQuery.ToString().Trim().ToUpper
                lSqlCommand.ExecuteNonQuery()
            End If
        Catch ex As Exception
            Trace.WriteLine("Error while Creating the MyContracts View" & ex.Message)
        Finally
            ' The command is disposed here whatever the outcome; the connection stays open for the
            ' caller.
            If lSqlCommand IsNot Nothing Then
                lSqlCommand.Dispose()
            End If
            lSqlCommand = Nothing
        End Try

    End Sub
End Class
