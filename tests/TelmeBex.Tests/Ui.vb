Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the real Main form as a user does, with the test thread as its UI thread. Message boxes
''' are read and closed as they come up.
''' </summary>
Friend Module Ui
    Friend ReadOnly Messages As New List(Of String)
    Private closer As System.Windows.Forms.Timer
    Private ReadOnly handled As New HashSet(Of Form)

    Function OpenMain() As Main
        If Not TypeOf SynchronizationContext.Current Is WindowsFormsSynchronizationContext Then
            SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        End If
        If closer Is Nothing Then
            closer = New System.Windows.Forms.Timer With {.Interval = 200}
            AddHandler closer.Tick, AddressOf CloseMessageBoxes
            closer.Start()
        End If
        Messages.Clear()
        Dim form As New Main()
        form.Show()
        Pump(300)
        Return form
    End Function

    Sub CloseMain(ByVal form As Main)
        CType(Field(form, "TcpListener23"), TcpListener).Stop()
        form.Dispose()
        Pump(100)
    End Sub

    Private Sub CloseMessageBoxes(ByVal sender As Object, ByVal e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If box.GetType().Name = "MessageBoxForm" AndAlso handled.Add(box) Then
                Dim text As Object = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)
                SyncLock Messages
                    Messages.Add(box.Text & ": " & text)
                End SyncLock
                box.BeginInvoke(New MethodInvoker(AddressOf box.Close))
            End If
        Next
    End Sub

    Function Field(ByVal form As Main, ByVal name As String) As Object
        Return GetType(Main).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static).GetValue(form)
    End Function

    Sub Pump(ByVal milliseconds As Integer)
        WaitFor(Function() False, milliseconds / 1000.0)
    End Sub

    Function WaitFor(ByVal condition As Func(Of Boolean), ByVal seconds As Double) As Boolean
        Dim deadline As DateTime = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > deadline Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Return True
    End Function

    Function MessageSaying(ByVal text As String) As Boolean
        SyncLock Messages
            Return Messages.Any(Function(m) m.Contains(text))
        End SyncLock
    End Function

    ''' <summary>Types an address into a masked box as a user does: the text, then the key.</summary>
    Sub Type(ByVal box As MaskedTextBox, ByVal text As String)
        box.Text = text
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, {New KeyEventArgs(Keys.Enter)})
    End Sub
End Module

''' <summary>The panel stand-in's log, written by stubs/panel-net.sh (PANEL_LOG).</summary>
Friend Module Panel
    Function Log() As String
        Using reader As New IO.StreamReader(New IO.FileStream(Environment.GetEnvironmentVariable("PANEL_LOG"), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite))
            Return reader.ReadToEnd()
        End Using
    End Function

    ''' <summary>What the stand-in logged since the given length of its log.</summary>
    Function LogSince(ByVal start As Integer) As String
        Return Log().Substring(start)
    End Function

    ''' <summary>Searches and selects the first panel found, as a user does.</summary>
    Sub Search(ByVal form As Main)
        form.btnSearchArvigo.PerformClick()
        Ui.WaitFor(Function() form.btnSearchArvigo.Enabled, 10)
    End Sub

    Sub Connect(ByVal form As Main)
        Search(form)
        form.btnConnect.PerformClick()
        Assert.True(Ui.WaitFor(Function() form.btnDisconnect.Enabled, 40), "no connection")
    End Sub

    Sub Disconnect(ByVal form As Main)
        form.btnDisconnect.PerformClick()
        Assert.True(Ui.WaitFor(Function() form.btnConnect.Enabled AndAlso Not form.BWDisconnect.IsBusy, 40), "not disconnected")
    End Sub

    ''' <summary>Runs ip(8) in this PC's network namespace ("-n tbx-panel ..." in the panel's).</summary>
    Sub Ip(ByVal arguments As String)
        Using run As Process = Process.Start(New ProcessStartInfo("ip", arguments) With {.UseShellExecute = False})
            run.WaitForExit()
            Assert.Equal(0, run.ExitCode)
        End Using
    End Sub
End Module
