' Stand-in for the VELVALOR-BOLSA job bank's EmployeeBankWS web service, which cannot be reached
' from here. It answers SOAP 1.1 POSTs (document/literal wrapped, namespace http://tempuri.org/)
' for the operations the program calls. Each answer is an array of Hashtable, one per record,
' serialized with BinaryFormatter and base64-encoded. The records live in an in-memory SQLite
' database built at start from a seed SQL file, so a deletion lasts as long as the process.
' Usage: EmployeeBankWS.exe URL_PREFIX SEED_SQL   (e.g. http://localhost:18080/ seed.sql)
Imports System.IO
Imports System.Net
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Text
Imports System.Xml.Linq
Imports Mono.Data.Sqlite

Module JobBankService

    Private Const Applications As String = "SELECT a.userPersonalId, a.JobTitle, a.workDate, a.pay, p.* FROM applications a JOIN personal p ON p.personalId = a.personalId "

    ''' <summary>The SQL of each operation; its parameters are named as the request's child elements.</summary>
    Private ReadOnly Operations As New Dictionary(Of String, String) From {
        {"GetRecordsPersonal", Applications & "WHERE a.keyPublication = @WebKey AND (@PersonalId = 0 OR a.personalId = @PersonalId) ORDER BY a.userPersonalId"},
        {"GetRecordsPersonalStudies", "SELECT * FROM studies WHERE personalId = @PersonalId"},
        {"GetRecordsPersonallanguajes", "SELECT * FROM languages WHERE personalId = @PersonalId"},
        {"GetRecordsPersonalKnowledge", "SELECT * FROM knowledge WHERE personalId = @PersonalId"},
        {"GetRecordsPersonalExperience", "SELECT * FROM experience WHERE personalId = @PersonalId"},
        {"GetRecordsPersonalTrajectory", "SELECT * FROM trajectory WHERE personalId = @PersonalId"},
        {"DeleteRecordPersonal", Applications & "WHERE a.userPersonalId = @userPersonalId; DELETE FROM applications WHERE userPersonalId = @userPersonalId"}}

    Private database As SqliteConnection

    Sub Main(ByVal args() As String)
        database = New SqliteConnection("Data Source=:memory:")
        database.Open()
        Using seed As New SqliteCommand(File.ReadAllText(args(1)), database)
            seed.ExecuteNonQuery()
        End Using
        Dim listener As New HttpListener()
        listener.Prefixes.Add(args(0))
        listener.Start()
        Console.WriteLine("EmployeeBankWS stand-in on " & args(0))
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Dim body As String
            Try
                Dim operation As XElement = XDocument.Load(context.Request.InputStream).Root.Elements().First(Function(e) e.Name.LocalName = "Body").Elements().First()
                Dim name As String = operation.Name.LocalName
                body = String.Format("<{0}Response xmlns=""http://tempuri.org/""><{0}Result>{1}</{0}Result></{0}Response>", name, Run(Operations(name), operation.Elements()))
            Catch ex As Exception
                context.Response.StatusCode = 500
                body = "<soap:Fault><faultcode>soap:Client</faultcode><faultstring>" & System.Security.SecurityElement.Escape(ex.Message) & "</faultstring></soap:Fault>"
            End Try
            Dim answer() As Byte = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/""><soap:Body>" &
                                                          body & "</soap:Body></soap:Envelope>")
            context.Response.ContentType = "text/xml; charset=utf-8"
            context.Response.OutputStream.Write(answer, 0, answer.Length)
            context.Response.Close()
        Loop
    End Sub

    ''' <summary>Runs an operation's SQL and returns its rows as a base64 BinaryFormatter Hashtable().</summary>
    Private Function Run(ByVal sql As String, ByVal arguments As IEnumerable(Of XElement)) As String
        Dim records As New List(Of Hashtable)
        Using command As New SqliteCommand(sql, database)
            For Each argument As XElement In arguments
                Dim number As Long
                command.Parameters.AddWithValue("@" & argument.Name.LocalName, If(Long.TryParse(argument.Value, number), CObj(number), argument.Value))
            Next
            Using reader As SqliteDataReader = command.ExecuteReader()
                Do
                    While reader.Read()
                        Dim record As New Hashtable
                        For column As Integer = 0 To reader.FieldCount - 1
                            record(reader.GetName(column)) = reader.GetValue(column)
                        Next
                        records.Add(record)
                    End While
                Loop While reader.NextResult()
            End Using
        End Using
        Dim data As New MemoryStream()
        Dim formatter As New BinaryFormatter()
        formatter.Serialize(data, records.ToArray())
        Return Convert.ToBase64String(data.ToArray())
    End Function

End Module
