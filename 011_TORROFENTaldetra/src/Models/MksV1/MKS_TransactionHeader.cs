/*
 * Holds the header fields of a transaction as settable properties, with sender, receiver and both
 * dates optional. Its address, installation header and order header collections are created by the
 * constructor and cannot be replaced from outside, so callers fill them by adding items.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using TORROFEN.Taldetra.Interfaces.MksV1;

namespace TORROFEN.Taldetra.Models.MksV1
{
    public class MKS_TransactionHeader : IMKS_TransactionHeader
    {

        /// <summary>
        /// the three collections start empty, so a new header never returns null from them.
        /// </summary>
        public MKS_TransactionHeader()
        {
            Addresses = new Collection<IMKS_Address>();
            InstallationHeaders = new Collection<IMKS_InstallationHeader>();
            OrderHeaders = new Collection<IMKS_Orderheader>();
        }

        public Guid TransactionID { get; set; }

        public Guid? Sender { get; set; }

        public Guid? Receiver { get; set; }

        public string SourceSoftware { get; set; }

        public string DestinationSoftware { get; set; }

        public string MessageType { get; set; }

        public string Language { get; set; }

        public DateTime? CreateDate { get; set; }

        public string CreateUser { get; set; }

        public DateTime? ChangeDate { get; set; }

        public string ChangeUser { get; set; }

        /// <summary>
        /// the private setter means only this class can swap the collection; callers add to and
        /// remove from the existing one.
        /// </summary>
        public ICollection<IMKS_Address> Addresses { get; private set; }

        public ICollection<IMKS_InstallationHeader> InstallationHeaders { get; private set; }

        public ICollection<IMKS_Orderheader> OrderHeaders { get; private set; }
    }
}
