Imports System.ComponentModel
Imports System.Configuration.Install

''' <summary>
''' Lets the installer tool find this class and register the service.
''' </summary>
<RunInstaller(True)> _
Public Class ProjectInstaller

    ''' <summary>
    ''' Registers BradaTo_Service to start automatically under the LocalSystem account.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    Private Sub ServiceInstaller1_AfterInstall(ByVal sender As System.Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles ServiceInstaller1.AfterInstall

    End Sub


    Private Sub ServiceProcessInstaller1_AfterInstall(ByVal sender As System.Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles ServiceProcessInstaller1.AfterInstall

    End Sub
End Class
