/*
 * Holds one technical-data feature for an EL cylinder coding, with a raw Technique short and a
 * nullable FeatureType, both kept as plain numbers with no enum properties.
 */
using System;
using TORROFEN.Taldetra.Interfaces.MksV1;

namespace TORROFEN.Taldetra.Models.MksV1 {
  public class MKS_TD_Cylinder_EL : IMKS_TD_Cylinder_EL {
    
    public Guid TD_Cylinder_EL_ID { get; set; }
    public Guid CylinderCode_EL_ID { get; set; }
    public short Technique { get; set; }
    public string Feature { get; set; }
    public string Value { get; set; }
    public short? FeatureType { get; set; }
    public IMKS_CodingCylinder_EL CodingCylinder_EL { get; set; }
  }
}
