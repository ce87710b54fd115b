/*
 * Converts between a GLOB_Company and a nullable Guid through GLOB_CompanyData, so no company maps
 * to null and null back again.
 */
using System;
using TORROFEN.Taldetra.Data;

namespace TORROFEN.Taldetra.Converter
{
    public class NullableCompanyConverter : BaseEntityPropertyConverter<GLOB_Company, Guid?>
    {
        public override Guid? ToMks(GLOB_Company source)
        {
            return GLOB_CompanyData.GetNullableId(source);
        }

        public override Guid? ToMks(GLOB_Company source, Guid? fallback)
        {
            var retVal = ToMks(source);
            // a null id returns the fallback; any other id is returned as it is.
            return retVal == null ? fallback : retVal.GetValueOrDefault();
        }

        public override GLOB_Company ToInterface(Guid? value)
        {
            return GLOB_CompanyData.FromGuid(value);
        }
    }
}
