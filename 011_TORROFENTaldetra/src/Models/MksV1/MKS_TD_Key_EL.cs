/*
 * Holds one technical-data feature for an EL key coding, linked by KeyCode_EL_ID and CodingKey_EL.
 * Technique stays a non-nullable raw short, while the nullable FeatureType is also exposed as
 * VAL_FeatureType through the Type property.
 */
using System;
using TORROFEN.Taldetra.Interfaces.MksV1;
using TORROFEN.Taldetra.Converter;
using TORROFEN.Taldetra.Data;

namespace TORROFEN.Taldetra.Models.MksV1 {
  public class MKS_TD_Key_EL : IMKS_TD_Key_EL {
    
    public Guid TD_Key_EL_ID { get; set; }
    public Guid KeyCode_EL_ID { get; set; }
    public short Technique { get; set; }
    public string Feature { get; set; }
    public string Value { get; set; }
    public short? FeatureType { get; set; }
    public VAL_FeatureType Type {
      get { return Metadata.GetConverter<EnumToNullableShortConverter<VAL_FeatureType>>().ToInterface(this.FeatureType); }
      set { FeatureType = Metadata.GetConverter<EnumToNullableShortConverter<VAL_FeatureType>>().ToMks(value, FeatureType); }
    }
    public IMKS_CodingKey_EL CodingKey_EL { get; set; }
  }
}
