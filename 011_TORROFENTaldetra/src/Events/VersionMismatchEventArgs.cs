/*
 * Holds the source and target versions and the target namespace for a version mismatch; Cancel
 * comes from CancelEventArgs.
 */
namespace TORROFEN.Taldetra.Events
{
    using System;

    public class VersionMismatchEventArgs: System.ComponentModel.CancelEventArgs
    {
        public Version SourceVersion { get; set; }
        public Version TargetVersion { get; set; }
        public string TargetNamespace { get; set; }
    }
}
