/*
 * Declares the installation header, which ties an installation to its transaction and gathers its
 * addresses, its EL and ME cylinder and key codings, its installation lines and its installation
 * features. Its serialized fields hold identifiers, the installation number, name and date, the
 * keying profile and security card details, a Signature byte array and a catalog flag. The typed
 * Type and every collection and reference carry no TaldetraSerialize mark.
 */
using System;
using System.Collections.Generic;
using TORROFEN.Taldetra.Base;
using TORROFEN.Taldetra.Serialization;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public interface IMKS_InstallationHeader : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid InstallationID { get; set; }

        /// <summary>
        /// TransactionID is a required Guid, while the TransactionHeader reference below is typed
        /// IMKS_TransactionHeader, whose InstallationHeaders collection lists headers in return.
        /// </summary>
        [TaldetraSerialize]
        Guid TransactionID { get; set; }

        [TaldetraSerialize]
        Guid? PlatformID { get; set; }

        [TaldetraSerialize]
        String InstallationNr { get; set; }

        [TaldetraSerialize]
        String InstallationName { get; set; }

        [TaldetraSerialize]
        DateTime? InstallationDate { get; set; }

        [TaldetraSerialize]
        Int16? MKSType { get; set; }

        Data.VAL_MKSType Type { get; set; }

        [TaldetraSerialize]
        String Profilegroup { get; set; }

        [TaldetraSerialize]
        String SingleKeyingProfile { get; set; }

        [TaldetraSerialize]
        String SecurityCard { get; set; }

        [TaldetraSerialize]
        Int16? SecurityCardVersion { get; set; }

        [TaldetraSerialize]
        String SecurityCardString { get; set; }

        [TaldetraSerialize]
        Byte[] Signature { get; set; }

        [TaldetraSerialize]
        String ProjectNumber { get; set; }

        [TaldetraSerialize]
        Boolean UsesTaldetraCatalog { get; set; }

        ICollection<IMKS_Address> Addresses { get; }

        ICollection<IMKS_CodingCylinder_EL> CylinderELCodings { get; }

        ICollection<IMKS_CodingCylinder_ME> CylinderMECodings { get; }

        ICollection<IMKS_CodingKey_EL> KeyELCodings { get; }

        ICollection<IMKS_CodingKey_ME> KeyMECodings { get; }

        IMKS_TransactionHeader TransactionHeader { get; set; }

        ICollection<IMKS_InstallationLines> InstallationLines { get; }

        ICollection<IMKS_InstallationsFeatures> InstallationsFeatures { get; }
    }
}
