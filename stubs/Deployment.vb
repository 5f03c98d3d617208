' Stand-in for My.Application.Deployment (ClickOnce), which Mono's Visual Basic runtime and
' System.Deployment do not have. Without it Mono cannot compile Infobox_Load. The program is never
' installed by ClickOnce here, so IsNetworkDeployed stays False and this member is not read.
Namespace My
    Partial Friend Class MyApplication
        Public Shadows ReadOnly Property Deployment As ClickOnceBereitstellung
            Get
                Throw New InvalidOperationException("Das Programm wurde nicht per ClickOnce installiert.")
            End Get
        End Property
    End Class

    Friend Class ClickOnceBereitstellung
        Public ReadOnly Property CurrentVersion As Version
    End Class
End Namespace
