' Von Hand geschrieben (statt vom Ressourcen-Designer erzeugt): Texte aus "My Project\AddInResources.resx"
' (Deutsch) und "AddInResources.en.resx" (Englisch), gesucht mit der CurrentUICulture des Threads.
Namespace My.Resources

    ' Eine Klasse und kein Module, damit My.Resources.ResourceManager eindeutig bleibt.
    Friend Class AddInResources

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("TelsaVel.AddInResources", GetType(AddInResources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared ReadOnly Property AskDeleteAction() As String
            Get
                Return ResourceManager.GetString("AskDeleteAction")
            End Get
        End Property

        Friend Shared ReadOnly Property AskEnterDescription() As String
            Get
                Return ResourceManager.GetString("AskEnterDescription")
            End Get
        End Property

        Friend Shared ReadOnly Property AskFileMailNow() As String
            Get
                Return ResourceManager.GetString("AskFileMailNow")
            End Get
        End Property

        Friend Shared ReadOnly Property ChooseFolder() As String
            Get
                Return ResourceManager.GetString("ChooseFolder")
            End Get
        End Property

        Friend Shared ReadOnly Property ChoosefilingFolder() As String
            Get
                Return ResourceManager.GetString("ChoosefilingFolder")
            End Get
        End Property

        Friend Shared ReadOnly Property ChoosefilingFolderFor() As String
            Get
                Return ResourceManager.GetString("ChoosefilingFolderFor")
            End Get
        End Property

        Friend Shared ReadOnly Property EnterDescr() As String
            Get
                Return ResourceManager.GetString("EnterDescr")
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorAccessingFolder() As String
            Get
                Return ResourceManager.GetString("ErrorAccessingFolder")
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorActionExists() As String
            Get
                Return ResourceManager.GetString("ErrorActionExists")
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorInvalidOrMissing() As String
            Get
                Return ResourceManager.GetString("ErrorInvalidOrMissing")
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorLastDef() As String
            Get
                Return ResourceManager.GetString("ErrorLastDef")
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorNoItemSelected() As String
            Get
                Return ResourceManager.GetString("ErrorNoItemSelected")
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorNoMailSelected() As String
            Get
                Return ResourceManager.GetString("ErrorNoMailSelected")
            End Get
        End Property

        Friend Shared ReadOnly Property ErrorNoMailfolder() As String
            Get
                Return ResourceManager.GetString("ErrorNoMailfolder")
            End Get
        End Property

        Friend Shared ReadOnly Property InfoAutoFiler() As String
            Get
                Return ResourceManager.GetString("InfoAutoFiler")
            End Get
        End Property

        Friend Shared ReadOnly Property InfoProDatastore() As String
            Get
                Return ResourceManager.GetString("InfoProDatastore")
            End Get
        End Property

        Friend Shared ReadOnly Property InfoProMaxDefs() As String
            Get
                Return ResourceManager.GetString("InfoProMaxDefs")
            End Get
        End Property

        Friend Shared ReadOnly Property InfoProMaxMails() As String
            Get
                Return ResourceManager.GetString("InfoProMaxMails")
            End Get
        End Property

        Friend Shared ReadOnly Property SettingsFor() As String
            Get
                Return ResourceManager.GetString("SettingsFor")
            End Get
        End Property

        Friend Shared ReadOnly Property SpecifySender() As String
            Get
                Return ResourceManager.GetString("SpecifySender")
            End Get
        End Property

    End Class

End Namespace
