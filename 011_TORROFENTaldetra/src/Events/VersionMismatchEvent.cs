namespace TORROFEN.Taldetra.Events
{
  using System;

  using TORROFEN.Taldetra.Interfaces;

  /// <summary>
  /// Delegate for version mismatches.
  /// </summary>
  /// <param name="sender">IVersionMismatchProvider implementation</param>
  /// <param name="args">Related arguments</param>
  public delegate void VersionMismatchEvent(object sender, VersionMismatchEventArgs args);
}
