/*
 * Coding-cylinder helpers: the multi-open check defers to the type's multi-locking list, and the
 * full number is the code number as text.
 */
namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    using System;
    using System.Collections.Generic;
    using TORROFEN.Taldetra.Data;

    public static class IMKS_CodingCylinder_MEExtensions
    {
        public static bool IsMultiopenedCylinder(this IMKS_CodingCylinder_ME source)
        {
            return source.Type.IsMultiLockingCylinderType();
        }

        public static string GetFullNumber(this IMKS_CodingCylinder_ME source)
        {
            // A missing CylinderCodeNumber yields the default value's text, not null or an empty
            // string.
            return source.CylinderCodeNumber.GetValueOrDefault().ToString();
        }
    }
}
