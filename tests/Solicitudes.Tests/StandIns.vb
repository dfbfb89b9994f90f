Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the SQL Server and job-bank stand-ins once, in this process, on the loopback ports that
''' the program's RHADO.INI and App.config name (the job bank's URL set as App.config sets it), and
''' drives the program's windows as a user would.
''' </summary>
Module StandIns

    Private ReadOnly Started As New Lazy(Of Boolean)(AddressOf StartAll)

    Public Sub Start()
        Dim unused As Boolean = Started.Value
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
    End Sub

    Private Function StartAll() As Boolean
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        Run("SqlServer", 14330, "14330", Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".db"),
            Path.Combine(folder, "Schema.sql"), Path.Combine(folder, "SqlServer.seed.sql"))
        Run("EmployeeBankWS", 18080, "http://localhost:18080/", Path.Combine(folder, "EmployeeBankWS.seed.sql"))
        Dim settings As System.Configuration.SettingsBase = GetType(Solicitudes.WndMain).Assembly.GetType("Solicitudes.My.MySettings") _
            .GetProperty("Default").GetValue(Nothing)
        settings("Solicitudes_mx_velvalor_bolsa_EmployeeBankWS") = "http://localhost:18080/EmployeeBankWS.asmx"
        Return True
    End Function

    Private Sub Run(ByVal assemblyName As String, ByVal port As Integer, ParamArray args() As String)
        Dim entryPoint As MethodInfo = Assembly.Load(assemblyName).EntryPoint
        Dim server As New Thread(Sub() entryPoint.Invoke(Nothing, New Object() {args})) With {.IsBackground = True}
        server.Start()
        For attempt As Integer = 1 To 100
            Try
                Using probe As New TcpClient("127.0.0.1", port)
                    Return
                End Using
            Catch ex As SocketException
                Thread.Sleep(100)
            End Try
        Next
        Throw New TimeoutException(assemblyName & " did not start on port " & port)
    End Sub

    ''' <summary>Opens the main window as "Solicitudes.exe company" does.</summary>
    Public Function OpenMainWindow(ByVal company As String) As Solicitudes.WndMain
        Dim application As Object = GetType(Solicitudes.WndMain).Assembly.GetType("Solicitudes.My.MyProject") _
            .GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .SetValue(application, New ReadOnlyCollection(Of String)({company}))
        Dim window As New Solicitudes.WndMain()
        window.Show()
        Return window
    End Function

    Public Function Find(Of T As Control)(ByVal window As Form, ByVal name As String) As T
        Return CType(window.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Clicks a button and closes each message box that the click opens; their texts.</summary>
    Public Function Click(ByVal window As Form, ByVal buttonName As String) As List(Of String)
        Dim messages As New List(Of String)
        Using timer As New System.Windows.Forms.Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
                                           messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                                           box.Close()
                                       Next
                                   End Sub
            timer.Start()
            Find(Of Button)(window, buttonName).PerformClick()
        End Using
        Return messages
    End Function

    ''' <summary>Selects a row of the applications grid.</summary>
    Public Sub SelectRow(ByVal window As Form, ByVal row As Integer)
        Dim grid As DataGridView = Find(Of DataGridView)(window, "BrwSolicitud")
        grid.CurrentCell = grid.Rows(row).Cells(2)
    End Sub

    ''' <summary>Rows in a table of the HR database, read through the program's own data access.</summary>
    Public Function CountRows(ByVal table As String) As Long
        Return CLng(Solicitudes.Tools.ReadRows(Solicitudes.Tools.ExecuteQuery("SELECT COUNT(*) AS n FROM " & table))(0)("n"))
    End Function

End Module
