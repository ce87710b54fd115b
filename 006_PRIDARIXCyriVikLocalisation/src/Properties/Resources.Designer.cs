//------------------------------------------------------------------------------
// Strongly typed access to Resources.resx, as the resource designer writes it.
//------------------------------------------------------------------------------

namespace PRIDARIX.CyriVik.Localisation.Properties
{
    [global::System.Diagnostics.DebuggerNonUserCode()]
    [global::System.Runtime.CompilerServices.CompilerGenerated()]
    public class Resources
    {
        private static global::System.Resources.ResourceManager resourceMan;
        private static global::System.Globalization.CultureInfo resourceCulture;

        internal Resources() { }

        public static global::System.Resources.ResourceManager ResourceManager
        {
            get
            {
                if (resourceMan == null)
                {
                    resourceMan = new global::System.Resources.ResourceManager("PRIDARIX.CyriVik.Localisation.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }

        public static global::System.Globalization.CultureInfo Culture
        {
            get { return resourceCulture; }
            set { resourceCulture = value; }
        }

        public static string AbrufVonPlanpositionen
        {
            get { return ResourceManager.GetString("AbrufVonPlanpositionen", resourceCulture); }
        }

        public static string AddressBook_DeleteAddress
        {
            get { return ResourceManager.GetString("AddressBook_DeleteAddress", resourceCulture); }
        }

        public static string AddressBook_DeleteAddress_AssignedMKS
        {
            get { return ResourceManager.GetString("AddressBook_DeleteAddress_AssignedMKS", resourceCulture); }
        }

        public static string AdressSuche_EmptyText
        {
            get { return ResourceManager.GetString("AdressSuche_EmptyText", resourceCulture); }
        }

        public static string AnlagenArt_GHS
        {
            get { return ResourceManager.GetString("AnlagenArt_GHS", resourceCulture); }
        }

        public static string AnlagenArt_HS
        {
            get { return ResourceManager.GetString("AnlagenArt_HS", resourceCulture); }
        }

        public static string AnlagenArt_KHZ
        {
            get { return ResourceManager.GetString("AnlagenArt_KHZ", resourceCulture); }
        }

        public static string AnlagenArt_Z
        {
            get { return ResourceManager.GetString("AnlagenArt_Z", resourceCulture); }
        }

        public static string ApplicationTerminating
        {
            get { return ResourceManager.GetString("ApplicationTerminating", resourceCulture); }
        }

        public static string ArchiveSelectedOrders
        {
            get { return ResourceManager.GetString("ArchiveSelectedOrders", resourceCulture); }
        }

        public static string ArgumentValidation_WrongType
        {
            get { return ResourceManager.GetString("ArgumentValidation_WrongType", resourceCulture); }
        }

        public static string ArticleConfiguration_ArticleMismatch
        {
            get { return ResourceManager.GetString("ArticleConfiguration_ArticleMismatch", resourceCulture); }
        }

        public static string ArticleConfiguration_AttributesRemoved
        {
            get { return ResourceManager.GetString("ArticleConfiguration_AttributesRemoved", resourceCulture); }
        }

        public static string ArticleConfiguration_Enter_ShortCut
        {
            get { return ResourceManager.GetString("ArticleConfiguration_Enter_ShortCut", resourceCulture); }
        }

        public static string ArticleConfiguration_ProgrammingKey
        {
            get { return ResourceManager.GetString("ArticleConfiguration_ProgrammingKey", resourceCulture); }
        }

        public static string ArticleConfiguration_ValidationFailed
        {
            get { return ResourceManager.GetString("ArticleConfiguration_ValidationFailed", resourceCulture); }
        }

        public static string ArticleConfiguration_Validation_AttributeNotAllowed
        {
            get { return ResourceManager.GetString("ArticleConfiguration_Validation_AttributeNotAllowed", resourceCulture); }
        }

        public static string ArticleConfiguration_Validation_AttributeValueCombinationNotAllowed
        {
            get { return ResourceManager.GetString("ArticleConfiguration_Validation_AttributeValueCombinationNotAllowed", resourceCulture); }
        }

        public static string ArticleConfiguration_Validation_AttributeValueNotAllowed
        {
            get { return ResourceManager.GetString("ArticleConfiguration_Validation_AttributeValueNotAllowed", resourceCulture); }
        }

        public static string ArticleConfiguration_Validation_ItemNotFound
        {
            get { return ResourceManager.GetString("ArticleConfiguration_Validation_ItemNotFound", resourceCulture); }
        }

        public static string ArticleConfiguration_Validation_MandatoryAttributesMissing
        {
            get { return ResourceManager.GetString("ArticleConfiguration_Validation_MandatoryAttributesMissing", resourceCulture); }
        }

        public static string ArticleConfiguration_Validation_Text_And
        {
            get { return ResourceManager.GetString("ArticleConfiguration_Validation_Text_And", resourceCulture); }
        }

        public static string ArticleConfiguration_Validation_WrongEanConfiguration
        {
            get { return ResourceManager.GetString("ArticleConfiguration_Validation_WrongEanConfiguration", resourceCulture); }
        }

        public static string AssociateClosure_InstallationMissing
        {
            get { return ResourceManager.GetString("AssociateClosure_InstallationMissing", resourceCulture); }
        }

        public static string AssociateClosure_InstallationMissmatch
        {
            get { return ResourceManager.GetString("AssociateClosure_InstallationMissmatch", resourceCulture); }
        }

        public static string AttributeCheckError_RestrictionOperator_Equals
        {
            get { return ResourceManager.GetString("AttributeCheckError_RestrictionOperator_Equals", resourceCulture); }
        }

        public static string AttributeCheckError_RestrictionOperator_EqualsNot
        {
            get { return ResourceManager.GetString("AttributeCheckError_RestrictionOperator_EqualsNot", resourceCulture); }
        }

        public static string AttributeCheckError_RestrictionOperator_SQLLike
        {
            get { return ResourceManager.GetString("AttributeCheckError_RestrictionOperator_SQLLike", resourceCulture); }
        }

        public static string AttributeCheckError_RestrictionOperator_SqlNotLike
        {
            get { return ResourceManager.GetString("AttributeCheckError_RestrictionOperator_SqlNotLike", resourceCulture); }
        }

        public static string AuftragsDatum
        {
            get { return ResourceManager.GetString("AuftragsDatum", resourceCulture); }
        }

        public static string BackgroundWorkerActive
        {
            get { return ResourceManager.GetString("BackgroundWorkerActive", resourceCulture); }
        }

        public static string Button_ReadSika
        {
            get { return ResourceManager.GetString("Button_ReadSika", resourceCulture); }
        }

        public static string Buttons_Cancel
        {
            get { return ResourceManager.GetString("Buttons_Cancel", resourceCulture); }
        }

        public static string Buttons_Finish
        {
            get { return ResourceManager.GetString("Buttons_Finish", resourceCulture); }
        }

        public static string Buttons_Next
        {
            get { return ResourceManager.GetString("Buttons_Next", resourceCulture); }
        }

        public static string Buttons_OK
        {
            get { return ResourceManager.GetString("Buttons_OK", resourceCulture); }
        }

        public static string Buttons_Ready
        {
            get { return ResourceManager.GetString("Buttons_Ready", resourceCulture); }
        }

        public static string Buttons_SelectAll
        {
            get { return ResourceManager.GetString("Buttons_SelectAll", resourceCulture); }
        }

        public static string Buttons_Send
        {
            get { return ResourceManager.GetString("Buttons_Send", resourceCulture); }
        }

        public static string Buttons_Start
        {
            get { return ResourceManager.GetString("Buttons_Start", resourceCulture); }
        }

        public static string Buttons_UnselectAll
        {
            get { return ResourceManager.GetString("Buttons_UnselectAll", resourceCulture); }
        }

        public static string CIPExportFailed_MultiSystemHeader
        {
            get { return ResourceManager.GetString("CIPExportFailed_MultiSystemHeader", resourceCulture); }
        }

        public static string CIPExportFailed_NoLockingPlansOrRequests
        {
            get { return ResourceManager.GetString("CIPExportFailed_NoLockingPlansOrRequests", resourceCulture); }
        }

        public static string CannotCreateConnectionStringDialog
        {
            get { return ResourceManager.GetString("CannotCreateConnectionStringDialog", resourceCulture); }
        }

        public static string CannotDeleteLastAdmin
        {
            get { return ResourceManager.GetString("CannotDeleteLastAdmin", resourceCulture); }
        }

        public static string CannotFindSchliessung
        {
            get { return ResourceManager.GetString("CannotFindSchliessung", resourceCulture); }
        }

        public static string Caption_NextSteps
        {
            get { return ResourceManager.GetString("Caption_NextSteps", resourceCulture); }
        }

        public static string CheckConnectionStringSettings
        {
            get { return ResourceManager.GetString("CheckConnectionStringSettings", resourceCulture); }
        }

        public static string CheckOrder_AAIsNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_AAIsNotSet", resourceCulture); }
        }

        public static string CheckOrder_ALA_CityNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_ALA_CityNotSet", resourceCulture); }
        }

        public static string CheckOrder_ALA_ContryNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_ALA_ContryNotSet", resourceCulture); }
        }

        public static string CheckOrder_ALA_InputTooLong
        {
            get { return ResourceManager.GetString("CheckOrder_ALA_InputTooLong", resourceCulture); }
        }

        public static string CheckOrder_ALA_NameNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_ALA_NameNotSet", resourceCulture); }
        }

        public static string CheckOrder_ALA_NotCorrect
        {
            get { return ResourceManager.GetString("CheckOrder_ALA_NotCorrect", resourceCulture); }
        }

        public static string CheckOrder_ALA_StreetNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_ALA_StreetNotSet", resourceCulture); }
        }

