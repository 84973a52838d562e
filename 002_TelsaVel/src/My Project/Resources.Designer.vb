' Von Hand geschrieben (statt vom Ressourcen-Designer erzeugt): Zugriff auf "My Project\Resources.resx".
Namespace My.Resources

    ''' <summary>
    ''' Ressourcen des Add-Ins (Images "ilIcons_*" für modImageList.InitImageList).
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("TelsaVel.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>
        ''' Nothing: Suche mit der CurrentUICulture des Threads.
        ''' </summary>
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

    End Module

End Namespace
