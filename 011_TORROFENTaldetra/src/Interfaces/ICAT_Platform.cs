namespace TORROFEN.Taldetra.Interfaces
{
  using System;

  using TORROFEN.Taldetra.Serialization;

  /// <summary>
  /// Globally defined entity.
  /// </summary>
  public interface ICAT_Platform : ITaldetraData, ITaldetraObject
  {
    /// <summary>
    /// Gets or sets the identifier.
    /// </summary>
    /// <value>The identifier.</value>
    [TaldetraSerialize("PlatformID")]
    Guid Id { get; set; }

    /// <summary>
    /// Gets or sets the brand.
    /// </summary>
    /// <value>The brand.</value>
    [TaldetraSerialize]
    string Brand { get; set; }

    /// <summary>
    /// Gets or sets the system.
    /// </summary>
    /// <value>The system.</value>
    [TaldetraSerialize]
    string System { get; set; }

    /// <summary>
    /// Gets or sets the sub system.
    /// </summary>
    /// <value>The sub system.</value>
    [TaldetraSerialize("Sub_System")]
    string SubSystem { get; set; }
  }
}
