/*
 * Declares a feature-value pair for one installation line, with serialized Guid keys, Feature and
 * Value strings, a required Int16 FeatureType and a catalog flag. It also has an unserialized
 * typed Type and a back reference to IMKS_InstallationLines, whose InstallationLineFeatures
 * collection holds these rows.
 */
using System;
using TORROFEN.Taldetra.Base;
using TORROFEN.Taldetra.Serialization;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public interface IMKS_InstallationLineFeatureList : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid InstallationLineFeatureID { get; set; }

        [TaldetraSerialize]
        Guid InstallationLineID { get; set; }

        [TaldetraSerialize]
        String Feature { get; set; }

        [TaldetraSerialize]
        String Value { get; set; }

        [TaldetraSerialize]
        Int16 FeatureType { get; set; }

        Data.VAL_FeatureType Type { get; set; }

        [TaldetraSerialize]
        Boolean UsesTaldetraCatalog { get; set; }

        IMKS_InstallationLines InstallationLine { get; set; }
    }
}
