Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

''' <summary>
''' Runs a test's steps on a thread of their own with that thread's default instance of frmMain
''' shown, as the program runs its window. Dialogs are answered from a Windows Forms timer, and the
''' status bar's texts are kept in Status.
''' </summary>
Friend Class UI
    Public frm As frmMain
    Public Status As New List(Of String)
    Public Answered As New List(Of String)
    Private answers As New Dictionary(Of String, Action(Of Form))
    Private WithEvents tmrAnswer As New System.Windows.Forms.Timer

    Public Shared Sub Run(ByVal body As Action(Of UI))
        StandIn.PrepareRegistry()
        Dim err As ExceptionDispatchInfo = Nothing
        Dim t As New Thread(Sub()
                                Dim ui As New UI
                                Try
                                    ui.Start()
                                    body(ui)
                                Catch ex As Exception
                                    err = ExceptionDispatchInfo.Capture(ex)
                                Finally
                                    ui.Finish()
                                End Try
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        If Not t.Join(90000) Then Throw New TimeoutException("The window's steps did not end.")
        If err IsNot Nothing Then err.Throw()
    End Sub

    Private Sub Start()
        frm = Global.AO200.My.MyProject.Forms.frmMain
        AddHandler frm.ToolStripStatusLabel3.TextChanged, Sub() Status.Add(frm.ToolStripStatusLabel3.Text)
        frm.Show()
        tmrAnswer.Interval = 50
        tmrAnswer.Start()
        Pump(100)
    End Sub

    Private Sub Finish()
        ' Closing while connected asks whether to save.
        Answer("Question", DialogResult.No)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            f.Close()
        Next
        tmrAnswer.Dispose()
    End Sub

    ''' <summary>
    ''' The next dialog with this caption is handed to handler.
    ''' </summary>
    Public Sub Answer(ByVal caption As String, ByVal handler As Action(Of Form))
        answers(caption) = handler
    End Sub

    Public Sub Answer(ByVal caption As String, ByVal result As DialogResult)
        Answer(caption, Sub(f) f.DialogResult = result)
    End Sub

    Private Sub tmrAnswer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAnswer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray
            If f.Visible AndAlso answers.ContainsKey(f.Text) Then
                Dim handler As Action(Of Form) = answers(f.Text)
                answers.Remove(f.Text)
                Answered.Add(f.Text)
                handler(f)
            End If
        Next
    End Sub

    Public Sub Pump(ByVal ms As Integer)
        Dim until As Date = Now.AddMilliseconds(ms)
        While Now < until
            Application.DoEvents()
            Thread.Sleep(10)
        End While
    End Sub

    Public Sub Connect()
        frm.tsbCon.PerformClick()
        Assert.Equal("Disconnect", frm.tsbCon.Text)
    End Sub

    Public Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T).SingleOrDefault
    End Function

    ''' <summary>
    ''' Calls one of frmMain's private functions.
    ''' </summary>
    Public Function Invoke(ByVal name As String, ParamArray args() As Object) As Object
        Return GetType(frmMain).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, args)
    End Function
End Class

''' <summary>
''' The module stand-in (stubs/) for the given ports, from its start until Dispose; Log holds the
''' requests and replies it prints.
''' </summary>
Friend Class StandIn
    Implements IDisposable

    Private p As New Process
    Private ready As New ManualResetEvent(False)
    Private lines As New List(Of String)
    Private Shared prepared As Boolean = False

    Public Sub New(ParamArray ports() As String)
        PrepareRegistry()
        p.StartInfo = New ProcessStartInfo("mono", """" & IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "AO200Module.exe") & """ " & String.Join(" ", ports))
        p.StartInfo.UseShellExecute = False
        p.StartInfo.RedirectStandardInput = True
        p.StartInfo.RedirectStandardOutput = True
        AddHandler p.OutputDataReceived, Sub(s, e)
                                             If e.Data Is Nothing Then Return
                                             SyncLock lines
                                                 lines.Add(e.Data)
                                             End SyncLock
                                             If e.Data = "ready" Then ready.Set()
                                         End Sub
        p.Start()
        p.BeginOutputReadLine()
        Assert.True(ready.WaitOne(30000), "The module stand-in did not start.")
    End Sub

    ''' <summary>
    ''' The requests the modules received, in order ("COM3 &lt;- #FFSVCR  -&gt; &gt;OK").
    ''' </summary>
    Public Function Log() As List(Of String)
        SyncLock lines
            Return lines.Where(Function(l) l.Contains(" <- ")).ToList
        End SyncLock
    End Function

    Public Function Received(ByVal command As String) As Boolean
        Return Log.Any(Function(l) l.Contains(" <- #FF" & command))
    End Function

    ''' <summary>
    ''' Stops or lets go on the stand-in's process, so that it answers nothing meanwhile.
    ''' </summary>
    Public Sub Pause(ByVal paused As Boolean)
        Process.Start("kill", If(paused, "-STOP ", "-CONT ") & p.Id).WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If p.HasExited Then Return
        p.StandardInput.Close()
        p.WaitForExit(10000)
    End Sub

    ''' <summary>
    ''' Mono's registry keeps a key's values in memory from the first time a process reads them,
    ''' so the runner reads SERIALCOMM once while both modules the tests use stand there (COM3,
    ''' COM4); the instance keys, listed afresh each time, still decide which modules are present.
    ''' </summary>
    Public Shared Sub PrepareRegistry()
        If prepared Then Return
        prepared = True
        Using New StandIn("COM3", "COM4")
            Microsoft.Win32.Registry.LocalMachine.OpenSubKey("HARDWARE\DEVICEMAP\SERIALCOMM").GetValueNames()
        End Using
    End Sub
End Class
