namespace TORROFEN.Taldetra.Interfaces
{
  /// <summary>
  /// Marks an entity of a versioned MKS interface (MksV1, ...); a collection may create it.
  /// </summary>
  public interface ITaldetraVersionedObject : ITaldetraObject
  {
  }
}
