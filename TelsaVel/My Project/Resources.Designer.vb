' Von Hand geschrieben (statt vom Ressourcen-Designer erzeugt): Zugriff auf "My Project\Resources.resx".
Namespace My.Resources

    ''' <summary>
    ''' Ressourcen des Add-Ins (Images "ilIcons_*" für modImageList.InitImageList).
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("TelsaVel.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

    End Module

End Namespace
