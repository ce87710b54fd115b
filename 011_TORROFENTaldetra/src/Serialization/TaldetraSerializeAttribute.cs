using System;
using TORROFEN.Taldetra;

namespace TORROFEN.Taldetra.Serialization
{
    /// <summary>
    /// Specifies an alternative name for an entity's property when serializing.
    /// </summary>
    [Serializable]
    public class TaldetraSerializeAttribute : Attribute
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="TaldetraSerializeAttribute"/> class.
        /// </summary>
        /// <param name="tagName">The alternative name to use in the serialized output.</param>
        /// <param name="converterType">Defines the converter to use to convert the property value in the MKS data type.</param>
        public TaldetraSerializeAttribute(string tagName = null, Type converterType = null)
        {
            // Both arguments are optional, so the attribute can be used bare; null values leave
            // TagName and ConverterType unset.
            TagName = tagName;
            // The type is stored unchecked, so a type that does not implement the converter
            // interface is accepted here.
            ConverterType = converterType;
        }

        /// <summary>
        /// Gets or sets the type of the converter which is uses to convert the property value to its MKS database data type.
        /// </summary>
        /// <value>
        /// Must be of an instance implementing <see cref="IMKSValueConverter"/>.
        /// </value>
        public Type ConverterType { get; set; }

        /// <summary>
        /// Gets or sets the alternative name of the source entity's property in the serialized output.
        /// </summary>
        public String TagName { get; set; }
    }
}
