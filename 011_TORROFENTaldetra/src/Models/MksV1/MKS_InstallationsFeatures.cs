/*
 * Holds one feature name and value pair for an installation, linked by InstallationID and the
 * InstallationHeader reference. FeatureType is nullable here, so Type goes through
 * EnumToNullableShortConverter, which also receives the current FeatureType on writes.
 */
using System;
using TORROFEN.Taldetra.Interfaces.MksV1;
using TORROFEN.Taldetra.Data;
using TORROFEN.Taldetra.Converter;

namespace TORROFEN.Taldetra.Models.MksV1
{
    public class MKS_InstallationsFeatures : IMKS_InstallationsFeatures
    {

        public Guid InstallationFeatureID { get; set; }

        public Guid? InstallationID { get; set; }

        public string Feature { get; set; }

        public string Value { get; set; }

        public short? FeatureType { get; set; }
        
        public VAL_FeatureType Type
        {
            get { return Metadata.GetConverter<EnumToNullableShortConverter<VAL_FeatureType>>().ToInterface(this.FeatureType); }
            set { FeatureType = Metadata.GetConverter<EnumToNullableShortConverter<VAL_FeatureType>>().ToMks(value, FeatureType); }
        }

        public IMKS_InstallationHeader InstallationHeader { get; set; }
    }
}
