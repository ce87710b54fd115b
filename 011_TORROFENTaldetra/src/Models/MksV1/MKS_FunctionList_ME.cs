/*
 * Links one cylinder coding to one key coding, both by non-nullable Guid keys and by object
 * references, with a nullable ConnectionType.
 */
using System;
using TORROFEN.Taldetra.Interfaces.MksV1;
using TORROFEN.Taldetra.Data;
using TORROFEN.Taldetra.Converter;

namespace TORROFEN.Taldetra.Models.MksV1
{
    public class MKS_FunctionList_ME : IMKS_FunctionList_ME
    {

        public Guid FunctionList_ME_ID { get; set; }
        public Guid CylinderCode_ME_ID { get; set; }
        public Guid KeyCode_ME_ID { get; set; }
        public short? ConnectionType { get; set; }
    public VAL_ConnectionType_ME Type {
      get { return Metadata.GetConverter<EnumToNullableShortConverter<VAL_ConnectionType_ME>>().ToInterface(this.ConnectionType); }
      // Type is computed from ConnectionType through the Metadata converter on every read, and a
      // write replaces ConnectionType with ToMks's result for the new value and the old one.
      set { ConnectionType = Metadata.GetConverter<EnumToNullableShortConverter<VAL_ConnectionType_ME>>().ToMks(value, ConnectionType); }
    }
    public IMKS_CodingCylinder_ME CodingCylinder_ME { get; set; }
    public IMKS_CodingKey_ME CodingKey_ME { get; set; }
  }
}
