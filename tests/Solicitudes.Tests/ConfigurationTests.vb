Imports System.IO

''' <summary>Configuration.ConnectionString as RHADO.INI in the current folder sets it, and the report's data sets.</summary>
Public Class ConfigurationTests
    Inherits Solicitudes.Configuration

    ''' <summary>
    ''' The two cases differ only in the letter case of AutoWin. ".T." gives the trusted-connection
    ''' form with Server and Database. ".t." gives the login form built from Usuario and passw, so
    ''' the flag is compared case-sensitively.
    ''' </summary>
    <Theory>
    <InlineData(".T.", "Server=db01;Database=RH;Trusted_Connection=True;")>
    <InlineData(".t.", "Data Source=db01;Initial Catalog=RH;User Id=rhuser;Password=secreto;")>
    Public Sub ConnectionString_WindowsAuthenticationOnlyForAutoWinT(ByVal autoWin As String, ByVal expected As String)
        ' A fresh folder for each run means only the RHADO.INI written here can be read.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(folder)
        File.WriteAllLines(Path.Combine(folder, "RHADO.INI"),
                           {"[ADO]", "Server=db01", "BD=RH", "Usuario=rhuser", "passw=secreto", "AutoWin=" & autoWin})
        Dim previous As String = Environment.CurrentDirectory
        ' ConnectionString reads RHADO.INI from the current folder. The Finally restores the
        ' folder so later tests read the build output's file again.
        Environment.CurrentDirectory = folder
        Try
            Assert.Equal(expected, ConnectionString)
        Finally
            Environment.CurrentDirectory = previous
        End Try
    End Sub

    <Fact>
    Public Sub HashTableToDataSet_NamesTheTableAfterTheSource_AndGivesNothingForNoRows()
        Dim rows() As Hashtable = {New Hashtable From {{"name", "LAURA"}, {"personalId", 101L}},
                                   New Hashtable From {{"name", "MARIO"}, {"personalId", 102L}}}
        ' Each Hashtable becomes one row whose columns come from its keys, in a table named by the
        ' second argument.
        Dim data As DataSet = Solicitudes.WndMain.HashTableToDataSet(rows, "Employees")

        Dim table As DataTable = data.Tables("Employees")
        Assert.Equal(2, table.Rows.Count)
        ' Rows keep the array's order, so index 1 is the second Hashtable.
        Assert.Equal("MARIO", table.Rows(1)("name"))
        Assert.Equal(102L, table.Rows(1)("personalId"))
        ' An empty array gives Nothing, not an empty DataSet.
        Assert.Null(Solicitudes.WndMain.HashTableToDataSet(New Hashtable() {}, "Employees"))
    End Sub

End Class
