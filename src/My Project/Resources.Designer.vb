Namespace My.Resources

    ''' <summary>
    ''' The program's embedded files, read from My Project\Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("MagicianSet.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' The cabinet that sets up China Mobile's GPRS connection (access point cmnet).
        ''' </summary>
        Friend ReadOnly Property GPRS_Set_CAB() As Byte()
            Get
                Return CType(ResourceManager.GetObject("GPRS_Set_CAB"), Byte())
            End Get
        End Property

    End Module

End Namespace
