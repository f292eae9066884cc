Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("FMPatternViewer.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized string similar to CCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCC
        '''CC5500000000000CCCCCCCCCCCCCCCCCCCCCCCCCCC
        '''CC5553333333055CCCCCCCCCCCCCCCCCCCCCCCCCC
        '''CC5533333333355CCCCCCCCCCCCCCCCCCCCCCCCCC
        '''CC5333333333335CCCCCCCCCCCCCCCCCCCCCCCCCC
        '''CC5333333333335555555CCCCCCCCCCCCCCCCCCCC
        '''CC0333333333335333333055CCCCCCCCCCCCCCCCC
        '''CC0333333333335333333335550CCCCCCCCCCCCCC
        '''CCC0333333333335333333333335550CCCCCCCCCC
        '''CCCC00333000033333313333333333355C55CCCCC
        '''CCCCCC00000CC03333333333330033355555CCCCC
        '''CCCCCCCCCCCCC03333333330CC0333355300CCCCC
        '''CCCCCCCCCCCCC0333333330CCC03333553000050C
        '''CCCCCCC55CCCC03333313300CC03333333333330C
        '''CCCCCC55555CC03333333333333333333313330CC
        '''CCCCC55553055355553333333  for &lt;&lt;value&gt;&gt;....
        '''</summary>
        Friend ReadOnly Property DCRC() As String
            Get
                Return ResourceManager.GetString("DCRC", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to CCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCC
        '''CCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCC
        '''CCCCCCCCCCCCCCCCCCCCCC00CCCCCCCCCCCCCCCCCC
        '''CCCCCCCCCCCCCCCCCCCCC0000CC00CCCCCCCCCCCCC
        '''CCCCC55500CC5555550001100C000CCCCCCCCCCCC
        '''CCCCC5533335533333305CC00CCC0CCCCCCCCCCCC
        '''CCCCC5333333333333335000CCCCC0CCCCCCCCCCC
        '''CCCCC0333333333331335001000CCC00CCCCCCCCC
        '''CCCCC0333333333300005C0133110CCC0CCCCCCCC
        '''CCCCC0333333333C0CCCC501333010000CCCCCCCC
        '''CCCCC03333333330CCCC50000000005C0CCCCCCCC
        '''CCCCC03333333330CCCCC00000CCCC300CCCCCCCC
        '''CCCCC0333331333000 for &lt;&lt;value&gt;&gt;....
        '''</summary>
        Friend ReadOnly Property DCRH() As String
            Get
                Return ResourceManager.GetString("DCRH", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to CCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCC
        '''CC00000000000000000000000000000000055CCCCC
        '''CC0CCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCC5555CCCC
        '''05CCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCC551100CC
        '''05CCCC0000000000011CCCCC155111CCC0150551C0
        '''05CCCC05C0CC5505CC01CCC005C55NN0515C051NN0
        '''05CCCC051C051N150551CC015NNN0551N5551N550C
        '''05CCCC0550C5NC515005NC0555C050C0551100CCCC
        '''05CCCC05155C0515011C050NNNCC0551105CCCCCCC
        '''05CCCC05055N0NC115155CC5C0CCC005C0511C0CCC
        '''05CCCC01N0551103N05NC551C5550515CC0111C551
        '''05CCCCC5CC5C05NC51C5NC0NC00N0515NC051105NC
        '''05CCCCC55N0CC5NNN05N501050NN551NC01105NNC0
        '''05CCCCCC5500551CC051C051C5055NC011C051555C
        '''0CCCCCCCCC0CCCCCCC05551C051NC0410444C11551
        '''05CCCCCC0005C5CCCCCCCC000NC0CCC05CCCNCC5NC
        '''05CCCCCCC00CCCCCCCCCCCCCC1400CC001C4000C5C
        '''0515CCCCCCCCCCCCCCCCCCCCC00005004C0C00000C
        '''05155555555555555555555500 for &lt;&lt;value&gt;&gt;....
        '''</summary>
        Friend ReadOnly Property DCRM() As String
            Get
                Return ResourceManager.GetString("DCRM", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to CCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCC
        '''CC5555CCC5555CCC5555CCCC5CC5555CCC55CCCC5
        '''C5CCC5C5C5CC5C55C5CC5CC55CC5CCC55CC5CCCC5
        '''C5CCC5C5CCCC55CCC5CC5CC5C5CC55CC5C5C55555
        '''C5CCC5C5555CC5CCC5CC5CC5C5CC55CC5C5CCCCC5
        '''C5CCC5C5CC55C5CCC5CC5CC5C5CC55CC5C5C55555
        '''C5CCC5C5CC55C5CCC5CC5CC5C5CC55CC5C5CCCCC5
        '''C5CCC5CCC5C5C5CCC5CC5CC55CC5CCC55CC5CCCC5
        '''555555555555555555555555555555555555555555
        '''C5C5C5C5CC5C5C5C555C5C5C55CC55C5C5CCCC55C
        '''C555C5C5C5C55CC5CCCC55555CC55C55C5C55C555
        '''CCC5C5C5C5C555C5555C555C5555C555C5C5C5CCC
        '''C555C5C5C5C5CCC5C5C5C5C5C5C5CC5C5C5CC55C5
        '''CCC5C5C5C5C5CCC5C5C5C5C5C5C5CC5C5C5C5C5C5
        '''CCC5C5C5C5C5CCC5C5C5C5C5C5C5CC5C5C5C5C5C5
        '''C555CCC55CC555CCC555C5C5C5CC555CCCC55C555
        '''CCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCCO for &lt;&lt;value&gt;&gt;....
        '''</summary>
        Friend ReadOnly Property DCRT() As String
            Get
                Return ResourceManager.GetString("DCRT", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DielectricLogo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DielectricLogo", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property FM_Pattern_Viewer_Icon() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FM_Pattern_Viewer_Icon", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Friend ReadOnly Property LogoEMF() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("LogoEMF", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PrintHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintHS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PrintPreviewHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PrintPreviewHS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property saveHS() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("saveHS", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
