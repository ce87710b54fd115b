/*
 * Classifies a mechanical coding key as group or multi-locking from its Type, answering false for
 * a null key, and builds its display number.
 */
using TORROFEN.Taldetra.Data;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public static class IMKS_CodingKey_MEExtensions
    {
        public static bool IsGroupKey(this IMKS_CodingKey_ME source)
        {
            if (source == null)
                return false;

            return source.Type.IsGroupKeyType();
        }

        public static bool IsMultiLockingKey(this IMKS_CodingKey_ME source)
        {
            if (source == null)
                return false;

            return source.Type.IsMultiLockingKeyType();
        }

        public static string GetFullNumber(this IMKS_CodingKey_ME source)
        {
            // a group key with KeyCodeNumber 12 gives "A12"; a non-group key without a number
            // gives "0".
            return (source.IsGroupKey() ? "A" : "") + source.KeyCodeNumber.GetValueOrDefault();
        }
    }
}
