Imports System.IO
Imports System.IO.Compression
Imports fr = FastReport

''' <summary>
''' Form that lists applications fetched from a web service in the BrwSolicitud grid and lets the
''' user reload, delete, print or import the selected one. Every service reply arrives as a Base64
''' string, which is decoded and deserialized into an array of Hashtable (one per record) by a
''' BinaryFormatter whose Binder is HashtableBinder.
''' </summary>
Public Class WndMain

    Dim FDataSet As DataSet = Nothing 'Para leer data set de reporte fastreport
    Dim FReport As Report = Nothing 'Para presentar el reporte
    ''' <summary>
    ''' Company number sent with imported personal and study records. WndMain_Load sets it to 6, or
    ''' to the first command-line argument when one is given.
    ''' </summary>
    Private _Company As Integer = 0

    ''' <summary>
    ''' Reloads the whole grid from the service. btnEliminar_Click also calls this handler after a
    ''' delete and passes its own sender and event args, so the body must not depend on them.
    ''' </summary>
    Private Sub btnExtaerSolicitudes_Click(sender As Object, e As EventArgs) Handles btnExtaerSolicitudes.Click

        'se valida ue que se haya ingreso adecuadamente la key necesaria para poder sacar la informacion
        Dim Solicitudes() As Hashtable
        Dim oServices As New mx.velvalor.bolsa.EmployeeBankWS
        Dim xBin As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter() With {.Binder = New HashtableBinder}
        Dim key As String = keyWeb.Text
        ' WndMain_Load writes "Error" into keyWeb when no key was found, so that marker is
        ' replaced by an empty key instead of being sent to the service.
        If keyWeb.Text = "Error" Then
            key = ""

        End If


        Dim cc As Integer = 0
        ' Here the personal id is 0, whereas GetDataReport passes the id of a selected row to the
        ' same service method.
        Dim msData As New IO.MemoryStream(Convert.FromBase64String(oServices.GetRecordsPersonal(0, key)))
        Solicitudes = xBin.Deserialize(msData)

        ' The grid is emptied before the buttons are disabled, so a reply with no records leaves
        ' an empty grid with the row-dependent buttons off. Those buttons' handlers read
        ' BrwSolicitud.CurrentRow.
        BrwSolicitud.Rows.Clear()

        'Deshbilitamos el boton de consultar
        'Hasta que se sepa que tiene informacion que mostrar
        btnConsultarSolicitud.Enabled = False
        btnImportar.Enabled = False
        btnEliminar.Enabled = False


        For cc = 0 To Solicitudes.Count - 1
            ' The buttons are re-enabled once, on the first record. With zero records the loop
            ' body never runs and they stay disabled.
            If cc = 0 Then
                'Como ya tiene informacion que mostrar, habilitamos el boton de consultar
                btnConsultarSolicitud.Enabled = True
                btnImportar.Enabled = True
                btnEliminar.Enabled = True
            End If

            ' The cell order fixes the column indexes the other handlers read: 0 is userPersonalId
            ' (used to delete), 1 is personalId (used to query and import), and 2 to 4 are the
            ' name parts shown in the delete message.
            BrwSolicitud.Rows.Add(Solicitudes(cc)("userPersonalId"),
                                  Solicitudes(cc)("personalId"),
                                  Solicitudes(cc)("name"),
                                  Solicitudes(cc)("secondLastName"),
                                  Solicitudes(cc)("secondLastName2"),
                                  Solicitudes(cc)("dateBirth"),
                                  Solicitudes(cc)("rfc"),
                                  Solicitudes(cc)("curp"),
                                  Solicitudes(cc)("affiliation"),
                                  Solicitudes(cc)("email"),
                                  Solicitudes(cc)("telephone"),
                                  Solicitudes(cc)("maritalStatusName"),
                                  Solicitudes(cc)("JobTitle")
                )

        Next

        ' The count is taken from the grid after the loop has filled it, not from the array.
        If BrwSolicitud.RowCount = 0 Then

            MsgBox("No se encontraros solicitudes registradas para la clave " & key)

        Else

            MessageBox.Show("Se termino de cargar la informacién de la VELVALOR-WEB")

        End If

    End Sub



    Private Sub btnSalir_Click(sender As Object, e As EventArgs) Handles btnSalir.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes the selected application on the service, then reloads the list through
    ''' btnExtaerSolicitudes_Click.
    ''' </summary>
    Private Sub btnEliminar_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click
        Dim Solicitudes() As Hashtable
        Dim oServices As New mx.velvalor.bolsa.EmployeeBankWS
        Dim xBin As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter() With {.Binder = New HashtableBinder}

        ' Needs a current row. The button is only enabled after a load that produced rows.
        Dim currentRow As Integer = BrwSolicitud.CurrentRow.Index
        ' The name is captured before the delete and the reload, because the reload clears the
        ' grid and the row may no longer exist afterwards.
        Dim nomSolicitante As String = _
                BrwSolicitud.Item(2, currentRow).Value.ToString() & " " & _
                BrwSolicitud.Item(3, currentRow).Value.ToString() & " " & _
                BrwSolicitud.Item(4, currentRow).Value.ToString()

        Dim result As String
        ' Column 0 holds userPersonalId, the id the delete call receives. The reply is a Base64
        ' serialized Hashtable array, like the other calls.
        result = oServices.DeleteRecordPersonal(BrwSolicitud.Item(0, currentRow).Value)

        Dim msData As New IO.MemoryStream(Convert.FromBase64String(result))
        Solicitudes = xBin.Deserialize(msData)



        Dim ctaRegistro As Integer = 0
        ' Walks the returned records from last to first, so they are appended in reverse order,
        ' each with twelve cells and no JobTitle.
        For cc = Solicitudes.Count To 1 Step -1
            ctaRegistro = cc - 1


            BrwSolicitud.Rows.Add(Solicitudes(ctaRegistro)("userPersonalId"), _
                                  Solicitudes(ctaRegistro)("personalId"), _
                                  Solicitudes(ctaRegistro)("name"), _
                                  Solicitudes(ctaRegistro)("secondLastName"), _
                                  Solicitudes(ctaRegistro)("secondLastName2"), _
                                  Solicitudes(ctaRegistro)("dateBirth"), _
                                  Solicitudes(ctaRegistro)("rfc"), _
                                  Solicitudes(ctaRegistro)("curp"), _
                                  Solicitudes(ctaRegistro)("affiliation"), _
                                  Solicitudes(ctaRegistro)("email"), _
                                  Solicitudes(ctaRegistro)("telephone"), _
                                  Solicitudes(ctaRegistro)("maritalStatusName") _
            )

        Next

        ' The reload clears the grid, so the rows added just above are replaced by a fresh list
        ' from the service. The buttons are reset by the same rules as a manual reload.
        btnExtaerSolicitudes_Click(sender, e)

        MessageBox.Show("Se elimino el solicitante " & nomSolicitante & "de VELVALOR-WEB")


    End Sub

    ''' <summary>
    ''' Builds a FastReport preview of the selected applicant from six separate service queries,
    ''' with one data source per section.
    ''' </summary>
    Private Sub btnConsultarSolicitud_Click(sender As Object, e As EventArgs) Handles btnConsultarSolicitud.Click


        Dim FDataSetEmp As DataSet = Nothing 'Para leer data set de Empleados 
        Dim FDataSetStudies As DataSet = Nothing 'Para leer data set de Estudios
        Dim FDataSetLanguajes As DataSet = Nothing 'Para leer data set de Idiomas
        Dim FDataSetKnowledge As DataSet = Nothing 'Para leer data set de Conocimientos
        Dim FDataSetExperience As DataSet = Nothing 'Para leer data set de Experiencia
        Dim FDataSetTrajectory As DataSet = Nothing 'Para leer data set de Experiencia laboral

        'Para mandar la key al metodo
        Dim keyPublication As String = keyWeb.Text
        If keyWeb.Text = "Error" Then
            keyPublication = ""

        End If


        'Para obtener el Id del empleado seleccionado.
        Dim currentRow As Integer
        ' Column 1 holds personalId, which every section query uses.
        currentRow = BrwSolicitud.CurrentRow.Index

        ' Each table name passed here must match a data source name in the report file, since the
        ' source is looked up by that name below. HashTableToDataSet returns Nothing for an empty
        ' reply, and that section is then skipped.
        FDataSetEmp = HashTableToDataSet(GetDataReport(BrwSolicitud.Item(1, currentRow).Value, keyPublication), "Employees")
        FDataSetStudies = HashTableToDataSet(GetDataReportStudies(BrwSolicitud.Item(1, currentRow).Value), "Studies")
        FDataSetLanguajes = HashTableToDataSet(GetDataReportLanguajes(BrwSolicitud.Item(1, currentRow).Value), "Languajes")
        FDataSetKnowledge = HashTableToDataSet(GetDataReportKnowledge(BrwSolicitud.Item(1, currentRow).Value), "Knowledge")
        FDataSetExperience = HashTableToDataSet(GetDataReportExperience(BrwSolicitud.Item(1, currentRow).Value), "Experience")
        FDataSetTrajectory = HashTableToDataSet(GetDataReportTrajectory(BrwSolicitud.Item(1, currentRow).Value), "Trajectory")

        FReport = New Report
        Dim FastR As New fr.Report

        ' The path is relative, so it is resolved against the process's current directory, not
        ' necessarily the executable's folder.
        FastR.Load(".\ReportesFr\Ejemplo.frx")

        ' A section whose query returned no rows, or failed conversion, is skipped. Its data
        ' source is then left as the report file defines it.
        If Not FDataSetEmp Is Nothing Then
            FastR.RegisterData(FDataSetEmp)
            FastR.GetDataSource("Employees").Enabled = True
        End If

        If Not FDataSetStudies Is Nothing Then
            FastR.RegisterData(FDataSetStudies)
            FastR.GetDataSource("Studies").Enabled = True
        End If

        If Not FDataSetLanguajes Is Nothing Then
            FastR.RegisterData(FDataSetLanguajes)
            FastR.GetDataSource("Languajes").Enabled = True
        End If

        If Not FDataSetKnowledge Is Nothing Then
            FastR.RegisterData(FDataSetKnowledge)
            FastR.GetDataSource("Knowledge").Enabled = True
        End If

        If Not FDataSetExperience Is Nothing Then
            FastR.RegisterData(FDataSetExperience)
            FastR.GetDataSource("Experience").Enabled = True
        End If

        If Not FDataSetTrajectory Is Nothing Then
            FastR.RegisterData(FDataSetTrajectory)
            FastR.GetDataSource("Trajectory").Enabled = True
        End If

        FastR.Show()

    End Sub


    'Funcion Para obtener datos del WS para el reporte
    Public Shared Function GetDataReport(ByVal PersonalId As Integer, ByVal WebKey As String) As Hashtable()

        ' Fetches records for one personal id and key. With id 0 this is the same service call
        ' btnExtaerSolicitudes_Click uses for the list. A new service proxy and formatter are
        ' created on every call, so the six query functions share no state.
        Dim SolicitudesR() As Hashtable
        Dim oServicesR As New mx.velvalor.bolsa.EmployeeBankWS
        Dim xBinR As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter() With {.Binder = New HashtableBinder}
        Dim msReport As New IO.MemoryStream(Convert.FromBase64String(oServicesR.GetRecordsPersonal(PersonalId, WebKey)))
        SolicitudesR = xBinR.Deserialize(msReport)

        Return SolicitudesR

    End Function

    ''' <summary>
    ''' Follows the same pattern as GetDataReport for the studies section. This and the other
    ''' section queries take only the personal id, with no key.
    ''' </summary>
    Public Shared Function GetDataReportStudies(ByVal PersonalId As Integer) As Hashtable()

        Dim SolicitudesR() As Hashtable
        Dim oServicesR As New mx.velvalor.bolsa.EmployeeBankWS
        Dim xBinR As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter() With {.Binder = New HashtableBinder}
        Dim msReport As New IO.MemoryStream(Convert.FromBase64String(oServicesR.GetRecordsPersonalStudies(PersonalId)))
        SolicitudesR = xBinR.Deserialize(msReport)

        Return SolicitudesR

    End Function

    ''' <summary>
    ''' Language section. btnImportar_Click keeps only records whose languagesid is greater than
    ''' zero.
    ''' </summary>
    Public Shared Function GetDataReportLanguajes(ByVal PersonalId As Integer) As Hashtable()

        Dim SolicitudesR() As Hashtable
        Dim oServicesR As New mx.velvalor.bolsa.EmployeeBankWS
        Dim xBinR As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter() With {.Binder = New HashtableBinder}
        Dim msReport As New IO.MemoryStream(Convert.FromBase64String(oServicesR.GetRecordsPersonallanguajes(PersonalId)))
        SolicitudesR = xBinR.Deserialize(msReport)

        Return SolicitudesR

    End Function

    ''' <summary>
    ''' Knowledge section. During import each record's points value is turned into a level.
    ''' </summary>
    Public Shared Function GetDataReportKnowledge(ByVal PersonalId As Integer) As Hashtable()

        Dim SolicitudesR() As Hashtable
        Dim oServicesR As New mx.velvalor.bolsa.EmployeeBankWS
        Dim xBinR As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter() With {.Binder = New HashtableBinder}
        Dim msReport As New IO.MemoryStream(Convert.FromBase64String(oServicesR.GetRecordsPersonalKnowledge(PersonalId)))
        SolicitudesR = xBinR.Deserialize(msReport)

        Return SolicitudesR

    End Function

    ''' <summary>
    ''' Experience section. During import each workAreaName and subcategory pair is stored as a
    ''' knowledge entry.
    ''' </summary>
    Public Shared Function GetDataReportExperience(ByVal PersonalId As Integer) As Hashtable()

        Dim SolicitudesR() As Hashtable
        Dim oServicesR As New mx.velvalor.bolsa.EmployeeBankWS
        Dim xBinR As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter() With {.Binder = New HashtableBinder}
        Dim msReport As New IO.MemoryStream(Convert.FromBase64String(oServicesR.GetRecordsPersonalExperience(PersonalId)))
        SolicitudesR = xBinR.Deserialize(msReport)

        Return SolicitudesR

    End Function

    ''' <summary>
    ''' Work history section. Import keeps only records with trajectoryId greater than zero.
    ''' </summary>
    Public Shared Function GetDataReportTrajectory(ByVal PersonalId As Integer) As Hashtable()

        Dim SolicitudesR() As Hashtable
        Dim oServicesR As New mx.velvalor.bolsa.EmployeeBankWS
        Dim xBinR As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter() With {.Binder = New HashtableBinder}
        Dim msReport As New IO.MemoryStream(Convert.FromBase64String(oServicesR.GetRecordsPersonalTrajectory(PersonalId)))
        SolicitudesR = xBinR.Deserialize(msReport)

        Return SolicitudesR

    End Function

    ''' <summary>
    ''' Converts a Hashtable array into a DataSet holding one table named NameSource. It returns
    ''' Nothing on an empty array or on any exception, and callers treat that as a section with no
    ''' data.
    ''' </summary>
    Public Shared Function HashTableToDataSet(ByVal hTable() As Hashtable,
                                       ByVal NameSource As String) As System.Data.DataSet
        Try

            ' A Nothing array throws here and is caught, so it also yields Nothing.
            If hTable.Length > 0 Then

                Dim newDS As New DataSet
                Dim newDT As New DataTable

                Dim newDR As DataRow
                Dim fila As Hashtable
                Dim key As String
                newDT.TableName = NameSource
                newDS.Tables.Add(newDT)

                ' The schema comes from the first Hashtable alone: one column per key, typed from
                ' that record's value, or Object when the value is Nothing or DBNull. For example,
                ' a first record {"name" = "Ana", "endDate" = Nothing} gives a String column name
                ' and an Object column endDate. Exit For stops after that record.
                For Each fila In hTable
                    For Each key In fila.Keys
                        newDT.Columns.Add(key, If(fila(key) Is Nothing OrElse IsDBNull(fila(key)), GetType(Object), fila(key).GetType))
                    Next
                    Exit For
                Next

                ' Every record, the first included, becomes a row. A key absent from the first
                ' record, or a value that cannot be stored in a column typed by the first record,
                ' throws, and the whole conversion returns Nothing.
                For Each fila In hTable
                    newDR = newDT.NewRow
                    For Each key In fila.Keys
                        ' If(value, DBNull.Value) stores DBNull wherever the Hashtable value is
                        ' Nothing.
                        newDR(key) = If(fila(key), DBNull.Value)
                    Next
                    newDT.Rows.Add(newDR)
                Next

                Return newDS
            Else
                Return Nothing
            End If


        Catch ex As Exception
            ' Any failure discards the partly built DataSet.
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Copies the selected applicant into the local database in a fixed order: the personal record
    ''' first, then the application, then languages, knowledge, experience areas, work history and
    ''' studies. Each step is keyed by ids returned from the earlier inserts.
    ''' </summary>
    Private Sub btnImportar_Click(sender As Object, e As EventArgs) Handles btnImportar.Click

        Dim ctaRegistrosWEB As Integer = 0
        Dim ctaRegistros As Integer = 0
        ' Holds the status of the last record processed. Since the loop runs down to index 0, that
        ' is the first record's status. It starts at -1, so no success message appears when no
        ' record is returned.
        Dim importStatus As Integer = -1
        Dim Solicitudes() As Hashtable
        Dim SolicitudesR() As Hashtable
        Dim respVelvalorBolsa() As Hashtable
        Dim respRecl() As Hashtable

        Dim keyPublication As String = keyWeb.Text
        If keyWeb.Text = "Error" Then
            keyPublication = ""
        End If


        Dim currentRow As Integer = BrwSolicitud.CurrentRow.Index
        ' Takes personalId from column 1 and applies the same "Error" key handling as the other
        ' handlers.
        Solicitudes = GetDataReport(BrwSolicitud.Item(1, currentRow).Value, keyPublication)


        ' Runs from the last record to the first, with ctaRegistros as the zero-based index. For
        ' example, three records give indexes 2, 1 and 0.
        For ctaRegistrosWEB = Solicitudes.Count To 1 Step -1
            ctaRegistros = ctaRegistrosWEB - 1

            ' Sex and marital status are cut to their first character. ToString is called on both,
            ' so a missing value throws before the insert.
            respVelvalorBolsa = Data.SolicitudVelvalorBolsa.AddrhpersonalWEB(Solicitudes(ctaRegistros)("name"), _
                                        Solicitudes(ctaRegistros)("secondLastName"), _
                                        Solicitudes(ctaRegistros)("secondLastName2"), _
                                        Strings.Left(Solicitudes(ctaRegistros)("sexName").ToString, 1), _
                                        Strings.Left(Solicitudes(ctaRegistros)("maritalStatusName").ToString, 1), _
                                        Solicitudes(ctaRegistros)("address"), _
                                        Solicitudes(ctaRegistros)("neighbourhood"), _
                                        Solicitudes(ctaRegistros)("cityName"), _
                                        Solicitudes(ctaRegistros)("postCode"), _
                                        Solicitudes(ctaRegistros)("dateBirth"), _
                                        Solicitudes(ctaRegistros)("telephone"), _
                                        Solicitudes(ctaRegistros)("nationality"), _
                                        Solicitudes(ctaRegistros)("rfc"), _
                                        Solicitudes(ctaRegistros)("curp"), _
                                        Solicitudes(ctaRegistros)("affiliation"), _
                                        Solicitudes(ctaRegistros)("email"), _
                                        Solicitudes(ctaRegistros)("stateBirthId"), _
                                        _Company _
                                )

            ' The first row of the reply carries status and, when status is 0, idcatalogo, the id
            ' of the new personal record.
            importStatus = respVelvalorBolsa(0)("status")

            If respVelvalorBolsa(0)("status") = 0 Then

                ' The application is created only when the personal insert returned a positive id.
                If respVelvalorBolsa(0)("idcatalogo") > 0 Then

                    respRecl = Data.SolicitudVelvalorBolsa.AddrhSolicitudWEB(respVelvalorBolsa(0)("idcatalogo"), _
                                          Solicitudes(ctaRegistros)("religion"), _
                                          Solicitudes(ctaRegistros)("workDate"), _
                                          Solicitudes(ctaRegistros)("pay"), _
                                          Solicitudes(ctaRegistros)("serviceRecord"), _
                                          Solicitudes(ctaRegistros)("passport"), _
                                          Solicitudes(ctaRegistros)("handlingCard"), _
                                          Solicitudes(ctaRegistros)("JobTitle") _
                                        )
                    ' Child records are written only when the application insert returned a
                    ' positive idsolicitudes.
                    If respRecl(0)("idsolicitudes") > 0 Then


                        'Para Guardar los idiomas de la solcitud
                        SolicitudesR = GetDataReportLanguajes(BrwSolicitud.Item(1, currentRow).Value)

                        For ctaReg = 0 To SolicitudesR.Count - 1

                            ' Records with languagesid of zero or less are skipped. The rest are
                            ' attached to the application id idsolicitudes.
                            If SolicitudesR(ctaReg)("languagesid") > 0 Then

                                Data.SolicitudVelvalorBolsa.AddrhIdiomasWEB(respRecl(0)("idsolicitudes"), _
                                                 SolicitudesR(ctaReg)("institute"), _
                                                 SolicitudesR(ctaReg)("dateBeginning"), _
                                                 SolicitudesR(ctaReg)("dateTerm"), _
                                                 SolicitudesR(ctaReg)("speak"), _
                                                 SolicitudesR(ctaReg)("write"), _
                                                 SolicitudesR(ctaReg)("reading"), _
                                                 SolicitudesR(ctaReg)("languagesName") _
                                )
                            End If
                        Next

                        SolicitudesR = GetDataReportKnowledge(BrwSolicitud.Item(1, currentRow).Value)

                        'Para guardar los conocimientis de la persona
                        For ctaReg = 0 To SolicitudesR.Count - 1

                            ' Knowledge is stored under the personal id idcatalogo, not the
                            ' application id. Its level is 50 + points * 16, so points 2 gives 82
                            ' and points 0 gives 50.
                            Data.SolicitudVelvalorBolsa.AddrhConocimientosWEB(respVelvalorBolsa(0)("idcatalogo"), 50 + SolicitudesR(ctaReg)("points") * 16, _
                                                SolicitudesR(ctaReg)("knowledge"), "")
                        Next

                        'Experiencia
                        SolicitudesR = GetDataReportExperience(BrwSolicitud.Item(1, currentRow).Value)

                        'Para guardar el area de experiencia como conocimientos

                        For ctaReg = 0 To SolicitudesR.Count - 1

                            ' Experience areas are stored as knowledge with level 0 and the text
                            ' "area, subcategory", each part trimmed. For example, "Ventas " and "
                            ' Retail" become "Ventas, Retail".
                            Data.SolicitudVelvalorBolsa.AddrhConocimientosWEB(respVelvalorBolsa(0)("idcatalogo"), 0,
                                                Trim(SolicitudesR(ctaReg)("workAreaName")) & ", " & Trim(SolicitudesR(ctaReg)("subcategory")), "")

                        Next
                        'Para guardar la experiencia laboral
                        SolicitudesR = GetDataReportTrajectory(BrwSolicitud.Item(1, currentRow).Value)

                        For ctaReg = 0 To SolicitudesR.Count - 1

                            ' Only records with trajectoryId greater than zero become work-history
                            ' rows on the application. The final "S" is passed as a fixed value
                            ' for every row.
                            If SolicitudesR(ctaReg)("trajectoryId") > 0 Then

                                Data.SolicitudVelvalorBolsa.AddrhExperienciaLaboralWEB( _
                                                        respRecl(0)("idsolicitudes"), _
                                                        SolicitudesR(ctaReg)("dateBeginning"), _
                                                        SolicitudesR(ctaReg)("dateTerm"), _
                                                        SolicitudesR(ctaReg)("company"), _
                                                        SolicitudesR(ctaReg)("address"), _
                                                        SolicitudesR(ctaReg)("telephone"), _
                                                        SolicitudesR(ctaReg)("workStation"), _
                                                        SolicitudesR(ctaReg)("lastPay"), _
                                                        SolicitudesR(ctaReg)("reasonSeparation"), _
                                                        SolicitudesR(ctaReg)("directSuperior"), _
                                                        SolicitudesR(ctaReg)("superiorWorkStation"), _
                                                        "S" _
                                                    )
                            End If
                        Next

                        'Para guardar los estudios de la solicitud
                        SolicitudesR = GetDataReportStudies(BrwSolicitud.Item(1, currentRow).Value)

                        For ctaReg = 0 To SolicitudesR.Count - 1

                            ' Only records with studiesId greater than zero are inserted. Studies
                            ' also receive _Company.
                            If SolicitudesR(ctaReg)("studiesId") > 0 Then

                                Data.SolicitudVelvalorBolsa.AddrhEstudiosWEB( _
                                                        SolicitudesR(ctaReg)("school"), _
                                                        SolicitudesR(ctaReg)("specialty"), _
                                                        SolicitudesR(ctaReg)("lebel"), _
                                                        respRecl(0)("idsolicitudes"), _
                                                        SolicitudesR(ctaReg)("certificateName"), _
                                                        SolicitudesR(ctaReg)("yearStudy"), _
                                                        SolicitudesR(ctaReg)("yearFinishStudy"), _
                                                        SolicitudesR(ctaReg)("population"), _
                                           SolicitudesR(ctaReg)("certificateName"), _
                                           SolicitudesR(ctaReg)("typeEducation"), _
                                                         _Company _
                                                    )
                            End If
                        Next

                    End If

                End If

            ElseIf respVelvalorBolsa(0)("status") = 1 Then

                ' Status 1 and status 2 each name where the applicant already exists. Any other
                ' nonzero status gets a generic message.
                MsgBox("El aspirante ya esta registrado en la NOMINA")

            ElseIf respVelvalorBolsa(0)("status") = 2 Then

                MsgBox("El aspirante ya esta registrado en RECURSOS HUMANOS")

            Else

                MsgBox("El aspirante ya esta registrado base de datos")

            End If


        Next

        ' Reflects only the status of the last processed record, so this message can appear even
        ' when another record was rejected.
        If importStatus = 0 Then
            MsgBox("La solicitud fue importada con exito")
        End If

    End Sub


    ''' <summary>
    ''' Sets the company and loads the publication key before the user can press any button.
    ''' </summary>
    Private Sub WndMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim id As Integer = 0
        ' Default company when no command-line argument is given. GetkeyPublication is then called
        ' with id 0, not with this value.
        _Company = 6

        If My.Application.CommandLineArgs.Count > 0 Then
            ' A non-numeric first argument makes Convert.ToInt32 throw here, during load.
            id = Convert.ToInt32(My.Application.CommandLineArgs.First)
            _Company = id
        End If

        Dim ResKey() As Hashtable = Data.VelvalorBolsa.GetkeyPublication(id)

        ' IsArray also rejects Nothing, so a missing reply and an empty reply both lead to
        ' "Error".
        If IsArray(ResKey) AndAlso ResKey.Length > 0 Then

            Dim dr As Hashtable = ResKey(0)

            keyWeb.Text = Convert.ToString(dr("keyPublication"))

        Else

            ' This is the marker the click handlers check for and replace with an empty key.
            keyWeb.Text = "Error"

        End If

    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
