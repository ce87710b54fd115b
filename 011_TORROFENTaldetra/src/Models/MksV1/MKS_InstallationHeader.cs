/*
 * Acts as the root of an installation. It carries the installation's identifiers, transaction
 * link, type, security-card and profile fields. It also owns the collections of addresses, EL and
 * ME cylinder and key codings, installation lines and installation features. Child classes such as
 * MKS_CodingCylinder_ME, MKS_InstallationLines and MKS_InstallationsFeatures refer back to it
 * through both an InstallationID and an InstallationHeader reference, so both sides of each link
 * have to be set consistently. MKSType is the stored type value, and Type converts it on each
 * access.
 */
using System;
using System.Collections.Generic;
using TORROFEN.Taldetra.Interfaces.MksV1;
using System.Collections.ObjectModel;
using TORROFEN.Taldetra.Data;
using TORROFEN.Taldetra.Converter;

namespace TORROFEN.Taldetra.Models.MksV1
{
    public class MKS_InstallationHeader : IMKS_InstallationHeader
    {
      
        /// <summary>
        /// All seven collections start empty so callers can add to them at once; with private
        /// setters they cannot be swapped for other instances later.
        /// </summary>
        public MKS_InstallationHeader()
        {
            this.Addresses = new Collection<IMKS_Address>();
            this.CylinderELCodings = new Collection<IMKS_CodingCylinder_EL>();
            this.CylinderMECodings = new Collection<IMKS_CodingCylinder_ME>();
            this.KeyELCodings = new Collection<IMKS_CodingKey_EL>();
            this.KeyMECodings = new Collection<IMKS_CodingKey_ME>();
            this.InstallationLines = new Collection<IMKS_InstallationLines>();
            this.InstallationsFeatures = new Collection<IMKS_InstallationsFeatures>();
        }
        public Guid InstallationID { get; set; }
        public Guid TransactionID { get; set; }
        public Guid? PlatformID { get; set; }
        public string InstallationNr { get; set; }
        public string InstallationName { get; set; }
        public DateTime? InstallationDate { get; set; }
        public short? MKSType { get; set; }
        public VAL_MKSType Type {
          get { return Metadata.GetConverter<EnumToNullableShortConverter<VAL_MKSType>>().ToInterface(this.MKSType); }
          // ToMks is also given the existing MKSType, so the result of assigning Type may depend
          // on the value already stored.
          set { MKSType = Metadata.GetConverter<EnumToNullableShortConverter<VAL_MKSType>>().ToMks(value, MKSType); }
        }
        public string Profilegroup { get; set; }
        public string SingleKeyingProfile { get; set; }
        public string SecurityCard { get; set; }
        public short? SecurityCardVersion { get; set; }
        public string SecurityCardString { get; set; }
        /// <summary>
        /// Signature is an auto-property over a byte array, so the array is shared by reference
        /// with whoever sets or reads it.
        /// </summary>
        public byte[] Signature { get; set; }
        public string ProjectNumber { get; set; }
        public bool UsesTaldetraCatalog { get; set; }
        public System.Collections.Generic.ICollection<IMKS_Address> Addresses
        {
            get;
            private set;
        }

        public System.Collections.Generic.ICollection<IMKS_CodingCylinder_EL> CylinderELCodings
        {
            get;
            private set;
        }

        public System.Collections.Generic.ICollection<IMKS_CodingCylinder_ME> CylinderMECodings
        {
            get;
            private set;
        }
        

        public ICollection<IMKS_CodingKey_EL> KeyELCodings
        {
            get;
            private set;
        }

        public System.Collections.Generic.ICollection<IMKS_CodingKey_ME> KeyMECodings
        {
            get;
            private set;
        }

        public IMKS_TransactionHeader TransactionHeader { get; set; }

        public ICollection<IMKS_InstallationLines> InstallationLines
        {
            get;
            private set;
        }

        public ICollection<IMKS_InstallationsFeatures> InstallationsFeatures
        {
            get;
            private set;
        }
    }
}
