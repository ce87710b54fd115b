namespace TORROFEN.Taldetra.Interfaces
{
  /// <summary>
  /// Marks globally defined data (Data namespace) that a collection may create.
  /// </summary>
  public interface ITaldetraData
  {
  }
}
