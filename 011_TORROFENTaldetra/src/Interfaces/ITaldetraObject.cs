namespace TORROFEN.Taldetra.Interfaces
{
  /// <summary>
  /// Marks every object that a Taldetra collection holds and the XML serializer writes.
  /// </summary>
  public interface ITaldetraObject
  {
  }
}
