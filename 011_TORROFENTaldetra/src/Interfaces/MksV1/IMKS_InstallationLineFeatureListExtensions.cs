/*
 * Joins features of type PRIDARIX_ItemProperty as "Feature=Value" pairs separated by commas,
 * ignoring every other type; e.g. two such features give "A=1,B=2", and none gives an empty
 * string.
 */
using System.Collections.Generic;
using System.Linq;
using TORROFEN.Taldetra.Data;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public static class IMKS_InstallationLineFeatureListExtensions
    {
        public static string GetItemFeatures(this IEnumerable<IMKS_InstallationLineFeatureList> source)
        {
            return string.Join(",",
                source.Where(fl => fl.Type == VAL_FeatureType.PRIDARIX_ItemProperty)
                    .Select(fl => fl.Feature + "=" + fl.Value)
                    .AsEnumerable());
        }
    }
}
