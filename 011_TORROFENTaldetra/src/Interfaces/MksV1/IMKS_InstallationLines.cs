/*
 * Declares an installation line, a row carrying article, quantity, supplier, order and security
 * card data for one Position of an installation. Besides its serialized scalars, it exposes
 * unserialized references to the installation header, an order header, a level, a supplier
 * company, its addresses and feature rows, and to EL and ME cylinder and key codings.
 */
using System;
using System.Collections.Generic;
using TORROFEN.Taldetra.Base;
using TORROFEN.Taldetra.Serialization;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public interface IMKS_InstallationLines : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid InstallationLineID { get; set; }

        [TaldetraSerialize]
        Guid? InstallationID { get; set; }

        /// <summary>
        /// Position is a required Int32, unlike the Amount and KeyAmount counts further down, which
        /// are nullable Int16 values.
        /// </summary>
        [TaldetraSerialize]
        Int32 Position { get; set; }

        /// <summary>
        /// Id of company
        /// </summary>
        [TaldetraSerialize]
        Guid SupplierCode { get; set; }

        /// <summary>
        /// Supplier is the unserialized company object beside SupplierCode. Here SupplierCode is a
        /// non-nullable Guid, unlike the optional SupplierCode on IMKS_Orderheader, so a line
        /// cannot leave it null.
        /// </summary>
        Data.GLOB_Company Supplier { get; set; }

        [TaldetraSerialize]
        Guid? OrderHeaderID { get; set; }

        [TaldetraSerialize]
        String OrderlineStatus { get; set; }

        [TaldetraSerialize]
        String ArticleCodeSystem { get; set; }

        [TaldetraSerialize]
        String Article { get; set; }

        [TaldetraSerialize]
        String Description1 { get; set; }

        [TaldetraSerialize]
        String Description2 { get; set; }

        [TaldetraSerialize]
        Int16? Amount { get; set; }

        [TaldetraSerialize]
        Int16? KeyAmount { get; set; }

        [TaldetraSerialize]
        String SupplierOrderCode { get; set; }

        [TaldetraSerialize]
        DateTime? SupplierDelliveryDate { get; set; }

        [TaldetraSerialize]
        String SecurityCard { get; set; }

        [TaldetraSerialize]
        Int16? SecurityCardVersion { get; set; }

        [TaldetraSerialize]
        String SecurityCardString { get; set; }

        [TaldetraSerialize]
        String EqualFunctionWithCode { get; set; }

        [TaldetraSerialize]
        String OrderlineType { get; set; }

        /// <summary>
        /// Each of the four coding IDs is nullable, so a line can leave any of them unset. Code
        /// that follows the CodingCylinder_ME, CodingKey_ME, CodingCylinder_EL or CodingKey_EL
        /// references should allow for a missing one.
        /// </summary>
        [TaldetraSerialize]
        Guid? CylinderCode_ME_ID { get; set; }

        [TaldetraSerialize]
        Guid? KeyCode_ME_ID { get; set; }

        [TaldetraSerialize]
        Guid? CylinderCode_EL_ID { get; set; }

        [TaldetraSerialize]
        Guid? KeyCode_EL_ID { get; set; }

        /// <summary>
        /// The Levels reference below is typed IMKS_Levels, whose InstallationLines collection
        /// lists lines in return.
        /// </summary>
        [TaldetraSerialize]
        Guid? LevelID { get; set; }

        [TaldetraSerialize]
        Boolean UsesTaldetraCatalog { get; set; }

        ICollection<IMKS_Address> Addresses { get; }
        
        IMKS_CodingCylinder_EL CodingCylinder_EL { get; set; }
        
        IMKS_CodingCylinder_ME CodingCylinder_ME { get; set; }
        
        IMKS_CodingKey_EL CodingKey_EL { get; set; }

        IMKS_CodingKey_ME CodingKey_ME { get; set; }   

        IMKS_InstallationHeader InstallationHeader { get; set; }

        /// <summary>
        /// This collection is get-only, as is Addresses, so items are added to the collection the
        /// implementation provides. Each IMKS_InstallationLineFeatureList row points back through
        /// its InstallationLine property.
        /// </summary>
        ICollection<IMKS_InstallationLineFeatureList> InstallationLineFeatures { get; }

        IMKS_Levels Levels { get; set; }

        IMKS_Orderheader Orderheader { get; set; }        
    }
}
