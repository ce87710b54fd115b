/*
 * Declares technical data rows for key codings in an EL and an ME form. Each row is keyed by a
 * serialized Guid and tied to its key coding by KeyCode_EL_ID or KeyCode_ME_ID and by a reference,
 * and that key coding's TechnicalData collection lists the rows in return.
 */
using System;
using TORROFEN.Taldetra.Base;
using TORROFEN.Taldetra.Serialization;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public interface IMKS_TD_Key_EL : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid TD_Key_EL_ID { get; set; }

        [TaldetraSerialize]
        Guid KeyCode_EL_ID { get; set; }

        [TaldetraSerialize]
        Int16 Technique { get; set; }

        [TaldetraSerialize]
        String Feature { get; set; }

        [TaldetraSerialize]
        String Value { get; set; }

        [TaldetraSerialize]
        Int16? FeatureType { get; set; }

        /// <summary>
        /// Unlike the EL cylinder row, the EL key row has a typed Type. It still requires an Int16
        /// Technique, while the ME form below makes Technique optional and adds TD_Technique.
        /// </summary>
        Data.VAL_FeatureType Type { get; set; }

        IMKS_CodingKey_EL CodingKey_EL { get; set; }
    }

    public interface IMKS_TD_Key_ME : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid TD_Key_ME_ID { get; set; }

        [TaldetraSerialize]
        Guid KeyCode_ME_ID { get; set; }

        [TaldetraSerialize]
        Int16? Technique { get; set; }

        Data.VAL_TD_Technique_ME TD_Technique { get; set; }

        [TaldetraSerialize]
        String Feature { get; set; }

        [TaldetraSerialize]
        String Value { get; set; }

        [TaldetraSerialize]
        Int16? FeatureType { get; set; }

        Data.VAL_FeatureType Type { get; set; }

        IMKS_CodingKey_ME CodingKey_ME { get; set; }
    }
}
