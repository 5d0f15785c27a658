Imports System.Collections.Concurrent
Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's own forms on one UI thread, starts the SAM3T stand-in, answers the
''' program's message boxes. test.runsettings gives the run a HOME, and so a registry, of its own.
''' </summary>
Friend Module Harness
    Public Const Key As String = "HKEY_CURRENT_USER\Software\SAM3TTerminal"
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private UiThread As Thread
    ''' <summary>Texts of the message boxes answered since the last Reset.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Handlers for the next dialogs that open: the first one whose type matches runs.</summary>
    Private ReadOnly Pending As New List(Of KeyValuePair(Of String, Action(Of Form)))
    Private WithEvents Watch As System.Windows.Forms.Timer
    Private HandlerFailure As Exception

    Public ReadOnly Property Forms As Global.SAM3TTERMINAL.My.MyProject.MyForms
        Get
            Return Global.SAM3TTERMINAL.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>Runs a scenario on the UI thread, where the program's default forms live.</summary>
    Public Sub RunUi(body As Action)
        If UiThread Is Nothing Then
            UiThread = New Thread(Sub()
                                      For Each job In Work.GetConsumingEnumerable()
                                          job()
                                      Next
                                  End Sub)
            UiThread.IsBackground = True
            UiThread.SetApartmentState(ApartmentState.STA)
            UiThread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim()
        Work.Add(Sub()
                     Try
                         Messages.Clear()
                         Pending.Clear()
                         HandlerFailure = Nothing
                         If Watch Is Nothing Then Watch = New System.Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
                         body()
                         If HandlerFailure IsNot Nothing Then Throw HandlerFailure
                     Catch ex As Exception
                         failure = ex
                     Finally
                         For Each f In Application.OpenForms.Cast(Of Form).ToList()
                             Try
                                 f.Close()
                             Catch
                             End Try
                         Next
                         WaitFor(Function() Application.OpenForms.Count = 0, 3)
                         done.Set()
                     End Try
                 End Sub)
        If Not done.Wait(TimeSpan.FromMinutes(5)) Then Throw New TimeoutException("scenario did not finish")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Lets the UI run until the condition holds; False when the seconds run out.</summary>
    Public Function WaitFor(condition As Func(Of Boolean), seconds As Double) As Boolean
        Dim until = DateTime.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Thread.Sleep(10)
        Loop While DateTime.Now < until
        Return condition()
    End Function

    Public Sub Pause(seconds As Double)
        WaitFor(Function() False, seconds)
    End Sub

    Public Sub SetSetting(name As String, value As Object)
        Microsoft.Win32.Registry.SetValue(Key, name, value)
    End Sub

    Public Function GetSetting(name As String) As Object
        Return Microsoft.Win32.Registry.GetValue(Key, name, Nothing)
    End Function

    ''' <summary>
    ''' Runs the action on the next open form whose type name or title is given (a modal dialog, a
    ''' message box "MessageBoxForm" or an input box by its title), from inside its modal loop.
    ''' </summary>
    Public Sub WhenShown(typeName As String, action As Action(Of Form))
        Pending.Add(New KeyValuePair(Of String, Action(Of Form))(typeName, action))
    End Sub

    ''' <summary>Answers the next message box with the button of that text.</summary>
    Public Sub Answer(button As String)
        WhenShown("MessageBoxForm", Sub(f) Press(f, button))
    End Sub

    ''' <summary>Fills the next input box and presses OK, or Cancel when text is Nothing.</summary>
    Public Sub AnswerInput(title As String, text As String)
        WhenShown(title, Sub(f)
                                  If text Is Nothing Then
                                      Press(f, "Cancel")
                                  Else
                                      AllControls(f).OfType(Of TextBox).First().Text = text
                                      Press(f, "OK")
                                  End If
                              End Sub)
    End Sub

    Public Sub Press(f As Form, button As String)
        AllControls(f).OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = button).PerformClick()
    End Sub

    '''<summary>Types the text into the control as key presses, as a user at the keyboard does.</summary>
    Public Sub TypeKeys(target As Control, text As String)
        Dim onKeyPress = GetType(Control).GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each c In text
            onKeyPress.Invoke(target, {New KeyPressEventArgs(c)})
        Next
    End Sub

    Public Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Private Sub Watch_Tick(sender As Object, e As EventArgs) Handles Watch.Tick
        For Each f In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Visible OrElse f.Tag Is "answered" Then Continue For
            Dim typeName = f.GetType().Name
            Dim handler = Pending.FirstOrDefault(Function(p) typeName.Contains(p.Key) OrElse f.Text = p.Key)
            If handler.Value IsNot Nothing Then
                Pending.Remove(handler)
                f.Tag = "answered"
                If typeName.Contains("MessageBox") Then Messages.Add(MessageText(f))
                ' The handler runs after this tick, so a message box it raises is answered too.
                f.BeginInvoke(New Action(Sub()
                                             Try
                                                 handler.Value.Invoke(f)
                                             Catch ex As Exception
                                                 If HandlerFailure Is Nothing Then HandlerFailure = ex
                                             End Try
                                         End Sub))
            ElseIf typeName.Contains("MessageBox") Then
                ' Unasked message boxes are noted and closed with their first button.
                f.Tag = "answered"
                Messages.Add(MessageText(f))
                AllControls(f).OfType(Of Button).First().PerformClick()
            End If
        Next
    End Sub

    Private Function MessageText(f As Form) As String
        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(field Is Nothing, f.Text, CStr(field.GetValue(f)))
    End Function

    Public Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Any, 0)
        l.Start()
        FreePort = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
    End Function

    Public Function RepoPath(ParamArray parts() As String) As String
        Dim dir = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until Directory.Exists(Path.Combine(dir.FullName, "stubs"))
            dir = dir.Parent
        Loop
        Return Path.Combine({dir.FullName}.Concat(parts).ToArray())
    End Function
