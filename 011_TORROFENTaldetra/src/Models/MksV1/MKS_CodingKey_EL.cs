/*
 * Holds one key coding record with its Guid, name, numeric type and number. It is tied to an
 * installation header by InstallationID, and to a key level by EL_LevelID and the KeyLevel_EL
 * reference. Unlike MKS_CodingKey_ME, KeyCodeType is exposed only as a raw short, with no
 * enum-converting property.
 */
using System;
using System.Collections.Generic;
using TORROFEN.Taldetra.Interfaces.MksV1;
using System.Collections.ObjectModel;

namespace TORROFEN.Taldetra.Models.MksV1
{
    public class MKS_CodingKey_EL : IMKS_CodingKey_EL
    {
    
        /// <summary>
        /// The three child collections start empty and have private setters, so they are filled by
        /// adding to them rather than by assigning new ones.
        /// </summary>
        public MKS_CodingKey_EL()
        {
            this.Functions = new Collection<IMKS_FunctionList_EL>();
            this.InstallationLines = new Collection<IMKS_InstallationLines>();
            this.TechnicalData = new Collection<IMKS_TD_Key_EL>();
        }
        public Guid KeyCode_EL_ID { get; set; }
        public Guid? InstallationID { get; set; }
        public string KeyCodeName { get; set; }
        public short? KeyCodeType { get; set; }
        public int? KeyCodeNumber { get; set; }
        public string Description { get; set; }
        public Guid? EL_LevelID { get; set; }
        public IMKS_InstallationHeader InstallationHeader { get; set; }
        public IMKS_KeyLevel_EL KeyLevel_EL { get; set; }
        public System.Collections.Generic.ICollection<IMKS_FunctionList_EL> Functions
        {
            get;
            private set;
        }
        public System.Collections.Generic.ICollection<IMKS_InstallationLines> InstallationLines
        {
            get;
            private set;
        }
        public System.Collections.Generic.ICollection<IMKS_TD_Key_EL> TechnicalData
        {
            get;
            private set;
        }
    }
}
