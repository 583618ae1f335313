Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("GedRetourWeb.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        'Requête des lignes attendues d'un retour ({0}: id du retour), en XML
        Friend ReadOnly Property ANAPRO() As String
            Get
                Return ResourceManager.GetString("ANAPRO")
            End Get
        End Property
    End Module
End Namespace
