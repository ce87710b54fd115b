/*
 * Describes a mechanical cylinder coding for the Taldetra serializer. It has the same serialized
 * fields as the electronic cylinder, plus an unmarked enum view of the code type and unmarked
 * links to mechanical functions, installation lines and technical data.
 */
#pragma warning disable 1591 // Documentation in interfaces
namespace TORROFEN.Taldetra.Interfaces.MksV1
{
  using System;
  using System.Collections.Generic;

  using Serialization;
  
  using TORROFEN.Taldetra.Data;

  /// <summary>
  /// Mechanical cylinder entity.
  /// </summary>
  public interface IMKS_CodingCylinder_ME : ITaldetraVersionedObject, IMKS_Object
  {
    [TaldetraSerialize]
    Guid CylinderCode_ME_ID { get; set; }

    [TaldetraSerialize]
    string CylinderCodeName { get; set; }

    [TaldetraSerialize]
    short? CylinderCodeType { get; set; }

    /// <summary>
    /// Enum view of CylinderCodeType, without the serialization mark. VAL_CylinderCodeType_ME is
    /// backed by short, like the nullable short field, and Item3 to Item5 alias Z, M and O.
    /// </summary>
    VAL_CylinderCodeType_ME Type { get; set; }

    [TaldetraSerialize]
    int? CylinderCodeNumber { get; set; }

    [TaldetraSerialize]
    string Description { get; set; }

    [TaldetraSerialize]
    Guid? InstallationID { get; set; }

    IMKS_InstallationHeader InstallationHeader { get; set; }
    ICollection<IMKS_FunctionList_ME> Functions { get; }
    ICollection<IMKS_InstallationLines> InstallationLines { get; }
    ICollection<IMKS_TD_Cylinder_ME> TechnicalData { get; }
  }
}
#pragma warning restore 1591
