namespace TORROFEN.Common.Interfaces
{
  using TORROFEN.Common.Events;

  /// <summary>
  /// Receives the phases of a long process (such as the Taldetra XML import).
  /// </summary>
  public interface IProgressProvider
  {
    /// <summary>
    /// A phase starts; returning false cancels the process.
    /// </summary>
    bool OnStart(ProgressProcessStartEventArgs args);

    /// <summary>
    /// One step of the current phase; returning false cancels the process.
    /// </summary>
    bool OnProgress(ProgressProcessProgressEventArgs args);

    /// <summary>
    /// The current phase ended with success, cancellation or failure.
    /// </summary>
    void OnExit(ProgressProcessFinishEventArgs args);

    /// <summary>
    /// The process is over, whatever the outcome.
    /// </summary>
    void OnQuit();
  }
}
