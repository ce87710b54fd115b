/*
 * Holds one feature name and value pair attached to an order header by OrderheaderID and the
 * Orderheader reference. Its FeatureType is a non-nullable short, so Type uses
 * EnumToShortConverter, passing the current FeatureType along with the new value on writes.
 */
using System;
using TORROFEN.Taldetra.Interfaces.MksV1;
using TORROFEN.Taldetra.Data;
using TORROFEN.Taldetra.Converter;

namespace TORROFEN.Taldetra.Models.MksV1
{
    public class MKS_OrderHeaderFeatures : IMKS_OrderHeaderFeatures
    {

        public Guid OrderheaderFeatureID { get; set; }

        public Guid OrderheaderID { get; set; }

        public string Feature { get; set; }

        public string Value { get; set; }

        public short FeatureType { get; set; }

        public VAL_FeatureType Type
        {
            get { return Metadata.GetConverter<EnumToShortConverter<VAL_FeatureType>>().ToInterface(this.FeatureType); }
            set { FeatureType = Metadata.GetConverter<EnumToShortConverter<VAL_FeatureType>>().ToMks(value, FeatureType); }
        }

        public IMKS_Orderheader Orderheader { get; set; }
    }
}
