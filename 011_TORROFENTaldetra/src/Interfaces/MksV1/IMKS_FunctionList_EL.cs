/*
 * Declares function-list rows in an EL and an ME form, each holding serialized Guid keys and a
 * ConnectionType plus unserialized references to a cylinder coding and a key coding. The two forms
 * differ in nullability: the EL row's KeyCode_EL_ID is optional and its ConnectionType required,
 * while the ME row requires KeyCode_ME_ID but allows a null ConnectionType and adds a typed Type.
 */
using System;
using TORROFEN.Taldetra.Base;
using TORROFEN.Taldetra.Serialization;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public interface IMKS_FunctionList_EL : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid FunctionList_EL_ID { get; set; }

        [TaldetraSerialize]
        Guid CylinderCode_EL_ID { get; set; }

        [TaldetraSerialize]
        Guid? KeyCode_EL_ID { get; set; }

        [TaldetraSerialize]
        Int16 ConnectionType { get; set; }

        [TaldetraSerialize]
        Guid? EL_LevelID { get; set; }

        IMKS_CodingCylinder_EL CodingCylinder_EL { get; set; }

        IMKS_CodingKey_EL CodingKey_EL { get; set; }
    }

    public interface IMKS_FunctionList_ME : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid FunctionList_ME_ID { get; set; }

        [TaldetraSerialize]
        Guid CylinderCode_ME_ID { get; set; }

        [TaldetraSerialize]
        Guid KeyCode_ME_ID { get; set; }

        [TaldetraSerialize]
        Int16? ConnectionType { get; set; }

        Data.VAL_ConnectionType_ME Type { get; set; }

        IMKS_CodingCylinder_ME CodingCylinder_ME { get; set; }

        IMKS_CodingKey_ME CodingKey_ME { get; set; }
    }
}
