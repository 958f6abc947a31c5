namespace lanvaRex
{
    /// <summary>The tags taken by a copy, to be pasted onto other files (Tagger's CopyTag).</summary>
    internal class copyT
    {
    }
}
