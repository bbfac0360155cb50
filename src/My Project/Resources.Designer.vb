Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Strongly typed access to the project's resources (My Project\Resources.resx).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ObjectificationCA_IL.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>The logo shown at the top of the main window.</summary>
        Friend ReadOnly Property valderia_objectification() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("valderia_objectification"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
