namespace TORROFEN.Common.Events
{
  using System;

  using TORROFEN.Common.Enumerations;

  /// <summary>
  /// Start of a process phase.
  /// </summary>
  public class ProgressProcessStartEventArgs : EventArgs
  {
    public ProgressProcessStartEventArgs()
    {
    }

    protected ProgressProcessStartEventArgs(ProgressProcessStartEventArgs phase)
    {
      ProcessId = phase.ProcessId;
      NumberOfSteps = phase.NumberOfSteps;
    }

    /// <summary>
    /// Which phase this is, e.g. an ImportProcess value.
    /// </summary>
    public Enum ProcessId { get; set; }

    public int NumberOfSteps { get; set; }
  }

  /// <summary>
  /// A step of the phase it was created from.
  /// </summary>
  public class ProgressProcessProgressEventArgs : ProgressProcessStartEventArgs
  {
    public ProgressProcessProgressEventArgs(ProgressProcessStartEventArgs phase)
      : base(phase)
    {
    }
  }

  /// <summary>
  /// End of the phase it was created from.
  /// </summary>
  public class ProgressProcessFinishEventArgs : ProgressProcessStartEventArgs
  {
    public ProgressProcessFinishEventArgs(ProgressProcessStartEventArgs phase)
      : base(phase)
    {
    }

    public ProgressProcessExitType ExitType { get; set; }

    public string ErrorInfo { get; set; }

    public Exception Exception { get; set; }
  }
}

namespace TORROFEN.Common.Enumerations
{
  /// <summary>
  /// How a process phase ended.
  /// </summary>
  public enum ProgressProcessExitType
  {
    Success,
    Cancel,
    Failed
  }
}
