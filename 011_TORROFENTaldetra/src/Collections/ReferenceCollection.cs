using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using TORROFEN.Taldetra.Interfaces;

namespace TORROFEN.Taldetra.Collections
{
    /// <summary>
    /// Exposes a collection of concrete TEntity items as a collection of the interface type; every
    /// write casts, so adding an item of another implementing type throws InvalidCastException.
    /// </summary>
    public class ReferenceCollection<TMKS_Object, TEntity> : ICollection<TMKS_Object> where TMKS_Object : IMKS_Object where TEntity : class, TMKS_Object
    {
        readonly ICollection<TEntity> collection;

        public ReferenceCollection(ICollection<TEntity> refrencedProperty)
        {
            collection = refrencedProperty;
        }

        public IEnumerator<TMKS_Object> GetEnumerator()
        {
            // we cast to IEnumerable, because we can cast from "object" to TMKS_Object, but we cannot cast from TEntity to TMksObject
            return ((IEnumerable) collection).Cast<TMKS_Object>().GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        /// <summary>
        /// The cast throws for an item that is not a TEntity, and the item is never added.
        /// </summary>
        public void Add(TMKS_Object item)
        {
            // cast the item directly to the referenced type, because the EF Collection would not accept a collection of the base class
            var entry = (TEntity) item;
            collection.Add(entry);
        }

        public void Clear()
        {
            collection.Clear();
        }

        /// <summary>
        /// A non-TEntity item throws here instead of returning false.
        /// </summary>
        public bool Contains(TMKS_Object item)
        {
            return collection.Contains((TEntity) item);
        }

        /// <summary>
        /// The temporary array is sized like the target, so the index range checks of the wrapped
        /// CopyTo also guard the target array.
        /// </summary>
        public void CopyTo(TMKS_Object[] array, int arrayIndex)
        {
            // unfortunatelly we cannot simply cast the array, we need to copy it manually

            // first copy the items into a new array of the referenced type
            var sourceArray = new TEntity[array.Length];
            collection.CopyTo(sourceArray, arrayIndex);

            // and then copy it into the property array of TMksObject
            for (int i = arrayIndex; i < arrayIndex + collection.Count; i++)
            {
                // Indices match in both arrays because the wrapped collection wrote starting at
                // arrayIndex.
                array[i] = sourceArray[i];
            }
        }

        /// <summary>
        /// Like Contains, a non-TEntity item throws rather than returning false.
        /// </summary>
        public bool Remove(TMKS_Object item)
        {
            return collection.Remove((TEntity) item);
        }

        public int Count
        {
            get { return collection.Count; }
        }

        public bool IsReadOnly
        {
            get { return collection.IsReadOnly; }
        }
    }
}
