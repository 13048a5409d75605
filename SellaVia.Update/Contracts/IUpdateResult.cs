namespace SellaVia.Update.Contracts
{
    /// <summary>
    /// Outcome of an update search.
    /// </summary>
    public interface IUpdateResult
    {
        string UpdateLink { get; set; }
        UpdateState Status { get; set; }
        string Version { get; set; }
    }
}
