/*
 * Holds one key coding record keyed by KeyCode_ME_ID, which refers to its installation header both
 * by InstallationID and by the InstallationHeader object, and owns function, installation-line and
 * technical-data collections. KeyCodeType is the stored value, and the Type property maps it to
 * VAL_KeyCodeType_ME on each get and back on each set, through a converter looked up from
 * Metadata.
 */
using System;
using System.Collections.Generic;
using TORROFEN.Taldetra.Interfaces.MksV1;
using System.Collections.ObjectModel;
using TORROFEN.Taldetra.Converter;
using TORROFEN.Taldetra.Data;

namespace TORROFEN.Taldetra.Models.MksV1
{
    public class MKS_CodingKey_ME : IMKS_CodingKey_ME
    {
        public MKS_CodingKey_ME()
        {
            this.Functions = new Collection<IMKS_FunctionList_ME>();
            this.InstallationLines = new Collection<IMKS_InstallationLines>();
            this.TechnicalData = new Collection<IMKS_TD_Key_ME>();
        }

        public Guid KeyCode_ME_ID { get; set; }

        public Guid? InstallationID { get; set; }

        public string KeyCodeName { get; set; }

        public short? KeyCodeType { get; set; }

        public VAL_KeyCodeType_ME Type
        {
            get { return Metadata.GetConverter<EnumToNullableShortConverter<VAL_KeyCodeType_ME>>().ToInterface(this.KeyCodeType); }
            // Setting Type overwrites KeyCodeType with whatever ToMks returns for the new value
            // and the previous KeyCodeType, so the two properties stay in step.
            set { KeyCodeType = Metadata.GetConverter<EnumToNullableShortConverter<VAL_KeyCodeType_ME>>().ToMks(value, KeyCodeType); }
        }

        public int? KeyCodeNumber { get; set; }

        public string Description { get; set; }

        public IMKS_InstallationHeader InstallationHeader { get; set; }

        public System.Collections.Generic.ICollection<IMKS_FunctionList_ME> Functions
        {
            get;
            private set;
        }

        public ICollection<IMKS_InstallationLines> InstallationLines
        {
            get;
            private set;
        }

        public System.Collections.Generic.ICollection<IMKS_TD_Key_ME> TechnicalData
        {
            get;
            private set;
        }
    }
}
