/*
 * Declares an order header that belongs to a transaction through its required TransactionID and
 * its TransactionHeader reference, and that gathers addresses, installation lines and order
 * feature rows in get-only collections. Its serialized fields hold the order reference and number,
 * the customer code, the order and requested delivery dates, and shipping method and status as
 * Int16? codes.
 */
using System;
using System.Collections.Generic;
using TORROFEN.Taldetra.Base;
using TORROFEN.Taldetra.Serialization;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public interface IMKS_Orderheader : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid OrderHeaderID { get; set; }

        [TaldetraSerialize]
        Guid TransactionID { get; set; }

        [TaldetraSerialize]
        String Orderreference { get; set; }

        [TaldetraSerialize]
        String OrderNumber { get; set; }

        [TaldetraSerialize]
        String CustomerCode { get; set; }

        /// <summary>
        /// SupplierCode is optional here, unlike the required SupplierCode on installation lines,
        /// so an order can leave it null while each of its lines holds a Guid.
        /// </summary>
        [TaldetraSerialize]
        Guid? SupplierCode{ get; set; }

        Data.GLOB_Company Supplier { get; set; }

        [TaldetraSerialize]
        DateTime? OrderDate { get; set; }

        [TaldetraSerialize]
        DateTime? RequestedDeliveryDate { get; set; }

        [TaldetraSerialize]
        Int16? ShippingMethod { get; set; }

        [TaldetraSerialize]
        Int16? OrderStatus { get; set; }

        ICollection<IMKS_Address> Addresses { get; }

        ICollection<IMKS_InstallationLines> InstallationLines { get; }

        ICollection<IMKS_OrderHeaderFeatures> OrderHeaderFeatures { get; }

        IMKS_TransactionHeader TransactionHeader { get; set; }
    }
}
