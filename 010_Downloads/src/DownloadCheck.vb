''' <summary>
''' Which download types the Delta Download dialog offers. Each flag shows or hides its option
''' when the dialog loads; all three are offered unless the program turns one off.
''' </summary>
Public Class DownloadCheck
    Public Shared ShowFtpDownload As Boolean = True
    Public Shared ShowHttpDownload As Boolean = True
    Public Shared ShowPartialDownload As Boolean = True
End Class
