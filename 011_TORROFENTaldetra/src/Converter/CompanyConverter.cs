/*
 * Converts between a GLOB_Company and a Guid by handing both directions to GLOB_CompanyData; the
 * fallback overload ignores its fallback and returns the same value as ToMks(source).
 */
using System;
using TORROFEN.Taldetra.Data;

namespace TORROFEN.Taldetra.Converter
{
    public class CompanyConverter : BaseEntityPropertyConverter<GLOB_Company, Guid>
    {
        public override Guid ToMks(GLOB_Company source)
        {
            return GLOB_CompanyData.GetId(source);
        }

        public override Guid ToMks(GLOB_Company source, Guid fallback)
        {
            return ToMks(source);
        }

        public override GLOB_Company ToInterface(Guid value)
        {
            return GLOB_CompanyData.FromGuid(value);
        }
    }
}
