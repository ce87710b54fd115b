/*
 * Holds a list of Taldetra objects and creates new ones by resolving a requested interface or
 * class to a concrete type through Metadata. The constructor has Metadata read this assembly, so
 * lookups in New can find its types. New tries a direct type lookup first. Failing that, it
 * matches the interface's TagName within this collection's namespace. Add, AddRange and GetAll
 * append to and expose one shared list.
 */
namespace TORROFEN.Taldetra.Models.MksV1
{
    using System;
    using System.Collections.Generic;
    using TORROFEN.Taldetra.Interfaces;
    using TORROFEN.Taldetra.Interfaces.MksV1;

    public class TaldetraObjectCollection : ITaldetraObjectCollection
    {
        private readonly List<ITaldetraObject> entries = new List<ITaldetraObject>();

        public TaldetraObjectCollection()
        {
            Metadata.ReadAssembly(this.GetType().Assembly);
        }

        public TTaldetraObject New<TTaldetraObject>() where TTaldetraObject : ITaldetraObject
        {
            return (TTaldetraObject)this.New(typeof(TTaldetraObject));
        }

        public ITaldetraObject New(Type tTaldetraObject)
        {
            // Only types assignable to ITaldetraVersionedObject or ITaldetraData are accepted; any
            // other type throws instead of returning null.
            if (!(typeof(ITaldetraVersionedObject).IsAssignableFrom(tTaldetraObject)||typeof(ITaldetraData).IsAssignableFrom(tTaldetraObject)))
            {
                throw new InvalidOperationException(
                    string.Format(
                        "Type {0} can not be created in collection {1}."
                        , tTaldetraObject.FullName
                        , this.GetType().FullName));
            }

            var targetType = Metadata.GetTypeInfo(tTaldetraObject);

            if (targetType == null)
            {
                var interfaceInfo = Metadata.GetInterfaceInfo(tTaldetraObject);

                if (interfaceInfo != null)
                {
                    // GetType() is the runtime type, so a derived collection searches its own
                    // namespace for the tag name.
                    targetType = Metadata.GetTypeInfo(this.GetType().Namespace, interfaceInfo.TagName);
                }
            }

            if (targetType == null)
            {
                // A type that cannot be resolved yields null instead of an exception.
                return null;
            }

            // The resolved TargetType needs a public parameterless constructor for
            // Activator.CreateInstance to succeed.
            return (ITaldetraObject)Activator.CreateInstance(targetType.TargetType);
        }

        public void Add(ITaldetraObject mksObject)
        {
            this.entries.Add(mksObject);
        }

        public IEnumerable<ITaldetraObject> GetAll()
        {
            // This is the live list, not a copy, so calling Add while enumerating the result
            // throws.
            return this.entries;
        }

        public void AddRange(IEnumerable<ITaldetraObject> mksObjects)
        {
            foreach (var item in mksObjects)
            {
                this.Add(item);
            }
        }

        public Version TaldetraVersion { get { return Metadata.TaldetraVersion; } }
    }


}
