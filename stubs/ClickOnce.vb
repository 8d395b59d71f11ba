' Stand-in for ClickOnce (System.Deployment.Application), which Mono does not have. This program
' is never installed by ClickOnce here, so it is never network deployed.
Namespace Global.System.Deployment.Application

    Public NotInheritable Class ApplicationDeployment

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property IsNetworkDeployed As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Only a network-deployed application has a deployment.
        ''' </summary>
        Public Shared ReadOnly Property CurrentDeployment As ApplicationDeployment
            Get
                Throw New InvalidOperationException("The application is not network deployed.")
            End Get
        End Property

        Public ReadOnly Property CurrentVersion As Version

    End Class

End Namespace
