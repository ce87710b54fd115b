/*
 * Holds one technical-data feature for an ME cylinder coding, linked by CylinderCode_ME_ID and
 * CodingCylinder_ME. Technique and FeatureType are the stored nullable shorts, and TD_Technique
 * and Type expose them as enums through converters taken from Metadata.
 */
using System;
using TORROFEN.Taldetra.Interfaces.MksV1;
using TORROFEN.Taldetra.Data;
using TORROFEN.Taldetra.Converter;

namespace TORROFEN.Taldetra.Models.MksV1 {
  public class MKS_TD_Cylinder_ME : IMKS_TD_Cylinder_ME {
    
    public Guid TD_Cylinder_ME_ID { get; set; }
    public Guid CylinderCode_ME_ID { get; set; }
    public short? Technique { get; set; }
    public VAL_TD_Technique_ME TD_Technique {
      get { return Metadata.GetConverter<EnumToNullableShortConverter<VAL_TD_Technique_ME>>().ToInterface(this.Technique); }
      // Each setter passes the current stored short to ToMks, so the result of an assignment may
      // depend on what was stored before.
      set { Technique = Metadata.GetConverter<EnumToNullableShortConverter<VAL_TD_Technique_ME>>().ToMks(value, Technique); }
    }
    public string Feature { get; set; }
    public string Value { get; set; }
    public short? FeatureType { get; set; }
    public VAL_FeatureType Type {
      get { return Metadata.GetConverter<EnumToNullableShortConverter<VAL_FeatureType>>().ToInterface(this.FeatureType); }
      set { FeatureType = Metadata.GetConverter<EnumToNullableShortConverter<VAL_FeatureType>>().ToMks(value, FeatureType); }
    }
    public IMKS_CodingCylinder_ME CodingCylinder_ME { get; set; }
  }
}
