/*
 * Represents an order: its identifiers, reference and number, customer code, optional supplier,
 * dates, shipping method and status, with collections of addresses, installation lines and
 * order-header features. It links to a transaction by TransactionID and TransactionHeader, and
 * MKS_InstallationLines and MKS_OrderHeaderFeatures carry references back to it.
 */
using System;
using System.Collections.Generic;
using TORROFEN.Taldetra.Interfaces.MksV1;
using System.Collections.ObjectModel;
using TORROFEN.Taldetra.Converter;
using TORROFEN.Taldetra.Data;

namespace TORROFEN.Taldetra.Models.MksV1
{
    public class MKS_Orderheader : IMKS_Orderheader
    {

        /// <summary>
        /// The three collections start empty and, through their private setters, cannot be replaced
        /// from outside.
        /// </summary>
        public MKS_Orderheader()
        {
            this.Addresses = new Collection<IMKS_Address>();
            this.InstallationLines = new Collection<IMKS_InstallationLines>();
            this.OrderHeaderFeatures = new Collection<IMKS_OrderHeaderFeatures>();
        }

        public Guid OrderHeaderID { get; set; }

        public Guid TransactionID { get; set; }

        public string Orderreference { get; set; }

        public string OrderNumber { get; set; }

        public string CustomerCode { get; set; }

        public Guid? SupplierCode { get; set; }
        public GLOB_Company Supplier
        {
            get { return Metadata.GetConverter<NullableCompanyConverter>().ToInterface(this.SupplierCode); }
            // SupplierCode is nullable here, so Supplier uses NullableCompanyConverter rather than
            // the CompanyConverter of MKS_InstallationLines; only the converted Guid is stored.
            set { SupplierCode = Metadata.GetConverter<NullableCompanyConverter>().ToMks(value, SupplierCode); }
        }
        public DateTime? OrderDate { get; set; }

        public DateTime? RequestedDeliveryDate { get; set; }

        public short? ShippingMethod { get; set; }

        public short? OrderStatus { get; set; }

        public System.Collections.Generic.ICollection<IMKS_Address> Addresses
        {
            get;
            private set;
        }

        public System.Collections.Generic.ICollection<IMKS_InstallationLines> InstallationLines
        {
            get;
            private set;
        }

        public IMKS_TransactionHeader TransactionHeader { get; set; }

        public ICollection<IMKS_OrderHeaderFeatures> OrderHeaderFeatures
        {
            get;
            private set;
        }
    }
}
