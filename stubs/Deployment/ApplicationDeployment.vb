' Stand-in for ClickOnce (System.Deployment.Application.ApplicationDeployment), which Mono lacks.
' This program is not installed by ClickOnce, so IsNetworkDeployed answers False and the callers
' take their own Else branches; CurrentDeployment throws as the real one does when not deployed.
Namespace System.Deployment.Application

    Public Class ApplicationDeployment

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property IsNetworkDeployed() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Shared ReadOnly Property CurrentDeployment() As ApplicationDeployment
            Get
                Throw New InvalidDeploymentException("Application identity is not set.")
            End Get
        End Property

        Public ReadOnly Property CurrentVersion() As Version
            Get
                Return Nothing
            End Get
        End Property

        Public ReadOnly Property IsFirstRun() As Boolean
            Get
                Return False
            End Get
        End Property

    End Class

    Public Class InvalidDeploymentException
        Inherits SystemException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
