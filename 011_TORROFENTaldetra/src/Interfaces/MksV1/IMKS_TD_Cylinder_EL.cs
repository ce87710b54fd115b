/*
 * Declares technical data rows for cylinder codings in an EL and an ME form. Each row holds a
 * serialized Guid key, the owning cylinder coding's Guid, a Technique code, a Feature and Value
 * string pair and an optional FeatureType, plus a reference to that cylinder coding.
 */
using System;
using TORROFEN.Taldetra.Base;
using TORROFEN.Taldetra.Serialization;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public interface IMKS_TD_Cylinder_EL : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid TD_Cylinder_EL_ID { get; set; }

        [TaldetraSerialize]
        Guid CylinderCode_EL_ID { get; set; }

        [TaldetraSerialize]
        Int16 Technique { get; set; }

        [TaldetraSerialize]
        String Feature { get; set; }

        [TaldetraSerialize]
        String Value { get; set; }

        [TaldetraSerialize]
        Int16? FeatureType { get; set; }

        IMKS_CodingCylinder_EL CodingCylinder_EL { get; set; }
    }

    public interface IMKS_TD_Cylinder_ME : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid TD_Cylinder_ME_ID { get; set; }

        [TaldetraSerialize]
        Guid CylinderCode_ME_ID { get; set; }

        [TaldetraSerialize]
        Int16? Technique { get; set; }

        /// <summary>
        /// The ME form allows a null Technique and adds unserialized typed TD_Technique and Type
        /// values, while the EL form above requires an Int16 Technique and has neither typed value.
        /// </summary>
        Data.VAL_TD_Technique_ME TD_Technique { get; set; }

        [TaldetraSerialize]
        String Feature { get; set; }

        [TaldetraSerialize]
        String Value { get; set; }

        [TaldetraSerialize]
        Int16? FeatureType { get; set; }

        Data.VAL_FeatureType Type { get; set; }

        IMKS_CodingCylinder_ME CodingCylinder_ME { get; set; }
    }
}
