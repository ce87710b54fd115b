/*
 * Declares the key coding contracts in an EL and an ME form, each pairing serialized scalars (a
 * Guid key, an optional installation Guid, a name, type, number and description) with unserialized
 * references to an installation header, function lists, installation lines and technical data
 * rows. The EL form also carries EL_LevelID and a KeyLevel_EL reference, and that level's Codings
 * collection points back at EL keys. The ME form has no level link and instead adds a typed Type
 * beside its raw KeyCodeType.
 */
using System;
using System.Collections.Generic;
using TORROFEN.Taldetra.Base;
using TORROFEN.Taldetra.Serialization;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    /// <summary>
    /// Electronic key coding. Only members marked TaldetraSerialize are exchanged; the navigation
    /// properties and collections below carry no such mark.
    /// </summary>
    public interface IMKS_CodingKey_EL : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid KeyCode_EL_ID { get; set; }

        [TaldetraSerialize]
        Guid? InstallationID { get; set; }

        [TaldetraSerialize]
        String KeyCodeName { get; set; }

        [TaldetraSerialize]
        Int16? KeyCodeType { get; set; }

        [TaldetraSerialize]
        Int32? KeyCodeNumber { get; set; }

        [TaldetraSerialize]
        String Description { get; set; }

        [TaldetraSerialize]
        Guid? EL_LevelID { get; set; }

        IMKS_InstallationHeader InstallationHeader { get; set; }

        IMKS_KeyLevel_EL KeyLevel_EL { get; set; }

        /// <summary>
        /// The collection is get-only, so code fills it by adding to the instance the
        /// implementation supplies, never by assigning a new collection.
        /// </summary>
        ICollection<IMKS_FunctionList_EL> Functions { get; }

        ICollection<IMKS_InstallationLines> InstallationLines { get; }
        
        ICollection<IMKS_TD_Key_EL> TechnicalData { get; }
    }

    public interface IMKS_CodingKey_ME : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid KeyCode_ME_ID { get; set; }

        [TaldetraSerialize]
        Guid? InstallationID { get; set; }

        [TaldetraSerialize]
        String KeyCodeName { get; set; }

        [TaldetraSerialize]
        Int16? KeyCodeType { get; set; }

        /// <summary>
        /// Type carries no TaldetraSerialize mark, unlike the Int16? KeyCodeType just above that it
        /// sits beside.
        /// </summary>
        Data.VAL_KeyCodeType_ME Type { get; set; }

        [TaldetraSerialize]
        Int32? KeyCodeNumber { get; set; }

        [TaldetraSerialize]
        String Description { get; set; }

        IMKS_InstallationHeader InstallationHeader { get; set; }

        ICollection<IMKS_FunctionList_ME> Functions { get; }

        ICollection<IMKS_InstallationLines> InstallationLines { get; }

        ICollection<IMKS_TD_Key_ME> TechnicalData { get; }
    }
}
