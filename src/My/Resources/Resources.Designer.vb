Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SCEC.Resources", GetType(Resources).Assembly)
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
        Friend Property Culture() As Global.System.Globalization.CultureInfo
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
        Friend ReadOnly Property about() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("about", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property activate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("activate", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property AUTHORS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AUTHORS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property autotrace() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("autotrace", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property close() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("close", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property colorwheel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("colorwheel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property COPYING() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("COPYING", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property COPYING1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("COPYING1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property CORE_RL_hdf_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CORE_RL_hdf_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property CORE_RL_lcms_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CORE_RL_lcms_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property CORE_RL_magick_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CORE_RL_magick_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property CORE_RL_ttf_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CORE_RL_ttf_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property CORE_RL_xlib_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CORE_RL_xlib_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property create() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("create", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property delegates() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("delegates", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property dropper() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("dropper", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property fonts() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("fonts", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_8bim_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_8bim_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_art_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_art_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_avi_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_avi_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_avs_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_avs_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_bmp_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_bmp_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_cmyk_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_cmyk_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_cut_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_cut_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_dcm_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_dcm_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_dps_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_dps_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_dpx_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_dpx_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_ept_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_ept_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_fax_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_fax_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_fits_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_fits_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_fpx_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_fpx_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_gif_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_gif_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_gradient_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_gradient_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_gray_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_gray_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_hdf_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_hdf_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_histogram_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_histogram_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_html_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_html_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_icm_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_icm_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_icon_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_icon_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_iptc_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_iptc_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_jbig_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_jbig_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_jpeg_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_jpeg_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_label_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_label_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_logo_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_logo_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_map_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_map_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_matte_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_matte_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_miff_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_miff_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_mono_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_mono_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_mpc_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_mpc_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_mtv_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_mtv_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_mvg_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_mvg_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_null_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_null_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_pcd_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_pcd_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_pcl_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_pcl_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_pcx_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_pcx_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_pdb_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_pdb_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_pdf_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_pdf_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_pict_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_pict_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_pix_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_pix_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_plasma_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_plasma_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_png_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_png_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_pnm_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_pnm_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_preview_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_preview_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_ps_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_ps_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_ps2_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_ps2_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_ps3_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_ps3_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_psd_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_psd_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_pwp_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_pwp_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_rgb_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_rgb_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_rla_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_rla_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_rle_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_rle_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_sct_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_sct_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_sfw_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_sfw_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_sgi_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_sgi_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_stegano_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_stegano_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_sun_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_sun_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_svg_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_svg_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_tga_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_tga_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_tiff_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_tiff_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_tile_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_tile_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_tim_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_tim_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_ttf_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_ttf_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_txt_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_txt_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_uil_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_uil_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_url_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_url_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_uyvy_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_uyvy_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_vicar_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_vicar_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_vid_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_vid_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_viff_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_viff_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_wbmp_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_wbmp_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_wmf_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_wmf_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_wpg_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_wpg_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_x_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_x_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_xbm_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_xbm_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_xc_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_xc_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_xpm_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_xpm_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_xwd_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_xwd_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property IM_MOD_RL_yuv_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IM_MOD_RL_yuv_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property LIBR_RL_BZLIB_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LIBR_RL_BZLIB_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property LIBR_RL_FPX_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LIBR_RL_FPX_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property LIBR_RL_FPXjpeg_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LIBR_RL_FPXjpeg_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property LIBR_RL_JBIG_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LIBR_RL_JBIG_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property LIBR_RL_JPEG_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LIBR_RL_JPEG_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property LIBR_RL_PNG_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LIBR_RL_PNG_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property LIBR_RL_TIFF_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LIBR_RL_TIFF_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property LIBR_RL_ZLIB_() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LIBR_RL_ZLIB_", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property logo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property logo2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logo2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property magic() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("magic", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property modules() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("modules", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property msvcp70() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("msvcp70", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property msvcr70() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("msvcr70", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Newtonsoft_Json() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Newtonsoft_Json", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property preview() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("preview", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property pstoedit() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("pstoedit", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property publish() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("publish", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property README() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("README", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property refresh() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("refresh", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property star() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("star", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property stddrivers() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("stddrivers", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property Svg() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Svg", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property svgpic() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("svgpic", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property THANKS() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("THANKS", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property WTFPL_LICENSE() As String
            Get
                Return ResourceManager.GetString("WTFPL_LICENSE", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
