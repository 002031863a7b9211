Namespace OrderEntry

    ''' <summary>
    ''' Settlement cycle of a debt-market order, as the order entry panel sends it in
    ''' DeptOrderEntry.SettlementType: T+0, T+1 or T+2. T+1 and T+2 share their values with
    ''' Constants.General.SettlementType, against which the panel reads an order back.
    ''' </summary>
    Public Enum Settlement
        Settlement_T_0 = 0
        Settlement_T_1 = 1
        Settlement_T_2 = 2
    End Enum

End Namespace
