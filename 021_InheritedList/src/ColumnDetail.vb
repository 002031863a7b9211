''' <summary>
''' One column of a server list reply, read from header records 1 to 4: name, type, length and
''' position. The type text holds, in order, the visibility marker (H hidden, S shown), the
''' alignment marker (R or L), the data type letter (A text, N number, D date or time) and the
''' exchange digit, as Screen builds it.
''' </summary>
Public Class ColumnDetail
    Public Name As String
    Public Length As Int16
    Public Position As Int16
    Public Visible As String = ""
    Public Alignment As String = ""
    Public DataType As String = ""

    Public Sub SetType(ByVal pstrType As String)
        pstrType = If(pstrType, "").Trim
        Visible = If(pstrType.Length > 0, pstrType.Substring(0, 1), "")
        Alignment = If(pstrType.Length > 1, pstrType.Substring(1, 1), "")
        DataType = If(pstrType.Length > 2, pstrType.Substring(2, 1), "")
    End Sub
End Class
