' Sets up the main form's window events, applying one language collection to four context menus.
' On every activation, the recent list is refreshed, a hidden start hides the window once, and a
' cancelled registration closes the form.
Imports System.Drawing.Printing
Imports System.Data.SqlServerCe
Imports System.Security.Cryptography
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BradaTo_Common.clsMain
Imports System.Threading
Imports System.Drawing
Imports System.Threading.Thread
Imports BradaTo_Common.clsLanguage

Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Public WithEvents chkEncryptFile As System.Windows.Forms.CheckBox
    Public WithEvents chkSched_EncryptFile As System.Windows.Forms.CheckBox
    Public WithEvents chkSched_DontEmailEmpty As System.Windows.Forms.CheckBox
    Public WithEvents chkSched_Attach As System.Windows.Forms.CheckBox
    Public WithEvents chkExportToTemp As System.Windows.Forms.CheckBox

#Region "Events"
    Private Sub frmMain_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated

        'Loading required for Sys Tray Menu
        Dim objLanguage As New BradaTo_Common.clsLanguage
        Dim cllLanguage As Collection

        ' The same collection feeds every menu below, so the language is loaded only once per
        ' handle creation.
        cllLanguage = objLanguage.Load_Language(Me, "")

        Call objLanguage.LoadContextMenu(Me.mnuPop_RecGrid, cllLanguage)
        Call objLanguage.LoadContextMenu(Me.mnuPop_SysTray, cllLanguage)
        Call objLanguage.LoadContextMenu(Me.mnuPop_Param, cllLanguage)
        Call objLanguage.LoadContextMenu(Me.mnuPop_Sched, cllLanguage)

    End Sub
    Private Sub frmMain_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Me.Activated

        ' Any exception from refresh, hide or close is caught and discarded, so activation itself
        ' raises nothing.
        Try

            Call RefreshRecent(False)

            ' The mode is cleared after hiding, so later activations leave the window visible.
            If pstrStartMode = "Hidden" Then
                Call Hide_App()
                pstrStartMode = ""
            End If

            'Used for exit when registration is cancelled
            If pboolRegistrationCancelled = True Then
                ' Exit mode is set before Close, so it is already in place when closing begins.
                strExitMode = "Exit"
                Me.Close()
            End If

        Catch ex As Exception

        End Try

    End Sub

#End Region
End Class
