Imports System.ComponentModel

''' <summary>
''' RunInstaller(True) lets the setup host find and run this installer class.
''' </summary>
<RunInstaller(True)> _
Public Class modInstaller
    Inherits System.Configuration.Install.Installer

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()
    End Sub

    'Installer overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso Not components Is Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base installer is disposed even if disposing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Installer.
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

    Private Sub modInstaller_BeforeInstall(ByVal sender As Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles Me.BeforeInstall
        Try

        Catch ex As Exception
        End Try
    End Sub
    Private Sub modInstaller_AfterInstall(ByVal sender As Object, ByVal e As System.Configuration.Install.InstallEventArgs) Handles Me.AfterInstall
        Try
            ' The driver is installed before the registration file is written. Each call swallows
            ' its own errors, so MakeRegFile still runs if the driver setup fails.
            QODBC_Install()
            MakeRegFile()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub modInstaller_Committed(sender As Object, e As System.Configuration.Install.InstallEventArgs) Handles Me.Committed

        Try

        Catch ex As Exception

        End Try

    End Sub

    Private Sub modInstaller_Disposed(sender As Object, e As System.EventArgs) Handles Me.Disposed

        Try

        Catch ex As Exception

        End Try
    End Sub

    Private Sub modInstaller_BeforeUninstall(sender As Object, e As System.Configuration.Install.InstallEventArgs) Handles Me.BeforeUninstall
        Try
            ' Runs before uninstall so that ServiceController.exe and the InstallState file are
            ' still on disk.
            RemoveEvService()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub modInstaller_AfterUninstall(sender As Object, e As System.Configuration.Install.InstallEventArgs) Handles Me.AfterUninstall

        Try

        Catch ex As Exception

        End Try

    End Sub

End Class