End Module

''' <summary>
''' One SAM3T stand-in process (stubs/Sam3tStub) on a link and ports of its own; the program's
''' settings are pointed at it.
''' </summary>
Public Class Stub
    Implements IDisposable
    Public ReadOnly Link As String = Path.Combine(Path.GetTempPath(), "sam3t-tty-" & Guid.NewGuid().ToString("N").Substring(0, 8))
    Public ReadOnly TcpPort As Integer = FreePort()
    Public ReadOnly UdpPort As Integer = FreePort()
    Public ReadOnly Number As String = "0123456789"
    Public ReadOnly Address As String = "127.0.0.2"
    Public ReadOnly Image As String = Link & ".image"
    Public ReadOnly Carrier As String = Link & ".carrier"
    Public ReadOnly Output As New List(Of String)
    Private ReadOnly Proc As Process

    Public Sub New(ParamArray extra() As String)
        Dim args = {"--link", Link, "--address", Address, "--tcp", CStr(TcpPort), "--udp", CStr(UdpPort),
                    "--number", Number, "--image", Image, "--carrier", Carrier}.Concat(extra)
        ' The serial-line shim in this process reports carrier detect from the same flag file.
        Environment.SetEnvironmentVariable("SAM3T_CARRIER", Carrier)
        Dim info As New ProcessStartInfo("mono", RepoPath("stubs", "Sam3tStub", "bin", "Debug", "net48", "Sam3tStub.exe") & " " & String.Join(" ", args.Select(Function(a) """" & a & """"))) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Proc = Process.Start(info)
        Dim ready As New ManualResetEventSlim()
        AddHandler Proc.OutputDataReceived, Sub(s, e)
                                                If e.Data Is Nothing Then Return
                                                SyncLock Output
                                                    Output.Add(e.Data)
                                                End SyncLock
                                                If e.Data = "READY" Then ready.Set()
                                            End Sub
        Proc.BeginOutputReadLine()
        If Not ready.Wait(TimeSpan.FromSeconds(30)) Then Throw New TimeoutException("stand-in did not start")
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\SAM3TTerminal", False)
        SetSetting("LocalPortName", Link)
        SetSetting("LocalSpeed", 9600)
        SetSetting("RTCPCmdPort", CStr(TcpPort))
        SetSetting("RUDPCmdPort", CStr(UdpPort))
        SetSetting("LUDPCmdPort", CStr(FreePort()))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Proc.Kill()
            Proc.WaitForExit(5000)
        Catch
        End Try
        File.Delete(Link)
    End Sub
End Class
