/*
 * Uses reflection to list the interfaces in its own assembly that describe serializable Taldetra
 * entities, and maps concrete entity types to those interfaces by XML tag name. ReadInterfaces
 * scans this assembly once under a lock. It builds the interface catalogue (tag, serialized
 * properties, converters, reference check), a cache of value converters and a tag map for types in
 * the Data namespace. ReadAssembly runs that scan first, then registers another assembly's entity
 * types by namespace and tag, and its collection types by namespace. The lookup methods only read
 * these maps, so ReadAssembly or GetConverter must have built the catalogue before
 * GetInterfaceInfo or the tag-based GetTypeInfo overloads are called.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Reflection;
using TORROFEN.Taldetra.Converter;
using TORROFEN.Taldetra.Data;
using TORROFEN.Taldetra.Interfaces;
using TORROFEN.Taldetra.Serialization;

namespace TORROFEN.Taldetra
{
    // ReSharper disable once InconsistentNaming
    public static class Metadata
    {
        /// <summary>
        /// A fixed culture that does not depend on the current thread's culture.
        /// </summary>
        public static readonly CultureInfo XmlDataCulture = new CultureInfo("en-US");
        /// <summary>
        /// Version of the assembly that contains Metadata, read once when the class is initialised.
        /// </summary>
        public static readonly Version TaldetraVersion = Assembly.GetAssembly(typeof(Metadata)).GetName().Version;
        /// <summary>
        /// Guards the one-time scan, registration in ReadAssembly and the converter cache.
        /// </summary>
        private static readonly object lockObject = new object();
        /// <summary>
        /// Namespace, then tag name, to entity type; filled only by ReadAssembly, so Data types
        /// found by the initial scan are not in it.
        /// </summary>
        private static readonly Dictionary<string, Dictionary<string, Type>> entityTypesByTag = new Dictionary<string, Dictionary<string, Type>>();
        /// <summary>
        /// One collection type per namespace; a later registration in the same namespace replaces
        /// the earlier one.
        /// </summary>
        private static readonly Dictionary<string, Type> collectionTypes = new Dictionary<string, Type>();
        /// <summary>
        /// Concrete entity type to its TypeInfo, filled both by the initial scan (Data namespace)
        /// and by ReadAssembly.
        /// </summary>
        private static readonly Dictionary<Type, TypeInfo> entityTypes = new Dictionary<Type, TypeInfo>();
        /// <summary>
        /// Assemblies already registered, so ReadAssembly scans each one once.
        /// </summary>
        private static readonly List<Assembly> assembliesRead = new List<Assembly>();

        /// <summary>
        /// Catalogue entry for one entity interface; ReferenceCheck is null when MajorVersion is 0.
        /// </summary>
        public class InterfaceInfo
        {
            public string TagName { get; set; }
            public readonly List<InterfacePropertyInfo> Properties = new List<InterfacePropertyInfo>();
            public MethodInfo ReferenceCheck { get; set; }
            public int MajorVersion { get; set; }
        }

        public class InterfacePropertyInfo
        {
            /// <summary>
            /// This is the PropertyInfo object for the Interface property
            /// </summary>
            public PropertyInfo PropertyInfo { get; set; }

            /// <summary>
            /// This is the Xml tag name that should be serialized
            /// </summary>
            public string TagName { get; set; }

            /// <summary>
            /// If the type has been resolved, this will be non
            /// null, and it will serialize to it's string representation.
            /// </summary>
            public IMKSValueConverter Converter { get; set; }

            /// <summary>
            /// True if this property is nullable, false otherwise
            /// </summary>
            public bool PropertyIsNullable { get; set; }

            /// <summary>
            /// The type of this property
            /// </summary>
            public Type Type { get; set; }

            /// <summary>
            /// Gets the type the property should be serialized to.
            /// </summary>
            public Type GetSerializationTargetType()
            {
                // With a converter set, Type already holds the converter's target type, so that is
                // what gets unwrapped here.
                var retVal = Type;

                // if it is nullable then we need the internal type
                if (retVal.IsGenericType && retVal.GetGenericTypeDefinition() == typeof(Nullable<>))
                {
                    // For example a property of type int? yields int; any non-Nullable type is
                    // returned unchanged.
                    retVal = retVal.GetGenericArguments().Single();
                }
                return retVal;
            }
        }

        /// <summary>
        /// Links a concrete entity type to its catalogued interface; Properties and TagName are
        /// looked up in the catalogue on every get.
        /// </summary>
        public class TypeInfo
        {
            /// <summary>
            /// The .NET type that we are storing MKS serialization information for.
            /// </summary>
            public Type TargetType { get; set; }

            /// <summary>
            /// The MKS interface representing this type
            /// </summary>
            public Type TaldetraInterface { get; set; }

            /// <summary>
            /// This holds information about the properties
            /// on the MKS Interface (not the type, which
            /// sometimes doesn't map 100%)
            /// </summary>
            public List<InterfacePropertyInfo> Properties
            {
                get
                {
                    // Yields the catalogue's own list, or a new empty list when the interface is
                    // not catalogued.
                    return GetProperties(TaldetraInterface);
                }
            }

            /// <summary>
            /// The Xml tag name for the type.
            /// </summary>
            public string TagName
            {
                get
                {
                    // Empty string when the interface is not catalogued.
                    return GetTagName(TaldetraInterface);
                }
            }
        }

        /// <summary>
        /// Only interfaces that passed the namespace filter and have at least one serialized
        /// property.
        /// </summary>
        private static Dictionary<Type, InterfaceInfo> interfaceInfo;
        /// <summary>
        /// Converter instances keyed by converter type; shared by every caller of GetConverter.
        /// </summary>
        private static Dictionary<Type, IMKSValueConverter> converter;  
        /// <summary>
        /// Tag name to Data-namespace entity type; it also serves as the flag that the scan has
        /// finished.
        /// </summary>
        private static Dictionary<string, Type> nonMksTypesByTag;
        private static void ReadInterfaces()
        {
            lock (lockObject)
            {
                // This runs once. nonMksTypesByTag is only assigned after every map is fully built,
                // so null means the scan has not run yet.
                if (nonMksTypesByTag != null)
                {
                    return;
                }

                var tmpInterfaceInfo = new Dictionary<Type, InterfaceInfo>();
                var tmpConverters = new Dictionary<Type, IMKSValueConverter>();

                var tmpNonMksTypesByTag = new Dictionary<string, Type>();
                var refClassesByMajorVersion = new Dictionary<int, Type>();

                var types = Assembly.GetAssembly(typeof(Metadata)).GetTypes();
                foreach (var type in types)
                {
                    // Nested classes of References are keyed by the version in their own name, so
                    // a nested class named MksV2 serves interfaces of major version 2.
                    if (type.IsNested && type.ReflectedType == typeof(References))
                    {
                        refClassesByMajorVersion[GetMajorVersion(type.Name)] = type;
                    }
                }


                foreach (var type in types)
                {
                    // Types that are not Taldetra entity interfaces are only checked for being a
                    // concrete, non-generic value converter.
                    if (type.IsInterface == false
                        || type == typeof(IMKS_Object)
                        || type == typeof(ITaldetraObject)
                        || typeof(ITaldetraObject).IsAssignableFrom(type) == false)
                    {
                        // A converter type found here must have a parameterless constructor, since
                        // it is created at once.
                        if (typeof(IMKSValueConverter).IsAssignableFrom(type)
                            && type.IsClass == true
                            && type.IsGenericType == false)
                        {
                            var valueConverter = (IMKSValueConverter)Activator.CreateInstance(type);
                            tmpConverters[type] = valueConverter;
                        }

                        continue;
                    }

                    // Only the base interface namespace and its MksV sub-namespaces hold
                    // catalogued interfaces.
                    if (type.Namespace != "TORROFEN.Taldetra.Interfaces" && !type.Namespace.StartsWith("TORROFEN.Taldetra.Interfaces.MksV"))
                    {
                        continue;
                    }

                    var majorVersion = GetMajorVersion(type);

                    // The tag drops the first character of the interface name, so IFoo becomes
                    // Foo. For a nonzero version, the References class for that version must
                    // exist, or the indexer throws.
                    var typeInfo = new InterfaceInfo
                    {
                        TagName = type.Name.Substring(1),
                        MajorVersion = majorVersion,
                        ReferenceCheck = majorVersion == 0
                            ? null
                            : refClassesByMajorVersion[majorVersion].GetMethod("CheckReferences", new[] { typeof(IList<ITaldetraObject>), type }),
                    };

                    // On an interface, GetProperties returns only the properties it declares
                    // itself, not those of interfaces it extends.
                    foreach (var prop in type.GetProperties())
                    {
                        // Properties without TaldetraSerializeAttribute are not serialized and
                        // stay out of the catalogue.
                        var info = (TaldetraSerializeAttribute)prop.GetCustomAttributes(typeof (TaldetraSerializeAttribute), false).FirstOrDefault();
                        if (info == null)
                        {
                            continue;
                        }

                        var xmlInfo = new InterfacePropertyInfo
                        {
                            PropertyInfo = prop,
                            TagName = string.IsNullOrEmpty(info.TagName) ? prop.Name : info.TagName,
                            Type = prop.PropertyType,
                        };

                        if (info.ConverterType != null)
                        {
                            // Each property gets its own converter instance, separate from the
                            // shared cache.
                            xmlInfo.Converter = (IMKSValueConverter)Activator.CreateInstance(info.ConverterType);
                            xmlInfo.Type = xmlInfo.Converter.GetTargetType();
                        }

                        // Reference types and Nullable<T> count as nullable; for example int is
                        // not, int? and string are.
                        xmlInfo.PropertyIsNullable = xmlInfo.Type == typeof (string) || !xmlInfo.Type.IsValueType || xmlInfo.Type.Name.StartsWith("Nullable`");

                        typeInfo.Properties.Add(xmlInfo);
                    }

                    // An interface without serialized properties is left out, so
                    // GetTaldetraInterface will not match it.
                    if (typeInfo.Properties.Count <= 0)
                    {
                        continue;
                    }

                    tmpInterfaceInfo.Add(type, typeInfo);
                }

                // Both maps must be assigned before the loop below, because GetTaldetraInterface and
                // GetTagName read interfaceInfo.
                interfaceInfo = tmpInterfaceInfo;
                converter = tmpConverters;

                foreach (var type in types.Where(t => t.Namespace == "TORROFEN.Taldetra.Data" && typeof(ITaldetraObject).IsAssignableFrom(t)))
                {
                    // Only Data types whose interface is catalogued are registered.
                    var mksInterface = GetTaldetraInterface(type);
                    if (mksInterface == null)
                    {
                        continue;
                    }

                    entityTypes[type] = new TypeInfo
                    {
                        TaldetraInterface = mksInterface,
                        TargetType = type
                    };

                    // If two Data types share a tag, the later one in scan order wins.
                    tmpNonMksTypesByTag[GetTagName(mksInterface)] = type;
                }

                nonMksTypesByTag = tmpNonMksTypesByTag;
            }
        }

        private static int GetMajorVersion(Type t)
        {
            // TORROFEN.Taldetra.Interfaces.MksV2 gives the last segment MksV2, so version 2; the
            // base namespace gives Interfaces, so 0.
            var v = t.Namespace.Split(new[] {"."}, StringSplitOptions.None);
            return GetMajorVersion(v[v.Length-1]);
        }

        private static int GetMajorVersion(string name)
        {
            // MksV3 gives 3 and any other name gives 0; MksV followed by non-digits makes
            // Convert.ToInt32 throw FormatException.
            return name.StartsWith("MksV") ? Convert.ToInt32(name.Substring(4)) : 0;
        }


        public static void ReadAssembly(Assembly assembly)
        {
            // The catalogue must exist first, because GetTaldetraInterface and GetTagName read it.
            ReadInterfaces();

            if (assembliesRead.Contains(assembly))
            {
                return;
            }

            lock (lockObject)
            {
                // The assembly is recorded before its types are scanned.
                assembliesRead.Add(assembly);

                // Types already registered, such as Data types from the initial scan, are skipped.
                foreach (var type in assembly.GetTypes().Where(t => !entityTypes.ContainsKey(t)))
                {
                    // A type counts as an entity only if it implements ITaldetraObject and a
                    // catalogued interface.
                    var mksInterface = GetTaldetraInterface(type);
                    if (mksInterface != null)
                    {
                        entityTypes[type] = new TypeInfo
                        {
                            TaldetraInterface = mksInterface,
                            TargetType = type
                        };

                        if (!entityTypesByTag.ContainsKey(type.Namespace))
                        {
                            entityTypesByTag.Add(type.Namespace, new Dictionary<string, Type>());
                        }
                        entityTypesByTag[type.Namespace][GetTagName(mksInterface)] = type;
                    }
                    else if (typeof (ITaldetraObjectCollection).IsAssignableFrom(type))
                    {
                        collectionTypes[type.Namespace] = type;
                    }
                }
            }
        }

        public static InterfaceInfo GetInterfaceInfo(Type taldetraInterface)
        {
            // Throws NullReferenceException if the scan has not run, since interfaceInfo is still
            // null then.
            return interfaceInfo.ContainsKey(taldetraInterface)
                    ? interfaceInfo[taldetraInterface]
                    : null;
        }

        public static TypeInfo GetTypeInfo(ITaldetraObject entity)
        {
            return GetTypeInfo(entity.GetType());
        }

        public static TypeInfo GetTypeInfo(Type entityType)
        {
            // Returns null for any type that was never registered, including before any scan.
            return entityTypes.ContainsKey(entityType)
                    ? entityTypes[entityType]
                    : null;
        }

        public static TypeInfo GetTypeInfo<TTaldetra>(string targetNamespace)
            where TTaldetra : ITaldetraObject
        {
            // A concrete type that is already registered is returned directly, whatever namespace
            // is passed.
            if (entityTypes.ContainsKey(typeof (TTaldetra)))
            {
                return entityTypes[typeof(TTaldetra)];
            }

            // This falls back to a lookup by the interface's tag. TTaldetra must be a catalogued
            // interface, or the indexer throws.
            return GetTypeInfo(targetNamespace, interfaceInfo[typeof(TTaldetra)].TagName);
        }

        public static TypeInfo GetTypeInfo(string targetNamespace, string tagName)
        {
            // The namespace map from ReadAssembly is tried first; if it has no match, the Data
            // type with that tag is used; null if neither has it.
            var type = (entityTypesByTag.ContainsKey(targetNamespace) && entityTypesByTag[targetNamespace].ContainsKey(tagName))
                        ? entityTypesByTag[targetNamespace][tagName]
                        : null;

            if (type == null)
            {
                if (!nonMksTypesByTag.ContainsKey(tagName))
                {
                    return null;
                }

                type = nonMksTypesByTag[tagName];
            }

            // Any type found in either map was registered in entityTypes at the same time, so this
            // lookup succeeds.
            return entityTypes[type];
        }

        public static IEnumerable<TypeInfo> GetAllTypes(string nameSpace)
        {
            // Covers only types registered by ReadAssembly in that namespace; an unknown namespace
            // gives an empty list.
            return !entityTypesByTag.ContainsKey(nameSpace)
                        ? new List<TypeInfo>()
                        : entityTypesByTag[nameSpace].Aggregate(
                            new List<TypeInfo>(),
                            (current, item) =>
                            {
                                current.Add(entityTypes[item.Value]);
                                return current;
                            });
        }

        public static TConverter GetConverter<TConverter>()
            where TConverter : IMKSValueConverter
        {
            ReadInterfaces();

            lock (lockObject)
            {
                if (!converter.ContainsKey(typeof(TConverter)))
                {
                    // A converter not found by the scan is created on first request and cached, so
                    // later calls get the same instance.
                    converter[typeof(TConverter)] = Activator.CreateInstance<TConverter>();
                }

                return (TConverter)converter[typeof(TConverter)];
            }
        }

        private static Type GetTaldetraInterface(Type taldetraType)
        {
            var interfaces = taldetraType.GetInterfaces();
            // If several catalogued interfaces are implemented, the first one GetInterfaces
            // returns is used.
            return !interfaces.Contains(typeof(ITaldetraObject))
                        ? null
                        : interfaces.FirstOrDefault(i => interfaceInfo.ContainsKey(i));
        }

        public static InterfaceInfo GetInterfaceInfoByTaldetraType(Type taldetraType)
        {
            var typeInfo = GetTypeInfo(taldetraType);

            // Null when the type was never registered; otherwise its interface is in the
            // catalogue, so the indexer succeeds.
            return typeInfo == null
                ? null
                : interfaceInfo[typeInfo.TaldetraInterface];
        }

        private static string GetTagName(Type taldetraInterface)
        {
            var entityInfo = GetInterfaceInfo(taldetraInterface);
            return entityInfo != null
                    ? entityInfo.TagName
                    : string.Empty;
        }

        private static List<InterfacePropertyInfo> GetProperties(Type taldetraInterface)
        {
            var entityInfo = GetInterfaceInfo(taldetraInterface);
            return entityInfo != null
                    ? entityInfo.Properties
                    : new List<InterfacePropertyInfo>();
        }

        public static ITaldetraObjectCollection GetCollectionInstance<TTaldetra>()
        {
            // The assembly is read first so that its collection types are registered. That
            // assembly must contain a collection in TTaldetra's namespace, or the lookup throws.
            ReadAssembly(typeof(TTaldetra).Assembly);

            // Each call creates a new instance of the collection type registered for the
            // namespace, using its parameterless constructor.
            return (ITaldetraObjectCollection)Activator.CreateInstance(collectionTypes[typeof(TTaldetra).Namespace]);
        }
    }
    // ReSharper restore InconsistentNaming
}
