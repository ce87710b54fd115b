/*
 * Collects the mechanical key and cylinder codings of an installation header. Explicit codings on
 * the header win; only when that list is empty are codings gathered from the installation lines.
 * Keys are also reached through the functions of each line's cylinder coding.
 */
using System.Collections.Generic;
using System.Linq;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public static class IMKS_InstallationHeaderExtensions
    {
        public static List<IMKS_CodingKey_ME> GetAllMechanicalKeyCodings(this IMKS_InstallationHeader source)
        {
            // when the header lists keys itself, they are returned unchanged and the lines are not
            // consulted.
            var retVal = source.KeyMECodings.ToList();
            if (retVal.Count == 0)
            {
                // keys attached directly to lines come first, each kept once.
                retVal = source
                    .InstallationLines
                    .Where(l => l.CodingKey_ME != null)
                    .Select(l => l.CodingKey_ME)
                    .Distinct()
                    .ToList();

                var linesWithCylinders = source
                    .InstallationLines
                    .Where(l => l.CodingCylinder_ME != null);

                var seedList = new List<IMKS_FunctionList_ME>();

                // Aggregate runs eagerly, flattening the functions of every cylinder into
                // seedList, and drops functions whose key is already among the line keys.
                IEnumerable<IMKS_CodingKey_ME> tempKeys =
                    linesWithCylinders
                        .Aggregate(
                            seedList,
                            (current, listItem) =>
                            {
                                current.AddRange(from f in
                                                     listItem.CodingCylinder_ME.Functions
                                                 where f.CodingKey_ME != null && !retVal.Contains(f.CodingKey_ME)
                                                 select f);
                                return current;
                            })
                        .Select(f => f.CodingKey_ME)
                        .Distinct();

                // keys reached only through cylinder functions are appended after the line keys,
                // each kept once.
                retVal.AddRange(tempKeys);
            }

            return retVal;
        }

        public static List<IMKS_CodingCylinder_ME> GetAllMechanicalCylinderCodings(
            this IMKS_InstallationHeader source)
        {
            // same precedence as for keys, but cylinders are only taken from the lines themselves,
            // with no indirect search.
            var retVal = source.CylinderMECodings.ToList();
            if (retVal.Count == 0)
            {
                retVal = source
                    .InstallationLines
                    .Where(l => l.CodingCylinder_ME != null)
                    .Select(l => l.CodingCylinder_ME)
                    .Distinct()
                    .ToList();
            }

            return retVal;
        }
    }
}
