/*
 * Maps enum members to shorts by their numeric value and back again, with no special handling of
 * 0.
 */
using System;
using System.Linq;

namespace TORROFEN.Taldetra.Converter
{
    public class EnumToShortConverter<TEnum> : BaseEntityPropertyConverter<TEnum, short>
    {
        public override short ToMks(TEnum source)
        {
            return (short)Enum.Parse(typeof (TEnum), source.ToString());
        }

        public override short ToMks(TEnum source, short fallback)
        {
            // the fallback is ignored, since every member converts to a value.
            return ToMks(source);
        }

        public override TEnum ToInterface(short value)
        {
            // an unmatched short, e.g. 99 with no member of that value, makes FirstOrDefault
            // return null and the method returns default(TEnum).
            var enumValue = Enum.GetNames(typeof(TEnum))
                .Select(en => Enum.Parse(typeof(TEnum), en))
                .FirstOrDefault(e => (short)e == value)
                         ??
                         default(TEnum);

            return (TEnum)enumValue;
        }
    }
}
