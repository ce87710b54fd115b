Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Public Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("PRIDARIX.CyriVik.Controls.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Public ReadOnly Property Abbruch_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Abbruch_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property BELDERIA_PROTEC2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BELDERIA_PROTEC2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property adressBook_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("adressBook_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property adressBookExport() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("adressBookExport", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property adressBookFrom_12x12() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("adressBookFrom_12x12", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property adressBookImport() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("adressBookImport", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property adressBookTo_12x12() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("adressBookTo_12x12", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property AdressBookTransparent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AdressBookTransparent", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property AnlagenArt_GH() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AnlagenArt_GH", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property AnlagenArt_H() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AnlagenArt_H", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property AnlagenArt_KHZ() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AnlagenArt_KHZ", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property AnlagenArt_Z() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AnlagenArt_Z", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property AnlagenStruktur_GH() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AnlagenStruktur_GH", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property AnlagenStruktur_H() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AnlagenStruktur_H", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property AnlagenStruktur_KHZ() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AnlagenStruktur_KHZ", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property AnlagenStruktur_ZZ() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("AnlagenStruktur_ZZ", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ArrowDown_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrowDown_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property ArrowUp_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ArrowUp_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property AuftragPruefen_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("AuftragPruefen_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Bearbeiten_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Bearbeiten_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Benutzer() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Benutzer", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Cancel_256_256() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Cancel_256_256", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Cancel_64() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Cancel_64", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Checked_256x256() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Checked_256x256", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Checked_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Checked_32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CheckList() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckList", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CheckListTransparent() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CheckListTransparent", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Cliq() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Cliq", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Cliq_16x16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Cliq_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CloseOrder_red_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CloseOrder_red_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property CollapseGroup() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CollapseGroup", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property CopySikas() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CopySikas", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property CopySikasBlau() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CopySikasBlau", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property createNewDoc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("createNewDoc", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CreateShortCut() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CreateShortCut", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property CylinderGroup_Neu() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CylinderGroup_Neu", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property CylinderGroupBrackets() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CylinderGroupBrackets", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property CylinderGroupDelete() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CylinderGroupDelete", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property CylinderGroupMove() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CylinderGroupMove", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property CylinderGroupNewItem() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CylinderGroupNewItem", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property DatabaseRepair_32x32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DatabaseRepair_32x32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property DBswitch() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DBswitch", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property DBtoDB() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DBtoDB", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property DeleteSmall_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DeleteSmall_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Drucken_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Drucken_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property DruckVorschau_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DruckVorschau_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property DZ_531_jpg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DZ_531_jpg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property E3Gelb() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("E3Gelb", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property EigeneAuftraege_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("EigeneAuftraege_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property ErledigteAusblenden_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ErledigteAusblenden_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Error_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Error_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Error_32x32() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Error_32x32", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ExcelExport() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ExcelExport", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property ExcelImport() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ExcelImport", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property export_im2_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("export_im2_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Filter_Transparent() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Filter_Transparent", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property FilterForECylinder() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FilterForECylinder", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FilterPlus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FilterPlus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property greenLight_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("greenLight_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property GroupKeyView_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("GroupKeyView_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Hint_SelectColoumn() As String
            Get
                Return ResourceManager.GetString("Hint_SelectColoumn", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property HZ_532_jpg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HZ_532_jpg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Import_256x256() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Import_256x256", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Import_im2_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Import_im2_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Key_Cancel_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Key_Cancel_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Key_Del_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Key_Del_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Key_Group_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Key_Group_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Key_Group_Del16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Key_Group_Del16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Key_PlusPlus() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Key_PlusPlus", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property KeyAdd_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KeyAdd_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property KNF_1F1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KNF_1F1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property KNF_1F2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KNF_1F2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property KNF_2MG() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KNF_2MG", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property KNF_2MP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KNF_2MP", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property KNF_2MV() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KNF_2MV", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property KNF_534KNF2_jpg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KNF_534KNF2_jpg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property KNF_534KNK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KNF_534KNK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property KNF_91MV() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KNF_91MV", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property KNF_95() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KNF_95", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property KNF_9F1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KNF_9F1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property KNF_9F2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("KNF_9F2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property KWDImport() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KWDImport", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property ListDocTransparent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ListDocTransparent", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Lock_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Lock_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property M_Logo() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("M_Logo", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property mandatory() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("mandatory", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property minus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("minus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property minus_horizontal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("minus_horizontal", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property neuerAuftrag_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("neuerAuftrag_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property NeuerKontact_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("NeuerKontact_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property NeuWizzard() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NeuWizzard", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property NurES() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NurES", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property NurGS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("NurGS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property NurMechanik_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("NurMechanik_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property nurZ() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("nurZ", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Oeffnen_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Oeffnen_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property OK_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("OK_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Overlay_ok() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Overlay_ok", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property plus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("plus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property PositionView_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PositionView_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property PrintPreview_Transparent() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintPreview_Transparent", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property PrintTransparent() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintTransparent", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property QR_close() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("QR_close", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property QRclose() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("QRclose", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Question_64() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Question_64", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property redLight_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("redLight_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property refresh_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("refresh_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property RW6_Wendeschlüsselprofil() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RW6_Wendeschlüsselprofil", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SaveFilter_32x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SaveFilter_32x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property SaveSika() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SaveSika", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property SearchReplace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SearchReplace", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SearchWeb() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SearchWeb", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SecurityCard() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SecurityCard", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SendenEmpfangen() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SendenEmpfangen", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property SendSika() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SendSika", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Settings() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Settings", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Sicherungskarte_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Sicherungskarte_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Sika_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Sika_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Sika_not_ok() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Sika_not_ok", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Sika_ok() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Sika_ok", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property SK6_Radienprofil() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SK6_Radienprofil", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SK6_RadienprofilExtra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SK6_RadienprofilExtra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SK6_RadienProfilSperrwelle() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SK6_RadienProfilSperrwelle", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SK6_Undercut_Sperrw_Extra_Code() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SK6_Undercut_Sperrw_Extra_Code", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SK6_Vectorprofil_Rippe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SK6_Vectorprofil_Rippe", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SK6_Vectorprofil_Rippe_Extra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SK6_Vectorprofil_Rippe_Extra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property SpalteEinfuegenr() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SpalteEinfuegenr", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Speichern() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Speichern", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property Speichern_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Speichern_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property SubmitArrow() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SubmitArrow", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property SucheBeenden_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SucheBeenden_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Suchen_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Suchen_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property SuchenErsetzen() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SuchenErsetzen", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property SummeTyp1() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SummeTyp1", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property SummeTyp2() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("SummeTyp2", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property transparent_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("transparent_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property TW() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("TW", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property validate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("validate", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property VersoE() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("VersoE", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property VersoEE() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("VersoEE", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property VersoEM() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("VersoEM", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property VersoM() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("VersoM", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property VersoME() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("VersoME", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property VersoMM() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("VersoMM", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Warning_256_256() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Warning_256_256", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property white() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("white", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property Zange() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Zange", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ZeileAnfuegenPlus() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ZeileAnfuegenPlus", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property ZeileEinfuegen_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ZeileEinfuegen_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property ZeileEinfuegenAmEnde_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ZeileEinfuegenAmEnde_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property ZeileEinfuegenPlus() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ZeileEinfuegenPlus", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property ZeileLoeschen_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ZeileLoeschen_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Public ReadOnly Property ZylinderWizard() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZylinderWizard", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ZylinderWizard_16x16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ZylinderWizard_16x16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
