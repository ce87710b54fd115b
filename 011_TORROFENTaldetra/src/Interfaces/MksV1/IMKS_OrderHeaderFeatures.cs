/*
 * Declares a feature-value pair for an order header, shaped like the installation feature rows but
 * with a required Guid OrderheaderID and a required Int16 FeatureType. It also has an unserialized
 * typed Type and a reference to the owning IMKS_Orderheader.
 */
using System;
using TORROFEN.Taldetra.Base;
using TORROFEN.Taldetra.Serialization;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public interface IMKS_OrderHeaderFeatures : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid OrderheaderFeatureID { get; set; }

        [TaldetraSerialize]
        Guid OrderheaderID { get; set; }

        [TaldetraSerialize]
        String Feature { get; set; }

        [TaldetraSerialize]
        String Value { get; set; }

        [TaldetraSerialize]
        Int16 FeatureType { get; set; }

        Data.VAL_FeatureType Type { get; set; }

        IMKS_Orderheader Orderheader { get; set; }
    }
}
