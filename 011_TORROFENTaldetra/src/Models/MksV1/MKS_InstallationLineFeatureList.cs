/*
 * Holds one feature name and value pair for an installation line, keyed to the line by
 * InstallationLineID and the InstallationLine reference. FeatureType is a non-nullable short here,
 * so Type uses EnumToShortConverter rather than the nullable variant used by
 * MKS_InstallationsFeatures.
 */
using System;
using TORROFEN.Taldetra.Interfaces.MksV1;
using TORROFEN.Taldetra.Data;
using TORROFEN.Taldetra.Converter;

namespace TORROFEN.Taldetra.Models.MksV1
{
    public class MKS_InstallationLineFeatureList : IMKS_InstallationLineFeatureList
    {

        public Guid InstallationLineFeatureID { get; set; }

        public Guid InstallationLineID { get; set; }

        public string Feature { get; set; }

        public string Value { get; set; }

        public short FeatureType { get; set; }

        public VAL_FeatureType Type
        {
            get { return Metadata.GetConverter<EnumToShortConverter<VAL_FeatureType>>().ToInterface(this.FeatureType); }
            set { FeatureType = Metadata.GetConverter<EnumToShortConverter<VAL_FeatureType>>().ToMks(value, FeatureType); }
        }

        public bool UsesTaldetraCatalog { get; set; }

        public IMKS_InstallationLines InstallationLine { get; set; }
    }
}
