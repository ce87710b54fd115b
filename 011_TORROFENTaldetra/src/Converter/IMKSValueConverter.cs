namespace TORROFEN.Taldetra.Converter
{
  using System;

  /// <summary>
  /// Implementations of value converters are used by the Taldetra XML serialization mechanism
  /// when a more complex data type needs to converted to an MKS primitive.
  /// </summary>
  public interface IMKSValueConverter
  {
    /// <summary>
    /// Gets a <see cref="Type"/> instance describing the target type from source.
    /// </summary>
    /// <returns>Type instance this converter can handle</returns>
    Type GetTargetType();

    /// <summary>
    /// Converts from the specified source to the MKS serializable value.
    /// </summary>
    /// <param name="source">Source object to convert from</param>
    /// <returns>
    /// MKS primitive value for the specified source object
    /// </returns>
    object ToMks(object source);

    /// <summary>
    /// Converts from the specified source to the MKS serializable value.
    /// </summary>
    /// <param name="source">Source object to convert from</param>
    /// <param name="fallBack">Fallback value to return should the source be null</param>
    /// <returns>
    /// MKS primitive value for the specified source object
    /// </returns>
    object ToMks(object source, object fallBack);

    /// <summary>
    /// Converts to the interfaced value by which the implementation is interested in
    /// </summary>
    /// <param name="value">Value to convert to</param>
    /// <returns>Converted value</returns>
    object ToInterface(object value);
  }

  /// <summary>
  /// Generic interface for MKS value converters.
  /// </summary>
  /// <typeparam name="TSource">Type of the source.</typeparam>
  /// <typeparam name="TTarget">Type of the target.</typeparam>
  public interface IMKSValueConverter<TSource, TTarget> : IMKSValueConverter
  {
    /// <summary>
    /// Converts from the specified source to the MKS serializable value.
    /// </summary>
    /// <param name="source">Source to convert from</param>
    /// <returns>
    /// MKS primitive value for the specified source
    /// </returns>
    new TTarget ToMks(TSource source);

    /// <summary>
    /// Converts from the specified source to the MKS serializable value.
    /// </summary>
    /// <param name="source">Source object to convert from</param>
    /// <param name="fallBack">Fallback value to return should the source be null</param>
    /// <returns>
    /// MKS primitive value for the specified source object
    /// </returns>
    new TTarget ToMks(TSource source, TTarget fallBack);

    /// <summary>
    /// Converts to the interfaced value by which the implementation is interested in
    /// </summary>
    /// <param name="value">Value to convert to</param>
    /// <returns>Converted value</returns>
    new TSource ToInterface(TTarget value);
  }
}
