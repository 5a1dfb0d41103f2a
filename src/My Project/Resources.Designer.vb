Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>The strings of Resources.resx (the About box).</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("PelsaNex.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property AboutResString0() As String
            Get
                Return ResourceManager.GetString("AboutResString0", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AboutResString1() As String
            Get
                Return ResourceManager.GetString("AboutResString1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AboutResString2() As String
            Get
                Return ResourceManager.GetString("AboutResString2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AboutResString3() As String
            Get
                Return ResourceManager.GetString("AboutResString3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AboutResString6() As String
            Get
                Return ResourceManager.GetString("AboutResString6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AboutResString7() As String
            Get
                Return ResourceManager.GetString("AboutResString7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AboutResString8() As String
            Get
                Return ResourceManager.GetString("AboutResString8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AboutResString_LoadingInfo() As String
            Get
                Return ResourceManager.GetString("AboutResString_LoadingInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AboutResString_ProblemLoading() As String
            Get
                Return ResourceManager.GetString("AboutResString_ProblemLoading", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AboutResString_SoftwareWithOutVersionControl() As String
            Get
                Return ResourceManager.GetString("AboutResString_SoftwareWithOutVersionControl", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
