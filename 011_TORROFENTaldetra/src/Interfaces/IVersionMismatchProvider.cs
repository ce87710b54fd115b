namespace TORROFEN.Taldetra.Interfaces
{
  /// <summary>
  /// Interface for version mismatch event implementors
  /// </summary>
  public interface IVersionMismatchProvider
  {
    /// <summary>
    /// Called when [version mismatch].
    /// </summary>
    /// <param name="args">The arguments.</param>
    void OnVersionMismatch(Events.VersionMismatchEventArgs args);
  }
}
