using System.Globalization;

/// <summary>
/// Stand-in for the string table of the program's obfuscator, which hides its texts. It decodes
/// nothing: it hands back a token made from the id (the number as text), the same token wherever
/// the id is the same, so a caller and a case label that both go through it still agree.
/// </summary>
internal static class StringLookup
{
    public static string afn(int id)
    {
        return id.ToString(CultureInfo.InvariantCulture);
    }
}
