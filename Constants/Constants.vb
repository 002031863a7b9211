' Members the code reads directly as Constants.X, and the small classes that do not fit the
' generated list of field and servlet names.
Namespace Constants

    Public Module DisplayDefaults
        ' Record indexes used with RecordHelper (LEVEL_5 is the first data row of a list reply).
        Public Const LEVEL_2 As Integer = 2
        Public Const LEVEL_5 As Integer = 5

        ' Default colours (ARGB values as text) of the market-by-price window.
        Public Const MBPBUYColor As String = "-16776961"
        Public Const MBPSELLColor As String = "-65536"
        Public Const MBPBUYBackGroundColor As String = "-1"
        Public Const MBPSELLBackGroundColor As String = "-1"
    End Module

    Public Class Constant
        Public Const COMMA As String = ","
    End Class

    Public Class MTMPercentage
        Public Const f_MTMADMIN As String = "MTMADMIN"
    End Class

End Namespace
