namespace SellaVia.Update.Contracts
{
    /// <summary>
    /// Name and version of a program, as searched for in the update info file.
    /// </summary>
    public interface IProgramData
    {
        string Name { get; set; }
        string MajorRelease { get; set; }
        string MinorRelease { get; set; }
        string Revision { get; set; }
        string Build { get; set; }
    }
}
