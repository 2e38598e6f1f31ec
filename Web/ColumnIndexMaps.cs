/*
 * Holds six static string-to-integer lookup tables, shared by all code in the application because
 * they are static fields.
 */
using System.Collections.Generic;

internal class ColumnIndexMaps
{
    /// <summary>
    /// These stay null until assigned, so any lookup before that throws.
    /// </summary>
    internal static Dictionary<string, int> FirstColumnIndexes;
    internal static Dictionary<string, int> SecondColumnIndexes;
    internal static Dictionary<string, int> ThirdColumnIndexes;
    internal static Dictionary<string, int> FourthColumnIndexes;
    internal static Dictionary<string, int> FifthColumnIndexes;
    internal static Dictionary<string, int> SixthColumnIndexes;
}
