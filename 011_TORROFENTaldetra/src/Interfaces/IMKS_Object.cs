namespace TORROFEN.Taldetra.Interfaces
{
  /// <summary>
  /// Marks an MKS entity; the metadata scan skips this interface itself.
  /// </summary>
  public interface IMKS_Object : ITaldetraObject
  {
  }
}
