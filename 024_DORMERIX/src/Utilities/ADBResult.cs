namespace DORMERIX.Utilities
{
    /// <summary>The outcome of a delete check (AllowDBDelete): Allow, or a refusal with Serror.</summary>
    public interface ADBResult
    {
        bool Allow { get; }
        string Serror { get; }
    }
}
