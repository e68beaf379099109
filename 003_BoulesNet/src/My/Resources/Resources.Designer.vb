Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "18.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BoulesNet.Resources", GetType(Resources).Assembly)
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
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _20years() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("20years", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property BASE_DE_REGISTRE_DEFAUT() As String
            Get
                Return ResourceManager.GetString("BASE_DE_REGISTRE_DEFAUT", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property zalratec24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("zalratec24", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property code128() As String
            Get
                Return ResourceManager.GetString("code128", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property FABOUT01_BACK() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FABOUT01_BACK", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property FABOUT01_CREDITS() As String
            Get
                Return ResourceManager.GetString("FABOUT01_CREDITS", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property FABOUT01_SIDE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FABOUT01_SIDE", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property FJOUEU01_CALVEREX() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FJOUEU01_CALVEREX", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property FJOUEU01_FSP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FJOUEU01_FSP", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ICOCONCOURS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICOCONCOURS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Icon.
        '''</summary>
        Public ReadOnly Property ICONAPPLICATION() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ICONAPPLICATION", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ICONERR_CROIX() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICONERR_CROIX", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ICONERR_EXCLAMATION() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICONERR_EXCLAMATION", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ICONERR_INFORMATION() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICONERR_INFORMATION", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ICONERR_INTERROGATION() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICONERR_INTERROGATION", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ICONERR_VU() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICONERR_VU", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ICOTBMAINEDITIONS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICOTBMAINEDITIONS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ICOTBMAINFERMERBRANCHE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICOTBMAINFERMERBRANCHE", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ICOTBMAINFERMERTOUT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICOTBMAINFERMERTOUT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ICOTBMAINTOAD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICOTBMAINTOAD", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ICOTBMAINVERROUILLER() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICOTBMAINVERROUILLER", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ICOTERRAINS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ICOTERRAINS", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        Public ReadOnly Property ID500() As String
            Get
                Return ResourceManager.GetString("ID500", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID502() As String
            Get
                Return ResourceManager.GetString("ID502", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID503() As String
            Get
                Return ResourceManager.GetString("ID503", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID504() As String
            Get
                Return ResourceManager.GetString("ID504", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID520() As String
            Get
                Return ResourceManager.GetString("ID520", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID521() As String
            Get
                Return ResourceManager.GetString("ID521", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID522() As String
            Get
                Return ResourceManager.GetString("ID522", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID523() As String
            Get
                Return ResourceManager.GetString("ID523", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID524() As String
            Get
                Return ResourceManager.GetString("ID524", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID525() As String
            Get
                Return ResourceManager.GetString("ID525", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID532() As String
            Get
                Return ResourceManager.GetString("ID532", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID537() As String
            Get
                Return ResourceManager.GetString("ID537", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID540() As String
            Get
                Return ResourceManager.GetString("ID540", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID550() As String
            Get
                Return ResourceManager.GetString("ID550", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID551() As String
            Get
                Return ResourceManager.GetString("ID551", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID552() As String
            Get
                Return ResourceManager.GetString("ID552", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID553() As String
            Get
                Return ResourceManager.GetString("ID553", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID554() As String
            Get
                Return ResourceManager.GetString("ID554", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID997() As String
            Get
                Return ResourceManager.GetString("ID997", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID998() As String
            Get
                Return ResourceManager.GetString("ID998", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property ID999() As String
            Get
                Return ResourceManager.GetString("ID999", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_02() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_02", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_04() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_04", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_06() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_06", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_08() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_08", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_10() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_10", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_12() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_12", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_14() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_14", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_16() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_16", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_18() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_18", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_20() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_20", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_22() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_22", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_24() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_24", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_26() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_26", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_28() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_28", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_30() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_30", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_32() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_32", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_34() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_34", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_36() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_36", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_38() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_38", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_40() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_40", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_42() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_42", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_44() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_44", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_46() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_46", resourceCulture)
            End Get
        End Property
        
        Public ReadOnly Property NB_EQUI_48() As String
            Get
                Return ResourceManager.GetString("NB_EQUI_48", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property SwissPétanqueTour() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SwissPétanqueTour", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property tb_pdf() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tb_pdf", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property tb_pp_1_page() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tb_pp_1_page", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property tb_pp_12_pages() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tb_pp_12_pages", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property tb_pp_2_pages() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tb_pp_2_pages", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property tb_pp_20_pages() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tb_pp_20_pages", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property tb_pp_3_pages() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tb_pp_3_pages", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property tb_pp_4_pages() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tb_pp_4_pages", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property tb_pp_4_pages_1_row() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tb_pp_4_pages_1_row", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property tb_pp_4_pages_2_rows() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tb_pp_4_pages_2_rows", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property tb_pp_6_pages() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tb_pp_6_pages", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property tb_pp_8_pages() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tb_pp_8_pages", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property tb_pp_fullwidth() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tb_pp_fullwidth", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Recherche une ressource localisée de type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property tb_xls() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tb_xls", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
