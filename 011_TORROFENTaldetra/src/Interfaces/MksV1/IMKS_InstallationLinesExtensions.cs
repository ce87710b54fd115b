/*
 * Reads names and types from an installation line, where a key coding takes precedence over a
 * cylinder coding. Item names combine the line's Article with its item features from
 * GetItemFeatures.
 */
using System;
using System.Collections.Generic;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public static class IMKS_InstallationLinesExtensions
    {
        public static string GetCodeName(this IMKS_InstallationLines source)
        {
            // when a line has both codings, the key's name is returned and the cylinder is
            // ignored.
            if (source.CodingKey_ME != null)
            {
                return source.CodingKey_ME.KeyCodeName;
            }

            if (source.CodingCylinder_ME != null)
            {
                return source.CodingCylinder_ME.CylinderCodeName;
            }

            return string.Empty;
        }

        public static Enum GetCodingType(this IMKS_InstallationLines source)
        {
            if (source.CodingKey_ME != null)
            {
                return source.CodingKey_ME.Type;
            }

            if (source.CodingCylinder_ME != null)
            {
                return source.CodingCylinder_ME.Type;
            }

            // a line with neither coding yields null here but an empty string from GetCodeName.
            return null;
        }

        public static string GetCylinderName(this IMKS_InstallationLines source)
        {
            // a missing or non-positive Amount gives an empty name; e.g. Amount 2 returns
            // GetItemName.
            if (source.Amount.GetValueOrDefault() > 0)
            {
                return source.GetItemName();
            }

            return string.Empty;
        }

        public static string GetItemName(this IMKS_InstallationLines source)
        {
            // uses the line's own features; the overload below accepts another feature list.
            return source.GetItemName(source.InstallationLineFeatures);
        }

        public static string GetItemName(this IMKS_InstallationLines source,
            IEnumerable<IMKS_InstallationLineFeatureList> features)
        {
            string baseName = source.Article;
            string featureName = features.GetItemFeatures();
            // the comma is added only when both parts are present; e.g. Article "K1" with features
            // "A=1" gives "K1,A=1", and Article "K1" with no features gives "K1".
            if (string.IsNullOrEmpty(baseName) || string.IsNullOrEmpty(featureName)) return (baseName + featureName).Trim();
            return (baseName + "," + featureName).Trim();
        }
    }
}
