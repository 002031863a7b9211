Partial Module modMDI

    ''' <summary>
    ''' The mode of a quote entry strategy window. The numbers are those frmQuoteStrategies hands
    ''' the window: 1 add, 2 modify and 3 view, which shows a started strategy read-only. A window
    ''' moves to Start when its strategy starts and to Pause when it is paused. Add is also the
    ''' mode of the order entries the window builds (CashOrderEntry.MODES.Add).
    ''' </summary>
    Public Enum enumBOLTOrderEntryMode As Short
        Add = 1
        Modify = 2
        Start = 3
        Pause = 4
    End Enum

End Module
