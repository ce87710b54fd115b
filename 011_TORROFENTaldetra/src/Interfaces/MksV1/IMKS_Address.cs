/*
 * Describes an address record for the Taldetra serializer. The members marked with
 * TaldetraSerialize carry the address data and the optional Guid? keys that tie the address to a
 * transaction, order header, installation or installation line. The enum-typed Type and the
 * navigation properties to those records carry no such mark.
 */
#pragma warning disable 1591 // Documentation in interfaces
namespace TORROFEN.Taldetra.Interfaces.MksV1
{
  using System;

  using Data;

  using Serialization;

  /// <summary>
  /// Address entity.
  /// </summary>
  public interface IMKS_Address : ITaldetraVersionedObject, IMKS_Object
  {
    [TaldetraSerialize]
    Guid AddressID { get; set; }

    [TaldetraSerialize]
    Guid? TransactionID { get; set; }

    [TaldetraSerialize]
    Guid? OrderheaderID { get; set; }

    [TaldetraSerialize]
    Guid? InstallationID { get; set; }

    [TaldetraSerialize]
    Guid? InstallationLineID { get; set; }

    [TaldetraSerialize]
    short AddressType { get; set; }

    /// <summary>
    /// Typed counterpart of AddressType, without the serialization mark. VAL_AddressType has short
    /// as its underlying type, so a value such as Invoice = 3 fits the short AddressType field.
    /// </summary>
    VAL_AddressType Type { get; set; }

    [TaldetraSerialize]
    string Name { get; set; }

    [TaldetraSerialize]
    string FirstName { get; set; }

    [TaldetraSerialize]
    string CompanyName { get; set; }

    [TaldetraSerialize]
    string CountryCode { get; set; }

    [TaldetraSerialize]
    string DepartmentName { get; set; }

    [TaldetraSerialize]
    string ZipCode { get; set; }

    [TaldetraSerialize]
    string City { get; set; }

    [TaldetraSerialize]
    string Street { get; set; }

    [TaldetraSerialize]
    string HouseNumber { get; set; }
    
    [TaldetraSerialize]
    string Phone { get; set; }

    [TaldetraSerialize]
    string Fax { get; set; }

    [TaldetraSerialize]
    string EMail { get; set; }

    [TaldetraSerialize]
    string Title { get; set; }

    /// <summary>
    /// These references to the owning records carry no TaldetraSerialize mark; only the Guid? keys
    /// above are marked.
    /// </summary>
    IMKS_InstallationHeader InstallationHeader { get; set; }
    IMKS_InstallationLines InstallationLines { get; set; }
    IMKS_Orderheader Orderheader { get; set; }
    IMKS_TransactionHeader TransactionHeader { get; set; }
  }
}
#pragma warning restore 1591
