/*
 * Maps enum members to nullable shorts through their numeric value, where a member whose value is
 * 0 becomes the fallback (null by default); the reverse search treats null as 0.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace TORROFEN.Taldetra.Converter
{
    public class EnumToNullableShortConverter<TEnum> : BaseEntityPropertyConverter<TEnum, short?> where TEnum : struct
    {

        public override short? ToMks(TEnum source)
        {
            return ToMks(source, null);
        }

        public override short? ToMks(TEnum source, short? fallBack)
        {
            // parses the member name back into the enum and casts it; e.g. a member with value 0
            // returns fallBack, one with value 3 returns 3.
            var val = (short)Enum.Parse(typeof(TEnum), source.ToString());
            if (val == 0)
            {
                return fallBack;
            }

            return val;
        }

        public override TEnum ToInterface(short? value)
        {
            // scans every member for the first whose value equals value, or 0 when value is null;
            // with no match FirstOrDefault yields null and default(TEnum) is returned.
            var enumValue = Enum.GetNames(typeof(TEnum))
                .Select(en => Enum.Parse(typeof(TEnum), en))
                .FirstOrDefault(e => (short)e == value.GetValueOrDefault())
                ??
                default(TEnum);

            return (TEnum)enumValue;
        }

    }
}
