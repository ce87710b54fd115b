namespace TORROFEN.Taldetra.Enumerations
{
  /// <summary>
  /// Import process identifier
  /// </summary>
  public enum ImportProcess
  {
    /// <summary>
    /// Initial state.
    /// </summary>
    Init,

    /// <summary>
    /// Data is being read.
    /// </summary>
    ReadData,

    /// <summary>
    /// Data is being checked.
    /// </summary>
    CheckData
  }
}
