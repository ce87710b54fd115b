/*
 * Converts between VAL_MKSType and its member name. Enum.Parse reads it and throws on unknown
 * names; ToString produces the local type id.
 */
namespace TORROFEN.Taldetra.Data
{
    using System;

    public static class VAL_MKSTypeExtensions
    {
        public static VAL_MKSType ToVAL_MKSType(this string source)
        {
            return (VAL_MKSType)Enum.Parse(typeof(VAL_MKSType), source);
        }

        public static string LokalMKSTypID(this VAL_MKSType source)
        {
            return source.ToString();
        }
    }
}
