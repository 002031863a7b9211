namespace Infrastructure.Interfaces
{
    // The events the order slicing screen (frmOrderSlicing) declares: the client's other order
    // screens declare their own ForceFullOrderSent with the same arguments. Nothing raises the
    // sliced-order events yet; they carry the same message and buy/sell indicator.

    /// <summary>A whole order was sent: the server's message and the buy/sell indicator.</summary>
    public delegate void ForceFullOrderSentEventHandler(string pstrMessage, string pstrBuySellIndicator);

    /// <summary>Sliced orders to show in the slicing list.</summary>
    public delegate void SlicedOrders_ForListViewEventHandler(string pstrMessage, string pstrBuySellIndicator);

    /// <summary>Slicing without a set number of rounds (the "Unlimited" slice type).</summary>
    public delegate void SlicedOrders_UndetermenisticEventHandler(string pstrMessage, string pstrBuySellIndicator);

    /// <summary>One slice was sent: the server's message and the buy/sell indicator.</summary>
    public delegate void SlicedOrder_SentEventHandler(string pstrMessage, string pstrBuySellIndicator);
}
