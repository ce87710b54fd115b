/*
 * Declares the transaction header at the top of the graph. Installation and order headers each
 * carry its TransactionID and a reference back to it, and it collects them in get-only
 * InstallationHeaders and OrderHeaders collections along with its addresses. Its serialized fields
 * record optional Sender and Receiver Guids, the source and destination software, the message
 * type, the language, and create and change dates and users.
 */
using System;
using System.Collections.Generic;
using TORROFEN.Taldetra.Base;
using TORROFEN.Taldetra.Serialization;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public interface IMKS_TransactionHeader : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid TransactionID { get; set; }

        [TaldetraSerialize]
        Guid? Sender { get; set; }

        [TaldetraSerialize]
        Guid? Receiver { get; set; }

        [TaldetraSerialize]
        String SourceSoftware { get; set; }

        [TaldetraSerialize]
        String DestinationSoftware { get; set; }

        [TaldetraSerialize]
        String MessageType { get; set; }

        [TaldetraSerialize]
        String Language { get; set; }

        [TaldetraSerialize]
        DateTime? CreateDate { get; set; }

        [TaldetraSerialize]
        String CreateUser { get; set; }

        [TaldetraSerialize]
        DateTime? ChangeDate { get; set; }

        [TaldetraSerialize]
        String ChangeUser { get; set; }

        ICollection<IMKS_Address> Addresses { get; }

        ICollection<IMKS_InstallationHeader> InstallationHeaders { get; }

        ICollection<IMKS_Orderheader> OrderHeaders { get; }
    }
}
