''' <summary>
''' NewsPlus.exe: opens MainWindow.
''' </summary>
Class Application

End Class
