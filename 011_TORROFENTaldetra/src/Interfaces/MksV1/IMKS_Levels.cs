/*
 * Declares a level that forms a tree: ParentLevelID and ParentLevel point up, and ChildLevels
 * holds the levels below. A null ParentLevelID leaves a level without a parent. Each level also
 * collects installation lines through its InstallationLines collection and orders itself by a
 * serialized Int32 Position.
 */
using System;
using System.Collections.Generic;
using TORROFEN.Taldetra.Base;
using TORROFEN.Taldetra.Serialization;

namespace TORROFEN.Taldetra.Interfaces.MksV1
{
    public interface IMKS_Levels : ITaldetraVersionedObject, IMKS_Object
    {
        [TaldetraSerialize]
        Guid LevelID { get; set; }

        [TaldetraSerialize]
        String Description { get; set; }

        [TaldetraSerialize]
        Int32 Position { get; set; }

        [TaldetraSerialize]
        Guid? ParentLevelID { get; set; }

        ICollection<IMKS_InstallationLines> InstallationLines { get; }
        
        ICollection<IMKS_Levels> ChildLevels { get; }
        
        IMKS_Levels ParentLevel { get; set; }
    }
}
