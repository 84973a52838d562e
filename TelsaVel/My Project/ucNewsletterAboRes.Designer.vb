' Von Hand geschrieben (statt vom Ressourcen-Designer erzeugt): Texte und Bilder für ucNewsletterAbo aus
' "My Project\ucNewsletterAboRes.resx" (Deutsch) und "ucNewsletterAboRes.en.resx" (Englisch).
Namespace My.Resources.ucNewsletterAboRes

    Friend Class ucNewsletterAboRes

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("TelsaVel.ucNewsletterAboRes", GetType(ucNewsletterAboRes).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared ReadOnly Property txtNewsletterLabel() As String
            Get
                Return ResourceManager.GetString("txtNewsletterLabel")
            End Get
        End Property

        Friend Shared ReadOnly Property txtYourEMailAddr() As String
            Get
                Return ResourceManager.GetString("txtYourEMailAddr")
            End Get
        End Property

        Friend Shared ReadOnly Property MoreInfosTT() As String
            Get
                Return ResourceManager.GetString("MoreInfosTT")
            End Get
        End Property

        Friend Shared ReadOnly Property EnterEMailAddrTT() As String
            Get
                Return ResourceManager.GetString("EnterEMailAddrTT")
            End Get
        End Property

        Friend Shared ReadOnly Property NewsletterUrlTT() As String
            Get
                Return ResourceManager.GetString("NewsletterUrlTT")
            End Get
        End Property

        Friend Shared ReadOnly Property ErrInvalidEMail() As String
            Get
                Return ResourceManager.GetString("ErrInvalidEMail")
            End Get
        End Property

        Friend Shared ReadOnly Property AccessWeekly() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("AccessWeekly"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property ExcelWeekly() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ExcelWeekly"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property OutlookWeekly() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OutlookWeekly"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property WordWeekly() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("WordWeekly"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend Shared ReadOnly Property OfficeInsider() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("OfficeInsider"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Class

End Namespace
