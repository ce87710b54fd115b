using System;

using TORROFEN.Taldetra.Interfaces.MksV1;
using TORROFEN.Taldetra.Data;
using TORROFEN.Taldetra.Converter;

namespace TORROFEN.Taldetra.Models.MksV1
{
    /// <summary>
    /// Stellt eine Wrapper-Klasse für die Entität Taldetra.MKS_Address dar.
    /// </summary>
    public class MKS_Address : IMKS_Address
    {
        /// <inheritdoc/>
        public Guid AddressID { get; set; }
        
        /// <inheritdoc/>
        public Guid? TransactionID { get; set; }
        
        /// <inheritdoc/>
        public Guid? OrderheaderID { get; set; }
        
        /// <inheritdoc/>
        public Guid? InstallationID { get; set; }
        
        /// <inheritdoc/>
        public Guid? InstallationLineID { get; set; }
        
        /// <inheritdoc/>
        public Int16 AddressType { get; set; }

        /// <summary>
        /// Gets or sets an AddressType instance. This is an interface to the AddressType property.
        /// </summary>
        /// <remarks>
        /// This is a enum interface over the primitve datatype Int16.
        /// </remarks>
        public TORROFEN.Taldetra.Data.VAL_AddressType Type 
        {
            // The enum view is computed from AddressType on each access; it holds no state of its
            // own, so both properties always agree.
            get
            {
                // The converter is fetched through Metadata for each read rather than held in a
                // field.
                return Metadata.GetConverter<EnumToShortConverter<VAL_AddressType>>().ToInterface(AddressType);
            }
            // The current AddressType is passed as the fallback, so if the converter cannot map
            // the new enum value it can keep the stored number unchanged.
            set
            {
                // Writing Type replaces AddressType, which is the stored and serialized value.
                AddressType = Metadata.GetConverter<EnumToShortConverter<VAL_AddressType>>().ToMks(value, AddressType);
            }
        }
        
        /// <inheritdoc/>
        public String Name { get; set; }
        
        /// <inheritdoc/>
        public String FirstName { get; set; }
        
        /// <inheritdoc/>
        public String CompanyName { get; set; }

        /// <inheritdoc/>
        public String CountryCode{ get; set; }
        
        /// <inheritdoc/>
        public String DepartmentName { get; set; }
        
        /// <inheritdoc/>
        public String ZipCode { get; set; }
        
        /// <inheritdoc/>
        public String City { get; set; }
        
        /// <inheritdoc/>
        public String Street { get; set; }
        
        /// <inheritdoc/>
        public String HouseNumber { get; set; }
        
        /// <inheritdoc/>
        public String Phone { get; set; }
        
        /// <inheritdoc/>
        public String Fax { get; set; }
        
        /// <inheritdoc/>
        public String EMail { get; set; }
        
        /// <inheritdoc/>
        public String Title { get; set; }

        /// <inheritdoc/>
        public IMKS_InstallationHeader InstallationHeader { get; set; }

        /// <inheritdoc/>
        public IMKS_InstallationLines InstallationLines { get; set; }

        /// <inheritdoc/>
        public IMKS_Orderheader Orderheader { get; set; }

        /// <inheritdoc/>
        public IMKS_TransactionHeader TransactionHeader { get; set; }
    }
}
