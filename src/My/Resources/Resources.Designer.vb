Option Strict On
Option Explicit On


Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("BRANENEX.Resources", GetType(Resources).Assembly)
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

        Friend ReadOnly Property _12x24ED0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ED0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ED1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ED1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ED10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ED10", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ED11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ED11", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ED12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ED12", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ED13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ED13", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ED14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ED14", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ED2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ED2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ED3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ED3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ED4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ED4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ED5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ED5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ED6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ED6", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ED7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ED7", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ED8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ED8", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ED9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ED9", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ET0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ET0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ET1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ET1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ET2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ET2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ET3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ET3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ET4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ET4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ET5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ET5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ETT0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ETT0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _12x24ETT1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_12x24ETT1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ED0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ED0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ED1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ED1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ED10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ED10", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ED11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ED11", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ED12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ED12", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ED13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ED13", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ED14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ED14", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ED2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ED2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ED3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ED3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ED4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ED4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ED5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ED5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ED6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ED6", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ED7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ED7", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ED8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ED8", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ED9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ED9", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ET0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ET0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ET1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ET1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ET2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ET2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ET3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ET3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ET4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ET4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ET5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ET5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ETT0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ETT0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16x32ETT1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_16x32ETT1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        ''' </summary>
        Friend ReadOnly Property _23() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("_23", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property _6x8ED0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ED0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6x8ED1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ED1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6x8ED2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ED2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6x8ED3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ED3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6x8ED4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ED4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6x8ED5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ED5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6x8ED6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ED6", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6x8ED7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ED7", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6x8ED8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ED8", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6x8ED9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ED9", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6x8ET0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ET0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6x8ET01() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ET01", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6x8ET02() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ET02", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6x8ET03() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ET03", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6x8ETT0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ETT0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _6x8ETT1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_6x8ETT1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ED0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ED0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ED1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ED1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ED10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ED10", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ED11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ED11", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ED12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ED12", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ED13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ED13", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ED14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ED14", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ED2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ED2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ED3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ED3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ED4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ED4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ED5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ED5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ED6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ED6", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ED7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ED7", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ED8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ED8", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ED9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ED9", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ET0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ET0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ET1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ET1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ET2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ET2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ET3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ET3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ET4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ET4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ET5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ET5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ETT0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ETT0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8x12ETT1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8x12ETT1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ED0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ED0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ED1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ED1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ED10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ED10", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ED11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ED11", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ED12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ED12", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ED13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ED13", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ED14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ED14", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ED2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ED2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ED3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ED3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ED4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ED4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ED5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ED5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ED6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ED6", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ED7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ED7", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ED8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ED8", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ED9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ED9", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ET0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ET0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ET1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ET1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ET2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ET2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ET3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ET3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ET4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ET4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ET5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ET5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ETT0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ETT0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _8X16ETT1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_8X16ETT1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property _Date() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("_Date", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property A0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A10", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A11", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A12", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A13", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A14", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A15() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A15", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A17() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A17", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A18", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A19() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A19", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A20", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A21() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A21", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A22() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A22", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A6", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A7", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A8", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property A9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("A9", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Export_Text() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Export_Text", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Export_Word() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Export_Word", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property frame0() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame0", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame10() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame10", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame11", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame12", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame13() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame13", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame14() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame14", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame15() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame15", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame16() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame16", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame17() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame17", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame18() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame18", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame19() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame19", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame20() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame20", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame21() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame21", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame22() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame22", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame24() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame24", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame25() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame25", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame26() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame26", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame3", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame4", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame5", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame6", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame7", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame8", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property frame9() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("frame9", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SWF0() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SWF0", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend ReadOnly Property SWF1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SWF1", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend ReadOnly Property SWF2() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SWF2", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        Friend ReadOnly Property SWF3() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SWF3", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Temp() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Temp", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Timer() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Timer", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
