/*
 * Declares an EL key level with a serialized Guid key, a description and an Int32 Position. Its
 * unserialized Codings collection holds EL key codings, which refer back through their KeyLevel_EL
 * property.
 */
using System;
using System.Collections.Generic;
using TORROFEN.Taldetra.Base;
using TORROFEN.Taldetra.Serialization;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public interface IMKS_KeyLevel_EL : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid MKS_KeyLevel_EL_ID { get; set; }

        [TaldetraSerialize]
        String Description { get; set; }

        [TaldetraSerialize]
        Int32 Position { get; set; }

        ICollection<IMKS_CodingKey_EL> Codings { get; }
    }
}
