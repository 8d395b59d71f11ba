Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Strongly typed access to Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ApplicationCombustionAnalysis.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property EngineGeometry() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("EngineGeometry"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module

End Namespace
