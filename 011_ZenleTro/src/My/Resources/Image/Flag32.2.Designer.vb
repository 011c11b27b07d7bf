Namespace My.Resources.Image

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend NotInheritable Class Flag32

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ZenleTro.Flag32", GetType(Flag32).Assembly)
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
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Shared ReadOnly Property flag_afghanistan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_afghanistan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_albania() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_albania", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_algeria() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_algeria", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_american_samoa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_american_samoa", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_andorra() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_andorra", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_angola() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_angola", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_anguilla() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_anguilla", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_antigua_and_barbuda() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_antigua_and_barbuda", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_argentina() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_argentina", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_armenia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_armenia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_aruba() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_aruba", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_australia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_australia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_austria() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_austria", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_azerbaijan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_azerbaijan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_bahamas() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_bahamas", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_bahrain() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_bahrain", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_bangladesh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_bangladesh", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_barbados() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_barbados", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_belarus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_belarus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_belgium() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_belgium", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_belize() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_belize", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_benin() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_benin", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_bermuda() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_bermuda", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_bhutan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_bhutan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_bolivia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_bolivia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_bosnia_and_herzegovina() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_bosnia_and_herzegovina", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_botswana() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_botswana", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_brazil() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_brazil", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_british_indian_ocean_territory() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_british_indian_ocean_territory", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_british_virgin_islands() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_british_virgin_islands", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_brunei() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_brunei", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_bulgaria() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_bulgaria", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_burkina_faso() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_burkina_faso", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_burma() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_burma", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_burundi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_burundi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_cambodia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_cambodia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_cameroon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_cameroon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_canada() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_canada", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_cape_verde() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_cape_verde", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_cayman_islands() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_cayman_islands", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_central_african_republic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_central_african_republic", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_chad() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_chad", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_chile() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_chile", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_china() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_china", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_colombia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_colombia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_comoros() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_comoros", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_congo_democratic_republic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_congo_democratic_republic", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_congo_republic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_congo_republic", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_cook_islands() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_cook_islands", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_costa_rica() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_costa_rica", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_cote_divoire() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_cote_divoire", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_croatia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_croatia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_cuba() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_cuba", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_cyprus() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_cyprus", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_czech_republic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_czech_republic", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_denmark() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_denmark", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_djibouti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_djibouti", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_dominica() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_dominica", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_dominican_republic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_dominican_republic", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_east_timor() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_east_timor", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_egypt() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_egypt", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_el_salvador() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_el_salvador", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_england() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_england", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_equador() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_equador", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_equatorial_guinea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_equatorial_guinea", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_eritrea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_eritrea", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_estonia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_estonia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_ethiopia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_ethiopia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_eu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_eu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_falkland_islands() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_falkland_islands", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_faroe_islands() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_faroe_islands", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_fiji() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_fiji", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_finland() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_finland", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_france() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_france", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_french_polynesia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_french_polynesia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_gabon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_gabon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_gambia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_gambia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_generic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_generic", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_georgia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_georgia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_germany() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_germany", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_ghana() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_ghana", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_gibraltar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_gibraltar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_great_britain() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_great_britain", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_greece() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_greece", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_greenland() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_greenland", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_grenada() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_grenada", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_guam() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_guam", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_guatemala() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_guatemala", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_guernsey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_guernsey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_guinea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_guinea", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_guinea_bissau() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_guinea_bissau", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_guyana() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_guyana", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_haiti() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_haiti", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_honduras() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_honduras", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_hong_kong() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_hong_kong", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_hungary() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_hungary", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_iceland() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_iceland", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_india() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_india", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_indonesia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_indonesia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_iran() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_iran", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_iraq() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_iraq", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_ireland() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_ireland", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_isle_of_man() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_isle_of_man", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_israel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_israel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_italy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_italy", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_jamaica() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_jamaica", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_japan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_japan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_jersey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_jersey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_jordan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_jordan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_kazakhstan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_kazakhstan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_kenya() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_kenya", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_kiribati() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_kiribati", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_kuwait() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_kuwait", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_kyrgyzstan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_kyrgyzstan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_laos() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_laos", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_latvia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_latvia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_lebanon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_lebanon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_lesotho() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_lesotho", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_liberia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_liberia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_libya() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_libya", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_liechtenstein() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_liechtenstein", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_lithuania() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_lithuania", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_luxembourg() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_luxembourg", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_macau() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_macau", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_macedonia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_macedonia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_madagascar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_madagascar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_malawi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_malawi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_malaysia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_malaysia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_maledives() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_maledives", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_mali() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_mali", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_malta() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_malta", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_marshall_islands() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_marshall_islands", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_martinique() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_martinique", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_mauretania() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_mauretania", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_mauritius() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_mauritius", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_mexico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_mexico", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_micronesia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_micronesia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_moldova() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_moldova", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_monaco() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_monaco", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_mongolia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_mongolia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_montserrat() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_montserrat", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_morocco() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_morocco", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_mozambique() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_mozambique", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_namibia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_namibia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_nauru() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_nauru", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_nepal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_nepal", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_netherlands() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_netherlands", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_netherlands_antilles() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_netherlands_antilles", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_new_zealand() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_new_zealand", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_nicaragua() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_nicaragua", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_niger() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_niger", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_nigeria() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_nigeria", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_niue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_niue", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_none() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_none", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_norfolk_island() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_norfolk_island", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_north_korea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_north_korea", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_northern_mariana_islands() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_northern_mariana_islands", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_norway() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_norway", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_oman() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_oman", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_pakistan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_pakistan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_palau() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_palau", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_panama() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_panama", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_papua_new_guinea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_papua_new_guinea", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_paraquay() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_paraquay", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_peru() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_peru", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_philippines() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_philippines", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_pitcairn_islands() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_pitcairn_islands", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_poland() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_poland", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_portugal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_portugal", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_puerto_rico() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_puerto_rico", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_qatar() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_qatar", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_romania() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_romania", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_russia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_russia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_rwanda() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_rwanda", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_saint_helena() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_saint_helena", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_saint_kitts_and_nevis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_saint_kitts_and_nevis", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_saint_lucia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_saint_lucia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_saint_pierre_and_miquelon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_saint_pierre_and_miquelon", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_saint_vincent_and_the_grenadines() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_saint_vincent_and_the_grenadines", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_samoa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_samoa", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_san_marino() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_san_marino", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_sao_tome_and_principe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_sao_tome_and_principe", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_saudi_arabia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_saudi_arabia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_scotland() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_scotland", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_senegal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_senegal", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_serbia_montenegro() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_serbia_montenegro", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_seychelles() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_seychelles", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_sierra_leone() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_sierra_leone", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_singapore() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_singapore", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_slovakia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_slovakia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_slovenia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_slovenia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_solomon_islands() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_solomon_islands", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_somalia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_somalia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_south_africa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_south_africa", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_south_georgia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_south_georgia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_south_korea() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_south_korea", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_spain() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_spain", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_sri_lanka() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_sri_lanka", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_sudan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_sudan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_suriname() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_suriname", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_swaziland() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_swaziland", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_sweden() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_sweden", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_switzerland() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_switzerland", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_syria() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_syria", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_taiwan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_taiwan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_tajikistan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_tajikistan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_tanzania() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_tanzania", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_thailand() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_thailand", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_tibet() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_tibet", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_togo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_togo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_tonga() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_tonga", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_trinidad_and_tobago() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_trinidad_and_tobago", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_tunisia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_tunisia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_turkey() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_turkey", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_turkmenistan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_turkmenistan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_turks_and_caicos_islands() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_turks_and_caicos_islands", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_tuvalu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_tuvalu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_uganda() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_uganda", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_ukraine() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_ukraine", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_united_arab_emirates() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_united_arab_emirates", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_uruquay() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_uruquay", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_usa() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_usa", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_uzbekistan() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_uzbekistan", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_vanuatu() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_vanuatu", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_vatican_city() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_vatican_city", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_venezuela() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_venezuela", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_vietnam() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_vietnam", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_virgin_islands() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_virgin_islands", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_wales() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_wales", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_wallis_and_futuna() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_wallis_and_futuna", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_yemen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_yemen", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_zambia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_zambia", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property flag_zimbabwe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("flag_zimbabwe", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace
