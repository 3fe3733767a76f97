' Runs one of two diagnostic scripts as an external process and shows its progress on a form. The
' combo box picks the script, and for index 0 the region list supplies the region argument. Start
' calls scriptWork.runScript, which reads those controls through the form's default instance and
' polls the process on the UI thread until it exits. During polling, DoEvents lets Stop and Quit
' be clicked. Stop calls KillProc, and the ScriptDone event puts Start and Stop back to their idle
' states.
Imports System
Imports System.Threading

Imports System.Windows
Imports System.Windows.Forms

Public Class frmMOSDAL

    Private WithEvents MOSDALproc As New scriptWork

    ''' <summary>
    ''' Raised from inside runScript, so it runs on the UI thread before the process handle is
    ''' closed.
    ''' </summary>
    Private Sub script_Complete(ByVal exitCode As Integer) Handles MOSDALproc.ScriptDone
        btnStart.Enabled = True
        btnKill.Enabled = False
        ' A run that Stop ended keeps its red bar.
        If pgrScriptProgress.ForeColor <> Color.Red Then pgrScriptProgress.ForeColor = Color.Green
    End Sub

    ''' <summary>
    ''' Index 0 is the region-based script and index 1 the one without a region. Each choice sets
    ''' its own bar length, and the bar is reset to 0 so that a new run starts empty.
    ''' </summary>
    Private Sub cmbxDiagnosticType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbxDiagnosticType.SelectedIndexChanged
        pgrScriptProgress.Value = 0
        Select Case cmbxDiagnosticType.SelectedIndex
            Case 0
                gbxRegions.Enabled = True
                ckblRegions.Enabled = True
                ' Setting this raises the list's SelectedIndexChanged event, which enables Start unless a run goes.
                ckblRegions.SelectedIndex = 2
                pgrScriptProgress.Maximum = 7000
            Case 1
                btnStart.Enabled = Not btnKill.Enabled
                gbxRegions.Enabled = False
                ckblRegions.Enabled = False
                pgrScriptProgress.Maximum = 2500
        End Select
    End Sub

    ''' <summary>
    ''' runScript does not return until the script exits. This handler stays on the stack for the
    ''' whole run, and other clicks are served through DoEvents.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        MsgBox("MOSDAL will continue to run in the background.  When it is complete, a message will appear with the Report's folder name.", MsgBoxStyle.Information)
        btnKill.Enabled = True
        btnStart.Enabled = False
        pgrScriptProgress.Value = 0
        pgrScriptProgress.ForeColor = Color.Green
        MOSDALproc.runScript()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim ans As MsgBoxResult = MsgBox("Do you really want to quit MOSDAL Support ToolKit?", MsgBoxStyle.YesNo, "Confirm Quit?")
        If ans.Equals(MsgBoxResult.Yes) Then
            ' Mono lays out the owner of each closed message box again while it exits; disposed first,
            ' this form is no longer their owner, and the exit code stays 0.
            Dispose()
            Environment.Exit(0)
        End If
    End Sub

    Private Sub ckblRegions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        btnStart.Enabled = True
    End Sub

    Private Sub ckblRegions_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ckblRegions.SelectedIndexChanged
        ' Stop is on while a run goes, and Start stays off until it ends.
        btnStart.Enabled = Not btnKill.Enabled
    End Sub

    ''' <summary>
    ''' With On Error Resume Next, a failure in creating, navigating or showing the browser object
    ''' is passed over and the following steps still run.
    ''' </summary>
    Private Sub lblWelcomeMsg_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblWelcomeMsg.LinkClicked

        On Error Resume Next
        Dim objApp
        objApp = CreateObject("InternetExplorer.Application")
        objApp.Navigate2("http://go.microsoft.com/fwlink/?LinkId=123880&clcid=0x409")
        objApp.Visible = True

    End Sub

    Private Sub frmMOSDAL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Choosing index 1 raises SelectedIndexChanged, which sets the bar maximum to 2500 and
        ' enables Start unless Stop is on.
        cmbxDiagnosticType.SelectedIndex = 1
    End Sub

    Private Sub btnKill_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnKill.Click

        Dim ans2 As MsgBoxResult = MsgBox("Do you really want to stop the currently running diagnostic?", MsgBoxStyle.YesNo, "Confirm Quit?")

        ' Red is set before the kill, so script_Complete sees it and leaves the bar red.
        If ans2.Equals(MsgBoxResult.Yes) Then
            pgrScriptProgress.ForeColor = Color.Red
            MOSDALproc.KillProc()
        End If


    End Sub
End Class


''' <summary>
''' Starts one script process and polls it until it ends. runningProc is shared between runScript
''' and KillProc.
''' </summary>
Public Class scriptWork
    Public runningProc As Process

    Public Event ScriptDone(ByVal exitCode As Integer)

    Public Sub runScript()

        Dim region As String

        If frmMOSDAL.cmbxDiagnosticType.SelectedIndex = 1 Then
            runningProc = Process.Start("MOSDAL-DC.vbs")
        Else

            ' Index 0 maps to APAC, 1 to EMEA and 2 to NOAM. Any other index, including -1 for no
            ' selection, also maps to NOAM.
            Select Case frmMOSDAL.ckblRegions.SelectedIndex

                Case 0
                    region = "APAC"
                Case 1
                    region = "EMEA"
                Case 2
                    region = "NOAM"
                Case Else
                    region = "NOAM"
            End Select

            runningProc = Process.Start("MOSDAL-ND.vbs", region)
        End If
        Dim i As Integer = 0

        While True
            Thread.Sleep(100)

            ' Steps happen on even counts (0, 2, 4 …), so about every 200 ms of sleeping.
            ' PerformStep stops at Maximum if the script runs long.
            If i Mod 2 = 0 Then
                frmMOSDAL.pgrScriptProgress.PerformStep()
            End If

            If runningProc.HasExited Then
                ' The bar is filled however far it had got, and ScriptDone always passes 0
                ' whatever the script's own exit code.
                frmMOSDAL.pgrScriptProgress.Value = frmMOSDAL.pgrScriptProgress.Maximum

                RaiseEvent ScriptDone(0)

                ' Close comes after ScriptDone, which has already disabled Stop, so KillProc
                ' cannot reach a released handle.
                runningProc.Close()
                Exit While
            End If
            ' Lets the form repaint and handle Stop or Quit between polls. Start is disabled, so a
            ' second run cannot begin inside this loop.
            Application.DoEvents()
            i += 1
        End While
    End Sub

    Public Sub KillProc()
        ' Once the process is killed, HasExited turns true and the polling loop finishes normally.
        ' The script may have ended while Stop waited for its answer.
        If Not runningProc.HasExited Then runningProc.Kill()
    End Sub
End Class
