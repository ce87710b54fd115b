using System;

using TORROFEN.Taldetra;

namespace TORROFEN.Taldetra.Converter
{
    /// <summary>
    /// Base class for converter implementations that convert certain entity properties like String and DateTime values.
    /// </summary>
    /// <typeparam name="TSource">The type of the source property.</typeparam>
    /// <typeparam name="TTarget">The type of the destination property.</typeparam>
    public abstract class BaseEntityPropertyConverter<TSource, TTarget> : IMKSValueConverter<TSource, TTarget> 
    {
        /// <inheritdoc/>
        public abstract TTarget ToMks(TSource source);

        /// <inheritdoc/>
        public abstract TTarget ToMks(TSource source, TTarget fallback);

        /// <inheritdoc/>
        public abstract TSource ToInterface(TTarget value);

        /// <inheritdoc/>
        public virtual Type GetTargetType()
        {
            // The target type reported to callers is the closed generic argument, so a subclass
            // overrides this only when it stores a different runtime type.
            return typeof(TTarget);
        }

        /// <inheritdoc/>
        public object ToMks(object source)
        {
            // The untyped overloads cast directly, so a value of the wrong type throws
            // InvalidCastException, and null throws when TSource is a non-nullable value type.
            return ToMks((TSource)source);
        }

        /// <inheritdoc/>
        public object ToMks(object source, object fallBack)
        {
            // Both arguments are cast before the typed overload runs, so a mistyped fallback fails
            // even when the source would convert.
            return ToMks((TSource)source, (TTarget)fallBack);
        }

        /// <inheritdoc/>
        public object ToInterface(object value)
        {
            return ToInterface((TTarget)value);
        }
    }
}
