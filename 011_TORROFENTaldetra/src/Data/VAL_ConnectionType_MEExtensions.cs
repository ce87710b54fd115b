/*
 * Parses text into VAL_ConnectionType_ME by member name; Enum.Parse throws on null or unknown
 * text.
 */
namespace TORROFEN.Taldetra.Data
{
    using System;

    public static class VAL_ConnectionType_MEExtensions
    {
        public static VAL_ConnectionType_ME ToVAL_ConnectionType_ME(this string source)
        {
            return (VAL_ConnectionType_ME)Enum.Parse(typeof(VAL_ConnectionType_ME), source);
        }
    }
}
