/*
 * Holds one cylinder coding record keyed by a Guid. It links to an installation header through
 * InstallationID and to its function, installation-line and technical-data records through three
 * collections. The numeric type is stored only in CylinderCodeType, and the Type property converts
 * it to and from VAL_CylinderCodeType_ME on every access.
 */
using System;
using System.Collections.Generic;
using TORROFEN.Taldetra.Interfaces.MksV1;
using System.Collections.ObjectModel;
using TORROFEN.Taldetra.Converter;
using TORROFEN.Taldetra.Data;

namespace TORROFEN.Taldetra.Models.MksV1
{
    public class MKS_CodingCylinder_ME : IMKS_CodingCylinder_ME
    {
      
        /// <summary>
        /// All three collections are created here so callers can add children at once, and their
        /// private setters keep them from being replaced afterwards.
        /// </summary>
        public MKS_CodingCylinder_ME()
        {
            this.Functions = new Collection<IMKS_FunctionList_ME>();
            this.InstallationLines = new Collection<IMKS_InstallationLines>();
            this.TechnicalData = new Collection<IMKS_TD_Cylinder_ME>();
        }
        public Guid CylinderCode_ME_ID { get; set; }
        public string CylinderCodeName { get; set; }
        public short? CylinderCodeType { get; set; }
        public VAL_CylinderCodeType_ME Type
        {
            get { return Metadata.GetConverter<EnumToNullableShortConverter<VAL_CylinderCodeType_ME>>().ToInterface(this.CylinderCodeType); }
            // ToMks also receives the current CylinderCodeType, so the stored result can depend on
            // the value being replaced and not only on the new enum value.
            set { CylinderCodeType = Metadata.GetConverter<EnumToNullableShortConverter<VAL_CylinderCodeType_ME>>().ToMks(value, CylinderCodeType); }
        }
        public int? CylinderCodeNumber { get; set; }
        public string Description { get; set; }
        public Guid? InstallationID { get; set; }
        public IMKS_InstallationHeader InstallationHeader { get; set; }
        public System.Collections.Generic.ICollection<IMKS_FunctionList_ME> Functions
        {
            get;
            private set;
        }
        public System.Collections.Generic.ICollection<IMKS_InstallationLines> InstallationLines
        {
            get;
            private set;
        }
        public System.Collections.Generic.ICollection<IMKS_TD_Cylinder_ME> TechnicalData
        {
            get;
            private set;
        }
    }
}
