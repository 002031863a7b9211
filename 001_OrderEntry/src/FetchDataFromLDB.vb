''' <summary>
''' A fetch of a book's list message from the local database. The book forms (trades,
''' institutional clients) take the result through ReturnLDBData: the list message, the fetch that
''' sent it and the thread it ran on.
''' </summary>
Public Class FetchDataFromLDB

    Public Event ReturnLDBData(ByVal pstrListMessage As String, ByRef pobjClassInstance As FetchDataFromLDB, ByRef pobjThreadReference As System.Threading.Thread)

End Class
