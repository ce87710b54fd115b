/*
 * Groups EL key codings under one level that has a Description and a Position; MKS_CodingKey_EL
 * carries an EL_LevelID and a KeyLevel_EL reference that can point back to it.
 */
using System;
using System.Collections.Generic;
using TORROFEN.Taldetra.Interfaces.MksV1;
using System.Collections.ObjectModel;

namespace TORROFEN.Taldetra.Models.MksV1
{
    #region Mehrstufigkeit
  
    public class MKS_KeyLevel_EL : IMKS_KeyLevel_EL
    {
        
        public MKS_KeyLevel_EL()
        {
            this.Codings = new Collection<IMKS_CodingKey_EL>();
        }

        public Guid MKS_KeyLevel_EL_ID { get; set; }

        public string Description { get; set; }

        public int Position { get; set; }

        public System.Collections.Generic.ICollection<IMKS_CodingKey_EL> Codings
        {
            get;
            private set;
        }
    }
    #endregion
}
