' A stand-in for the Jet OLE DB text driver: loads one delimited file of the folder as a typed table.
' Column names and types come from the file's section in Schema.ini when the folder has one
' (ColNameHeader, Format, ColN=Name Type), otherwise from the header line, with each column typed
' as Integer, Double or Text from the values it holds. An empty field reads as Null.
Imports System.Globalization
Imports System.IO
Imports System.Text

Friend NotInheritable Class TextTable
    Private Sub New()
    End Sub

    Public Shared Function Load(ByVal pstrFolder As String, ByVal pstrTableName As String, ByVal pblnHeader As Boolean) As DataTable
        Dim lstrFile As String = Path.Combine(pstrFolder, pstrTableName)
        If Not File.Exists(lstrFile) Then
            ' A missing file gives a FileNotFoundException in this stub, while the Jet text
            ' driver, reached through OLE DB, fails with an OleDbException.
            Throw New FileNotFoundException("The database engine could not find the object '" & pstrTableName & "'.", lstrFile)
        End If

        Dim lchrDelimiter As Char = ","c
        Dim lobjSchemaColumns As List(Of KeyValuePair(Of String, Type)) = Nothing
        ReadSchema(pstrFolder, pstrTableName, pblnHeader, lchrDelimiter, lobjSchemaColumns)

        Dim lstrText As String
        Using lobjStream As New FileStream(lstrFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Using lobjReader As New StreamReader(lobjStream, Encoding.Default, True)
                lstrText = lobjReader.ReadToEnd()
            End Using
        End Using
        Dim lobjRecords As List(Of List(Of String)) = SplitRecords(lstrText, lchrDelimiter)

        Dim lobjHeader As List(Of String) = Nothing
        If pblnHeader AndAlso lobjRecords.Count > 0 Then
            lobjHeader = lobjRecords(0)
            lobjRecords.RemoveAt(0)
        End If

        Dim lintColumns As Integer = 0
        If lobjSchemaColumns IsNot Nothing AndAlso lobjSchemaColumns.Count > 0 Then
            lintColumns = lobjSchemaColumns.Count
        ElseIf lobjHeader IsNot Nothing Then
            lintColumns = lobjHeader.Count
        ElseIf lobjRecords.Count > 0 Then
            lintColumns = lobjRecords(0).Count
        End If

        Dim lobjTable As New DataTable(pstrTableName)
        lobjTable.Locale = CultureInfo.InvariantCulture
        For lintColumn As Integer = 0 To lintColumns - 1
            Dim lstrName As String = Nothing
            Dim lobjType As Type = Nothing
            If lobjSchemaColumns IsNot Nothing AndAlso lintColumn < lobjSchemaColumns.Count Then
                lstrName = lobjSchemaColumns(lintColumn).Key
                lobjType = lobjSchemaColumns(lintColumn).Value
            ElseIf lobjHeader IsNot Nothing AndAlso lintColumn < lobjHeader.Count Then
                lstrName = lobjHeader(lintColumn).Trim()
            End If
            If String.IsNullOrEmpty(lstrName) Then lstrName = "F" & (lintColumn + 1)
            Dim lstrUnique As String = lstrName
            Dim lintSuffix As Integer = 1
            While lobjTable.Columns.Contains(lstrUnique)
                lstrUnique = lstrName & lintSuffix
                lintSuffix += 1
            End While
            If lobjType Is Nothing Then lobjType = GuessType(lobjRecords, lintColumn)
            lobjTable.Columns.Add(lstrUnique, lobjType)
        Next

        For Each lobjRecord As List(Of String) In lobjRecords
            Dim lobjRow As DataRow = lobjTable.NewRow()
            For lintColumn As Integer = 0 To lintColumns - 1
                Dim lstrValue As String = If(lintColumn < lobjRecord.Count, lobjRecord(lintColumn), "")
                lobjRow(lintColumn) = Convert(lstrValue, lobjTable.Columns(lintColumn).DataType)
            Next
            lobjTable.Rows.Add(lobjRow)
        Next
        Return lobjTable
    End Function

    ' Reads the [file] section of Schema.ini in the same folder, when there is one.
    Private Shared Sub ReadSchema(ByVal pstrFolder As String, ByVal pstrTableName As String, ByRef pblnHeader As Boolean, ByRef pchrDelimiter As Char, ByRef pobjColumns As List(Of KeyValuePair(Of String, Type)))
        Dim lstrSchema As String = Path.Combine(pstrFolder, "Schema.ini")
        If Not File.Exists(lstrSchema) Then Return
        Dim lblnInSection As Boolean = False
        Dim lobjColumns As New SortedDictionary(Of Integer, KeyValuePair(Of String, Type))
        For Each lstrRaw As String In File.ReadAllLines(lstrSchema)
            Dim lstrLine As String = lstrRaw.Trim()
            If lstrLine.StartsWith("[") AndAlso lstrLine.EndsWith("]") Then
                lblnInSection = String.Equals(lstrLine.Substring(1, lstrLine.Length - 2).Trim(), pstrTableName, StringComparison.OrdinalIgnoreCase)
                Continue For
            End If
            Dim lintEq As Integer = lstrLine.IndexOf("="c)
            If Not lblnInSection OrElse lintEq <= 0 Then Continue For
            Dim lstrKey As String = lstrLine.Substring(0, lintEq).Trim()
            Dim lstrValue As String = lstrLine.Substring(lintEq + 1).Trim()
            ' This stub reads only ColNameHeader, Format and the ColN entries of the section.
            ' Other Schema.ini keys such as MaxScanRows, CharacterSet, DateTimeFormat and
            ' DecimalSymbol are ignored here, though the Jet text driver applies them.
            If lstrKey.Equals("ColNameHeader", StringComparison.OrdinalIgnoreCase) Then
                pblnHeader = lstrValue.Equals("True", StringComparison.OrdinalIgnoreCase)
            ElseIf lstrKey.Equals("Format", StringComparison.OrdinalIgnoreCase) Then
                If lstrValue.Equals("TabDelimited", StringComparison.OrdinalIgnoreCase) Then
                    pchrDelimiter = ControlChars.Tab
                ElseIf lstrValue.StartsWith("Delimited(", StringComparison.OrdinalIgnoreCase) AndAlso lstrValue.Length > 11 Then
                    pchrDelimiter = lstrValue.Chars(10)
                Else
                    ' Any other Format value, FixedLength included, falls back to comma-delimited
                    ' fields in this stub. The Jet text driver reads a FixedLength file by the
                    ' column widths that Schema.ini gives.
                    pchrDelimiter = ","c
                End If
            ElseIf lstrKey.StartsWith("Col", StringComparison.OrdinalIgnoreCase) AndAlso IsNumber(lstrKey.Substring(3)) Then
                Dim lstrName As String
                Dim lstrRest As String
                If lstrValue.StartsWith("""") AndAlso lstrValue.IndexOf(""""c, 1) > 0 Then
                    lstrName = lstrValue.Substring(1, lstrValue.IndexOf(""""c, 1) - 1)
                    lstrRest = lstrValue.Substring(lstrValue.IndexOf(""""c, 1) + 1).Trim()
                Else
                    Dim lintSpace As Integer = lstrValue.IndexOf(" "c)
                    lstrName = If(lintSpace < 0, lstrValue, lstrValue.Substring(0, lintSpace))
                    lstrRest = If(lintSpace < 0, "", lstrValue.Substring(lintSpace + 1).Trim())
                End If
                Dim lstrType As String = If(lstrRest.Length = 0, "Text", lstrRest.Split(" "c)(0))
                lobjColumns(Integer.Parse(lstrKey.Substring(3))) = New KeyValuePair(Of String, Type)(lstrName, SchemaType(lstrType))
            End If
        Next
        If lobjColumns.Count > 0 Then pobjColumns = New List(Of KeyValuePair(Of String, Type))(lobjColumns.Values)
    End Sub

    Private Shared Function IsNumber(ByVal pstrValue As String) As Boolean
        Dim lintValue As Integer
        Return Integer.TryParse(pstrValue, lintValue)
    End Function

    Private Shared Function SchemaType(ByVal pstrType As String) As Type
        Select Case pstrType.ToUpperInvariant()
            Case "LONG" : Return GetType(Integer)
            Case "INTEGER", "SHORT" : Return GetType(Short)
            Case "BYTE" : Return GetType(Byte)
            Case "DOUBLE", "FLOAT" : Return GetType(Double)
            Case "SINGLE" : Return GetType(Single)
            Case "CURRENCY" : Return GetType(Decimal)
            Case "DATE", "DATETIME" : Return GetType(Date)
            Case "BIT", "BOOLEAN" : Return GetType(Boolean)
            Case Else : Return GetType(String)
        End Select
    End Function

    ' Integer when every filled value is a whole number that fits, Double when every one is a
    ' number, otherwise Text.
    Private Shared Function GuessType(ByVal pobjRecords As List(Of List(Of String)), ByVal pintColumn As Integer) As Type
        ' This stub scans every record and can only choose Integer, Double or Text. The Jet text
        ' driver guesses from the first MaxScanRows rows, 25 by default, and can also choose other
        ' types such as dates.
        Dim lblnInteger As Boolean = True
        Dim lblnDouble As Boolean = True
        Dim lblnAny As Boolean = False
        For Each lobjRecord As List(Of String) In pobjRecords
            If pintColumn >= lobjRecord.Count Then Continue For
            Dim lstrValue As String = lobjRecord(pintColumn).Trim()
            If lstrValue.Length = 0 Then Continue For
            lblnAny = True
            Dim lintValue As Integer
            Dim ldblValue As Double
            If Not Integer.TryParse(lstrValue, NumberStyles.AllowLeadingSign, CultureInfo.InvariantCulture, lintValue) Then lblnInteger = False
            If Not Double.TryParse(lstrValue, NumberStyles.Float, CultureInfo.InvariantCulture, ldblValue) Then lblnDouble = False
            If Not lblnDouble Then Exit For
        Next
        If Not lblnAny Then Return GetType(String)
        If lblnInteger Then Return GetType(Integer)
        If lblnDouble Then Return GetType(Double)
        Return GetType(String)
    End Function

    ' A value that is empty or does not fit the column's type reads as Null.
    Private Shared Function Convert(ByVal pstrValue As String, ByVal pobjType As Type) As Object
        If pobjType Is GetType(String) Then
            If pstrValue.Length = 0 Then Return DBNull.Value
            Return pstrValue
        End If
        ' Numbers and dates are always parsed with the invariant culture here. Unless Schema.ini
        ' sets DateTimeFormat or DecimalSymbol, the Jet text driver follows the machine's regional
        ' settings instead.
        Dim lstrValue As String = pstrValue.Trim()
        If lstrValue.Length = 0 Then Return DBNull.Value
        Try
            If pobjType Is GetType(Boolean) Then
                Select Case lstrValue.ToUpperInvariant()
                    Case "TRUE", "YES", "ON", "-1", "1" : Return True
                    Case "FALSE", "NO", "OFF", "0" : Return False
                End Select
                Return DBNull.Value
            End If
            If pobjType Is GetType(Date) Then
                Return Date.Parse(lstrValue, CultureInfo.InvariantCulture)
            End If
            Return System.Convert.ChangeType(Double.Parse(lstrValue, NumberStyles.Float, CultureInfo.InvariantCulture), pobjType, CultureInfo.InvariantCulture)
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is OverflowException OrElse TypeOf ex Is InvalidCastException
            Return DBNull.Value
        End Try
    End Function

    ' Splits the text into records and fields. A field in double quotes may hold the delimiter,
    ' line breaks and doubled quotes. Blank lines are skipped.
    Private Shared Function SplitRecords(ByVal pstrText As String, ByVal pchrDelimiter As Char) As List(Of List(Of String))
        Dim lobjRecords As New List(Of List(Of String))
        Dim lobjFields As New List(Of String)
        Dim lobjField As New StringBuilder
        Dim lblnQuoted As Boolean = False
        Dim lblnFieldStarted As Boolean = False
        Dim lintIndex As Integer = 0
        While lintIndex < pstrText.Length
            Dim lchr As Char = pstrText.Chars(lintIndex)
            If lblnQuoted Then
                If lchr = """"c Then
                    If lintIndex + 1 < pstrText.Length AndAlso pstrText.Chars(lintIndex + 1) = """"c Then
                        lobjField.Append(""""c)
                        lintIndex += 1
                    Else
                        lblnQuoted = False
                    End If
                Else
                    lobjField.Append(lchr)
                End If
            ElseIf lchr = """"c AndAlso lobjField.ToString().Trim().Length = 0 Then
                lobjField.Length = 0
                lblnQuoted = True
                lblnFieldStarted = True
            ElseIf lchr = pchrDelimiter Then
                lobjFields.Add(lobjField.ToString())
                lobjField.Length = 0
                lblnFieldStarted = True
            ElseIf lchr = ControlChars.Cr OrElse lchr = ControlChars.Lf Then
                If lchr = ControlChars.Cr AndAlso lintIndex + 1 < pstrText.Length AndAlso pstrText.Chars(lintIndex + 1) = ControlChars.Lf Then lintIndex += 1
                EndRecord(lobjRecords, lobjFields, lobjField, lblnFieldStarted)
            Else
                lobjField.Append(lchr)
                lblnFieldStarted = True
            End If
            lintIndex += 1
        End While
        EndRecord(lobjRecords, lobjFields, lobjField, lblnFieldStarted)
        Return lobjRecords
    End Function

    Private Shared Sub EndRecord(ByVal pobjRecords As List(Of List(Of String)), ByRef pobjFields As List(Of String), ByVal pobjField As StringBuilder, ByRef pblnFieldStarted As Boolean)
        If pblnFieldStarted OrElse pobjFields.Count > 0 Then
            pobjFields.Add(pobjField.ToString())
            pobjRecords.Add(pobjFields)
        End If
        pobjFields = New List(Of String)
        pobjField.Length = 0
        pblnFieldStarted = False
    End Sub
End Class
