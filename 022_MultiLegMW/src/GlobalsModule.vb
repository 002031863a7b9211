''' <summary>Settings shared by the option formulas.</summary>
Public Module GlobalsModule
    ''' <summary>The normal distribution series stops at the first term smaller than this.</summary>
    Public Const ITERATION_LIMIT As Double = 0.0000000001
End Module
