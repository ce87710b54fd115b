/*
 * Holds the fields of one MKS_CodingCylinder_EL entity: its key, name, optional type and number,
 * description, an optional installation ID with its header reference, and three child collections.
 * The constructor creates the collections empty, and their setters are private, so callers fill
 * them in place instead of replacing them.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;

using TORROFEN.Taldetra.Interfaces.MksV1;

namespace TORROFEN.Taldetra.Models.MksV1
{
    /// <summary>
    /// Stellt eine Wrapper-Klasse für die Entität Taldetra.MKS_CodingCylinder_EL dar.
    /// </summary>
    public class MKS_CodingCylinder_EL : IMKS_CodingCylinder_EL
    {
        /// <summary>
        /// Initialisiert eine neue Instanz der <see cref="MKS_CodingCylinder_EL"/>-Klasse.
        /// </summary>
        public MKS_CodingCylinder_EL()
        {
            // Creating all three here means each collection is non-null from construction on, and
            // the private setters keep code outside the class from setting them back to null.
            Functions = new Collection<IMKS_FunctionList_EL>();
            InstallationLines = new Collection<IMKS_InstallationLines>();
            // Each parameterless Collection<T> wraps its own new list, so two instances never
            // share child items.
            TechnicalData = new Collection<IMKS_TD_Cylinder_EL>();
        }

        /// <inheritdoc/>
        public Guid CylinderCode_EL_ID { get; set; }

        /// <inheritdoc/>
        public String CylinderCodeName { get; set; }

        /// <inheritdoc/>
        public Int16? CylinderCodeType { get; set; }

        /// <inheritdoc/>
        public Int32? CylinderCodeNumber { get; set; }

        /// <inheritdoc/>
        public String Description { get; set; }

        /// <inheritdoc/>
        public Guid? InstallationID { get; set; }

        /// <inheritdoc/>
        public IMKS_InstallationHeader InstallationHeader { get; set; }

        /// <inheritdoc/>
        public ICollection<IMKS_FunctionList_EL> Functions { get; private set; }

        /// <inheritdoc/>
        public ICollection<IMKS_InstallationLines> InstallationLines { get; private set; }

        /// <inheritdoc/>
        public ICollection<IMKS_TD_Cylinder_EL> TechnicalData { get; private set; }
    }
}
