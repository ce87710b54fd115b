/*
 * Declares a feature-value pair for an installation header, with serialized Guid keys, Feature and
 * Value strings and an optional Int16 FeatureType. It also has an unserialized typed Type and a
 * reference back to IMKS_InstallationHeader, whose InstallationsFeatures collection holds these
 * rows.
 */
using System;
using TORROFEN.Taldetra.Base;
using TORROFEN.Taldetra.Serialization;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public interface IMKS_InstallationsFeatures : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid InstallationFeatureID { get; set; }

        [TaldetraSerialize]
        Guid? InstallationID { get; set; }

        [TaldetraSerialize]
        String Feature { get; set; }

        [TaldetraSerialize]
        String Value { get; set; }

        [TaldetraSerialize]
        Int16? FeatureType { get; set; }

        Data.VAL_FeatureType Type { get; set; }

        Interfaces.MksV1.IMKS_InstallationHeader InstallationHeader { get; set; }
    }
}
