/*
 * Describes an electronic cylinder coding for the Taldetra serializer. Its code name, type,
 * number, description and installation key are marked for serialization, while the installation
 * header and the collections of functions, installation lines and technical data are not.
 */
#pragma warning disable 1591 // Documentation in interfaces
namespace TORROFEN.Taldetra.Interfaces.MksV1
{
  using System;
  using System.Collections.Generic;

  using Serialization;

  using Data;

  /// <summary>
  /// Electronic cylinder entity.
  /// </summary>
  public interface IMKS_CodingCylinder_EL : ITaldetraVersionedObject, IMKS_Object
  {
    [TaldetraSerialize]
    Guid CylinderCode_EL_ID { get; set; }

    [TaldetraSerialize]
    string CylinderCodeName { get; set; }
    
    [TaldetraSerialize]
    short? CylinderCodeType { get; set; }

    [TaldetraSerialize]
    int? CylinderCodeNumber { get; set; }

    [TaldetraSerialize]
    string Description { get; set; }

    [TaldetraSerialize]
    Guid? InstallationID { get; set; }

    IMKS_InstallationHeader InstallationHeader { get; set; }
    /// <summary>
    /// Get-only collections: callers add to or remove from the instance the implementation provides
    /// rather than replacing it.
    /// </summary>
    ICollection<IMKS_FunctionList_EL> Functions { get; }
    ICollection<IMKS_InstallationLines> InstallationLines { get; }
    ICollection<IMKS_TD_Cylinder_EL> TechnicalData { get; }
  }
}
#pragma warning restore 1591
