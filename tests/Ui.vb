Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs the program's forms on one UI thread with a message loop, as the program does, against
''' the stand-in server started here on a free port; answers the modal Dialog that a job raises.
''' </summary>
Friend Module Ui
    Private anchor As Control
    Public ReadOnly Port As Integer
    Public ReadOnly DataFile As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.txt")
    Private listener As Net.HttpListener

    Sub New()
        ' The thread touches no member of this module: its type initializer is still running.
        Dim ready As New ManualResetEvent(False)
        Dim c As Control = Nothing
        Dim t As New Thread(Sub()
                                c = New Control
                                c.CreateControl()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        ready.WaitOne()
        anchor = c
        Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        probe.Start()
        Port = CType(probe.LocalEndpoint, Net.IPEndPoint).Port
        probe.Stop()
        listener = Server.Server.Start(Port, DataFile)
    End Sub

    ''' <summary>Starts the server again from its data file, undoing what a test changed.</summary>
    Sub ResetServer()
        listener.Stop()
        listener = Server.Server.Start(Port, DataFile)
    End Sub

    ''' <summary>The program's default form instances, which live on the UI thread.</summary>
    ReadOnly Property Forms As EVRELIN.My.MyProject.MyForms
        Get
            Return EVRELIN.My.MyProject.Forms
        End Get
    End Property

    Function Run(Of T)(ByVal f As Func(Of T)) As T
        Return CType(anchor.Invoke(f), T)
    End Function

    Sub Run(ByVal a As Action)
        anchor.Invoke(a)
    End Sub

    Sub WaitUntil(ByVal condition As Func(Of Boolean))
        Dim limit = DateTime.Now.AddSeconds(15)
        Do Until Run(condition)
            If DateTime.Now > limit Then Throw New TimeoutException("condition not met; open: " & Run(Function() String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name & If(f.Visible, "+", "-") & If(f.Modal, "m", "")))))
            Thread.Sleep(50)
        Loop
    End Sub

    ''' <summary>Starts the action on the UI thread, waits for the modal window it shows, closes it and returns the Dialog's text or the window's title.</summary>
    Function DialogOf(ByVal a As Action) As String
        Dim done As New ManualResetEvent(False)
        anchor.BeginInvoke(Sub()
                               Try
                                   a()
                               Finally
                                   done.Set()
                               End Try
                           End Sub)
        WaitUntil(Function() Application.OpenForms.Cast(Of Form).Any(Function(f) f.Modal AndAlso f.Visible))
        Dim text = Run(Function()
                           Dim f = Application.OpenForms.Cast(Of Form).First(Function(x) x.Modal AndAlso x.Visible)
                           f.Close()
                           Return If(TypeOf f Is Dialog, CType(f, Dialog).Label1.Text, f.Text)
                       End Function)
        ' The job goes on after its window closes; the next step waits until it has ended.
        If Not done.WaitOne(15000) Then Throw New TimeoutException("the job did not end after its dialog")
        Return text
    End Function

    ''' <summary>Raises a control's event the way a user's action does, through its protected On… method.</summary>
    Sub Raise(ByVal target As Object, ByVal method As String, ByVal e As EventArgs)
        Run(Sub() target.GetType().GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {e}))
    End Sub

    ''' <summary>Closes every window and signs in with an account of the stand-in data.</summary>
    Sub Account(Optional ByVal id As String = "1001", Optional ByVal pwd As String = "abc123")
        Run(Sub()
                For Each f In Application.OpenForms.Cast(Of Form).ToList()
                    f.Close()
                Next
                zzurl = "http://127.0.0.1:" & Port
                theid = id
                passWord = pwd
                beiyong = False
            End Sub)
    End Sub

    ''' <summary>The program's start: index, the member panel and the notice.</summary>
    Sub Start(Optional ByVal id As String = "1001", Optional ByVal pwd As String = "abc123")
        Account(id, pwd)
        Run(Sub() Forms.index.Show())
        WaitUntil(Function() Application.OpenForms.OfType(Of frmad).Any())
    End Sub

    Function OpenForm(Of T As Form)() As T
        WaitUntil(Function() Application.OpenForms.OfType(Of T).Any())
        Return Run(Function() Application.OpenForms.OfType(Of T).Last())
    End Function
End Module
