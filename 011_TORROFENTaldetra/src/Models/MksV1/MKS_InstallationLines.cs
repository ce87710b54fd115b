/*
 * Represents one line of an installation with a Position value. A line can belong to an
 * installation header, an order header and a level, and can point at up to four codings: ME or EL
 * cylinder and key. Each link is carried twice, as a nullable Guid and as an object reference, and
 * nothing in the class keeps each pair in agreement. Supplier is not stored; it is derived from
 * SupplierCode through CompanyConverter on each read.
 */
using System;
using System.Collections.Generic;
using TORROFEN.Taldetra.Interfaces.MksV1;
using System.Collections.ObjectModel;
using TORROFEN.Taldetra.Data;
using TORROFEN.Taldetra.Converter;

namespace TORROFEN.Taldetra.Models.MksV1
{
    public class MKS_InstallationLines : IMKS_InstallationLines
    {

        /// <summary>
        /// Addresses and InstallationLineFeatures are created empty and have private setters, so
        /// features are attached by adding to InstallationLineFeatures.
        /// </summary>
        public MKS_InstallationLines()
        {
            this.Addresses = new Collection<IMKS_Address>();
            this.InstallationLineFeatures = new Collection<IMKS_InstallationLineFeatureList>();
        }

        public Guid InstallationLineID { get; set; }

        public Guid? InstallationID { get; set; }

        public int Position { get; set; }

        public Guid SupplierCode { get; set; }
        public GLOB_Company Supplier
        {
            get { return Metadata.GetConverter<CompanyConverter>().ToInterface(this.SupplierCode); }
            // Assigning Supplier stores only the Guid that ToMks returns for the new company and
            // the current SupplierCode; no company object is kept.
            set { SupplierCode = Metadata.GetConverter<CompanyConverter>().ToMks(value, SupplierCode); }
        }
        public Guid? OrderHeaderID { get; set; }

        public string OrderlineStatus { get; set; }

        public string ArticleCodeSystem { get; set; }

        public string Article { get; set; }

        public string Description1 { get; set; }

        public string Description2 { get; set; }

        public short? Amount { get; set; }

        public short? KeyAmount { get; set; }

        public string SupplierOrderCode { get; set; }

        public DateTime? SupplierDelliveryDate { get; set; }

        public string SecurityCard { get; set; }

        public short? SecurityCardVersion { get; set; }

        public string SecurityCardString { get; set; }

        public string EqualFunctionWithCode { get; set; }

        public string OrderlineType { get; set; }

        public Guid? CylinderCode_ME_ID { get; set; }

        public Guid? KeyCode_ME_ID { get; set; }

        public Guid? CylinderCode_EL_ID { get; set; }

        public Guid? KeyCode_EL_ID { get; set; }

        public Guid? LevelID { get; set; }

        public bool UsesTaldetraCatalog { get; set; }

        public System.Collections.Generic.ICollection<IMKS_Address> Addresses { get; private set; }

        public IMKS_CodingCylinder_EL CodingCylinder_EL { get; set; }

        public IMKS_CodingCylinder_ME CodingCylinder_ME { get; set; }

        public IMKS_CodingKey_EL CodingKey_EL { get; set; }

        public IMKS_CodingKey_ME CodingKey_ME { get; set; }

        public IMKS_InstallationHeader InstallationHeader { get; set; }

        public ICollection<IMKS_InstallationLineFeatureList> InstallationLineFeatures
        {
            get;
            private set;
        }

        public IMKS_Levels Levels { get; set; }

        public IMKS_Orderheader Orderheader { get; set; }
    }
}
