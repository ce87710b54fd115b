using System.Collections.Generic;
using System.Linq;

namespace TORROFEN.Taldetra
{

    /// <summary>
    /// Stellt Methoden zur Entitätsreferenzierung für ein MKS-System bereit.
    /// </summary>
    /// <remarks>
    /// Diese Klasse stellt Methoden zur Prüfung der Beziehungen zwischen Taldetra-Objekten bereit, und zwar speziell in dem Rahmen, wenn 
    /// die Primärschlüssel einer Tabelle in einer anderen Tabelle verwendet werden.
    /// </remarks>
    internal static class References
    {
        /// <summary>
        /// Every check follows one rule: a reference passes if it is null or if at least one object
        /// of the target type carries the same ID. All() on an empty sequence is true, so a list
        /// with no targets of that type fails every non-null reference.
        /// </summary>
        internal static class MksV1
        {
            /// <summary>
            ///Prüft die Referenzen für die MKS_Address-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_Address mksObject)
            {
                // Address references are all optional; each one is checked against its own target
                // type, and the first missing target returns false without looking at the rest.
                if (mksObject.TransactionID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_TransactionHeader>().All((o) =>
                     o.TransactionID != mksObject.TransactionID)) return false;

                if (mksObject.OrderheaderID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_Orderheader>().All((o) =>
                     o.OrderHeaderID != mksObject.OrderheaderID)) return false;

                if (mksObject.InstallationID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_InstallationHeader>().All((o) =>
                     o.InstallationID != mksObject.InstallationID)) return false;

                if (mksObject.InstallationLineID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_InstallationLines>().All((o) =>
                     o.InstallationLineID != mksObject.InstallationLineID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_FunctionList_EL-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_FunctionList_EL mksObject)
            {
                // The cylinder code reference has no null guard, so it is required. This matters
                // if the ID is a nullable Guid: comparing non-null target IDs with a null value is
                // always unequal, so a null cylinder ID fails.
                if (targetObjects.OfType<Interfaces.MksV1.IMKS_CodingCylinder_EL>().All((o) =>
                     o.CylinderCode_EL_ID != mksObject.CylinderCode_EL_ID)) return false;

                // The key code is optional here, unlike the cylinder code above.
                if (mksObject.KeyCode_EL_ID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_CodingKey_EL>().All((o) =>
                     o.KeyCode_EL_ID != mksObject.KeyCode_EL_ID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_FunctionList_ME-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_FunctionList_ME mksObject)
            {
                // Both the cylinder and the key references are required for mechanical function
                // lists, unlike the electronic ones, where the key is optional.
                if (targetObjects.OfType<Interfaces.MksV1.IMKS_CodingCylinder_ME>().All((o) =>
                     o.CylinderCode_ME_ID != mksObject.CylinderCode_ME_ID)) return false;

                if (targetObjects.OfType<Interfaces.MksV1.IMKS_CodingKey_ME>().All((o) =>
                     o.KeyCode_ME_ID != mksObject.KeyCode_ME_ID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_InstallationLineFeatureList-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_InstallationLineFeatureList mksObject)
            {
                // A feature list entry must always point to an existing installation line.
                if (targetObjects.OfType<Interfaces.MksV1.IMKS_InstallationLines>().All((o) =>
                     o.InstallationLineID != mksObject.InstallationLineID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_InstallationsFeatures-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_InstallationsFeatures mksObject)
            {
                // An installation without an installation ID counts as valid.
                if (mksObject.InstallationID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_InstallationHeader>().All((o) =>
                     o.InstallationID != mksObject.InstallationID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_Levels-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_Levels mksObject)
            {
                // A level points to its own type. A root level has a null ParentLevelID. The list
                // only needs to contain the parent, so a level that names itself as parent also
                // passes.
                if (mksObject.ParentLevelID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_Levels>().All((o) =>
                     o.LevelID != mksObject.ParentLevelID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_OrderHeaderFeatures-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_OrderHeaderFeatures mksObject)
            {
                // Order header features always need an order header with the same ID in the list.
                if (targetObjects.OfType<Interfaces.MksV1.IMKS_Orderheader>().All((o) =>
                     o.OrderHeaderID != mksObject.OrderheaderID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_TD_Cylinder_EL-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_TD_Cylinder_EL mksObject)
            {
                // Electronic cylinder technical data always requires its coding cylinder to be
                // present.
                if (targetObjects.OfType<Interfaces.MksV1.IMKS_CodingCylinder_EL>().All((o) =>
                     o.CylinderCode_EL_ID != mksObject.CylinderCode_EL_ID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_TD_Cylinder_ME-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_TD_Cylinder_ME mksObject)
            {
                // Mechanical cylinder technical data always requires its coding cylinder to be
                // present.
                if (targetObjects.OfType<Interfaces.MksV1.IMKS_CodingCylinder_ME>().All((o) =>
                     o.CylinderCode_ME_ID != mksObject.CylinderCode_ME_ID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_TD_Key_EL-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_TD_Key_EL mksObject)
            {
                // Electronic key technical data always requires its coding key to be present.
                if (targetObjects.OfType<Interfaces.MksV1.IMKS_CodingKey_EL>().All((o) =>
                     o.KeyCode_EL_ID != mksObject.KeyCode_EL_ID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_TD_Key_ME-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_TD_Key_ME mksObject)
            {
                // Mechanical key technical data always requires its coding key to be present.
                if (targetObjects.OfType<Interfaces.MksV1.IMKS_CodingKey_ME>().All((o) =>
                     o.KeyCode_ME_ID != mksObject.KeyCode_ME_ID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_CodingCylinder_EL-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_CodingCylinder_EL mksObject)
            {
                // A coding cylinder may stand without an installation; only a non-null ID is
                // checked.
                if (mksObject.InstallationID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_InstallationHeader>().All((o) =>
                     o.InstallationID != mksObject.InstallationID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_CodingCylinder_ME-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_CodingCylinder_ME mksObject)
            {
                // The same optional installation rule applies as for the electronic cylinder.
                if (mksObject.InstallationID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_InstallationHeader>().All((o) =>
                     o.InstallationID != mksObject.InstallationID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_CodingKey_EL-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_CodingKey_EL mksObject)
            {
                // Both references are optional and are checked independently of each other.
                if (mksObject.InstallationID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_InstallationHeader>().All((o) =>
                     o.InstallationID != mksObject.InstallationID)) return false;

                // The key's level ID is matched against the MKS_KeyLevel_EL_ID property of the key
                // level objects, not against the general levels.
                if (mksObject.EL_LevelID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_KeyLevel_EL>().All((o) =>
                     o.MKS_KeyLevel_EL_ID != mksObject.EL_LevelID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_CodingKey_ME-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_CodingKey_ME mksObject)
            {
                // Only the installation is checked for mechanical keys; they have no level
                // reference here.
                if (mksObject.InstallationID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_InstallationHeader>().All((o) =>
                     o.InstallationID != mksObject.InstallationID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_Orderheader-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_Orderheader mksObject)
            {
                // An order header always needs its transaction header to be present in the list.
                if (targetObjects.OfType<Interfaces.MksV1.IMKS_TransactionHeader>().All((o) =>
                    o.TransactionID != mksObject.TransactionID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_InstallationHeader-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_InstallationHeader mksObject)
            {
                // An installation header always needs its transaction header to be present in the
                // list.
                if (targetObjects.OfType<Interfaces.MksV1.IMKS_TransactionHeader>().All((o) =>
                    o.TransactionID != mksObject.TransactionID)) return false;

                return true;
            }

            /// <summary>
            ///Prüft die Referenzen für die MKS_InstallationLines-Entität.
            /// </summary>
            /// <param name="targetObjects">Die eigentlich zu referenzierende Auflistung.</param>
            /// <param name="mksObject">Das zu prüfende Taldetra-Objekt.</param>
            /// <returns><c>True</c>, wenn alle Referenzen gültig sind; ansonsten <c>False</c>.</returns>
            public static bool CheckReferences(IList<Interfaces.ITaldetraObject> targetObjects, Interfaces.MksV1.IMKS_InstallationLines mksObject)
            {
                // All seven references are optional, and a line fails on the first non-null ID
                // that has no match. The cost is one scan of the list per non-null reference.
                if (mksObject.InstallationID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_InstallationHeader>().All((o) =>
                     o.InstallationID != mksObject.InstallationID)) return false;

                if (mksObject.OrderHeaderID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_Orderheader>().All((o) =>
                     o.OrderHeaderID != mksObject.OrderHeaderID)) return false;

                if (mksObject.CylinderCode_ME_ID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_CodingCylinder_ME>().All((o) =>
                     o.CylinderCode_ME_ID != mksObject.CylinderCode_ME_ID)) return false;

                if (mksObject.KeyCode_ME_ID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_CodingKey_ME>().All((o) =>
                     o.KeyCode_ME_ID != mksObject.KeyCode_ME_ID)) return false;

                if (mksObject.CylinderCode_EL_ID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_CodingCylinder_EL>().All((o) =>
                     o.CylinderCode_EL_ID != mksObject.CylinderCode_EL_ID)) return false;

                if (mksObject.KeyCode_EL_ID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_CodingKey_EL>().All((o) =>
                     o.KeyCode_EL_ID != mksObject.KeyCode_EL_ID)) return false;

                // Here LevelID is matched against MKS_Levels, not against the electronic key
                // levels.
                if (mksObject.LevelID != null && targetObjects.OfType<Interfaces.MksV1.IMKS_Levels>().All((o) =>
                    o.LevelID != mksObject.LevelID)) return false;

                return true;
            }
        }
    }
}
