/*
 * Forms a tree of levels: each level may name a parent by ParentLevelID and ParentLevel, and holds
 * ChildLevels and the installation lines assigned to it, along with a Position value.
 */
using System;
using System.Collections.Generic;
using TORROFEN.Taldetra.Interfaces.MksV1;
using System.Collections.ObjectModel;

namespace TORROFEN.Taldetra.Models.MksV1
{
    public class MKS_Levels : IMKS_Levels
    {

        public MKS_Levels()
        {
            this.InstallationLines = new Collection<IMKS_InstallationLines>();
            this.ChildLevels = new Collection<IMKS_Levels>();
        }

        public Guid LevelID { get; set; }

        public string Description { get; set; }

        public int Position { get; set; }

        public Guid? ParentLevelID { get; set; }

        public System.Collections.Generic.ICollection<IMKS_InstallationLines> InstallationLines
        {
            get;
            private set;
        }

        /// <summary>
        /// ChildLevels is not filled from ParentLevel here, so adding a child and setting its
        /// ParentLevel are separate steps.
        /// </summary>
        public System.Collections.Generic.ICollection<IMKS_Levels> ChildLevels { get; private set; }

        public IMKS_Levels ParentLevel { get; set; }
    }
}
