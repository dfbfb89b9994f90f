''' <summary>Each job of the program, started from the main window as a user starts it.</summary>
Public Class JobTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own main window for company
    ''' "6".
    ''' </summary>
    Private ReadOnly window As Solicitudes.WndMain

    Public Sub New()
        ' Start launches the servers only once per process. It also resets the current folder so
        ' the build output's RHADO.INI is read.
        StandIns.Start()
        window = StandIns.OpenMainWindow("6")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The list is copied first because disposing a form removes it from OpenForms while the
        ' loop runs. Extra windows and the report preview opened by tests are closed here too.
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            open.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Company "6" has a publication key in the seeded data. "99" has none, and the label then
    ''' shows "Error".
    ''' </summary>
    <Theory>
    <InlineData("6", "QRX-0006-BOLSA")>
    <InlineData("99", "Error")>
    Public Sub MainWindow_ShowsTheCompanysPublicationKey(ByVal company As String, ByVal expected As String)
        Dim other As Solicitudes.WndMain = StandIns.OpenMainWindow(company)
        Assert.Equal(expected, StandIns.Find(Of Label)(other, "keyWeb").Text)
    End Sub

    <Fact>
    Public Sub Extract_ListsTheKeysApplications_OrSaysThereAreNone()
        ' Click returns the texts of the message boxes the button opened, closing each one.
        Dim messages As List(Of String) = StandIns.Click(window, "btnExtaerSolicitudes")
        Dim grid As DataGridView = StandIns.Find(Of DataGridView)(window, "BrwSolicitud")
        ' Column 2 of the grid holds the applicant's name and column 12 the job applied for.
        Assert.Equal({"LAURA", "MARIO", "ANA", "ROSA"}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(2).Value)))
        Assert.Equal({"AUXILIAR CONTABLE", "SUPERVISOR DE ALMACEN", "RECEPCIONISTA", "CAJERA"}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(12).Value)))
        Assert.Equal({"Se termino de cargar la informacién de la VELVALOR-WEB"}, messages)

        Dim noKey As Solicitudes.WndMain = StandIns.OpenMainWindow("99")
        messages = StandIns.Click(noKey, "btnExtaerSolicitudes")
        Assert.Equal(0, StandIns.Find(Of DataGridView)(noKey, "BrwSolicitud").RowCount)
        ' With no key the message ends right after "clave ", and the consult button stays
        ' disabled.
        Assert.Equal({"No se encontraros solicitudes registradas para la clave "}, messages)
        Assert.False(StandIns.Find(Of Button)(noKey, "btnConsultarSolicitud").Enabled)
    End Sub

    <Fact>
    Public Sub Consult_ShowsTheSelectedApplicantsSixDataSetsInTheReport()
        StandIns.Click(window, "btnExtaerSolicitudes")
        ' Row 1 is chosen so the report can be shown to carry this applicant's data. It must not
        ' carry the row-0 applicant's name.
        StandIns.SelectRow(window, 1)
        StandIns.Click(window, "btnConsultarSolicitud")

        Dim preview As Form = Application.OpenForms.Cast(Of Form)().Single(Function(f) f.Text = "Vista previa")
        ' The preview is found by its caption, and its Pages text shows each data set under a
        ' "[name]" header.
        Dim pages As String = StandIns.Find(Of TextBox)(preview, "Pages").Text
        For Each source As String In {"Employees", "Studies", "Languajes", "Knowledge", "Experience", "Trajectory"}
            Assert.Contains("[" & source & "]", pages)
        Next
        Assert.Contains("rfc: RULM850312AB1", pages)
        Assert.Contains("school: CONALEP ZAPOPAN", pages)
        Assert.Contains("company: DISTRIBUIDORA DEL BAJIO", pages)
        Assert.DoesNotContain("LAURA", pages)
    End Sub

    <Fact>
    Public Sub Import_AddsANewApplicantToEveryTable_AndRefusesOnesAlreadyRegistered()
        Dim tables() As String = {"rhpersonal", "rhsolicitudes", "rhidiomas", "rhconocimientos", "rhexperiencialaboral", "rhestudios"}
        ' Counts are taken before and after because the database is shared by every test in the
        ' process. Only the differences are compared.
        Dim before() As Long = tables.Select(AddressOf StandIns.CountRows).ToArray()
        StandIns.Click(window, "btnExtaerSolicitudes")

        StandIns.SelectRow(window, 0)
        Assert.Equal({"La solicitud fue importada con exito"}, StandIns.Click(window, "btnImportar"))
        ' LAURA: one person and application, one language, two knowledges and one experience area, one job, two studies.
        Assert.Equal({1L, 1L, 1L, 3L, 1L, 2L}, tables.Select(Function(t, i) StandIns.CountRows(t) - before(i)))
        ' The join on idcatalogo ties the new person to its application. company is read back
        ' through CStr to compare it as text.
        Dim person As Hashtable = Solicitudes.Tools.ReadRows(Solicitudes.Tools.ExecuteQuery(
            "SELECT p.nombre, p.sexo, p.edocivil, p.company, s.puesto FROM rhpersonal p JOIN rhsolicitudes s ON s.idcatalogo = p.idcatalogo WHERE p.curp = 'MESL940211MJCNTR09'"))(0)
        Assert.Equal({"LAURA", "F", "S", "6", "AUXILIAR CONTABLE"}, {person("nombre"), person("sexo"), person("edocivil"), CStr(person("company")), person("puesto")})

        Dim afterImport() As Long = tables.Select(AddressOf StandIns.CountRows).ToArray()
        StandIns.SelectRow(window, 1)
        ' Row 1 is already on the payroll and row 2 is already in HR. Both are refused, and the
        ' check that follows shows no table changed.
        Assert.Equal({"El aspirante ya esta registrado en la NOMINA"}, StandIns.Click(window, "btnImportar"))
        StandIns.SelectRow(window, 2)
        Assert.Equal({"El aspirante ya esta registrado en RECURSOS HUMANOS"}, StandIns.Click(window, "btnImportar"))
        Assert.Equal(afterImport, tables.Select(AddressOf StandIns.CountRows))

        ' ROSA gave no sex (empty) nor marital status (NULL): she is imported with both empty.
        StandIns.SelectRow(window, 3)
        Assert.Equal({"La solicitud fue importada con exito"}, StandIns.Click(window, "btnImportar"))
        person = Solicitudes.Tools.ReadRows(Solicitudes.Tools.ExecuteQuery("SELECT sexo, edocivil FROM rhpersonal WHERE curp = 'PEGR970509MJCRLS05'"))(0)
        Assert.Equal({"", ""}, {person("sexo"), person("edocivil")})
    End Sub

    <Fact>
    Public Sub Delete_RemovesTheApplicationFromTheJobBank_AndReloadsTheList()
        ' Company "8" has exactly one application, so deleting it empties the list. The reload
        ' then reports no applications for that company's key.
        Dim other As Solicitudes.WndMain = StandIns.OpenMainWindow("8")
        StandIns.Click(other, "btnExtaerSolicitudes")
        Assert.Equal(1, StandIns.Find(Of DataGridView)(other, "BrwSolicitud").RowCount)

        ' The order of the messages is not checked; both are only looked for with Contains.
        Dim messages As List(Of String) = StandIns.Click(other, "btnEliminar")
        Assert.Equal(0, StandIns.Find(Of DataGridView)(other, "BrwSolicitud").RowCount)
        Assert.Contains("No se encontraros solicitudes registradas para la clave QRX-0008-BOLSA", messages)
        Assert.Contains("Se elimino el solicitante JORGE CASTRO DIAZde VELVALOR-WEB", messages)
    End Sub

    <Fact>
    Public Sub Exit_ClosesTheMainWindow()
        ' The exit button closes the main window, which leaves it disposed.
        StandIns.Click(window, "btnSalir")
        Assert.True(window.IsDisposed)
    End Sub

    <Fact>
    Public Sub ExecuteQuery_PassesOnTheServersError()
        ' ExecuteQuery does not catch server errors; the SqlException reaches the caller with the
        ' server's message intact.
        Dim problem As SqlClient.SqlException = Assert.Throws(Of SqlClient.SqlException)(Function() Solicitudes.Tools.ExecuteQuery("SELECT keyPublication FROM sin_tabla"))
        Assert.Contains("no such table: sin_tabla", problem.Message)
    End Sub

End Class
