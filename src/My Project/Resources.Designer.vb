Namespace My.Resources

    ''' <summary>
    ''' The program's own resources (My Project\Resources.resx): the splash picture.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Safety_Scoreboard_For_Multiple_Locations.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Safety() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Safety"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace
