Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Bradeto.IURE.FormsVB.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property IURE() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IURE", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property JpegIcon() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("JpegIcon", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property TIFIcon() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("TIFIcon", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property PDFIcon() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("PDFIcon", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property TXTIcon() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("TXTIcon", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property Adjuntar() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("Adjuntar", resourceCulture), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property OK() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("OK", resourceCulture), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
