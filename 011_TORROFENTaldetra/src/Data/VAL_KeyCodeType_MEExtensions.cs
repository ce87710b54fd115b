/*
 * Parses and names VAL_KeyCodeType_ME values and sorts them into group and multi-locking sets.
 * Each set is built on first use, kept in a static field and then returned as the same List
 * instance. Because of that, a caller that changes a returned list changes later answers of
 * IsGroupKeyType and IsMultiLockingKeyType.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace TORROFEN.Taldetra.Data
{
    public static class VAL_KeyCodeType_MEExtensions
    {
        /// <summary>
        /// filled by GetAllKeyCodingTypes on first call; the multi-locking set is derived from it.
        /// </summary>
        private static List<VAL_KeyCodeType_ME> allKeyCodingTypes;
        private static List<VAL_KeyCodeType_ME> multilockingKeyTypes;
        private static List<VAL_KeyCodeType_ME> groupKeyTypes;

        public static VAL_KeyCodeType_ME ToVAL_KeyCodeType_ME(this string source)
        {
            // Enum.Parse is case-sensitive here and throws ArgumentException for a name that is
            // not a member.
            return (VAL_KeyCodeType_ME) Enum.Parse(typeof (VAL_KeyCodeType_ME), source);
        }

        public static List<VAL_KeyCodeType_ME> GetMultilockingKeyTypes()
        {
            if (multilockingKeyTypes == null)
            {
                // these four members are left out; every other member counts as multi-locking.
                var exclude = new List<VAL_KeyCodeType_ME>
                {
                    VAL_KeyCodeType_ME.NotDefined,
                    VAL_KeyCodeType_ME.Zylindertasterung,
                    VAL_KeyCodeType_ME.SystempassschluesselM_Gruppenspezifisch,
                    VAL_KeyCodeType_ME.PasseSchluessel
                };

                // built once; later calls return this cached list without filtering again.
                multilockingKeyTypes = GetAllKeyCodingTypes().Where(kct => !exclude.Contains(kct)).ToList();
            }

            return multilockingKeyTypes;
        }

        private static IEnumerable<VAL_KeyCodeType_ME> GetAllKeyCodingTypes()
        {
            // GetNames returns members in the order of their underlying values, so the cached list
            // and everything filtered from it keep that order.
            allKeyCodingTypes = allKeyCodingTypes ??
                                Enum.GetNames(typeof (VAL_KeyCodeType_ME))
                                    .Select(kct => (VAL_KeyCodeType_ME) Enum.Parse(typeof (VAL_KeyCodeType_ME), kct))
                                    .ToList();

            return allKeyCodingTypes;
        }

        public static bool IsGroupKeyType(this VAL_KeyCodeType_ME source)
        {
            return GetGroupKeyTypes().Contains(source);
        }

        public static bool IsMultiLockingKeyType(this VAL_KeyCodeType_ME source)
        {
            return GetMultilockingKeyTypes().Contains(source);
        }

        public static List<VAL_KeyCodeType_ME> GetGroupKeyTypes()
        {
            // the group set is a fixed list of five members and is not derived from the full
            // member list.
            return groupKeyTypes ?? (groupKeyTypes =
                new List<VAL_KeyCodeType_ME>
                {
                    VAL_KeyCodeType_ME.Zylindergruppe,
                    VAL_KeyCodeType_ME.Gruppenschluessel,
                    VAL_KeyCodeType_ME.SystemschluesselG,
                    VAL_KeyCodeType_ME.ObjektSchluesselG,
                    VAL_KeyCodeType_ME.SondergruppenSchluessel
                });
        }

        public static string LokalKeytypID(this VAL_KeyCodeType_ME source)
        {
            // returns the member name, which ToVAL_KeyCodeType_ME parses back into the same value.
            return source.ToString();
        }
    }
}
