Partial Public Class MainWindow

    ''' <summary>
    ''' Height given to each horizontal news column. NaN is Auto: the column fills the height of
    ''' the news area.
    ''' </summary>
    Private mdblNewsitemHeight As Double = Double.NaN

End Class
