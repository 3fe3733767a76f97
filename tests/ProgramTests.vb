Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Xunit

' Drives the one window that the program's own start shows, on the program's own thread, and
' answers each message box that it opens.
Public Class ProgramTests

    Private Shared ReadOnly Form As frmMOSDAL = StartProgram()

    ' What the window showed as it opened, read by the first test's constructor before it changes it
    ' (read in a Shared initializer, the program's thread would wait for this class, and this class for it).
    Private Shared Opened As String

    Public Sub New()
        If Opened Is Nothing Then Opened = State()
    End Sub

    Private Shared Function StartProgram() As frmMOSDAL
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Dim program As New Thread(Sub() GetType(frmMOSDAL).Assembly.EntryPoint.Invoke(Nothing, New Object() {New String() {}}))
        program.SetApartmentState(ApartmentState.STA)
        program.IsBackground = True
        program.Start()
        ' Invoke runs on the program's thread only once the window has noted the thread that made it.
        Do Until Application.OpenForms.Count > 0 AndAlso Application.OpenForms(0).InvokeRequired
            Thread.Sleep(50)
        Loop
        Return DirectCast(Application.OpenForms(0), frmMOSDAL)
    End Function

    Private Shared Function Read(Of T)(ByVal value As Func(Of T)) As T
        Return DirectCast(Form.Invoke(value), T)
    End Function

    Private Shared Sub Change(ByVal work As Action)
        Form.Invoke(work)
    End Sub

    Private Shared Function State() As String
        Return Read(Function() String.Format("type {0}, Start {1}, Stop {2}, regions {3} {4}, bar {5} of {6}",
            Form.cmbxDiagnosticType.SelectedIndex, Form.btnStart.Enabled, Form.btnKill.Enabled, Form.gbxRegions.Enabled,
            Form.ckblRegions.Enabled, Form.pgrScriptProgress.Value, Form.pgrScriptProgress.Maximum))
    End Function

    ' Clicks the button on the program's thread, then clicks the answer in the message box it opens,
    ' after the given seconds; returns the click, whose EndInvoke throws what the click threw.
    Private Shared Function ClickAndAnswer(ByVal button As Button, ByVal answer As String, Optional ByVal answerAfter As Integer = 0) As IAsyncResult
        Dim click = Form.BeginInvoke(New MethodInvoker(AddressOf button.PerformClick))
        Dim box As Form = Nothing
        Do While box Is Nothing
            Thread.Sleep(50)
            box = Read(Function() Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot Form AndAlso f.Visible))
        Loop
        Thread.Sleep(answerAfter * 1000)
        box.Invoke(New MethodInvoker(Sub() box.Controls.OfType(Of Button)().Single(Function(b) b.Text = answer).PerformClick()))
        Return click
    End Function

    ' Starts a run whose script takes the given seconds, does what is given meanwhile and checks that
    ' Start stays off, answers Stop with the given answer after one second (and answerAfter seconds
    ' more) if one is given, and waits for its end; returns the report folder that it made.
    Private Shared Function Run(ByVal seconds As Integer, Optional ByVal stopAnswer As String = Nothing,
                                Optional ByVal answerAfter As Integer = 0, Optional ByVal meanwhile As Action = Nothing) As String
        Dim before = Directory.GetDirectories(".", "MOSDAL-*")
        Environment.SetEnvironmentVariable("MOSDAL_SECONDS", seconds.ToString())
        ClickAndAnswer(Form.btnStart, "OK")
        Do Until Read(Function() Form.btnKill.Enabled)
            Thread.Sleep(50)
        Loop
        Assert.False(Read(Function() Form.btnStart.Enabled))
        If meanwhile IsNot Nothing Then
            Change(meanwhile)
            Assert.False(Read(Function() Form.btnStart.Enabled))
        End If
        If stopAnswer IsNot Nothing Then
            Thread.Sleep(1000)
            Form.EndInvoke(ClickAndAnswer(Form.btnKill, stopAnswer, answerAfter))
        End If
        Do While Read(Function() Form.btnKill.Enabled)
            Thread.Sleep(100)
        Loop
        Assert.True(Read(Function() Form.btnStart.Enabled))
        Assert.Equal(Read(Function() Form.pgrScriptProgress.Maximum), Read(Function() Form.pgrScriptProgress.Value))
        Return Path.GetFileName(Directory.GetDirectories(".", "MOSDAL-*").Except(before).Single())
    End Function

    <Fact>
    Public Sub StartOpensTheWindowReadyForDataCollection()
        Assert.Equal("type 1, Start True, Stop False, regions False False, bar 0 of 2500", Opened)
        Assert.Equal("MOSDAL Support ToolKit v2.0", Read(Function() Form.Text))
        Dim link = Read(Function() Form.lblWelcomeMsg.LinkArea)
        Assert.Equal("read the help page for the MOSDAL Support ToolKit online.", Read(Function() Form.lblWelcomeMsg.Text).Substring(link.Start, link.Length))
    End Sub

    <Fact>
    Public Sub ChoosingTheExecutionTypeSetsRegionsAndBar()
        Change(Sub() Form.cmbxDiagnosticType.SelectedIndex = 1)
        Change(Sub() Form.pgrScriptProgress.Value = 100)
        Change(Sub() Form.cmbxDiagnosticType.SelectedIndex = 0)
        Assert.Equal("type 0, Start True, Stop False, regions True True, bar 0 of 7000", State())
        Assert.Equal(2, Read(Function() Form.ckblRegions.SelectedIndex))
        Change(Sub() Form.btnStart.Enabled = False)
        Change(Sub() Form.cmbxDiagnosticType.SelectedIndex = 1)
        Assert.Equal("type 1, Start True, Stop False, regions False False, bar 0 of 2500", State())
    End Sub

    <Fact>
    Public Sub DataCollectionRunsToItsEndAndLeavesAReport()
        Change(Sub() Form.cmbxDiagnosticType.SelectedIndex = 1)
        Dim report = Run(1)
        Assert.StartsWith("MOSDAL-DC-", report)
        Assert.True(File.Exists(Path.Combine(report, "system.txt")))
    End Sub

    <Fact>
    Public Sub NetworkDiagnosticsHandsTheChosenRegionOrElseNOAMToTheScript()
        Change(Sub() Form.cmbxDiagnosticType.SelectedIndex = 0)
        Change(Sub() Form.ckblRegions.SelectedIndex = 1)
        ' Choosing a region, or the type, while the run goes leaves Start off.
        Assert.StartsWith("MOSDAL-ND-EMEA-", Run(1, meanwhile:=Sub()
                                                                  Form.ckblRegions.SelectedIndex = 0
                                                                  Form.cmbxDiagnosticType.SelectedIndex = 1
                                                              End Sub))
        Change(Sub() Form.cmbxDiagnosticType.SelectedIndex = 0)
        Change(Sub() Form.ckblRegions.SelectedIndex = -1)
        Dim report = Run(1)
        Assert.StartsWith("MOSDAL-ND-NOAM-", report)
        Assert.Equal("Region: NOAM", File.ReadAllText(Path.Combine(report, "region.txt")).Trim())
    End Sub

    <Fact>
    Public Sub StopKillsTheRunOnlyWhenConfirmed()
        Change(Sub() Form.cmbxDiagnosticType.SelectedIndex = 1)
        Dim clock = Stopwatch.StartNew()
        Run(3, "No")
        Assert.True(clock.Elapsed.TotalSeconds >= 3)
        clock.Restart()
        Run(30, "Yes")
        Assert.True(clock.Elapsed.TotalSeconds < 10)
        ' The script ends while Stop waits for its answer.
        Run(2, "Yes", answerAfter:=3)
    End Sub

    <Fact>
    Public Sub QuitAnsweredNoKeepsTheWindow()
        ClickAndAnswer(Form.btnCancel, "No")
        Assert.True(Read(Function() Form.Visible AndAlso Not Form.IsDisposed))
    End Sub

    <Fact>
    Public Sub TheWelcomeLinkShowsTheHelpPage()
        Dim printed As New StringWriter()
        Dim output = Console.Out
        Console.SetOut(printed)
        Try
            ' A click on the link raises LinkClicked through OnLinkClicked, as this call does.
            Dim onLinkClicked = GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic)
            Change(Sub() onLinkClicked.Invoke(Form.lblWelcomeMsg, New Object() {New LinkLabelLinkClickedEventArgs(Form.lblWelcomeMsg.Links(0))}))
        Finally
            Console.SetOut(output)
        End Try
        Assert.Equal("http://go.microsoft.com/fwlink/?LinkId=123880&clcid=0x409", printed.ToString().Trim())
    End Sub
End Class
