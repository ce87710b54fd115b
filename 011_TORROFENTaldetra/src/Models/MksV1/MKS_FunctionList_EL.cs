/*
 * Links a cylinder coding to an optional key coding and an optional level, carrying both the Guid
 * keys and the object references; ConnectionType is a non-nullable raw short with no enum wrapper.
 */
using System;
using TORROFEN.Taldetra.Interfaces.MksV1;

namespace TORROFEN.Taldetra.Models.MksV1
{
    public class MKS_FunctionList_EL : IMKS_FunctionList_EL
    {
       
        public Guid FunctionList_EL_ID { get; set; }
        public Guid CylinderCode_EL_ID { get; set; }
        public Guid? KeyCode_EL_ID { get; set; }
        public short ConnectionType { get; set; }
        public Guid? EL_LevelID { get; set; }
        public IMKS_CodingCylinder_EL CodingCylinder_EL { get; set; }
        public IMKS_CodingKey_EL CodingKey_EL { get; set; }
    
    }
}
