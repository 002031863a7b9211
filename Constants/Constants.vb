' Members the code reads directly as Constants.X, and small classes beside the generated lists.
Namespace Constants

    Public Module DisplayDefaults
        ' Record indexes used with RecordHelper in the bank-transaction book.
        Public Const LEVEL_2 As Integer = 2
        Public Const LEVEL_5 As Integer = 5

        ' Default colours of the market-by-price window (ARGB values as text), as in General.
        Public Const MBPBUYColor As String = General.MBPBUYColor
        Public Const MBPSELLColor As String = General.MBPSELLColor
        Public Const MBPBUYBackGroundColor As String = General.MBPBUYBackGroundColor
        Public Const MBPSELLBackGroundColor As String = General.MBPSELLBackGroundColor
    End Module

    Public Class Constant
        Public Const COMMA As String = ","
    End Class

    Public Class MTMPercentage
        Public Const f_MTMADMIN As String = "USMTMAdmin"
    End Class

End Namespace
