/*
 * Maps each GLOB_Company value to a fixed Guid and display name held in one private dictionary,
 * and resolves in both directions. Reverse lookups by Guid or name scan every entry. Forward
 * lookups check for the key first and give empty results for enum values that are not in the
 * table.
 */
namespace TORROFEN.Taldetra.Data
{
    using System;
    using System.Linq;
    using System.Collections.Generic;

    public static class GLOB_CompanyData
    {
        /// <summary>
        /// Each id and name must be unique, because the lookups return the first match. The BRARORA
        /// entry's name is "AA NL", so FromName needs that exact string.
        /// </summary>
        private static readonly Dictionary<GLOB_Company, Data> data = new Dictionary<GLOB_Company, Data>()
            {
                { GLOB_Company.MIVIRO, new Data(){ Id = new Guid("32cd34ed-6288-46ec-ae00-298e8b38ece2"), Name = "MIVIRO" } },
                { GLOB_Company.PRIDARIX, new Data(){ Id = new Guid("86d8307c-8056-40a0-a130-2dfe3c2f07b0"), Name = "PRIDARIX" } },
                { GLOB_Company.FAB, new Data(){ Id = new Guid("75399d39-197f-4463-9ad2-30c14e252949"), Name = "FAB" } },
                { GLOB_Company.Aldebex, new Data(){ Id = new Guid("7cf878e7-231f-43e8-8c77-4e7c424d093a"), Name = "Aldebex" } },
                { GLOB_Company.BRARORA, new Data(){ Id = new Guid("4fa3f3f6-4e6a-468c-9f42-6191ebf9675e"), Name = "AA NL" } },
                { GLOB_Company.BRIMEREX, new Data(){ Id = new Guid("4e7659d2-a94e-4ecf-b523-9f1ce6fe5174"), Name = "BRIMEREX" } },
                { GLOB_Company.Ixtalin, new Data(){ Id = new Guid("493143ae-c865-4f76-a4a4-de80816a570d"), Name = "Ixtalin" } }
            };

        public static GLOB_Company FromGuid(Guid? companyId)
        {
            // A null companyId is turned into a Guid before comparing. When nothing matches,
            // FirstOrDefault yields a default KeyValuePair, so the result is default(GLOB_Company)
            // rather than an exception.
            var result = data.FirstOrDefault(d => d.Value.Id == companyId.GetValueOrDefault());

            return result.Key;
        }

        public static GLOB_Company FromName(string companyName)
        {
            // The string comparison is ordinal and case-sensitive. A null or unmatched name falls
            // back to default(GLOB_Company), as in FromGuid.
            var result = data.FirstOrDefault(d => d.Value.Name == companyName);

            return result.Key;
        }

        public static Guid GetId(this GLOB_Company company)
        {
            // A company missing from the table comes back as the default Guid here; use
            // GetNullableId to tell that case apart.
            return company.GetNullableId().GetValueOrDefault();
        }

        public static Guid? GetNullableId(this GLOB_Company company)
        {
            // The ContainsKey guard avoids the KeyNotFoundException the indexer would throw for
            // enum values with no table row, for example an integer cast to GLOB_Company.
            if (!data.ContainsKey(company))
            {
                return null;
            }

            return data[company].Id;
        }

        public static string GetName(this GLOB_Company company)
        {
            if (!data.ContainsKey(company))
            {
                // An unknown company gets an empty string rather than null, so callers can use the
                // result without a null check.
                return string.Empty;
            }

            return data[company].Name;
        }

        /// <summary>
        /// Mutable holder for one row of the table; only this class creates it.
        /// </summary>
        private class Data
        {
            public Guid Id;
            public string Name;
        }
    }
}
