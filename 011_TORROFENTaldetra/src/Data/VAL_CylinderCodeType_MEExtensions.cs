/*
 * Adds string parsing for VAL_CylinderCodeType_ME and decides which cylinder code types count as
 * multi-locking. That decision reads a list of three members that is built lazily and then cached.
 */
namespace TORROFEN.Taldetra.Data
{
    using System;
    using System.Collections.Generic;
    using System.Linq;

    public static class VAL_CylinderCodeType_MEExtensions
    {
        public static VAL_CylinderCodeType_ME ToVAL_CylinderCodeType_ME(this string source)
        {
            // The name match is case-sensitive. Numeric strings also parse, even to values with no
            // defined member.
            return (VAL_CylinderCodeType_ME)Enum.Parse(typeof(VAL_CylinderCodeType_ME), source);
        }

        private static List<VAL_CylinderCodeType_ME> multilockingCylinderTypes;
        public static List<VAL_CylinderCodeType_ME> GetMultiLockedCylinderTypes()
        {
            // The list is built on the first call and reused afterwards. Callers get the cached
            // instance itself, so any change they make affects every later
            // IsMultiLockingCylinderType check.
            return multilockingCylinderTypes
                   ?? (multilockingCylinderTypes = new List<VAL_CylinderCodeType_ME>
                                                   {
                                                       VAL_CylinderCodeType_ME.Item3,
                                                       VAL_CylinderCodeType_ME.Item4,
                                                       VAL_CylinderCodeType_ME.Item5
                                                   }
                       );
        }

        public static bool IsMultiLockingCylinderType(this VAL_CylinderCodeType_ME source)
        {
            return GetMultiLockedCylinderTypes().Contains(source);
        }

        public static string LokalCylinderTypID(this VAL_CylinderCodeType_ME source)
        {
            // Returns the member name, so Item3 gives "Item3"; a value with no defined member
            // gives its number as text.
            return source.ToString();
        }
    }
}
