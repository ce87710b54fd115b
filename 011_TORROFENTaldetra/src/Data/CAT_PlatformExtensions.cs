/*
 * Looks up a CAT_Platform by its Guid id, for plain or nullable ids, with a linear search over the
 * given list or CAT_Platform.Data when none is passed.
 */
namespace TORROFEN.Taldetra.Data
{
    using System;
    using System.Collections.Generic;
    using System.Linq;

    public static class CAT_PlatformExtensions
    {
        public static CAT_Platform ToPlatform(this Guid platformId, IEnumerable<CAT_Platform> allPlatforms = null)
        {
            allPlatforms = allPlatforms ?? CAT_Platform.Data;
            // Returns null when no entry matches; if ids repeat, the first one in enumeration
            // order wins.
            return allPlatforms.FirstOrDefault(p => p.Id == platformId);
        }

        public static CAT_Platform ToPlatform(this Guid? platformId, IEnumerable<CAT_Platform> allPlatforms = null)
        {
            if (!platformId.HasValue)
            {
                return null;
            }

            return platformId.Value.ToPlatform(allPlatforms);
        }
    }
}
