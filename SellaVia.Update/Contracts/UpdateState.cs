namespace SellaVia.Update.Contracts
{
    /// <summary>
    /// State of an update search. The update search and the dialogs name the same states
    /// differently, so each pair shares one value.
    /// </summary>
    public enum UpdateState
    {
        Searching,
        Available,
        FoundUpdate = Available,
        NoUpdateFound,
        FoundNoUpdate = NoUpdateFound,
        Aborted,
        CancelUpdateSearch = Aborted,
        Error
    }
}
