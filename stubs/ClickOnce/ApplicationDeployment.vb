' Stand-in for ClickOnce (System.Deployment.Application), which Mono ships only as an empty
' assembly. The program runs from an ordinary folder here, never from a ClickOnce deployment:
' IsNetworkDeployed is False and CurrentDeployment throws as it does outside a deployment, so the
' callers take their local-folder branches. Linked as source into each VB project that needs it.
Namespace Global.System.Deployment.Application

    Friend NotInheritable Class ApplicationDeployment

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property IsNetworkDeployed As Boolean
            Get
                Return False
            End Get
        End Property

        Public Shared ReadOnly Property CurrentDeployment As ApplicationDeployment
            Get
                Throw New InvalidDeploymentException("Application identity is not set.")
            End Get
        End Property

        Public ReadOnly Property DataDirectory As String = ""

        Public ReadOnly Property TimeOfLastUpdateCheck As Date

        Public Function CheckForDetailedUpdate() As UpdateCheckInfo
            Throw New InvalidOperationException("Application identity is not set.")
        End Function

        Public Function Update() As Boolean
            Throw New InvalidOperationException("Application identity is not set.")
        End Function

    End Class

    Friend NotInheritable Class UpdateCheckInfo
        Public ReadOnly Property UpdateAvailable As Boolean
        Public ReadOnly Property IsUpdateRequired As Boolean
        Public ReadOnly Property MinimumRequiredVersion As Version
    End Class

    Friend Class DeploymentException
        Inherits SystemException
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Friend Class DeploymentDownloadException
        Inherits DeploymentException
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

    Friend Class InvalidDeploymentException
        Inherits DeploymentException
        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