        public static string CheckOrder_ALA_ZipNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_ALA_ZipNotSet", resourceCulture); }
        }

        public static string CheckOrder_AltMarkingNotDistinct_Cyl
        {
            get { return ResourceManager.GetString("CheckOrder_AltMarkingNotDistinct_Cyl", resourceCulture); }
        }

        public static string CheckOrder_AltMarkingNotDistinct_Key
        {
            get { return ResourceManager.GetString("CheckOrder_AltMarkingNotDistinct_Key", resourceCulture); }
        }

        public static string CheckOrder_ArticleNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_ArticleNotSet", resourceCulture); }
        }

        public static string CheckOrder_ArticleNotSet_Key
        {
            get { return ResourceManager.GetString("CheckOrder_ArticleNotSet_Key", resourceCulture); }
        }

        public static string CheckOrder_ArticleNotValidForAaPaSys
        {
            get { return ResourceManager.GetString("CheckOrder_ArticleNotValidForAaPaSys", resourceCulture); }
        }

        public static string CheckOrder_ArticleSyntax
        {
            get { return ResourceManager.GetString("CheckOrder_ArticleSyntax", resourceCulture); }
        }

        public static string CheckOrder_ArticleWrong_eSchl
        {
            get { return ResourceManager.GetString("CheckOrder_ArticleWrong_eSchl", resourceCulture); }
        }

        public static string CheckOrder_ArticleWrong_mSchl
        {
            get { return ResourceManager.GetString("CheckOrder_ArticleWrong_mSchl", resourceCulture); }
        }

        public static string CheckOrder_Article_NonLockingWithCoding
        {
            get { return ResourceManager.GetString("CheckOrder_Article_NonLockingWithCoding", resourceCulture); }
        }

        public static string CheckOrder_CalculationOnlyItemCount
        {
            get { return ResourceManager.GetString("CheckOrder_CalculationOnlyItemCount", resourceCulture); }
        }

        public static string CheckOrder_CheckArticleKonfiguration
        {
            get { return ResourceManager.GetString("CheckOrder_CheckArticleKonfiguration", resourceCulture); }
        }

        public static string CheckOrder_CheckFunctions
        {
            get { return ResourceManager.GetString("CheckOrder_CheckFunctions", resourceCulture); }
        }

        public static string CheckOrder_CheckInstallationHead
        {
            get { return ResourceManager.GetString("CheckOrder_CheckInstallationHead", resourceCulture); }
        }

        public static string CheckOrder_CheckPositions
        {
            get { return ResourceManager.GetString("CheckOrder_CheckPositions", resourceCulture); }
        }

        public static string CheckOrder_CheckingEGroups
        {
            get { return ResourceManager.GetString("CheckOrder_CheckingEGroups", resourceCulture); }
        }

        public static string CheckOrder_CityNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_CityNotSet", resourceCulture); }
        }

        public static string CheckOrder_CliqGoSikaQuantity
        {
            get { return ResourceManager.GetString("CheckOrder_CliqGoSikaQuantity", resourceCulture); }
        }

        public static string CheckOrder_DocuOnly_InconsistentOrderDate
        {
            get { return ResourceManager.GetString("CheckOrder_DocuOnly_InconsistentOrderDate", resourceCulture); }
        }

        public static string CheckOrder_DocuOnly_InconsistentOrderNo
        {
            get { return ResourceManager.GetString("CheckOrder_DocuOnly_InconsistentOrderNo", resourceCulture); }
        }

        public static string CheckOrder_DocuOnly_OnlyMechanicalItemAllowed
        {
            get { return ResourceManager.GetString("CheckOrder_DocuOnly_OnlyMechanicalItemAllowed", resourceCulture); }
        }

        public static string CheckOrder_DocuOnly_OrderDataForNewCoding
        {
            get { return ResourceManager.GetString("CheckOrder_DocuOnly_OrderDataForNewCoding", resourceCulture); }
        }

        public static string CheckOrder_EGroupSpecialKey
        {
            get { return ResourceManager.GetString("CheckOrder_EGroupSpecialKey", resourceCulture); }
        }

        public static string CheckOrder_EGroupSpecialKeyWithoutIdentifyer
        {
            get { return ResourceManager.GetString("CheckOrder_EGroupSpecialKeyWithoutIdentifyer", resourceCulture); }
        }

        public static string CheckOrder_EmailNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_EmailNotSet", resourceCulture); }
        }

        public static string CheckOrder_EndCheckOrder
        {
            get { return ResourceManager.GetString("CheckOrder_EndCheckOrder", resourceCulture); }
        }

        public static string CheckOrder_ErrorFound
        {
            get { return ResourceManager.GetString("CheckOrder_ErrorFound", resourceCulture); }
        }

        public static string CheckOrder_FirmNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_FirmNotSet", resourceCulture); }
        }

        public static string CheckOrder_GHSClosesNotAllClosures
        {
            get { return ResourceManager.GetString("CheckOrder_GHSClosesNotAllClosures", resourceCulture); }
        }

        public static string CheckOrder_GHSNotAllowed
        {
            get { return ResourceManager.GetString("CheckOrder_GHSNotAllowed", resourceCulture); }
        }

        public static string CheckOrder_GSWithoutFunctions
        {
            get { return ResourceManager.GetString("CheckOrder_GSWithoutFunctions", resourceCulture); }
        }

        public static string CheckOrder_HintWarning
        {
            get { return ResourceManager.GetString("CheckOrder_HintWarning", resourceCulture); }
        }

        public static string CheckOrder_HintsFound
        {
            get { return ResourceManager.GetString("CheckOrder_HintsFound", resourceCulture); }
        }

        public static string CheckOrder_InstallationNoIsNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_InstallationNoIsNotSet", resourceCulture); }
        }

        public static string CheckOrder_MarkingAllreadyExists
        {
            get { return ResourceManager.GetString("CheckOrder_MarkingAllreadyExists", resourceCulture); }
        }

        public static string CheckOrder_MarkingNotDistinct_Cyl
        {
            get { return ResourceManager.GetString("CheckOrder_MarkingNotDistinct_Cyl", resourceCulture); }
        }

        public static string CheckOrder_MarkingNotSet_mCyleCliq
        {
            get { return ResourceManager.GetString("CheckOrder_MarkingNotSet_mCyleCliq", resourceCulture); }
        }

        public static string CheckOrder_MarkingToLong_Cyl
        {
            get { return ResourceManager.GetString("CheckOrder_MarkingToLong_Cyl", resourceCulture); }
        }

        public static string CheckOrder_MarkingWithoutFunction
        {
            get { return ResourceManager.GetString("CheckOrder_MarkingWithoutFunction", resourceCulture); }
        }

        public static string CheckOrder_MissingFeature
        {
            get { return ResourceManager.GetString("CheckOrder_MissingFeature", resourceCulture); }
        }

        public static string CheckOrder_MksTypeDoesNotFitStructure
        {
            get { return ResourceManager.GetString("CheckOrder_MksTypeDoesNotFitStructure", resourceCulture); }
        }

        public static string CheckOrder_MksTypeNeedsGHS
        {
            get { return ResourceManager.GetString("CheckOrder_MksTypeNeedsGHS", resourceCulture); }
        }

        public static string CheckOrder_MksTypeNeedsHs
        {
            get { return ResourceManager.GetString("CheckOrder_MksTypeNeedsHs", resourceCulture); }
        }

        public static string CheckOrder_MksTypeNeedsZ
        {
            get { return ResourceManager.GetString("CheckOrder_MksTypeNeedsZ", resourceCulture); }
        }

        public static string CheckOrder_MultipleMasterCKeys
        {
            get { return ResourceManager.GetString("CheckOrder_MultipleMasterCKeys", resourceCulture); }
        }

        public static string CheckOrder_NameNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_NameNotSet", resourceCulture); }
        }

        public static string CheckOrder_NoDesignation
        {
            get { return ResourceManager.GetString("CheckOrder_NoDesignation", resourceCulture); }
        }

        public static string CheckOrder_NoElectronicThisOrderType
        {
            get { return ResourceManager.GetString("CheckOrder_NoElectronicThisOrderType", resourceCulture); }
        }

        public static string CheckOrder_NoError
        {
            get { return ResourceManager.GetString("CheckOrder_NoError", resourceCulture); }
        }

        public static string CheckOrder_NoGSAllowed
        {
            get { return ResourceManager.GetString("CheckOrder_NoGSAllowed", resourceCulture); }
        }

        public static string CheckOrder_NoMechanicalCoding
        {
            get { return ResourceManager.GetString("CheckOrder_NoMechanicalCoding", resourceCulture); }
        }

        public static string CheckOrder_NoSobez
        {
            get { return ResourceManager.GetString("CheckOrder_NoSobez", resourceCulture); }
        }

        public static string CheckOrder_NumberOfMasterkeysToBig
        {
            get { return ResourceManager.GetString("CheckOrder_NumberOfMasterkeysToBig", resourceCulture); }
        }

        public static string CheckOrder_OnlySVACanBeDocuOnly
        {
            get { return ResourceManager.GetString("CheckOrder_OnlySVACanBeDocuOnly", resourceCulture); }
        }

        public static string CheckOrder_OrgNrNotSet_Cyl
        {
            get { return ResourceManager.GetString("CheckOrder_OrgNrNotSet_Cyl", resourceCulture); }
        }

        public static string CheckOrder_PAIsNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_PAIsNotSet", resourceCulture); }
        }

        public static string CheckOrder_PlusCliqPosition_FunctionsMissing
        {
            get { return ResourceManager.GetString("CheckOrder_PlusCliqPosition_FunctionsMissing", resourceCulture); }
        }

        public static string CheckOrder_PlusCliqPosition_NotKeyAlike
        {
            get { return ResourceManager.GetString("CheckOrder_PlusCliqPosition_NotKeyAlike", resourceCulture); }
        }

        public static string CheckOrder_PositionMayAsOldClosure
        {
            get { return ResourceManager.GetString("CheckOrder_PositionMayAsOldClosure", resourceCulture); }
        }

        public static string CheckOrder_ProgrammingDeviceWithEFunctions
        {
            get { return ResourceManager.GetString("CheckOrder_ProgrammingDeviceWithEFunctions", resourceCulture); }
        }

        public static string CheckOrder_QuantityNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_QuantityNotSet", resourceCulture); }
        }

        public static string CheckOrder_SPosNotConstant
        {
            get { return ResourceManager.GetString("CheckOrder_SPosNotConstant", resourceCulture); }
        }

        public static string CheckOrder_SPosWithoutFunction
        {
            get { return ResourceManager.GetString("CheckOrder_SPosWithoutFunction", resourceCulture); }
        }

        public static string CheckOrder_ServiceItemWitoutQuantity
        {
            get { return ResourceManager.GetString("CheckOrder_ServiceItemWitoutQuantity", resourceCulture); }
        }

        public static string CheckOrder_SiKaNotRead
        {
            get { return ResourceManager.GetString("CheckOrder_SiKaNotRead", resourceCulture); }
        }

        public static string CheckOrder_SprayCansOnlySeparate
        {
            get { return ResourceManager.GetString("CheckOrder_SprayCansOnlySeparate", resourceCulture); }
        }

        public static string CheckOrder_StartCheckOrder
        {
            get { return ResourceManager.GetString("CheckOrder_StartCheckOrder", resourceCulture); }
        }

        public static string CheckOrder_SuspiciousKeyCount
        {
            get { return ResourceManager.GetString("CheckOrder_SuspiciousKeyCount", resourceCulture); }
        }

        public static string CheckOrder_SysIsNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_SysIsNotSet", resourceCulture); }
        }

        public static string CheckOrder_TelNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_TelNotSet", resourceCulture); }
        }

        public static string CheckOrder_Turbo_Articles
        {
            get { return ResourceManager.GetString("CheckOrder_Turbo_Articles", resourceCulture); }
        }

        public static string CheckOrder_Turbo_FunctionsEmpty
        {
            get { return ResourceManager.GetString("CheckOrder_Turbo_FunctionsEmpty", resourceCulture); }
        }

        public static string CheckOrder_Turbo_GFS
        {
            get { return ResourceManager.GetString("CheckOrder_Turbo_GFS", resourceCulture); }
        }

        public static string CheckOrder_Turbo_Headline
        {
            get { return ResourceManager.GetString("CheckOrder_Turbo_Headline", resourceCulture); }
        }

        public static string CheckOrder_Turbo_Hinweis
        {
            get { return ResourceManager.GetString("CheckOrder_Turbo_Hinweis", resourceCulture); }
        }

        public static string CheckOrder_WarningsFound
        {
            get { return ResourceManager.GetString("CheckOrder_WarningsFound", resourceCulture); }
        }

        public static string CheckOrder_WrongAA_PA_SYS_Combination
        {
            get { return ResourceManager.GetString("CheckOrder_WrongAA_PA_SYS_Combination", resourceCulture); }
        }

        public static string CheckOrder_WrongAnlagenMerkmal
        {
            get { return ResourceManager.GetString("CheckOrder_WrongAnlagenMerkmal", resourceCulture); }
        }

        public static string CheckOrder_WrongElectronicKeyArticle
        {
            get { return ResourceManager.GetString("CheckOrder_WrongElectronicKeyArticle", resourceCulture); }
        }

        public static string CheckOrder_ZMWithoutFunctions
        {
            get { return ResourceManager.GetString("CheckOrder_ZMWithoutFunctions", resourceCulture); }
        }

        public static string CheckOrder_ZipNotSet
        {
            get { return ResourceManager.GetString("CheckOrder_ZipNotSet", resourceCulture); }
        }

        public static string CheckOrder_eMarkingNotSet_Cyl
        {
            get { return ResourceManager.GetString("CheckOrder_eMarkingNotSet_Cyl", resourceCulture); }
        }

        public static string CheckOrder_eMarkingNotSet_Schl
        {
            get { return ResourceManager.GetString("CheckOrder_eMarkingNotSet_Schl", resourceCulture); }
        }

        public static string CheckOrder_ePosQuantityCylinder
        {
            get { return ResourceManager.GetString("CheckOrder_ePosQuantityCylinder", resourceCulture); }
        }

        public static string CheckOrder_ePosQuantityKey
        {
            get { return ResourceManager.GetString("CheckOrder_ePosQuantityKey", resourceCulture); }
        }

        public static string CheckOrder_eTypeNotMatching
        {
            get { return ResourceManager.GetString("CheckOrder_eTypeNotMatching", resourceCulture); }
        }

        public static string CheckOrder_mMarkingNotSet_Schl
        {
            get { return ResourceManager.GetString("CheckOrder_mMarkingNotSet_Schl", resourceCulture); }
        }

        public static string CheckQuantitiy
        {
            get { return ResourceManager.GetString("CheckQuantitiy", resourceCulture); }
        }

        public static string CliqWizardContext_Step1_Title
        {
            get { return ResourceManager.GetString("CliqWizardContext_Step1_Title", resourceCulture); }
        }

        public static string CliqWizardContext_Step2_Title
        {
            get { return ResourceManager.GetString("CliqWizardContext_Step2_Title", resourceCulture); }
        }

        public static string CliqWizardContext_Step3_Title
        {
            get { return ResourceManager.GetString("CliqWizardContext_Step3_Title", resourceCulture); }
        }

        public static string CliqWizardContext_Window_Title
        {
            get { return ResourceManager.GetString("CliqWizardContext_Window_Title", resourceCulture); }
        }

        public static string CloseOrder
        {
            get { return ResourceManager.GetString("CloseOrder", resourceCulture); }
        }

        public static string CloseOrderRequired
        {
            get { return ResourceManager.GetString("CloseOrderRequired", resourceCulture); }
        }

        public static string ClosureNumber_AlreadyExists
        {
            get { return ResourceManager.GetString("ClosureNumber_AlreadyExists", resourceCulture); }
        }

        public static string ComboBoxNewText
        {
            get { return ResourceManager.GetString("ComboBoxNewText", resourceCulture); }
        }

        public static string ComboBoxNullText
        {
            get { return ResourceManager.GetString("ComboBoxNullText", resourceCulture); }
        }

        public static string Common_Website_SolriRex
        {
            get { return ResourceManager.GetString("Common_Website_SolriRex", resourceCulture); }
        }

        public static string ComplaintReason
        {
            get { return ResourceManager.GetString("ComplaintReason", resourceCulture); }
        }

        public static string ComplaintReason_Alteration
        {
            get { return ResourceManager.GetString("ComplaintReason_Alteration", resourceCulture); }
        }

        public static string ComplaintReason_CylinderJamed
        {
            get { return ResourceManager.GetString("ComplaintReason_CylinderJamed", resourceCulture); }
        }

        public static string ComplaintReason_CylinderNotClicking
        {
            get { return ResourceManager.GetString("ComplaintReason_CylinderNotClicking", resourceCulture); }
        }

        public static string ComplaintReason_KeyDisplayDefect
        {
            get { return ResourceManager.GetString("ComplaintReason_KeyDisplayDefect", resourceCulture); }
        }

        public static string ComplaintReason_KeyNotOperating
        {
            get { return ResourceManager.GetString("ComplaintReason_KeyNotOperating", resourceCulture); }
        }

        public static string ComplaintReason_KeyOpticalSignalOKNotOperation
        {
            get { return ResourceManager.GetString("ComplaintReason_KeyOpticalSignalOKNotOperation", resourceCulture); }
        }

        public static string ComplaintReason_NotProgrammable
        {
            get { return ResourceManager.GetString("ComplaintReason_NotProgrammable", resourceCulture); }
        }

        public static string ComplaintReason_ShippingDemage
        {
            get { return ResourceManager.GetString("ComplaintReason_ShippingDemage", resourceCulture); }
        }

        public static string ConfirmDeleteEGroup
        {
            get { return ResourceManager.GetString("ConfirmDeleteEGroup", resourceCulture); }
        }

        public static string ConfirmDeleteEKey
        {
            get { return ResourceManager.GetString("ConfirmDeleteEKey", resourceCulture); }
        }

        public static string ConfirmDeleteElectronic
        {
            get { return ResourceManager.GetString("ConfirmDeleteElectronic", resourceCulture); }
        }

        public static string ConfirmDeleteMFunction
        {
            get { return ResourceManager.GetString("ConfirmDeleteMFunction", resourceCulture); }
        }

        public static string ConfirmDeleteZFunction
        {
            get { return ResourceManager.GetString("ConfirmDeleteZFunction", resourceCulture); }
        }

        public static string ConnectionFailed
        {
            get { return ResourceManager.GetString("ConnectionFailed", resourceCulture); }
        }

        public static string ConnectionOK
        {
            get { return ResourceManager.GetString("ConnectionOK", resourceCulture); }
        }

        public static string Continue_anyway
        {
            get { return ResourceManager.GetString("Continue_anyway", resourceCulture); }
        }

        public static string ConvertSystem_NotAllowed
        {
            get { return ResourceManager.GetString("ConvertSystem_NotAllowed", resourceCulture); }
        }

        public static string CylinderGroup_CylinderGroup
        {
            get { return ResourceManager.GetString("CylinderGroup_CylinderGroup", resourceCulture); }
        }

        public static string CylinderGroup_CylinderGroups
        {
            get { return ResourceManager.GetString("CylinderGroup_CylinderGroups", resourceCulture); }
        }

        public static string CylinderGroup_Errors_NoElectronic
        {
            get { return ResourceManager.GetString("CylinderGroup_Errors_NoElectronic", resourceCulture); }
        }

        public static string CylinderGroup_Errors_NoProductAsignmentPossible
        {
            get { return ResourceManager.GetString("CylinderGroup_Errors_NoProductAsignmentPossible", resourceCulture); }
        }

        public static string CylinderGroup_Errors_NoSelection
        {
            get { return ResourceManager.GetString("CylinderGroup_Errors_NoSelection", resourceCulture); }
        }

        public static string CylinderGroup_Errors_NonECylinders
        {
            get { return ResourceManager.GetString("CylinderGroup_Errors_NonECylinders", resourceCulture); }
        }

        public static string CylinderGroup_Errors_NotIdenticalFunctions
        {
            get { return ResourceManager.GetString("CylinderGroup_Errors_NotIdenticalFunctions", resourceCulture); }
        }

        public static string CylinderGroup_Errors_NotInCylinderGroup
        {
            get { return ResourceManager.GetString("CylinderGroup_Errors_NotInCylinderGroup", resourceCulture); }
        }

        public static string CylinderGroup_Errors_PositionNoCylinderGroup
        {
            get { return ResourceManager.GetString("CylinderGroup_Errors_PositionNoCylinderGroup", resourceCulture); }
        }

        public static string CylinderGroup_Errors_PositionsAlreadyInGroups
        {
            get { return ResourceManager.GetString("CylinderGroup_Errors_PositionsAlreadyInGroups", resourceCulture); }
        }

        public static string Cylinders
        {
            get { return ResourceManager.GetString("Cylinders", resourceCulture); }
        }

        public static string DataGridColumn_Article
        {
            get { return ResourceManager.GetString("DataGridColumn_Article", resourceCulture); }
        }

        public static string DataGridColumn_Bezeichnung
        {
            get { return ResourceManager.GetString("DataGridColumn_Bezeichnung", resourceCulture); }
        }

        public static string DataGridColumn_Commission
        {
            get { return ResourceManager.GetString("DataGridColumn_Commission", resourceCulture); }
        }

        public static string DataGridColumn_HBN
        {
            get { return ResourceManager.GetString("DataGridColumn_HBN", resourceCulture); }
        }

        public static string DataGridColumn_Marking
        {
            get { return ResourceManager.GetString("DataGridColumn_Marking", resourceCulture); }
        }

        public static string DataGridColumn_MatrixAuftragsNr
        {
            get { return ResourceManager.GetString("DataGridColumn_MatrixAuftragsNr", resourceCulture); }
        }

        public static string DataGridColumn_SPOS
        {
            get { return ResourceManager.GetString("DataGridColumn_SPOS", resourceCulture); }
        }

        public static string DataGridColumn_UserName
        {
            get { return ResourceManager.GetString("DataGridColumn_UserName", resourceCulture); }
        }

        public static string DateTimeNullText
        {
            get { return ResourceManager.GetString("DateTimeNullText", resourceCulture); }
        }

        public static string DbInstall_NoDbCreator
        {
            get { return ResourceManager.GetString("DbInstall_NoDbCreator", resourceCulture); }
        }

        public static string DbInstall_ServerConnectionFailed
        {
            get { return ResourceManager.GetString("DbInstall_ServerConnectionFailed", resourceCulture); }
        }

        public static string DbSwitch_BaseQuestion
        {
            get { return ResourceManager.GetString("DbSwitch_BaseQuestion", resourceCulture); }
        }

        public static string DbSwitch_CloseOrder
        {
            get { return ResourceManager.GetString("DbSwitch_CloseOrder", resourceCulture); }
        }

        public static string DbSwitch_ConnectionFailed
        {
            get { return ResourceManager.GetString("DbSwitch_ConnectionFailed", resourceCulture); }
        }

        public static string DbSwitch_ForceRestart
        {
            get { return ResourceManager.GetString("DbSwitch_ForceRestart", resourceCulture); }
        }

        public static string DbSwitch_SaveOrder
        {
            get { return ResourceManager.GetString("DbSwitch_SaveOrder", resourceCulture); }
        }

        public static string DefaultLanguage
        {
            get { return ResourceManager.GetString("DefaultLanguage", resourceCulture); }
        }

        public static string DeleteCurrentOrder
        {
            get { return ResourceManager.GetString("DeleteCurrentOrder", resourceCulture); }
        }

        public static string DeleteDeliveryItems_Error
        {
            get { return ResourceManager.GetString("DeleteDeliveryItems_Error", resourceCulture); }
        }

        public static string DeleteRow
        {
            get { return ResourceManager.GetString("DeleteRow", resourceCulture); }
        }

        public static string DeleteSelectedOrders
        {
            get { return ResourceManager.GetString("DeleteSelectedOrders", resourceCulture); }
        }

        public static string DeleteSelectedOrders_Error
        {
            get { return ResourceManager.GetString("DeleteSelectedOrders_Error", resourceCulture); }
        }

        public static string DeleteSelectedRow
        {
            get { return ResourceManager.GetString("DeleteSelectedRow", resourceCulture); }
        }

        public static string DeleteSelectedRows
        {
            get { return ResourceManager.GetString("DeleteSelectedRows", resourceCulture); }
        }

        public static string Delete_DialogTitle
        {
            get { return ResourceManager.GetString("Delete_DialogTitle", resourceCulture); }
        }

        public static string DialogMessage_CannotDeleteOrder
        {
            get { return ResourceManager.GetString("DialogMessage_CannotDeleteOrder", resourceCulture); }
        }

        public static string DialogMessage_CannotDeleteOrder_Locked
        {
            get { return ResourceManager.GetString("DialogMessage_CannotDeleteOrder_Locked", resourceCulture); }
        }

        public static string DialogMessage_ConfirmConvertToGroupKey
        {
            get { return ResourceManager.GetString("DialogMessage_ConfirmConvertToGroupKey", resourceCulture); }
        }

        public static string DialogMessage_ConfirmConvertToNonGroupKey
        {
            get { return ResourceManager.GetString("DialogMessage_ConfirmConvertToNonGroupKey", resourceCulture); }
        }

        public static string DialogMessage_ConfirmDeleteGroupKeyPosition
        {
            get { return ResourceManager.GetString("DialogMessage_ConfirmDeleteGroupKeyPosition", resourceCulture); }
        }

        public static string DialogMessage_ConfirmMergeGroupKey
        {
            get { return ResourceManager.GetString("DialogMessage_ConfirmMergeGroupKey", resourceCulture); }
        }

        public static string DialogMessage_DeleteEFunctions
        {
            get { return ResourceManager.GetString("DialogMessage_DeleteEFunctions", resourceCulture); }
        }

        public static string DialogMessage_DeleteFunctions
        {
            get { return ResourceManager.GetString("DialogMessage_DeleteFunctions", resourceCulture); }
        }

        public static string DialogMessage_LockchartIsEmpty
        {
            get { return ResourceManager.GetString("DialogMessage_LockchartIsEmpty", resourceCulture); }
        }

        public static string DialogTitlePositions
        {
            get { return ResourceManager.GetString("DialogTitlePositions", resourceCulture); }
        }

        public static string DialogTitle_Conformation
        {
            get { return ResourceManager.GetString("DialogTitle_Conformation", resourceCulture); }
        }

        public static string DialogTitle_InvalidCertificate
        {
            get { return ResourceManager.GetString("DialogTitle_InvalidCertificate", resourceCulture); }
        }

        public static string Dialog_DetailLevel_less
        {
            get { return ResourceManager.GetString("Dialog_DetailLevel_less", resourceCulture); }
        }

        public static string Dialog_DetailLevel_more
        {
            get { return ResourceManager.GetString("Dialog_DetailLevel_more", resourceCulture); }
        }

        public static string Dialog_Text_EnterNumberOfKopies
        {
            get { return ResourceManager.GetString("Dialog_Text_EnterNumberOfKopies", resourceCulture); }
        }

        public static string Dialog_Text_EnterNumberOfSplitPositions
        {
            get { return ResourceManager.GetString("Dialog_Text_EnterNumberOfSplitPositions", resourceCulture); }
        }

        public static string Dialog_Text_SetStartNumber
        {
            get { return ResourceManager.GetString("Dialog_Text_SetStartNumber", resourceCulture); }
        }

        public static string DisableFilter
        {
            get { return ResourceManager.GetString("DisableFilter", resourceCulture); }
        }

        public static string Drucken_AK
        {
            get { return ResourceManager.GetString("Drucken_AK", resourceCulture); }
        }

        public static string Drucken_Absender
        {
            get { return ResourceManager.GetString("Drucken_Absender", resourceCulture); }
        }

        public static string Drucken_AbweichendeLieferadresse
        {
            get { return ResourceManager.GetString("Drucken_AbweichendeLieferadresse", resourceCulture); }
        }

        public static string Drucken_AltMarking
        {
            get { return ResourceManager.GetString("Drucken_AltMarking", resourceCulture); }
        }

        public static string Drucken_Anlagendaten
        {
            get { return ResourceManager.GetString("Drucken_Anlagendaten", resourceCulture); }
        }

        public static string Drucken_Anlagennummer
        {
            get { return ResourceManager.GetString("Drucken_Anlagennummer", resourceCulture); }
        }

        public static string Drucken_Artikel
        {
            get { return ResourceManager.GetString("Drucken_Artikel", resourceCulture); }
        }

        public static string Drucken_Auftragsart
        {
            get { return ResourceManager.GetString("Drucken_Auftragsart", resourceCulture); }
        }

        public static string Drucken_Auftragsdaten
        {
            get { return ResourceManager.GetString("Drucken_Auftragsdaten", resourceCulture); }
        }

        public static string Drucken_Auftragsdatum
        {
            get { return ResourceManager.GetString("Drucken_Auftragsdatum", resourceCulture); }
        }

        public static string Drucken_Auftragskopf
        {
            get { return ResourceManager.GetString("Drucken_Auftragskopf", resourceCulture); }
        }

        public static string Drucken_Auftragskopf_NurRechnen
        {
            get { return ResourceManager.GetString("Drucken_Auftragskopf_NurRechnen", resourceCulture); }
        }

        public static string Drucken_Auftragsnummer
        {
            get { return ResourceManager.GetString("Drucken_Auftragsnummer", resourceCulture); }
        }

        public static string Drucken_AuftragsnummerKurz
        {
            get { return ResourceManager.GetString("Drucken_AuftragsnummerKurz", resourceCulture); }
        }

        public static string Drucken_Bezeichnung
        {
            get { return ResourceManager.GetString("Drucken_Bezeichnung", resourceCulture); }
        }

        public static string Drucken_CliqStatus
        {
            get { return ResourceManager.GetString("Drucken_CliqStatus", resourceCulture); }
        }

        public static string Drucken_Cuttings
        {
            get { return ResourceManager.GetString("Drucken_Cuttings", resourceCulture); }
        }

        public static string Drucken_DiscSetup
        {
            get { return ResourceManager.GetString("Drucken_DiscSetup", resourceCulture); }
        }

        public static string Drucken_DocuOnly
        {
            get { return ResourceManager.GetString("Drucken_DocuOnly", resourceCulture); }
        }

        public static string Drucken_EGruppenPlan
        {
            get { return ResourceManager.GetString("Drucken_EGruppenPlan", resourceCulture); }
        }

        public static string Drucken_ESchliessplan
        {
            get { return ResourceManager.GetString("Drucken_ESchliessplan", resourceCulture); }
        }

        public static string Drucken_ESchluessel
        {
            get { return ResourceManager.GetString("Drucken_ESchluessel", resourceCulture); }
        }

        public static string Drucken_Error_DocumentNotCreated
        {
            get { return ResourceManager.GetString("Drucken_Error_DocumentNotCreated", resourceCulture); }
        }

        public static string Drucken_Error_MustContainExactOneHeader
        {
            get { return ResourceManager.GetString("Drucken_Error_MustContainExactOneHeader", resourceCulture); }
        }

        public static string Drucken_Error_NoTechValsPresent
        {
            get { return ResourceManager.GetString("Drucken_Error_NoTechValsPresent", resourceCulture); }
        }

        public static string Drucken_Error_NotDocuOnly
        {
            get { return ResourceManager.GetString("Drucken_Error_NotDocuOnly", resourceCulture); }
        }

        public static string Drucken_Error_ProductionPapersAlreadyPrinted
        {
            get { return ResourceManager.GetString("Drucken_Error_ProductionPapersAlreadyPrinted", resourceCulture); }
        }

        public static string Drucken_Fax
        {
            get { return ResourceManager.GetString("Drucken_Fax", resourceCulture); }
        }

        public static string Drucken_Fehlerliste
        {
            get { return ResourceManager.GetString("Drucken_Fehlerliste", resourceCulture); }
        }

        public static string Drucken_Fillings
        {
            get { return ResourceManager.GetString("Drucken_Fillings", resourceCulture); }
        }

        public static string Drucken_Firma
        {
            get { return ResourceManager.GetString("Drucken_Firma", resourceCulture); }
        }

        public static string Drucken_Grundkerben
        {
            get { return ResourceManager.GetString("Drucken_Grundkerben", resourceCulture); }
        }

        public static string Drucken_Grundprofil
        {
            get { return ResourceManager.GetString("Drucken_Grundprofil", resourceCulture); }
        }

        public static string Drucken_Grundwelle
        {
            get { return ResourceManager.GetString("Drucken_Grundwelle", resourceCulture); }
        }

        public static string Drucken_GruppenschlListe
        {
            get { return ResourceManager.GetString("Drucken_GruppenschlListe", resourceCulture); }
        }

        public static string Drucken_Gruppenschluessel
        {
            get { return ResourceManager.GetString("Drucken_Gruppenschluessel", resourceCulture); }
        }

        public static string Drucken_HBN
        {
            get { return ResourceManager.GetString("Drucken_HBN", resourceCulture); }
        }

        public static string Drucken_HasBrackets
        {
            get { return ResourceManager.GetString("Drucken_HasBrackets", resourceCulture); }
        }

        public static string Drucken_HasSobez
        {
            get { return ResourceManager.GetString("Drucken_HasSobez", resourceCulture); }
        }

        public static string Drucken_Hersteller
        {
            get { return ResourceManager.GetString("Drucken_Hersteller", resourceCulture); }
        }

        public static string Drucken_Hinweis
        {
            get { return ResourceManager.GetString("Drucken_Hinweis", resourceCulture); }
        }

        public static string Drucken_IsExamination
        {
            get { return ResourceManager.GetString("Drucken_IsExamination", resourceCulture); }
        }

        public static string Drucken_J
        {
            get { return ResourceManager.GetString("Drucken_J", resourceCulture); }
        }

        public static string Drucken_Kommission
        {
            get { return ResourceManager.GetString("Drucken_Kommission", resourceCulture); }
        }

        public static string Drucken_KomprimierungAktivHinweis
        {
            get { return ResourceManager.GetString("Drucken_KomprimierungAktivHinweis", resourceCulture); }
        }

        public static string Drucken_Kundennummer
        {
            get { return ResourceManager.GetString("Drucken_Kundennummer", resourceCulture); }
        }

        public static string Drucken_LA
        {
            get { return ResourceManager.GetString("Drucken_LA", resourceCulture); }
        }

        public static string Drucken_LB
        {
            get { return ResourceManager.GetString("Drucken_LB", resourceCulture); }
        }

        public static string Drucken_Laenderkennzeichen
        {
            get { return ResourceManager.GetString("Drucken_Laenderkennzeichen", resourceCulture); }
        }

        public static string Drucken_Land
        {
            get { return ResourceManager.GetString("Drucken_Land", resourceCulture); }
        }

        public static string Drucken_Lieferpostionen
        {
            get { return ResourceManager.GetString("Drucken_Lieferpostionen", resourceCulture); }
        }

        public static string Drucken_Lieferschein
        {
            get { return ResourceManager.GetString("Drucken_Lieferschein", resourceCulture); }
        }

        public static string Drucken_MSchluessel
        {
            get { return ResourceManager.GetString("Drucken_MSchluessel", resourceCulture); }
        }

        public static string Drucken_Mail
        {
            get { return ResourceManager.GetString("Drucken_Mail", resourceCulture); }
        }

        public static string Drucken_Marking
        {
            get { return ResourceManager.GetString("Drucken_Marking", resourceCulture); }
        }

        public static string Drucken_Massenermittlung
        {
            get { return ResourceManager.GetString("Drucken_Massenermittlung", resourceCulture); }
        }

        public static string Drucken_Name
        {
            get { return ResourceManager.GetString("Drucken_Name", resourceCulture); }
        }

        public static string Drucken_OF
        {
            get { return ResourceManager.GetString("Drucken_OF", resourceCulture); }
        }

        public static string Drucken_Objektadresse
        {
            get { return ResourceManager.GetString("Drucken_Objektadresse", resourceCulture); }
        }

        public static string Drucken_Ort
        {
            get { return ResourceManager.GetString("Drucken_Ort", resourceCulture); }
        }

        public static string Drucken_PRIDARIX_AuftragsNummer
        {
            get { return ResourceManager.GetString("Drucken_PRIDARIX_AuftragsNummer", resourceCulture); }
        }

        public static string Drucken_Pos
        {
            get { return ResourceManager.GetString("Drucken_Pos", resourceCulture); }
        }

        public static string Drucken_ProductionPapers
        {
            get { return ResourceManager.GetString("Drucken_ProductionPapers", resourceCulture); }
        }

        public static string Drucken_Profil
        {
            get { return ResourceManager.GetString("Drucken_Profil", resourceCulture); }
        }

        public static string Drucken_QuoteRef
        {
            get { return ResourceManager.GetString("Drucken_QuoteRef", resourceCulture); }
        }

        public static string Drucken_RD
        {
            get { return ResourceManager.GetString("Drucken_RD", resourceCulture); }
        }

        public static string Drucken_ReturnReason
        {
            get { return ResourceManager.GetString("Drucken_ReturnReason", resourceCulture); }
        }

        public static string Drucken_SAT
        {
            get { return ResourceManager.GetString("Drucken_SAT", resourceCulture); }
        }

        public static string Drucken_SLA
        {
            get { return ResourceManager.GetString("Drucken_SLA", resourceCulture); }
        }

        public static string Drucken_SPos
        {
            get { return ResourceManager.GetString("Drucken_SPos", resourceCulture); }
        }

        public static string Drucken_SchlNr
        {
            get { return ResourceManager.GetString("Drucken_SchlNr", resourceCulture); }
        }

        public static string Drucken_Schliessplan
        {
            get { return ResourceManager.GetString("Drucken_Schliessplan", resourceCulture); }
        }

        public static string Drucken_Seite
        {
            get { return ResourceManager.GetString("Drucken_Seite", resourceCulture); }
        }

        public static string Drucken_Sicherungskarte
        {
            get { return ResourceManager.GetString("Drucken_Sicherungskarte", resourceCulture); }
        }

        public static string Drucken_Silca
        {
            get { return ResourceManager.GetString("Drucken_Silca", resourceCulture); }
        }

        public static string Drucken_Sobez
        {
            get { return ResourceManager.GetString("Drucken_Sobez", resourceCulture); }
        }

        public static string Drucken_SobezS
        {
            get { return ResourceManager.GetString("Drucken_SobezS", resourceCulture); }
        }

        public static string Drucken_SobezZ
        {
            get { return ResourceManager.GetString("Drucken_SobezZ", resourceCulture); }
        }

        public static string Drucken_Sonderausfuehrung
        {
            get { return ResourceManager.GetString("Drucken_Sonderausfuehrung", resourceCulture); }
        }

        public static string Drucken_Strasse
        {
            get { return ResourceManager.GetString("Drucken_Strasse", resourceCulture); }
        }

        public static string Drucken_System
        {
            get { return ResourceManager.GetString("Drucken_System", resourceCulture); }
        }

        public static string Drucken_TechnicalStatus
        {
            get { return ResourceManager.GetString("Drucken_TechnicalStatus", resourceCulture); }
        }

        public static string Drucken_TechnischeWerte
        {
            get { return ResourceManager.GetString("Drucken_TechnischeWerte", resourceCulture); }
        }

        public static string Drucken_TechnischerFunktionsplan
        {
            get { return ResourceManager.GetString("Drucken_TechnischerFunktionsplan", resourceCulture); }
        }

        public static string Drucken_Tel
        {
            get { return ResourceManager.GetString("Drucken_Tel", resourceCulture); }
        }

        public static string Drucken_Total
        {
            get { return ResourceManager.GetString("Drucken_Total", resourceCulture); }
        }

        public static string Drucken_Uebertragung
        {
            get { return ResourceManager.GetString("Drucken_Uebertragung", resourceCulture); }
        }

        public static string Drucken_Wave
        {
            get { return ResourceManager.GetString("Drucken_Wave", resourceCulture); }
        }

        public static string Drucken_ZA
        {
            get { return ResourceManager.GetString("Drucken_ZA", resourceCulture); }
        }

        public static string Enum_Lizenztyp_Abgelehnt
        {
            get { return ResourceManager.GetString("Enum_Lizenztyp_Abgelehnt", resourceCulture); }
        }

        public static string Enum_Lizenztyp_Blacklisted
        {
            get { return ResourceManager.GetString("Enum_Lizenztyp_Blacklisted", resourceCulture); }
        }

        public static string Enum_Lizenztyp_Eingeschränkt
        {
            get { return ResourceManager.GetString("Enum_Lizenztyp_Eingeschränkt", resourceCulture); }
        }

        public static string Enum_Lizenztyp_Endkunde
        {
            get { return ResourceManager.GetString("Enum_Lizenztyp_Endkunde", resourceCulture); }
        }

        public static string Enum_Lizenztyp_Freigeschaltet
        {
            get { return ResourceManager.GetString("Enum_Lizenztyp_Freigeschaltet", resourceCulture); }
        }

        public static string Enum_Lizenztyp_Geloescht
        {
            get { return ResourceManager.GetString("Enum_Lizenztyp_Geloescht", resourceCulture); }
        }

        public static string Enum_Lizenztyp_HvFreischaltung
        {
            get { return ResourceManager.GetString("Enum_Lizenztyp_HvFreischaltung", resourceCulture); }
        }

        public static string Enum_Lizenztyp_Training
        {
            get { return ResourceManager.GetString("Enum_Lizenztyp_Training", resourceCulture); }
        }

        public static string Enum_Lizenztyp_Unbekannt
        {
            get { return ResourceManager.GetString("Enum_Lizenztyp_Unbekannt", resourceCulture); }
        }

        public static string Enum_PlusCliqInfo_AlreadyCliqed
        {
            get { return ResourceManager.GetString("Enum_PlusCliqInfo_AlreadyCliqed", resourceCulture); }
        }

        public static string Enum_PlusCliqInfo_MayBe
        {
            get { return ResourceManager.GetString("Enum_PlusCliqInfo_MayBe", resourceCulture); }
        }

        public static string Enum_PlusCliqInfo_NotOkay
        {
            get { return ResourceManager.GetString("Enum_PlusCliqInfo_NotOkay", resourceCulture); }
        }

        public static string Enum_PlusCliqInfo_Okay
        {
            get { return ResourceManager.GetString("Enum_PlusCliqInfo_Okay", resourceCulture); }
        }

        public static string Enum_PlusCliqInfo_Restricted
        {
            get { return ResourceManager.GetString("Enum_PlusCliqInfo_Restricted", resourceCulture); }
        }

        public static string Enum_ReturnReason_CloneOrReplacement
        {
            get { return ResourceManager.GetString("Enum_ReturnReason_CloneOrReplacement", resourceCulture); }
        }

        public static string Enum_ReturnReason_Faltyproduct
        {
            get { return ResourceManager.GetString("Enum_ReturnReason_Faltyproduct", resourceCulture); }
        }

        public static string Enum_ReturnReason_Scraping
        {
            get { return ResourceManager.GetString("Enum_ReturnReason_Scraping", resourceCulture); }
        }

        public static string Enum_ReturnReason_Unknown
        {
            get { return ResourceManager.GetString("Enum_ReturnReason_Unknown", resourceCulture); }
        }

        public static string Enum_ReturnReason_WrongDelivery
        {
            get { return ResourceManager.GetString("Enum_ReturnReason_WrongDelivery", resourceCulture); }
        }

        public static string Enum_ReturnReason_WrongOrdering
        {
            get { return ResourceManager.GetString("Enum_ReturnReason_WrongOrdering", resourceCulture); }
        }

        public static string Error
        {
            get { return ResourceManager.GetString("Error", resourceCulture); }
        }

        public static string ErrorCannotUnlockOrder
        {
            get { return ResourceManager.GetString("ErrorCannotUnlockOrder", resourceCulture); }
        }

        public static string ErrorMessage_CloneOrder_OnlyElectronic
        {
            get { return ResourceManager.GetString("ErrorMessage_CloneOrder_OnlyElectronic", resourceCulture); }
        }

        public static string ErrorMessage_ItemAlreadyAdded
        {
            get { return ResourceManager.GetString("ErrorMessage_ItemAlreadyAdded", resourceCulture); }
        }

        public static string ErrorMessage_LockchartNoElectronicItems
        {
            get { return ResourceManager.GetString("ErrorMessage_LockchartNoElectronicItems", resourceCulture); }
        }

        public static string ErrorMessage_NoLockchartFound
        {
            get { return ResourceManager.GetString("ErrorMessage_NoLockchartFound", resourceCulture); }
        }

        public static string ErrorMessage_OrderMustHaveSingleMksHeader_DocOnly
        {
            get { return ResourceManager.GetString("ErrorMessage_OrderMustHaveSingleMksHeader_DocOnly", resourceCulture); }
        }

        public static string ErrorMessage_SAM_Export_CouldNotCreateValidSupplierId
        {
            get { return ResourceManager.GetString("ErrorMessage_SAM_Export_CouldNotCreateValidSupplierId", resourceCulture); }
        }

        public static string ErrorMessage_TipsHaventBeenLoaded
        {
            get { return ResourceManager.GetString("ErrorMessage_TipsHaventBeenLoaded", resourceCulture); }
        }

        public static string Error_DataNotComplete
        {
            get { return ResourceManager.GetString("Error_DataNotComplete", resourceCulture); }
        }

        public static string Error_NoPDFViewerForManual
        {
            get { return ResourceManager.GetString("Error_NoPDFViewerForManual", resourceCulture); }
        }

        public static string Error_WrongOrderType
        {
            get { return ResourceManager.GetString("Error_WrongOrderType", resourceCulture); }
        }

        public static string Errortext_PositionRowNeeded
        {
            get { return ResourceManager.GetString("Errortext_PositionRowNeeded", resourceCulture); }
        }

        public static string ExcelExport
        {
            get { return ResourceManager.GetString("ExcelExport", resourceCulture); }
        }

        public static string ExcelExport_Description
        {
            get { return ResourceManager.GetString("ExcelExport_Description", resourceCulture); }
        }

        public static string ExcelExport_ExportInProcess
        {
            get { return ResourceManager.GetString("ExcelExport_ExportInProcess", resourceCulture); }
        }

        public static string ExcelExport_ExportReady
        {
            get { return ResourceManager.GetString("ExcelExport_ExportReady", resourceCulture); }
        }

        public static string ExcelImport
        {
            get { return ResourceManager.GetString("ExcelImport", resourceCulture); }
        }

        public static string ExcelImport_Description
        {
            get { return ResourceManager.GetString("ExcelImport_Description", resourceCulture); }
        }

        public static string ExcelImport_Error_WrongExcelFormat
        {
            get { return ResourceManager.GetString("ExcelImport_Error_WrongExcelFormat", resourceCulture); }
        }

        public static string ExcelImport_Error_WrongExcelVersion
        {
            get { return ResourceManager.GetString("ExcelImport_Error_WrongExcelVersion", resourceCulture); }
        }

        public static string ExcelImport_ImportInProcess
        {
            get { return ResourceManager.GetString("ExcelImport_ImportInProcess", resourceCulture); }
        }

        public static string ExcelImport_ImportReady
        {
            get { return ResourceManager.GetString("ExcelImport_ImportReady", resourceCulture); }
        }

        public static string ExcelImport_InconsistentHeader
        {
            get { return ResourceManager.GetString("ExcelImport_InconsistentHeader", resourceCulture); }
        }

        public static string ExcelImport_LockchartAvailable
        {
            get { return ResourceManager.GetString("ExcelImport_LockchartAvailable", resourceCulture); }
        }

        public static string ExcelImport_LockchartNotAvailable
        {
            get { return ResourceManager.GetString("ExcelImport_LockchartNotAvailable", resourceCulture); }
        }

        public static string ExcelImport_LockchartNotAvailableDelays
        {
            get { return ResourceManager.GetString("ExcelImport_LockchartNotAvailableDelays", resourceCulture); }
        }

        public static string ExcelImport_missingZZ
        {
            get { return ResourceManager.GetString("ExcelImport_missingZZ", resourceCulture); }
        }

        public static string Exception_Message_OrderMustHaveOneHeader
        {
            get { return ResourceManager.GetString("Exception_Message_OrderMustHaveOneHeader", resourceCulture); }
        }

        public static string Exception_Message_OrderMustHaveOneLockchartHeader
        {
            get { return ResourceManager.GetString("Exception_Message_OrderMustHaveOneLockchartHeader", resourceCulture); }
        }

        public static string Exception_MsExcelNotFound
        {
            get { return ResourceManager.GetString("Exception_MsExcelNotFound", resourceCulture); }
        }

        public static string Exception_NoElectronicTechnology
        {
            get { return ResourceManager.GetString("Exception_NoElectronicTechnology", resourceCulture); }
        }

        public static string Exception_NoKeyCodeFound
        {
            get { return ResourceManager.GetString("Exception_NoKeyCodeFound", resourceCulture); }
        }

        public static string Export_Database_Question_Start
        {
            get { return ResourceManager.GetString("Export_Database_Question_Start", resourceCulture); }
        }

        public static string Export_Database_Question_Titel
        {
            get { return ResourceManager.GetString("Export_Database_Question_Titel", resourceCulture); }
        }

        public static string Export_Database_Titel
        {
            get { return ResourceManager.GetString("Export_Database_Titel", resourceCulture); }
        }

        public static string Export_KWD_NotAllowd
        {
            get { return ResourceManager.GetString("Export_KWD_NotAllowd", resourceCulture); }
        }

        public static string Export_TechVals_NoTechVals
        {
            get { return ResourceManager.GetString("Export_TechVals_NoTechVals", resourceCulture); }
        }

        public static string FetchLockingPlans_ErrorDeleting
        {
            get { return ResourceManager.GetString("FetchLockingPlans_ErrorDeleting", resourceCulture); }
        }

        public static string FetchLockingPlans_ExpiredPlans
        {
            get { return ResourceManager.GetString("FetchLockingPlans_ExpiredPlans", resourceCulture); }
        }

        public static string FetchLockingPlans_NoPlansAvailable
        {
            get { return ResourceManager.GetString("FetchLockingPlans_NoPlansAvailable", resourceCulture); }
        }

        public static string FetchLockingPlans_PlansLoaded
        {
            get { return ResourceManager.GetString("FetchLockingPlans_PlansLoaded", resourceCulture); }
        }

        public static string FetchLockingPlans_RejectedPlans
        {
            get { return ResourceManager.GetString("FetchLockingPlans_RejectedPlans", resourceCulture); }
        }

        public static string FilterIsActive
        {
            get { return ResourceManager.GetString("FilterIsActive", resourceCulture); }
        }

        public static string FilterIsOn
        {
            get { return ResourceManager.GetString("FilterIsOn", resourceCulture); }
        }

        public static string FilterShowAll
        {
            get { return ResourceManager.GetString("FilterShowAll", resourceCulture); }
        }

        public static string FilteredList_AddingItemWarning
        {
            get { return ResourceManager.GetString("FilteredList_AddingItemWarning", resourceCulture); }
        }

        public static string Form_SendDataRequest_Caption
        {
            get { return ResourceManager.GetString("Form_SendDataRequest_Caption", resourceCulture); }
        }

        public static string Form_SikabelegSenden_Caption
        {
            get { return ResourceManager.GetString("Form_SikabelegSenden_Caption", resourceCulture); }
        }

        public static string FunktionWasSkipped
        {
            get { return ResourceManager.GetString("FunktionWasSkipped", resourceCulture); }
        }

        public static string GSPositionAdded
        {
            get { return ResourceManager.GetString("GSPositionAdded", resourceCulture); }
        }

        public static string GroupKey_AddNew
        {
            get { return ResourceManager.GetString("GroupKey_AddNew", resourceCulture); }
        }

        public static string GroupKey_AddNewNonPridarix
        {
            get { return ResourceManager.GetString("GroupKey_AddNewNonPridarix", resourceCulture); }
        }

        public static string GroupkeyView_EditDesignationNotAllowed
        {
            get { return ResourceManager.GetString("GroupkeyView_EditDesignationNotAllowed", resourceCulture); }
        }

        public static string Help_Filename
        {
            get { return ResourceManager.GetString("Help_Filename", resourceCulture); }
        }

        public static string Help_Keyword_AddressBook
        {
            get { return ResourceManager.GetString("Help_Keyword_AddressBook", resourceCulture); }
        }

        public static string Help_Keyword_AuthenticationRestricted
        {
            get { return ResourceManager.GetString("Help_Keyword_AuthenticationRestricted", resourceCulture); }
        }

        public static string Help_Keyword_CheckOrder
        {
            get { return ResourceManager.GetString("Help_Keyword_CheckOrder", resourceCulture); }
        }

        public static string Help_Keyword_ExportExcel
        {
            get { return ResourceManager.GetString("Help_Keyword_ExportExcel", resourceCulture); }
        }

        public static string Help_Keyword_FunctionSummary
        {
            get { return ResourceManager.GetString("Help_Keyword_FunctionSummary", resourceCulture); }
        }

        public static string Help_Keyword_Functions
        {
            get { return ResourceManager.GetString("Help_Keyword_Functions", resourceCulture); }
        }

        public static string Help_Keyword_Help
        {
            get { return ResourceManager.GetString("Help_Keyword_Help", resourceCulture); }
        }

        public static string Help_Keyword_ImportFromExcel
        {
            get { return ResourceManager.GetString("Help_Keyword_ImportFromExcel", resourceCulture); }
        }

        public static string Help_Keyword_Lockings
        {
            get { return ResourceManager.GetString("Help_Keyword_Lockings", resourceCulture); }
        }

        public static string Help_Keyword_NewOrder
        {
            get { return ResourceManager.GetString("Help_Keyword_NewOrder", resourceCulture); }
        }

        public static string Help_Keyword_Options
        {
            get { return ResourceManager.GetString("Help_Keyword_Options", resourceCulture); }
        }

        public static string Help_Keyword_Orderhead
        {
            get { return ResourceManager.GetString("Help_Keyword_Orderhead", resourceCulture); }
        }

        public static string Help_Keyword_Orderlines
        {
            get { return ResourceManager.GetString("Help_Keyword_Orderlines", resourceCulture); }
        }

        public static string Help_Keyword_Orders
        {
            get { return ResourceManager.GetString("Help_Keyword_Orders", resourceCulture); }
        }

        public static string Help_Keyword_Ordertracking
        {
            get { return ResourceManager.GetString("Help_Keyword_Ordertracking", resourceCulture); }
        }

        public static string Help_Keyword_ResetAuthentication
        {
            get { return ResourceManager.GetString("Help_Keyword_ResetAuthentication", resourceCulture); }
        }

        public static string Help_Keyword_Summary
        {
            get { return ResourceManager.GetString("Help_Keyword_Summary", resourceCulture); }
        }

        public static string Help_Keyword_UserAdministration
        {
            get { return ResourceManager.GetString("Help_Keyword_UserAdministration", resourceCulture); }
        }

        public static string Hint_AuthenticationRestricted
        {
            get { return ResourceManager.GetString("Hint_AuthenticationRestricted", resourceCulture); }
        }

        public static string Hint_CurrentAuthenticationState
        {
            get { return ResourceManager.GetString("Hint_CurrentAuthenticationState", resourceCulture); }
        }

        public static string Hint_ResetAuthentication_Warning
        {
            get { return ResourceManager.GetString("Hint_ResetAuthentication_Warning", resourceCulture); }
        }

        public static string Import_AllFiles
        {
            get { return ResourceManager.GetString("Import_AllFiles", resourceCulture); }
        }

        public static string Import_Database_Label_AddressBook
        {
            get { return ResourceManager.GetString("Import_Database_Label_AddressBook", resourceCulture); }
        }

        public static string Import_Database_Label_Orders
        {
            get { return ResourceManager.GetString("Import_Database_Label_Orders", resourceCulture); }
        }

        public static string Import_Database_Label_SecurityCards
        {
            get { return ResourceManager.GetString("Import_Database_Label_SecurityCards", resourceCulture); }
        }

        public static string Import_Database_Label_User
        {
            get { return ResourceManager.GetString("Import_Database_Label_User", resourceCulture); }
        }

        public static string Import_Database_Result_AdressBook_Ok
        {
            get { return ResourceManager.GetString("Import_Database_Result_AdressBook_Ok", resourceCulture); }
        }

        public static string Import_Database_Result_Orders_AlreadyExists
        {
            get { return ResourceManager.GetString("Import_Database_Result_Orders_AlreadyExists", resourceCulture); }
        }

        public static string Import_Database_Result_Orders_ObsoleteLockcharts
        {
            get { return ResourceManager.GetString("Import_Database_Result_Orders_ObsoleteLockcharts", resourceCulture); }
        }

        public static string Import_Database_Result_Orders_Ok
        {
            get { return ResourceManager.GetString("Import_Database_Result_Orders_Ok", resourceCulture); }
        }

        public static string Import_Database_Result_Orders_UnknowError
        {
            get { return ResourceManager.GetString("Import_Database_Result_Orders_UnknowError", resourceCulture); }
        }

        public static string Import_Database_Result_Sikas_Ok
        {
            get { return ResourceManager.GetString("Import_Database_Result_Sikas_Ok", resourceCulture); }
        }

        public static string Import_Database_Result_User_Ok
        {
            get { return ResourceManager.GetString("Import_Database_Result_User_Ok", resourceCulture); }
        }

        public static string Import_Database_Titel
        {
            get { return ResourceManager.GetString("Import_Database_Titel", resourceCulture); }
        }

        public static string Import_Error_NotSupportedFormat
        {
            get { return ResourceManager.GetString("Import_Error_NotSupportedFormat", resourceCulture); }
        }

        public static string Import_Excel_ExtensionOrDocuOnly
        {
            get { return ResourceManager.GetString("Import_Excel_ExtensionOrDocuOnly", resourceCulture); }
        }

        public static string Import_FileFilter_AE
        {
            get { return ResourceManager.GetString("Import_FileFilter_AE", resourceCulture); }
        }

        public static string Import_FileFilter_AllFiles
        {
            get { return ResourceManager.GetString("Import_FileFilter_AllFiles", resourceCulture); }
        }

        public static string Import_FileFilter_DAT
        {
            get { return ResourceManager.GetString("Import_FileFilter_DAT", resourceCulture); }
        }

        public static string Import_FileFilter_IKN
        {
            get { return ResourceManager.GetString("Import_FileFilter_IKN", resourceCulture); }
        }

        public static string Import_FileFilter_IMBU
        {
            get { return ResourceManager.GetString("Import_FileFilter_IMBU", resourceCulture); }
        }

        public static string Import_FileFilter_IMD
        {
            get { return ResourceManager.GetString("Import_FileFilter_IMD", resourceCulture); }
        }

        public static string Import_FileFilter_KWD
        {
            get { return ResourceManager.GetString("Import_FileFilter_KWD", resourceCulture); }
        }

        public static string Import_FileFilter_PictureFiles
        {
            get { return ResourceManager.GetString("Import_FileFilter_PictureFiles", resourceCulture); }
        }

        public static string Import_FileFilter_WIN
        {
            get { return ResourceManager.GetString("Import_FileFilter_WIN", resourceCulture); }
        }

        public static string Import_FileFilter_XML
        {
            get { return ResourceManager.GetString("Import_FileFilter_XML", resourceCulture); }
        }

        public static string Import_GenericProgress
        {
            get { return ResourceManager.GetString("Import_GenericProgress", resourceCulture); }
        }

        public static string Info_LoadingLockchart
        {
            get { return ResourceManager.GetString("Info_LoadingLockchart", resourceCulture); }
        }

        public static string Info_NoOrdersReadyForProduction
        {
            get { return ResourceManager.GetString("Info_NoOrdersReadyForProduction", resourceCulture); }
        }

        public static string Info_ReadyOrdersPrinted
        {
            get { return ResourceManager.GetString("Info_ReadyOrdersPrinted", resourceCulture); }
        }

        public static string Info_Silca_FileCreated
        {
            get { return ResourceManager.GetString("Info_Silca_FileCreated", resourceCulture); }
        }

        public static string Info_Silca_NoKeys
        {
            get { return ResourceManager.GetString("Info_Silca_NoKeys", resourceCulture); }
        }

        public static string Info_ToolTip_OrderNoUpdated
        {
            get { return ResourceManager.GetString("Info_ToolTip_OrderNoUpdated", resourceCulture); }
        }

        public static string Info_ToolTip_OrderstateUpdated
        {
            get { return ResourceManager.GetString("Info_ToolTip_OrderstateUpdated", resourceCulture); }
        }

        public static string Information
        {
            get { return ResourceManager.GetString("Information", resourceCulture); }
        }

        public static string Install_AddActivateConnectionError
        {
            get { return ResourceManager.GetString("Install_AddActivateConnectionError", resourceCulture); }
        }

        public static string Install_AnotherInstanceRunning
        {
            get { return ResourceManager.GetString("Install_AnotherInstanceRunning", resourceCulture); }
        }

        public static string Install_BetaComponentsFailure
        {
            get { return ResourceManager.GetString("Install_BetaComponentsFailure", resourceCulture); }
        }

        public static string Install_CanNotContinue
        {
            get { return ResourceManager.GetString("Install_CanNotContinue", resourceCulture); }
        }

        public static string Install_CannotCreateArticleDB
        {
            get { return ResourceManager.GetString("Install_CannotCreateArticleDB", resourceCulture); }
        }

        public static string Install_CannotCreateDatabase
        {
            get { return ResourceManager.GetString("Install_CannotCreateDatabase", resourceCulture); }
        }

        public static string Install_CannotCreateDatabaseObjects
        {
            get { return ResourceManager.GetString("Install_CannotCreateDatabaseObjects", resourceCulture); }
        }

        public static string Install_CannotCreateSPs
        {
            get { return ResourceManager.GetString("Install_CannotCreateSPs", resourceCulture); }
        }

        public static string Install_CannotCreateUser
        {
            get { return ResourceManager.GetString("Install_CannotCreateUser", resourceCulture); }
        }

        public static string Install_CannotFillTables
        {
            get { return ResourceManager.GetString("Install_CannotFillTables", resourceCulture); }
        }

        public static string Install_CheckError
        {
            get { return ResourceManager.GetString("Install_CheckError", resourceCulture); }
        }

        public static string Install_ConfirmOverrideDatabase
        {
            get { return ResourceManager.GetString("Install_ConfirmOverrideDatabase", resourceCulture); }
        }

        public static string Install_ConfirmOverrideUser
        {
            get { return ResourceManager.GetString("Install_ConfirmOverrideUser", resourceCulture); }
        }

        public static string Install_CouldNotActivateConnection
        {
            get { return ResourceManager.GetString("Install_CouldNotActivateConnection", resourceCulture); }
        }

        public static string Install_CouldNotAddConnection
        {
            get { return ResourceManager.GetString("Install_CouldNotAddConnection", resourceCulture); }
        }

        public static string Install_CreateDatabse
        {
            get { return ResourceManager.GetString("Install_CreateDatabse", resourceCulture); }
        }

        public static string Install_CreatingDatabase
        {
            get { return ResourceManager.GetString("Install_CreatingDatabase", resourceCulture); }
        }

        public static string Install_CreatingTables
        {
            get { return ResourceManager.GetString("Install_CreatingTables", resourceCulture); }
        }

        public static string Install_CreatingUser
        {
            get { return ResourceManager.GetString("Install_CreatingUser", resourceCulture); }
        }

        public static string Install_DatabaseCreationComplete
        {
            get { return ResourceManager.GetString("Install_DatabaseCreationComplete", resourceCulture); }
        }

        public static string Install_FatalServerExists
        {
            get { return ResourceManager.GetString("Install_FatalServerExists", resourceCulture); }
        }

        public static string Install_FatalUseExpertMode
        {
            get { return ResourceManager.GetString("Install_FatalUseExpertMode", resourceCulture); }
        }

        public static string Install_FillingArticleDB
        {
            get { return ResourceManager.GetString("Install_FillingArticleDB", resourceCulture); }
        }

        public static string Install_FillingTables
        {
            get { return ResourceManager.GetString("Install_FillingTables", resourceCulture); }
        }

        public static string Install_GeneralFailure
        {
            get { return ResourceManager.GetString("Install_GeneralFailure", resourceCulture); }
        }

        public static string Install_InsufficientHardware
        {
            get { return ResourceManager.GetString("Install_InsufficientHardware", resourceCulture); }
        }

        public static string Install_InvalidPaltformIE
        {
            get { return ResourceManager.GetString("Install_InvalidPaltformIE", resourceCulture); }
        }

        public static string Install_InvalidPlatformArchitecture
        {
            get { return ResourceManager.GetString("Install_InvalidPlatformArchitecture", resourceCulture); }
        }

        public static string Install_MissingMSXml
        {
            get { return ResourceManager.GetString("Install_MissingMSXml", resourceCulture); }
        }

        public static string Install_OpeningConnection
        {
            get { return ResourceManager.GetString("Install_OpeningConnection", resourceCulture); }
        }

        public static string Install_PleaseWait
        {
            get { return ResourceManager.GetString("Install_PleaseWait", resourceCulture); }
        }

        public static string Install_ProcessTakesLonger
        {
            get { return ResourceManager.GetString("Install_ProcessTakesLonger", resourceCulture); }
        }

        public static string Install_Success
        {
            get { return ResourceManager.GetString("Install_Success", resourceCulture); }
        }

        public static string Install_SuccessReboot
        {
            get { return ResourceManager.GetString("Install_SuccessReboot", resourceCulture); }
        }

        public static string Install_WarningUseExpertMode
        {
            get { return ResourceManager.GetString("Install_WarningUseExpertMode", resourceCulture); }
        }

        public static string InstallationConfiguration_ParseError
        {
            get { return ResourceManager.GetString("InstallationConfiguration_ParseError", resourceCulture); }
        }

        public static string InstallationConfiguration_ParseErrorTitle
        {
            get { return ResourceManager.GetString("InstallationConfiguration_ParseErrorTitle", resourceCulture); }
        }

        public static string InstallationConfiguration_ValidationFailed
        {
            get { return ResourceManager.GetString("InstallationConfiguration_ValidationFailed", resourceCulture); }
        }

        public static string InstallationHead_DateDate
        {
            get { return ResourceManager.GetString("InstallationHead_DateDate", resourceCulture); }
        }

        public static string InstallationHead_Electronic
        {
            get { return ResourceManager.GetString("InstallationHead_Electronic", resourceCulture); }
        }

        public static string InstallationHead_HeadLine
        {
            get { return ResourceManager.GetString("InstallationHead_HeadLine", resourceCulture); }
        }

        public static string InstallationHead_InstallationDate
        {
            get { return ResourceManager.GetString("InstallationHead_InstallationDate", resourceCulture); }
        }

        public static string InstallationHead_PlusCliqInfo
        {
            get { return ResourceManager.GetString("InstallationHead_PlusCliqInfo", resourceCulture); }
        }

        public static string InstallationValidation_AlreadyExists
        {
            get { return ResourceManager.GetString("InstallationValidation_AlreadyExists", resourceCulture); }
        }

        public static string InstallationValidation_AssociateInstallation
        {
            get { return ResourceManager.GetString("InstallationValidation_AssociateInstallation", resourceCulture); }
        }

        public static string InstallationValidation_AssociateInstallationTitle
        {
            get { return ResourceManager.GetString("InstallationValidation_AssociateInstallationTitle", resourceCulture); }
        }

        public static string InstallationValidation_ElectronicReorder
        {
            get { return ResourceManager.GetString("InstallationValidation_ElectronicReorder", resourceCulture); }
        }

        public static string InstallationValidation_InstallationNumber
        {
            get { return ResourceManager.GetString("InstallationValidation_InstallationNumber", resourceCulture); }
        }

        public static string InstallationValidation_InstallationNumberMismatch
        {
            get { return ResourceManager.GetString("InstallationValidation_InstallationNumberMismatch", resourceCulture); }
        }

        public static string InstallationValidation_InvalidCombination
        {
            get { return ResourceManager.GetString("InstallationValidation_InvalidCombination", resourceCulture); }
        }

        public static string InstallationValidation_MessageIntro
        {
            get { return ResourceManager.GetString("InstallationValidation_MessageIntro", resourceCulture); }
        }

        public static string InstallationValidation_NotBuConform
        {
            get { return ResourceManager.GetString("InstallationValidation_NotBuConform", resourceCulture); }
        }

        public static string InstallationValidation_PA_SVA
        {
            get { return ResourceManager.GetString("InstallationValidation_PA_SVA", resourceCulture); }
        }

        public static string InstallationValidation_ValidationFailed
        {
            get { return ResourceManager.GetString("InstallationValidation_ValidationFailed", resourceCulture); }
        }

        public static string InstallationValidation_WrongInstallationNumber
        {
            get { return ResourceManager.GetString("InstallationValidation_WrongInstallationNumber", resourceCulture); }
        }

        public static string InvalidAttributeString
        {
            get { return ResourceManager.GetString("InvalidAttributeString", resourceCulture); }
        }

        public static string InvalidDataRows
        {
            get { return ResourceManager.GetString("InvalidDataRows", resourceCulture); }
        }

        public static string InvalidValue
        {
            get { return ResourceManager.GetString("InvalidValue", resourceCulture); }
        }

        public static string KWDImport
        {
            get { return ResourceManager.GetString("KWDImport", resourceCulture); }
        }

        public static string KWD_InvalidNumberOfFields
        {
            get { return ResourceManager.GetString("KWD_InvalidNumberOfFields", resourceCulture); }
        }

        public static string KWD_InvalidNumberOfRows
        {
            get { return ResourceManager.GetString("KWD_InvalidNumberOfRows", resourceCulture); }
        }

        public static string KWD_UnknownField
        {
            get { return ResourceManager.GetString("KWD_UnknownField", resourceCulture); }
        }

        public static string Keys
        {
            get { return ResourceManager.GetString("Keys", resourceCulture); }
        }

        public static string LZK_ConnectionStringEntry_Exists
        {
            get { return ResourceManager.GetString("LZK_ConnectionStringEntry_Exists", resourceCulture); }
        }

        public static string LZK_ConnectionStringName_Exists
        {
            get { return ResourceManager.GetString("LZK_ConnectionStringName_Exists", resourceCulture); }
        }

        public static string LZK_DefaultElementName
        {
            get { return ResourceManager.GetString("LZK_DefaultElementName", resourceCulture); }
        }

        public static string LZK_Question_ReallyDeleteConnectionString
        {
            get { return ResourceManager.GetString("LZK_Question_ReallyDeleteConnectionString", resourceCulture); }
        }

        public static string LanguagesLoadError
        {
            get { return ResourceManager.GetString("LanguagesLoadError", resourceCulture); }
        }

        public static string LastEditedBy
        {
            get { return ResourceManager.GetString("LastEditedBy", resourceCulture); }
        }

        public static string ListOfAllMarkingsInGroup
        {
            get { return ResourceManager.GetString("ListOfAllMarkingsInGroup", resourceCulture); }
        }

        public static string LoadDataUnknownError
        {
            get { return ResourceManager.GetString("LoadDataUnknownError", resourceCulture); }
        }

        public static string LoadedAssemblies
        {
            get { return ResourceManager.GetString("LoadedAssemblies", resourceCulture); }
        }

        public static string LockchartHeaderInfo_ContainsCustDocu
        {
            get { return ResourceManager.GetString("LockchartHeaderInfo_ContainsCustDocu", resourceCulture); }
        }

        public static string LockchartHeaderInfo_ContainsSAM
        {
            get { return ResourceManager.GetString("LockchartHeaderInfo_ContainsSAM", resourceCulture); }
        }

        public static string LockchartHeaderInfo_ContainsTW
        {
            get { return ResourceManager.GetString("LockchartHeaderInfo_ContainsTW", resourceCulture); }
        }

        public static string LockchartHeaderInfo_NACE_Code
        {
            get { return ResourceManager.GetString("LockchartHeaderInfo_NACE_Code", resourceCulture); }
        }

        public static string LockchartHeaderInfo_TechStatus_Complete
        {
            get { return ResourceManager.GetString("LockchartHeaderInfo_TechStatus_Complete", resourceCulture); }
        }

        public static string LockchartHeaderInfo_TechStatus_Incomplete
        {
            get { return ResourceManager.GetString("LockchartHeaderInfo_TechStatus_Incomplete", resourceCulture); }
        }

        public static string LockchartHeaderInfo_TechStatus_TechnicalComplete
        {
            get { return ResourceManager.GetString("LockchartHeaderInfo_TechStatus_TechnicalComplete", resourceCulture); }
        }

        public static string LoginNameAlreadyExists
        {
            get { return ResourceManager.GetString("LoginNameAlreadyExists", resourceCulture); }
        }

        public static string Login_DatabaseChanged
        {
            get { return ResourceManager.GetString("Login_DatabaseChanged", resourceCulture); }
        }

        public static string Login_RightsChanged
        {
            get { return ResourceManager.GetString("Login_RightsChanged", resourceCulture); }
        }

        public static string Login_YouMustLogin
        {
            get { return ResourceManager.GetString("Login_YouMustLogin", resourceCulture); }
        }

        public static string LogonFailed
        {
            get { return ResourceManager.GetString("LogonFailed", resourceCulture); }
        }

        public static string MainView_OrderItems_AddKeys_AutomaticCompletion
        {
            get { return ResourceManager.GetString("MainView_OrderItems_AddKeys_AutomaticCompletion", resourceCulture); }
        }

        public static string MarkDoneSelectedOrders
        {
            get { return ResourceManager.GetString("MarkDoneSelectedOrders", resourceCulture); }
        }

        public static string MarkDoneSelectedOrders_Error
        {
            get { return ResourceManager.GetString("MarkDoneSelectedOrders_Error", resourceCulture); }
        }

        public static string MarkDone_DialogTitle
        {
            get { return ResourceManager.GetString("MarkDone_DialogTitle", resourceCulture); }
        }

        public static string Marking_AlreadyExists
        {
            get { return ResourceManager.GetString("Marking_AlreadyExists", resourceCulture); }
        }

        public static string Marking_CountForwarfFailed
        {
            get { return ResourceManager.GetString("Marking_CountForwarfFailed", resourceCulture); }
        }

        public static string MassDetermination_Article
        {
            get { return ResourceManager.GetString("MassDetermination_Article", resourceCulture); }
        }

        public static string MassDetermination_CountCustDeliveryDocu
        {
            get { return ResourceManager.GetString("MassDetermination_CountCustDeliveryDocu", resourceCulture); }
        }

        public static string MassDetermination_CountCustDeliveryDocu_Explanation
        {
            get { return ResourceManager.GetString("MassDetermination_CountCustDeliveryDocu_Explanation", resourceCulture); }
        }

        public static string MassDetermination_Extensions
        {
            get { return ResourceManager.GetString("MassDetermination_Extensions", resourceCulture); }
        }

        public static string MassDetermination_Extensions_Explanation
        {
            get { return ResourceManager.GetString("MassDetermination_Extensions_Explanation", resourceCulture); }
        }

        public static string MassDetermination_KeyCount
        {
            get { return ResourceManager.GetString("MassDetermination_KeyCount", resourceCulture); }
        }

        public static string MassDetermination_LockCount
        {
            get { return ResourceManager.GetString("MassDetermination_LockCount", resourceCulture); }
        }

        public static string MassDetermination_MissingEKeyArtNr
        {
            get { return ResourceManager.GetString("MassDetermination_MissingEKeyArtNr", resourceCulture); }
        }

        public static string MassDetermination_NumberOfMecanicalWebHostingPositions
        {
            get { return ResourceManager.GetString("MassDetermination_NumberOfMecanicalWebHostingPositions", resourceCulture); }
        }

        public static string MassDetermination_NumberOfMecanicalWebHostingPositions_Explanation
        {
            get { return ResourceManager.GetString("MassDetermination_NumberOfMecanicalWebHostingPositions_Explanation", resourceCulture); }
        }

        public static string MassDetermination_NumberOfWebHostingPositions
        {
            get { return ResourceManager.GetString("MassDetermination_NumberOfWebHostingPositions", resourceCulture); }
        }

        public static string MassDetermination_NumberOfWebHostingPositions_Explanation
        {
            get { return ResourceManager.GetString("MassDetermination_NumberOfWebHostingPositions_Explanation", resourceCulture); }
        }

        public static string MassDetermination_OverPlusKeys
        {
            get { return ResourceManager.GetString("MassDetermination_OverPlusKeys", resourceCulture); }
        }

        public static string MassDetermination_OverPlusKeysError
        {
            get { return ResourceManager.GetString("MassDetermination_OverPlusKeysError", resourceCulture); }
        }

        public static string MassDetermination_OverPlusKeys_Explanation
        {
            get { return ResourceManager.GetString("MassDetermination_OverPlusKeys_Explanation", resourceCulture); }
        }

        public static string MassDetermination_SumEKey
        {
            get { return ResourceManager.GetString("MassDetermination_SumEKey", resourceCulture); }
        }

        public static string MassDetermination_SumEKey_Explanation
        {
            get { return ResourceManager.GetString("MassDetermination_SumEKey_Explanation", resourceCulture); }
        }

        public static string MassDetermination_SumEPositions
        {
            get { return ResourceManager.GetString("MassDetermination_SumEPositions", resourceCulture); }
        }

        public static string MassDetermination_SumEPositions_Explanation
        {
            get { return ResourceManager.GetString("MassDetermination_SumEPositions_Explanation", resourceCulture); }
        }

        public static string MassDetermination_SumGFS
        {
            get { return ResourceManager.GetString("MassDetermination_SumGFS", resourceCulture); }
        }

        public static string MassDetermination_SumGFS_Explanation
        {
            get { return ResourceManager.GetString("MassDetermination_SumGFS_Explanation", resourceCulture); }
        }

        public static string MassDetermination_SumGHS
        {
            get { return ResourceManager.GetString("MassDetermination_SumGHS", resourceCulture); }
        }

        public static string MassDetermination_SumGHS_Explanation
        {
            get { return ResourceManager.GetString("MassDetermination_SumGHS_Explanation", resourceCulture); }
        }

        public static string MassDetermination_SumGroupKey
        {
            get { return ResourceManager.GetString("MassDetermination_SumGroupKey", resourceCulture); }
        }

        public static string MassDetermination_SumGroupKey_Explanation
        {
            get { return ResourceManager.GetString("MassDetermination_SumGroupKey_Explanation", resourceCulture); }
        }

        public static string MassDetermination_SumOverAll
        {
            get { return ResourceManager.GetString("MassDetermination_SumOverAll", resourceCulture); }
        }

        public static string MassDetermination_SumOverAll_Explanation
        {
            get { return ResourceManager.GetString("MassDetermination_SumOverAll_Explanation", resourceCulture); }
        }

        public static string MassDetermination_SumSobez
        {
            get { return ResourceManager.GetString("MassDetermination_SumSobez", resourceCulture); }
        }

        public static string MassDetermination_SumSobez_Explanation
        {
            get { return ResourceManager.GetString("MassDetermination_SumSobez_Explanation", resourceCulture); }
        }

        public static string Matrix_ClosureClosesGroupKey
        {
            get { return ResourceManager.GetString("Matrix_ClosureClosesGroupKey", resourceCulture); }
        }

        public static string Matrix_ClosureClosesIClosure
        {
            get { return ResourceManager.GetString("Matrix_ClosureClosesIClosure", resourceCulture); }
        }

        public static string Matrix_EnterNumberOfKeys
        {
            get { return ResourceManager.GetString("Matrix_EnterNumberOfKeys", resourceCulture); }
        }

        public static string Matrix_EnterNumberOfNewGroups
        {
            get { return ResourceManager.GetString("Matrix_EnterNumberOfNewGroups", resourceCulture); }
        }

        public static string Matrix_EnterNumberOfNewKeys
        {
            get { return ResourceManager.GetString("Matrix_EnterNumberOfNewKeys", resourceCulture); }
        }

        public static string Matrix_EnterNumberOfNewPositions
        {
            get { return ResourceManager.GetString("Matrix_EnterNumberOfNewPositions", resourceCulture); }
        }

        public static string Matrix_EnterNumberOfNewPositionsAndDesignation
        {
            get { return ResourceManager.GetString("Matrix_EnterNumberOfNewPositionsAndDesignation", resourceCulture); }
        }

        public static string Matrix_FunctionNotPossible
        {
            get { return ResourceManager.GetString("Matrix_FunctionNotPossible", resourceCulture); }
        }

        public static string Matrix_GenericFunctionError
        {
            get { return ResourceManager.GetString("Matrix_GenericFunctionError", resourceCulture); }
        }

        public static string Matrix_IsReadOnly
        {
            get { return ResourceManager.GetString("Matrix_IsReadOnly", resourceCulture); }
        }

        public static string Matrix_MechanicSelfFunction
        {
            get { return ResourceManager.GetString("Matrix_MechanicSelfFunction", resourceCulture); }
        }

        public static string Matrix_NoClosureInColumnsFound
        {
            get { return ResourceManager.GetString("Matrix_NoClosureInColumnsFound", resourceCulture); }
        }

        public static string Matrix_NoElectronicPosition
        {
            get { return ResourceManager.GetString("Matrix_NoElectronicPosition", resourceCulture); }
        }

        public static string Matrix_NoMarkingSet
        {
            get { return ResourceManager.GetString("Matrix_NoMarkingSet", resourceCulture); }
        }

        public static string Matrix_NoMechanicalFunctionSet
        {
            get { return ResourceManager.GetString("Matrix_NoMechanicalFunctionSet", resourceCulture); }
        }

        public static string Matrix_NoNewClosure
        {
            get { return ResourceManager.GetString("Matrix_NoNewClosure", resourceCulture); }
        }

        public static string Matrix_NoSPosSet
        {
            get { return ResourceManager.GetString("Matrix_NoSPosSet", resourceCulture); }
        }

        public static string Matrix_SPosNotAvailable
        {
            get { return ResourceManager.GetString("Matrix_SPosNotAvailable", resourceCulture); }
        }

        public static string Matrix_UnknownLockingType
        {
            get { return ResourceManager.GetString("Matrix_UnknownLockingType", resourceCulture); }
        }

        public static string Matrix_schliesst
        {
            get { return ResourceManager.GetString("Matrix_schliesst", resourceCulture); }
        }

        public static string Matrix_schliesstNicht
        {
            get { return ResourceManager.GetString("Matrix_schliesstNicht", resourceCulture); }
        }

        public static string MerkmalWasSkipped
        {
            get { return ResourceManager.GetString("MerkmalWasSkipped", resourceCulture); }
        }

        public static string Message_ESplWithoutERights
        {
            get { return ResourceManager.GetString("Message_ESplWithoutERights", resourceCulture); }
        }

        public static string Message_NotAllowdForLockcharts
        {
            get { return ResourceManager.GetString("Message_NotAllowdForLockcharts", resourceCulture); }
        }

        public static string Message_NotImplemented
        {
            get { return ResourceManager.GetString("Message_NotImplemented", resourceCulture); }
        }

        public static string Message_OpenOrderPerDoubleClic
        {
            get { return ResourceManager.GetString("Message_OpenOrderPerDoubleClic", resourceCulture); }
        }

        public static string MoveOrders_Failure
        {
            get { return ResourceManager.GetString("MoveOrders_Failure", resourceCulture); }
        }

        public static string MoveOrders_LoadOrdersFailure
        {
            get { return ResourceManager.GetString("MoveOrders_LoadOrdersFailure", resourceCulture); }
        }

        public static string MoveOrders_NoOrdersLocked
        {
            get { return ResourceManager.GetString("MoveOrders_NoOrdersLocked", resourceCulture); }
        }

        public static string MoveOrders_NotTargetConnection
        {
            get { return ResourceManager.GetString("MoveOrders_NotTargetConnection", resourceCulture); }
        }

        public static string MoveOrders_OrdersReadonly
        {
            get { return ResourceManager.GetString("MoveOrders_OrdersReadonly", resourceCulture); }
        }

        public static string MoveOrders_SourceOrderNotRemoved
        {
            get { return ResourceManager.GetString("MoveOrders_SourceOrderNotRemoved", resourceCulture); }
        }

        public static string MoveOrders_StartQuestion
        {
            get { return ResourceManager.GetString("MoveOrders_StartQuestion", resourceCulture); }
        }

        public static string MoveOrders_Success
        {
            get { return ResourceManager.GetString("MoveOrders_Success", resourceCulture); }
        }

        public static string MoveOrders_SuccessIncomplete
        {
            get { return ResourceManager.GetString("MoveOrders_SuccessIncomplete", resourceCulture); }
        }

        public static string MoveOrders_SuccessSwitchDb
        {
            get { return ResourceManager.GetString("MoveOrders_SuccessSwitchDb", resourceCulture); }
        }

        public static string MoveOrders_TargetOrderExists
        {
            get { return ResourceManager.GetString("MoveOrders_TargetOrderExists", resourceCulture); }
        }

        public static string MoveOrders_TargetOrderUnlocked
        {
            get { return ResourceManager.GetString("MoveOrders_TargetOrderUnlocked", resourceCulture); }
        }

        public static string MoveOrders_TargetVersionHigh
        {
            get { return ResourceManager.GetString("MoveOrders_TargetVersionHigh", resourceCulture); }
        }

        public static string MoveOrders_TargetVersionLow
        {
            get { return ResourceManager.GetString("MoveOrders_TargetVersionLow", resourceCulture); }
        }

        public static string NACE_Code_A
        {
            get { return ResourceManager.GetString("NACE_Code_A", resourceCulture); }
        }

        public static string NACE_Code_B
        {
            get { return ResourceManager.GetString("NACE_Code_B", resourceCulture); }
        }

        public static string NACE_Code_C
        {
            get { return ResourceManager.GetString("NACE_Code_C", resourceCulture); }
        }

        public static string NACE_Code_D
        {
            get { return ResourceManager.GetString("NACE_Code_D", resourceCulture); }
        }

        public static string NACE_Code_E
        {
            get { return ResourceManager.GetString("NACE_Code_E", resourceCulture); }
        }

        public static string NACE_Code_F
        {
            get { return ResourceManager.GetString("NACE_Code_F", resourceCulture); }
        }

        public static string NACE_Code_G
        {
            get { return ResourceManager.GetString("NACE_Code_G", resourceCulture); }
        }

        public static string NACE_Code_H
        {
            get { return ResourceManager.GetString("NACE_Code_H", resourceCulture); }
        }

        public static string NACE_Code_I
        {
            get { return ResourceManager.GetString("NACE_Code_I", resourceCulture); }
        }

        public static string NACE_Code_J
        {
            get { return ResourceManager.GetString("NACE_Code_J", resourceCulture); }
        }

        public static string NACE_Code_K
        {
            get { return ResourceManager.GetString("NACE_Code_K", resourceCulture); }
        }

        public static string NACE_Code_L
        {
            get { return ResourceManager.GetString("NACE_Code_L", resourceCulture); }
        }

        public static string NACE_Code_M
        {
            get { return ResourceManager.GetString("NACE_Code_M", resourceCulture); }
        }

        public static string NACE_Code_N
        {
            get { return ResourceManager.GetString("NACE_Code_N", resourceCulture); }
        }

        public static string NACE_Code_O
        {
            get { return ResourceManager.GetString("NACE_Code_O", resourceCulture); }
        }

        public static string NACE_Code_P
        {
            get { return ResourceManager.GetString("NACE_Code_P", resourceCulture); }
        }

        public static string NACE_Code_Q
        {
            get { return ResourceManager.GetString("NACE_Code_Q", resourceCulture); }
        }

        public static string NACE_Code_R
        {
            get { return ResourceManager.GetString("NACE_Code_R", resourceCulture); }
        }

        public static string NACE_Code_S
        {
            get { return ResourceManager.GetString("NACE_Code_S", resourceCulture); }
        }

        public static string NACE_Code_T
        {
            get { return ResourceManager.GetString("NACE_Code_T", resourceCulture); }
        }

        public static string NACE_Code_U
        {
            get { return ResourceManager.GetString("NACE_Code_U", resourceCulture); }
        }

        public static string NeuExpress_Access
        {
            get { return ResourceManager.GetString("NeuExpress_Access", resourceCulture); }
        }

        public static string NeuExpress_MainEntrance
        {
            get { return ResourceManager.GetString("NeuExpress_MainEntrance", resourceCulture); }
        }

        public static string NeuExpress_Room
        {
            get { return ResourceManager.GetString("NeuExpress_Room", resourceCulture); }
        }

        public static string NeuExpress_Step1_Title
        {
            get { return ResourceManager.GetString("NeuExpress_Step1_Title", resourceCulture); }
        }

        public static string NeuExpress_Step2_NoOfCylinders
        {
            get { return ResourceManager.GetString("NeuExpress_Step2_NoOfCylinders", resourceCulture); }
        }

        public static string NeuExpress_Step2_NoOfCylindersPerGroup
        {
            get { return ResourceManager.GetString("NeuExpress_Step2_NoOfCylindersPerGroup", resourceCulture); }
        }

        public static string NeuExpress_Step2_NoOfGroups
        {
            get { return ResourceManager.GetString("NeuExpress_Step2_NoOfGroups", resourceCulture); }
        }

        public static string NeuExpress_Step2_NoOfMains
        {
            get { return ResourceManager.GetString("NeuExpress_Step2_NoOfMains", resourceCulture); }
        }

        public static string NeuExpress_Step2_Title
        {
            get { return ResourceManager.GetString("NeuExpress_Step2_Title", resourceCulture); }
        }

        public static string NeuExpress_Step3_Title
        {
            get { return ResourceManager.GetString("NeuExpress_Step3_Title", resourceCulture); }
        }

        public static string NeuExpress_Step4_Title
        {
            get { return ResourceManager.GetString("NeuExpress_Step4_Title", resourceCulture); }
        }

        public static string NeuExpress_Step5_Title
        {
            get { return ResourceManager.GetString("NeuExpress_Step5_Title", resourceCulture); }
        }

        public static string NeuExpress_Window_Title
        {
            get { return ResourceManager.GetString("NeuExpress_Window_Title", resourceCulture); }
        }

        public static string NewDateWasSet
        {
            get { return ResourceManager.GetString("NewDateWasSet", resourceCulture); }
        }

        public static string NewOrderHint_HintTitle
        {
            get { return ResourceManager.GetString("NewOrderHint_HintTitle", resourceCulture); }
        }

        public static string NewOrderHint_LockingExtension
        {
            get { return ResourceManager.GetString("NewOrderHint_LockingExtension", resourceCulture); }
        }

        public static string NewOrderHint_NewLocking
        {
            get { return ResourceManager.GetString("NewOrderHint_NewLocking", resourceCulture); }
        }

        public static string NewOrderHint_Reorder
        {
            get { return ResourceManager.GetString("NewOrderHint_Reorder", resourceCulture); }
        }

        public static string NewOrderHint_RequestPlan
        {
            get { return ResourceManager.GetString("NewOrderHint_RequestPlan", resourceCulture); }
        }

        public static string NewOrderHint_Series
        {
            get { return ResourceManager.GetString("NewOrderHint_Series", resourceCulture); }
        }

        public static string NewStartSPos
        {
            get { return ResourceManager.GetString("NewStartSPos", resourceCulture); }
        }

        public static string NextSteps_CLIQGO
        {
            get { return ResourceManager.GetString("NextSteps_CLIQGO", resourceCulture); }
        }

        public static string NextSteps_Contact
        {
            get { return ResourceManager.GetString("NextSteps_Contact", resourceCulture); }
        }

        public static string NoAdminRights
        {
            get { return ResourceManager.GetString("NoAdminRights", resourceCulture); }
        }

        public static string NoErrorsFound
        {
            get { return ResourceManager.GetString("NoErrorsFound", resourceCulture); }
        }

        public static string NoPermissionForOperation
        {
            get { return ResourceManager.GetString("NoPermissionForOperation", resourceCulture); }
        }

        public static string NoPlannedPositionsWarning
        {
            get { return ResourceManager.GetString("NoPlannedPositionsWarning", resourceCulture); }
        }

        public static string NoTrackingInformationLoaded
        {
            get { return ResourceManager.GetString("NoTrackingInformationLoaded", resourceCulture); }
        }

        public static string NoValidEMail
        {
            get { return ResourceManager.GetString("NoValidEMail", resourceCulture); }
        }

        public static string NotificationText_DownloadingLockcharts
        {
            get { return ResourceManager.GetString("NotificationText_DownloadingLockcharts", resourceCulture); }
        }

        public static string NotificationText_DownloadingLockchartsFinished
        {
            get { return ResourceManager.GetString("NotificationText_DownloadingLockchartsFinished", resourceCulture); }
        }

        public static string NotificationText_UploadingOrder
        {
            get { return ResourceManager.GetString("NotificationText_UploadingOrder", resourceCulture); }
        }

        public static string NotificationText_UploadingOrderFinished
        {
            get { return ResourceManager.GetString("NotificationText_UploadingOrderFinished", resourceCulture); }
        }

        public static string NumberClosings
        {
            get { return ResourceManager.GetString("NumberClosings", resourceCulture); }
        }

        public static string NumberOrders
        {
            get { return ResourceManager.GetString("NumberOrders", resourceCulture); }
        }

        public static string NumberPositions
        {
            get { return ResourceManager.GetString("NumberPositions", resourceCulture); }
        }

        public static string NumberPositionsAndClosings
        {
            get { return ResourceManager.GetString("NumberPositionsAndClosings", resourceCulture); }
        }

        public static string OperationSuccess
        {
            get { return ResourceManager.GetString("OperationSuccess", resourceCulture); }
        }

        public static string OptimizeDatabaseError
        {
            get { return ResourceManager.GetString("OptimizeDatabaseError", resourceCulture); }
        }

        public static string OptimizeDatabaseSuccess
        {
            get { return ResourceManager.GetString("OptimizeDatabaseSuccess", resourceCulture); }
        }

        public static string OptimizeDatabaseWarning
        {
            get { return ResourceManager.GetString("OptimizeDatabaseWarning", resourceCulture); }
        }

        public static string OrderAlreadyExists
        {
            get { return ResourceManager.GetString("OrderAlreadyExists", resourceCulture); }
        }

        public static string OrderAlreadyExists_Delete
        {
            get { return ResourceManager.GetString("OrderAlreadyExists_Delete", resourceCulture); }
        }

        public static string OrderOpenedReadOnly
        {
            get { return ResourceManager.GetString("OrderOpenedReadOnly", resourceCulture); }
        }

        public static string Orders_YourMatrixShare
        {
            get { return ResourceManager.GetString("Orders_YourMatrixShare", resourceCulture); }
        }

        public static string Orders_YourMatrixShare_ToolTippText
        {
            get { return ResourceManager.GetString("Orders_YourMatrixShare_ToolTippText", resourceCulture); }
        }

        public static string PBD_CheckConnectionStringWorker_Text
        {
            get { return ResourceManager.GetString("PBD_CheckConnectionStringWorker_Text", resourceCulture); }
        }

        public static string PBD_CheckConnection_Caption
        {
            get { return ResourceManager.GetString("PBD_CheckConnection_Caption", resourceCulture); }
        }

        public static string PBD_CheckDbUserInstallationWorker_Text
        {
            get { return ResourceManager.GetString("PBD_CheckDbUserInstallationWorker_Text", resourceCulture); }
        }

        public static string PBD_CheckSQLInstallation_Caption
        {
            get { return ResourceManager.GetString("PBD_CheckSQLInstallation_Caption", resourceCulture); }
        }

        public static string PBD_CheckSQLServerWorker_Text
        {
            get { return ResourceManager.GetString("PBD_CheckSQLServerWorker_Text", resourceCulture); }
        }

        public static string PBD_CompareDbVersionWorker_Text
        {
            get { return ResourceManager.GetString("PBD_CompareDbVersionWorker_Text", resourceCulture); }
        }

        public static string PBD_MoveOrdersWorker_TextStep1
        {
            get { return ResourceManager.GetString("PBD_MoveOrdersWorker_TextStep1", resourceCulture); }
        }

        public static string PBD_MoveOrdersWorker_TextStep2
        {
            get { return ResourceManager.GetString("PBD_MoveOrdersWorker_TextStep2", resourceCulture); }
        }

        public static string PBD_MoveOrdersWorker_TextStep3
        {
            get { return ResourceManager.GetString("PBD_MoveOrdersWorker_TextStep3", resourceCulture); }
        }

        public static string PBD_MoveOrdersWorker_TextStep4
        {
            get { return ResourceManager.GetString("PBD_MoveOrdersWorker_TextStep4", resourceCulture); }
        }

        public static string PBD_MoveOrdersWorker_TextStep5
        {
            get { return ResourceManager.GetString("PBD_MoveOrdersWorker_TextStep5", resourceCulture); }
        }

        public static string PBD_MoveOrders_Caption
        {
            get { return ResourceManager.GetString("PBD_MoveOrders_Caption", resourceCulture); }
        }

        public static string PasswordChanged
        {
            get { return ResourceManager.GetString("PasswordChanged", resourceCulture); }
        }

        public static string PasswordWrong
        {
            get { return ResourceManager.GetString("PasswordWrong", resourceCulture); }
        }

        public static string PasswordsAreNotIdentical
        {
            get { return ResourceManager.GetString("PasswordsAreNotIdentical", resourceCulture); }
        }

        public static string PasteCheckError_ArticleAndFeatures
        {
            get { return ResourceManager.GetString("PasteCheckError_ArticleAndFeatures", resourceCulture); }
        }

        public static string PasteCheckError_CutOrOverflow
        {
            get { return ResourceManager.GetString("PasteCheckError_CutOrOverflow", resourceCulture); }
        }

        public static string PasteCheckError_CutOrSkipOrCancelWithApplyToAll
        {
            get { return ResourceManager.GetString("PasteCheckError_CutOrSkipOrCancelWithApplyToAll", resourceCulture); }
        }

        public static string PasteCheckError_NoValidMarking
        {
            get { return ResourceManager.GetString("PasteCheckError_NoValidMarking", resourceCulture); }
        }

        public static string PasteCheckError_PositiveInterger
        {
            get { return ResourceManager.GetString("PasteCheckError_PositiveInterger", resourceCulture); }
        }

        public static string PasteCheckError_SkipSkipAllCancel
        {
            get { return ResourceManager.GetString("PasteCheckError_SkipSkipAllCancel", resourceCulture); }
        }

        public static string PasteCheckError_TextTooLong
        {
            get { return ResourceManager.GetString("PasteCheckError_TextTooLong", resourceCulture); }
        }

        public static string PasteError_NoLineAdded
        {
            get { return ResourceManager.GetString("PasteError_NoLineAdded", resourceCulture); }
        }

        public static string PasteIntoOrderPositions
        {
            get { return ResourceManager.GetString("PasteIntoOrderPositions", resourceCulture); }
        }

        public static string Paste_Caption
        {
            get { return ResourceManager.GetString("Paste_Caption", resourceCulture); }
        }

        public static string PathNotFound
        {
            get { return ResourceManager.GetString("PathNotFound", resourceCulture); }
        }

        public static string Path_ExportOrderTemplateName
        {
            get { return ResourceManager.GetString("Path_ExportOrderTemplateName", resourceCulture); }
        }

        public static string PositionFilter_Closure
        {
            get { return ResourceManager.GetString("PositionFilter_Closure", resourceCulture); }
        }

        public static string PositionFilter_Description
        {
            get { return ResourceManager.GetString("PositionFilter_Description", resourceCulture); }
        }

        public static string PositionFilter_MARKING
        {
            get { return ResourceManager.GetString("PositionFilter_MARKING", resourceCulture); }
        }

        public static string PositionFilter_Org
        {
            get { return ResourceManager.GetString("PositionFilter_Org", resourceCulture); }
        }

        public static string PositionFilter_PositionNr
        {
            get { return ResourceManager.GetString("PositionFilter_PositionNr", resourceCulture); }
        }

        public static string PositionFilter_SPOS
        {
            get { return ResourceManager.GetString("PositionFilter_SPOS", resourceCulture); }
        }

        public static string PositionNotFoundInLockchart
        {
            get { return ResourceManager.GetString("PositionNotFoundInLockchart", resourceCulture); }
        }

        public static string ProductInformation
        {
            get { return ResourceManager.GetString("ProductInformation", resourceCulture); }
        }

        public static string ProductSummary_FeatureView
        {
            get { return ResourceManager.GetString("ProductSummary_FeatureView", resourceCulture); }
        }

        public static string ProductSummary_ProductView
        {
            get { return ResourceManager.GetString("ProductSummary_ProductView", resourceCulture); }
        }

        public static string Question
        {
            get { return ResourceManager.GetString("Question", resourceCulture); }
        }

        public static string Question_CustNoChangedResendAuthOrder
        {
            get { return ResourceManager.GetString("Question_CustNoChangedResendAuthOrder", resourceCulture); }
        }

        public static string Question_InstNoEnteredDiffersInstNoSika
        {
            get { return ResourceManager.GetString("Question_InstNoEnteredDiffersInstNoSika", resourceCulture); }
        }

        public static string Question_RestartAsAdmin
        {
            get { return ResourceManager.GetString("Question_RestartAsAdmin", resourceCulture); }
        }

        public static string Question_Silca_SplitProfiles_Caption
        {
            get { return ResourceManager.GetString("Question_Silca_SplitProfiles_Caption", resourceCulture); }
        }

        public static string Question_Silca_SplitProfiles_Message
        {
            get { return ResourceManager.GetString("Question_Silca_SplitProfiles_Message", resourceCulture); }
        }

        public static string ReadOnly
        {
            get { return ResourceManager.GetString("ReadOnly", resourceCulture); }
        }

        public static string RedFieldsHaveToBeFilled
        {
            get { return ResourceManager.GetString("RedFieldsHaveToBeFilled", resourceCulture); }
        }

        public static string RequestPermissionByAdmin
        {
            get { return ResourceManager.GetString("RequestPermissionByAdmin", resourceCulture); }
        }

        public static string ResultAction_CreateExtension
        {
            get { return ResourceManager.GetString("ResultAction_CreateExtension", resourceCulture); }
        }

        public static string ResultAction_LockchartFound
        {
            get { return ResourceManager.GetString("ResultAction_LockchartFound", resourceCulture); }
        }

        public static string ResultAction_LockchartNotFound
        {
            get { return ResourceManager.GetString("ResultAction_LockchartNotFound", resourceCulture); }
        }

        public static string ResultAction_OpenLockchart
        {
            get { return ResourceManager.GetString("ResultAction_OpenLockchart", resourceCulture); }
        }

        public static string ResultAction_OrderParts
        {
            get { return ResourceManager.GetString("ResultAction_OrderParts", resourceCulture); }
        }

        public static string ResultAction_ReorderCylinder
        {
            get { return ResourceManager.GetString("ResultAction_ReorderCylinder", resourceCulture); }
        }

        public static string ResultAction_ReorderKey
        {
            get { return ResourceManager.GetString("ResultAction_ReorderKey", resourceCulture); }
        }

        public static string ResultAction_RequestLockchart
        {
            get { return ResourceManager.GetString("ResultAction_RequestLockchart", resourceCulture); }
        }

        public static string ResultAction_SaveSika
        {
            get { return ResourceManager.GetString("ResultAction_SaveSika", resourceCulture); }
        }

        public static string ResultAction_SendSika
        {
            get { return ResourceManager.GetString("ResultAction_SendSika", resourceCulture); }
        }

        public static string ResultAction_ShowLastOrders
        {
            get { return ResourceManager.GetString("ResultAction_ShowLastOrders", resourceCulture); }
        }

        public static string ReturnReason
        {
            get { return ResourceManager.GetString("ReturnReason", resourceCulture); }
        }

        public static string Rights_NoRightForAA
        {
            get { return ResourceManager.GetString("Rights_NoRightForAA", resourceCulture); }
        }

        public static string Rights_NoRightForPA
        {
            get { return ResourceManager.GetString("Rights_NoRightForPA", resourceCulture); }
        }

        public static string Rights_NoRightForSys
        {
            get { return ResourceManager.GetString("Rights_NoRightForSys", resourceCulture); }
        }

        public static string RuePerFaxTo
        {
            get { return ResourceManager.GetString("RuePerFaxTo", resourceCulture); }
        }

        public static string RuePerMailTo
        {
            get { return ResourceManager.GetString("RuePerMailTo", resourceCulture); }
        }

        public static string Rueckfragen_PDF_AXOrder
        {
            get { return ResourceManager.GetString("Rueckfragen_PDF_AXOrder", resourceCulture); }
        }

        public static string Rueckfragen_PDF_An
        {
            get { return ResourceManager.GetString("Rueckfragen_PDF_An", resourceCulture); }
        }

        public static string Rueckfragen_PDF_Anlage
        {
            get { return ResourceManager.GetString("Rueckfragen_PDF_Anlage", resourceCulture); }
        }

        public static string Rueckfragen_PDF_AuftragsDat
        {
            get { return ResourceManager.GetString("Rueckfragen_PDF_AuftragsDat", resourceCulture); }
        }

        public static string Rueckfragen_PDF_BestellNr
        {
            get { return ResourceManager.GetString("Rueckfragen_PDF_BestellNr", resourceCulture); }
        }

        public static string Rueckfragen_PDF_Betreff
        {
            get { return ResourceManager.GetString("Rueckfragen_PDF_Betreff", resourceCulture); }
        }

        public static string Rueckfragen_PDF_Datum
        {
            get { return ResourceManager.GetString("Rueckfragen_PDF_Datum", resourceCulture); }
        }

        public static string Rueckfragen_PDF_Email
        {
            get { return ResourceManager.GetString("Rueckfragen_PDF_Email", resourceCulture); }
        }

        public static string Rueckfragen_PDF_Firma
        {
            get { return ResourceManager.GetString("Rueckfragen_PDF_Firma", resourceCulture); }
        }

        public static string Rueckfragen_PDF_Header
        {
            get { return ResourceManager.GetString("Rueckfragen_PDF_Header", resourceCulture); }
        }

        public static string Rueckfragen_PDF_Kommission
        {
            get { return ResourceManager.GetString("Rueckfragen_PDF_Kommission", resourceCulture); }
        }

        public static string Rueckfragen_PDF_Kopie
        {
            get { return ResourceManager.GetString("Rueckfragen_PDF_Kopie", resourceCulture); }
        }

        public static string Rueckfragen_PDF_Kundennummer
        {
            get { return ResourceManager.GetString("Rueckfragen_PDF_Kundennummer", resourceCulture); }
        }

        public static string RunUpdateAsAdmin
        {
            get { return ResourceManager.GetString("RunUpdateAsAdmin", resourceCulture); }
        }

        public static string SaveDataUnknownError
        {
            get { return ResourceManager.GetString("SaveDataUnknownError", resourceCulture); }
        }

        public static string SaveDialogConfirm
        {
            get { return ResourceManager.GetString("SaveDialogConfirm", resourceCulture); }
        }

        public static string SaveDialogText
        {
            get { return ResourceManager.GetString("SaveDialogText", resourceCulture); }
        }

        public static string SaveDialogTitle
        {
            get { return ResourceManager.GetString("SaveDialogTitle", resourceCulture); }
        }

        public static string SchlExpress_Window_Title
        {
            get { return ResourceManager.GetString("SchlExpress_Window_Title", resourceCulture); }
        }

        public static string SchlNrSuche_EmptyText
        {
            get { return ResourceManager.GetString("SchlNrSuche_EmptyText", resourceCulture); }
        }

        public static string SchlNrSuche_NoConnection
        {
            get { return ResourceManager.GetString("SchlNrSuche_NoConnection", resourceCulture); }
        }

        public static string SchlNrSuche_NoResultFinal
        {
            get { return ResourceManager.GetString("SchlNrSuche_NoResultFinal", resourceCulture); }
        }

        public static string SchlNrSuche_NoResultFinalCaption
        {
            get { return ResourceManager.GetString("SchlNrSuche_NoResultFinalCaption", resourceCulture); }
        }

        public static string SchlNrSuche_NotASchlNr
        {
            get { return ResourceManager.GetString("SchlNrSuche_NotASchlNr", resourceCulture); }
        }

        public static string SchlNrSuche_WrongInstallation
        {
            get { return ResourceManager.GetString("SchlNrSuche_WrongInstallation", resourceCulture); }
        }

        public static string SearchContexts_Alle
        {
            get { return ResourceManager.GetString("SearchContexts_Alle", resourceCulture); }
        }

        public static string SearchContexts_AnlagenNr
        {
            get { return ResourceManager.GetString("SearchContexts_AnlagenNr", resourceCulture); }
        }

        public static string SearchContexts_HBN
        {
            get { return ResourceManager.GetString("SearchContexts_HBN", resourceCulture); }
        }

        public static string SearchContexts_Hinweis
        {
            get { return ResourceManager.GetString("SearchContexts_Hinweis", resourceCulture); }
        }

        public static string SearchContexts_Kommission
        {
            get { return ResourceManager.GetString("SearchContexts_Kommission", resourceCulture); }
        }

        public static string SearchContexts_SchliessungsNr
        {
            get { return ResourceManager.GetString("SearchContexts_SchliessungsNr", resourceCulture); }
        }

        public static string SearchReplace_ReplaceResult
        {
            get { return ResourceManager.GetString("SearchReplace_ReplaceResult", resourceCulture); }
        }

        public static string SearchReplace_SearchResultNoSuccess
        {
            get { return ResourceManager.GetString("SearchReplace_SearchResultNoSuccess", resourceCulture); }
        }

        public static string SearchReplace_SearchResultSuccess
        {
            get { return ResourceManager.GetString("SearchReplace_SearchResultSuccess", resourceCulture); }
        }

        public static string SelectedRowsCount
        {
            get { return ResourceManager.GetString("SelectedRowsCount", resourceCulture); }
        }

        public static global::System.Drawing.Icon SendOrder_16x16
        {
            get { return new global::System.Drawing.Icon(new global::System.IO.MemoryStream((byte[])ResourceManager.GetObject("SendOrder_16x16", resourceCulture))); }
        }

        public static string SendOrder_CIPExportFailed
        {
            get { return ResourceManager.GetString("SendOrder_CIPExportFailed", resourceCulture); }
        }

        public static string SendOrder_Error
        {
            get { return ResourceManager.GetString("SendOrder_Error", resourceCulture); }
        }

        public static string SendOrder_LockedOrder
        {
            get { return ResourceManager.GetString("SendOrder_LockedOrder", resourceCulture); }
        }

        public static string SendOrder_NoOrder
        {
            get { return ResourceManager.GetString("SendOrder_NoOrder", resourceCulture); }
        }

        public static string SendOrder_OrderCheck_Errors
        {
            get { return ResourceManager.GetString("SendOrder_OrderCheck_Errors", resourceCulture); }
        }

        public static string SendOrder_PermissionMissed
        {
            get { return ResourceManager.GetString("SendOrder_PermissionMissed", resourceCulture); }
        }

        public static string SendOrder_SentButNotSaved
        {
            get { return ResourceManager.GetString("SendOrder_SentButNotSaved", resourceCulture); }
        }

        public static string SendOrder_Success
        {
            get { return ResourceManager.GetString("SendOrder_Success", resourceCulture); }
        }

        public static string SendOrder_Title
        {
            get { return ResourceManager.GetString("SendOrder_Title", resourceCulture); }
        }

        public static string SendOrder_UnspecificError
        {
            get { return ResourceManager.GetString("SendOrder_UnspecificError", resourceCulture); }
        }

        public static string SendOrder_Warning_1
        {
            get { return ResourceManager.GetString("SendOrder_Warning_1", resourceCulture); }
        }

        public static string SendOrder_XMLExportFailed
        {
            get { return ResourceManager.GetString("SendOrder_XMLExportFailed", resourceCulture); }
        }

        public static string SiKa
        {
            get { return ResourceManager.GetString("SiKa", resourceCulture); }
        }

        public static string SiKa_Error_InstallationNotSuitable
        {
            get { return ResourceManager.GetString("SiKa_Error_InstallationNotSuitable", resourceCulture); }
        }

        public static string SiKa_Error_MKSmismatch
        {
            get { return ResourceManager.GetString("SiKa_Error_MKSmismatch", resourceCulture); }
        }

        public static string SiKa_Error_ReadTwice
        {
            get { return ResourceManager.GetString("SiKa_Error_ReadTwice", resourceCulture); }
        }

        public static string SiKa_Error_ReadingCard
        {
            get { return ResourceManager.GetString("SiKa_Error_ReadingCard", resourceCulture); }
        }

        public static string SiKa_Error_SikaForIndividLocking
        {
            get { return ResourceManager.GetString("SiKa_Error_SikaForIndividLocking", resourceCulture); }
        }

        public static string SikaImport_DeletedEntries
        {
            get { return ResourceManager.GetString("SikaImport_DeletedEntries", resourceCulture); }
        }

        public static string SikaImport_RemainingEntries
        {
            get { return ResourceManager.GetString("SikaImport_RemainingEntries", resourceCulture); }
        }

        public static string SikaImport_UseSelectedEntryConfirmation
        {
            get { return ResourceManager.GetString("SikaImport_UseSelectedEntryConfirmation", resourceCulture); }
        }

        public static string SikaImport_XentriesSaved
        {
            get { return ResourceManager.GetString("SikaImport_XentriesSaved", resourceCulture); }
        }

        public static string SikaImport_dgvCol_Cardstring_text
        {
            get { return ResourceManager.GetString("SikaImport_dgvCol_Cardstring_text", resourceCulture); }
        }

        public static string SikaImport_dgvCol_Installation_text
        {
            get { return ResourceManager.GetString("SikaImport_dgvCol_Installation_text", resourceCulture); }
        }

        public static string SikaImport_dgvCol_RecordDate_text
        {
            get { return ResourceManager.GetString("SikaImport_dgvCol_RecordDate_text", resourceCulture); }
        }

        public static string SikaImport_lblDatabaseEntries_text
        {
            get { return ResourceManager.GetString("SikaImport_lblDatabaseEntries_text", resourceCulture); }
        }

        public static string SikaImport_tsbSubmit_text
        {
            get { return ResourceManager.GetString("SikaImport_tsbSubmit_text", resourceCulture); }
        }

        public static string SikaImport_tsbSuche_text
        {
            get { return ResourceManager.GetString("SikaImport_tsbSuche_text", resourceCulture); }
        }

        public static string SikaImport_tslSuche_text
        {
            get { return ResourceManager.GetString("SikaImport_tslSuche_text", resourceCulture); }
        }

        public static string Sika_QuestionReadIn
        {
            get { return ResourceManager.GetString("Sika_QuestionReadIn", resourceCulture); }
        }

        public static string StandardComlaintAdress_City
        {
            get { return ResourceManager.GetString("StandardComlaintAdress_City", resourceCulture); }
        }

        public static string StandardComlaintAdress_CompanyName1
        {
            get { return ResourceManager.GetString("StandardComlaintAdress_CompanyName1", resourceCulture); }
        }

        public static string StandardComlaintAdress_CompanyName2
        {
            get { return ResourceManager.GetString("StandardComlaintAdress_CompanyName2", resourceCulture); }
        }

        public static string StandardComlaintAdress_ContryCode
        {
            get { return ResourceManager.GetString("StandardComlaintAdress_ContryCode", resourceCulture); }
        }

        public static string StandardComlaintAdress_Street
        {
            get { return ResourceManager.GetString("StandardComlaintAdress_Street", resourceCulture); }
        }

        public static string StandardComlaintAdress_ZIP
        {
            get { return ResourceManager.GetString("StandardComlaintAdress_ZIP", resourceCulture); }
        }

        public static string StringTooLong
        {
            get { return ResourceManager.GetString("StringTooLong", resourceCulture); }
        }

        public static string SystemInformation
        {
            get { return ResourceManager.GetString("SystemInformation", resourceCulture); }
        }

        public static string TeamViewerExecuteName
        {
            get { return ResourceManager.GetString("TeamViewerExecuteName", resourceCulture); }
        }

        public static string TechFilter_All
        {
            get { return ResourceManager.GetString("TechFilter_All", resourceCulture); }
        }

        public static string TechFilter_ECliq
        {
            get { return ResourceManager.GetString("TechFilter_ECliq", resourceCulture); }
        }

        public static string TechFilter_Mechanic
        {
            get { return ResourceManager.GetString("TechFilter_Mechanic", resourceCulture); }
        }

        public static string TechFilter_PlucCliq
        {
            get { return ResourceManager.GetString("TechFilter_PlucCliq", resourceCulture); }
        }

        public static string TechFilter_Verso
        {
            get { return ResourceManager.GetString("TechFilter_Verso", resourceCulture); }
        }

        public static string TooMuchClosures
        {
            get { return ResourceManager.GetString("TooMuchClosures", resourceCulture); }
        }

        public static string TooMuchPositions
        {
            get { return ResourceManager.GetString("TooMuchPositions", resourceCulture); }
        }

        public static string ToolTip_Edit
        {
            get { return ResourceManager.GetString("ToolTip_Edit", resourceCulture); }
        }

        public static string ToolTip_Transfer
        {
            get { return ResourceManager.GetString("ToolTip_Transfer", resourceCulture); }
        }

        public static string UnknownException
        {
            get { return ResourceManager.GetString("UnknownException", resourceCulture); }
        }

        public static string UnknownFormat_Template
        {
            get { return ResourceManager.GetString("UnknownFormat_Template", resourceCulture); }
        }

        public static string UpdateOrderStates_SkippedOrders
        {
            get { return ResourceManager.GetString("UpdateOrderStates_SkippedOrders", resourceCulture); }
        }

        public static string Update_ApplicationOlder
        {
            get { return ResourceManager.GetString("Update_ApplicationOlder", resourceCulture); }
        }

        public static string Update_AskAdmin
        {
            get { return ResourceManager.GetString("Update_AskAdmin", resourceCulture); }
        }

        public static string Update_CatalogDataSuccessfullyUpdated
        {
            get { return ResourceManager.GetString("Update_CatalogDataSuccessfullyUpdated", resourceCulture); }
        }

        public static string Update_ConfirmStart
        {
            get { return ResourceManager.GetString("Update_ConfirmStart", resourceCulture); }
        }

        public static string Update_CriticalUpdateNecessary
        {
            get { return ResourceManager.GetString("Update_CriticalUpdateNecessary", resourceCulture); }
        }

        public static string Update_DBVersionOlder
        {
            get { return ResourceManager.GetString("Update_DBVersionOlder", resourceCulture); }
        }

        public static string Update_NoUpdatesAvailable
        {
            get { return ResourceManager.GetString("Update_NoUpdatesAvailable", resourceCulture); }
        }

        public static string Update_ProgramUpdateAvailable
        {
            get { return ResourceManager.GetString("Update_ProgramUpdateAvailable", resourceCulture); }
        }

        public static string Update_RestartApplication
        {
            get { return ResourceManager.GetString("Update_RestartApplication", resourceCulture); }
        }

        public static string Update_SearchForUpdates
        {
            get { return ResourceManager.GetString("Update_SearchForUpdates", resourceCulture); }
        }

        public static string UseCurrentOrderForImport
        {
            get { return ResourceManager.GetString("UseCurrentOrderForImport", resourceCulture); }
        }

        public static string UserData_CutomerInformation
        {
            get { return ResourceManager.GetString("UserData_CutomerInformation", resourceCulture); }
        }

        public static string UserData_InvalidCountry
        {
            get { return ResourceManager.GetString("UserData_InvalidCountry", resourceCulture); }
        }

        public static string UserData_UserInformation
        {
            get { return ResourceManager.GetString("UserData_UserInformation", resourceCulture); }
        }

        public static string User_CannotAddUser
        {
            get { return ResourceManager.GetString("User_CannotAddUser", resourceCulture); }
        }

        public static string Validation_AllSPosMustHaveTheSameFunctions
        {
            get { return ResourceManager.GetString("Validation_AllSPosMustHaveTheSameFunctions", resourceCulture); }
        }

        public static string Validation_ArticleStringTooLong
        {
            get { return ResourceManager.GetString("Validation_ArticleStringTooLong", resourceCulture); }
        }

        public static string Validation_ArticleStringWrongSyntax
        {
            get { return ResourceManager.GetString("Validation_ArticleStringWrongSyntax", resourceCulture); }
        }

        public static string Validation_ClosureMissing
        {
            get { return ResourceManager.GetString("Validation_ClosureMissing", resourceCulture); }
        }

        public static string Validation_ClosureNotFound
        {
            get { return ResourceManager.GetString("Validation_ClosureNotFound", resourceCulture); }
        }

        public static string Validation_ClosureNotWritable
        {
            get { return ResourceManager.GetString("Validation_ClosureNotWritable", resourceCulture); }
        }

        public static string Validation_ClosureTypeMissing
        {
            get { return ResourceManager.GetString("Validation_ClosureTypeMissing", resourceCulture); }
        }

        public static string Validation_ClosureTypeNotSet
        {
            get { return ResourceManager.GetString("Validation_ClosureTypeNotSet", resourceCulture); }
        }

        public static string Validation_DoubleSPos
        {
            get { return ResourceManager.GetString("Validation_DoubleSPos", resourceCulture); }
        }

        public static string Validation_Double_FeatureValue
        {
            get { return ResourceManager.GetString("Validation_Double_FeatureValue", resourceCulture); }
        }

        public static string Validation_InstallationMissing
        {
            get { return ResourceManager.GetString("Validation_InstallationMissing", resourceCulture); }
        }

        public static string Validation_InstallationNotFound
        {
            get { return ResourceManager.GetString("Validation_InstallationNotFound", resourceCulture); }
        }

        public static string Validation_InstallationNumberNotSet
        {
            get { return ResourceManager.GetString("Validation_InstallationNumberNotSet", resourceCulture); }
        }

        public static string Validation_KeyForEZylinderNotAllowed
        {
            get { return ResourceManager.GetString("Validation_KeyForEZylinderNotAllowed", resourceCulture); }
        }

        public static string Validation_Message_MksHeaderMustNotBeNull
        {
            get { return ResourceManager.GetString("Validation_Message_MksHeaderMustNotBeNull", resourceCulture); }
        }

        public static string Validation_Message_OrderheaderMustNotBeNull
        {
            get { return ResourceManager.GetString("Validation_Message_OrderheaderMustNotBeNull", resourceCulture); }
        }

        public static string Validation_Message_SAMExportOnlyForSAMSpl
        {
            get { return ResourceManager.GetString("Validation_Message_SAMExportOnlyForSAMSpl", resourceCulture); }
        }

        public static string Validation_NewSpecialMarkingNewKeycodeNeeded
        {
            get { return ResourceManager.GetString("Validation_NewSpecialMarkingNewKeycodeNeeded", resourceCulture); }
        }

        public static string Validation_NoClosureForMainKeySet
        {
            get { return ResourceManager.GetString("Validation_NoClosureForMainKeySet", resourceCulture); }
        }

        public static string Validation_NoDate
        {
            get { return ResourceManager.GetString("Validation_NoDate", resourceCulture); }
        }

        public static string Validation_NotNumeric
        {
            get { return ResourceManager.GetString("Validation_NotNumeric", resourceCulture); }
        }

        public static string Validation_NotPositivNumeric
        {
            get { return ResourceManager.GetString("Validation_NotPositivNumeric", resourceCulture); }
        }

        public static string Validation_PositionNotFound
        {
            get { return ResourceManager.GetString("Validation_PositionNotFound", resourceCulture); }
        }

        public static string Validation_SPOSGroupKey_WrongFormat
        {
            get { return ResourceManager.GetString("Validation_SPOSGroupKey_WrongFormat", resourceCulture); }
        }

        public static string Validation_StringContainsReturnsOrTabs
        {
            get { return ResourceManager.GetString("Validation_StringContainsReturnsOrTabs", resourceCulture); }
        }

        public static string Validation_DataError_RejectChanges
        {
            get { return ResourceManager.GetString("Validation_DataError_RejectChanges", resourceCulture); }
        }

        public static string Validation_StringContainsSpecialCharacters
        {
            get { return ResourceManager.GetString("Validation_StringContainsSpecialCharacters", resourceCulture); }
        }

        public static string Validation_ValueOfColumnOutOfRange
        {
            get { return ResourceManager.GetString("Validation_ValueOfColumnOutOfRange", resourceCulture); }
        }

        public static string Validation_Warning_FeatureOnlyAvailableForSAM14
        {
            get { return ResourceManager.GetString("Validation_Warning_FeatureOnlyAvailableForSAM14", resourceCulture); }
        }

        public static string Validation_WrongSPos
        {
            get { return ResourceManager.GetString("Validation_WrongSPos", resourceCulture); }
        }

        public static string Validation_WrongSobezFormat
        {
            get { return ResourceManager.GetString("Validation_WrongSobezFormat", resourceCulture); }
        }

        public static string ValueIsNotValid
        {
            get { return ResourceManager.GetString("ValueIsNotValid", resourceCulture); }
        }

        public static string ValueTooLongForColumn
        {
            get { return ResourceManager.GetString("ValueTooLongForColumn", resourceCulture); }
        }

        public static string ValueWasShorten
        {
            get { return ResourceManager.GetString("ValueWasShorten", resourceCulture); }
        }

        public static string View_Refreshed
        {
            get { return ResourceManager.GetString("View_Refreshed", resourceCulture); }
        }

        public static string WebConnectionFailed
        {
            get { return ResourceManager.GetString("WebConnectionFailed", resourceCulture); }
        }

        public static string WebService_ServerCertificateRejected_Continue
        {
            get { return ResourceManager.GetString("WebService_ServerCertificateRejected_Continue", resourceCulture); }
        }

        public static string WebService_UnknownError
        {
            get { return ResourceManager.GetString("WebService_UnknownError", resourceCulture); }
        }

        public static string Website_FullPath_ScrappingDeclaration
        {
            get { return ResourceManager.GetString("Website_FullPath_ScrappingDeclaration", resourceCulture); }
        }

        public static string Website_Path_FAQs_LandingPage
        {
            get { return ResourceManager.GetString("Website_Path_FAQs_LandingPage", resourceCulture); }
        }

        public static string Website_Path_IntroScreen
        {
            get { return ResourceManager.GetString("Website_Path_IntroScreen", resourceCulture); }
        }

        public static string Website_Path_Manual
        {
            get { return ResourceManager.GetString("Website_Path_Manual", resourceCulture); }
        }

        public static string Website_Path_SikaReplacementFormCLIQ
        {
            get { return ResourceManager.GetString("Website_Path_SikaReplacementFormCLIQ", resourceCulture); }
        }

        public static string Website_Path_SikaReplacementFormMech
        {
            get { return ResourceManager.GetString("Website_Path_SikaReplacementFormMech", resourceCulture); }
        }

        public static string Website_Path_Tipps
        {
            get { return ResourceManager.GetString("Website_Path_Tipps", resourceCulture); }
        }

        public static string Website_TrainingVideos
        {
            get { return ResourceManager.GetString("Website_TrainingVideos", resourceCulture); }
        }

        public static string Wizard_Anlage
        {
            get { return ResourceManager.GetString("Wizard_Anlage", resourceCulture); }
        }

        public static string Wizard_ArticleAmountMissing
        {
            get { return ResourceManager.GetString("Wizard_ArticleAmountMissing", resourceCulture); }
        }

        public static string Wizard_ArticleNumberMissing
        {
            get { return ResourceManager.GetString("Wizard_ArticleNumberMissing", resourceCulture); }
        }

        public static string Wizard_ArticleShortCutHint
        {
            get { return ResourceManager.GetString("Wizard_ArticleShortCutHint", resourceCulture); }
        }

        public static string Wizard_CannotCancel
        {
            get { return ResourceManager.GetString("Wizard_CannotCancel", resourceCulture); }
        }

        public static string Wizard_CreateDB_HintAddDBToServer
        {
            get { return ResourceManager.GetString("Wizard_CreateDB_HintAddDBToServer", resourceCulture); }
        }

        public static string Wizard_CreateDB_HintNewServerDB
        {
            get { return ResourceManager.GetString("Wizard_CreateDB_HintNewServerDB", resourceCulture); }
        }

        public static string Wizard_InstallationIdTooLong
        {
            get { return ResourceManager.GetString("Wizard_InstallationIdTooLong", resourceCulture); }
        }

        public static string Wizard_KeyCodeMissing
        {
            get { return ResourceManager.GetString("Wizard_KeyCodeMissing", resourceCulture); }
        }

        public static string Wizard_SNRNotFound
        {
            get { return ResourceManager.GetString("Wizard_SNRNotFound", resourceCulture); }
        }

        public static string Wizard_Schliessungsnummer_suchen
        {
            get { return ResourceManager.GetString("Wizard_Schliessungsnummer_suchen", resourceCulture); }
        }

        public static string Wizard_Serie
        {
            get { return ResourceManager.GetString("Wizard_Serie", resourceCulture); }
        }

        public static string WrongLoginName
        {
            get { return ResourceManager.GetString("WrongLoginName", resourceCulture); }
        }

        public static string XMLExportFailed
        {
            get { return ResourceManager.GetString("XMLExportFailed", resourceCulture); }
        }

        public static string XMLExportFailed_DirectoryNotFound
        {
            get { return ResourceManager.GetString("XMLExportFailed_DirectoryNotFound", resourceCulture); }
        }

        public static string XMLExportFailed_FileAlreadyExists
        {
            get { return ResourceManager.GetString("XMLExportFailed_FileAlreadyExists", resourceCulture); }
        }

        public static string XMLExportFailed_MultiSystemHeader
        {
            get { return ResourceManager.GetString("XMLExportFailed_MultiSystemHeader", resourceCulture); }
        }

        public static string XMLExportFailed_NoLockingPlansOrRequests
        {
            get { return ResourceManager.GetString("XMLExportFailed_NoLockingPlansOrRequests", resourceCulture); }
        }

        public static string XMLExportFailed_OnlyTransmittedOrders
        {
            get { return ResourceManager.GetString("XMLExportFailed_OnlyTransmittedOrders", resourceCulture); }
        }

        public static string XMLImportFailed
        {
            get { return ResourceManager.GetString("XMLImportFailed", resourceCulture); }
        }

        public static string ZylExpress_ArticleFromOriginal
        {
            get { return ResourceManager.GetString("ZylExpress_ArticleFromOriginal", resourceCulture); }
        }

        public static string ZylExpress_FktWie
        {
            get { return ResourceManager.GetString("ZylExpress_FktWie", resourceCulture); }
        }

        public static string ZylExpress_Step1_Title
        {
            get { return ResourceManager.GetString("ZylExpress_Step1_Title", resourceCulture); }
        }

        public static string ZylExpress_Step2_Title
        {
            get { return ResourceManager.GetString("ZylExpress_Step2_Title", resourceCulture); }
        }

        public static string ZylExpress_Step3_Title
        {
            get { return ResourceManager.GetString("ZylExpress_Step3_Title", resourceCulture); }
        }

        public static string ZylExpress_Window_Title
        {
            get { return ResourceManager.GetString("ZylExpress_Window_Title", resourceCulture); }
        }

        public static string DataGridColumn_EMarking
        {
            get { return ResourceManager.GetString("DataGridColumn_EMarking", resourceCulture); }
        }

        public static string Drucken_EGruppenListe
        {
            get { return ResourceManager.GetString("Drucken_EGruppenListe", resourceCulture); }
        }

        public static string Drucken_EinzelPreis
        {
            get { return ResourceManager.GetString("Drucken_EinzelPreis", resourceCulture); }
        }

        public static string Drucken_ElectronicKeys
        {
            get { return ResourceManager.GetString("Drucken_ElectronicKeys", resourceCulture); }
        }

        public static string Drucken_GesamtPreis
        {
            get { return ResourceManager.GetString("Drucken_GesamtPreis", resourceCulture); }
        }

        public static string Drucken_KomprimierungsHinweis
        {
            get { return ResourceManager.GetString("Drucken_KomprimierungsHinweis", resourceCulture); }
        }

        public static string Drucken_OrgNr
        {
            get { return ResourceManager.GetString("Drucken_OrgNr", resourceCulture); }
        }

        public static string Drucken_SchluesselBuch
        {
            get { return ResourceManager.GetString("Drucken_SchluesselBuch", resourceCulture); }
        }

        public static string Drucken_Unterschrift
        {
            get { return ResourceManager.GetString("Drucken_Unterschrift", resourceCulture); }
        }
    }
}
