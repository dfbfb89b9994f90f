Namespace Data

    ''' <summary>Writes a VELVALOR-BOLSA applicant into the HR database. A new id is MAX(id) + 1, taken in the INSERT.</summary>
    Public Class SolicitudVelvalorBolsa

        ''' <summary>
        ''' One row with status and idcatalogo. Status 1: a payroll (NOMINA) employee of the company
        ''' has the same RFC or CURP; 2: the company's HR personnel has it; otherwise the person is
        ''' added to rhpersonal and status is 0 with the new idcatalogo.
        ''' </summary>
        Public Shared Function AddrhpersonalWEB(ByVal nombre As String, ByVal paterno As String, ByVal materno As String, ByVal sexo As String,
                                                ByVal edoCivil As String, ByVal domicilio As String, ByVal colonia As String, ByVal ciudad As String,
                                                ByVal cp As String, ByVal fchNac As Date, ByVal telefono As String, ByVal nacionalidad As String,
                                                ByVal rfc As String, ByVal curp As String, ByVal afiliacion As String, ByVal email As String,
                                                ByVal edoNac As Integer, ByVal company As Integer) As Hashtable()
            ' The CASE is checked top to bottom, so a person found in both nomina and rhpersonal
            ' of the company gets 1, never 2. Matching either RFC or CURP is enough, and only rows
            ' of the same company count. As a SELECT without FROM it gives exactly one row, and
            ' the constant 0 AS idcatalogo gives it the same columns as the insert's answer.
            Dim registered() As Hashtable = Tools.ReadRows(Tools.ExecuteQuery(
                "SELECT CASE WHEN EXISTS (SELECT 1 FROM nomina WHERE company = @company AND (rfc = @rfc OR curp = @curp)) THEN 1 " &
                "WHEN EXISTS (SELECT 1 FROM rhpersonal WHERE company = @company AND (rfc = @rfc OR curp = @curp)) THEN 2 " &
                "ELSE 0 END AS status, 0 AS idcatalogo",
                parameters:=New Hashtable From {{"@company", company}, {"@rfc", rfc}, {"@curp", curp}}))
            ' Indexing row 0 holds because the check above always yields one row. For status 1 or
            ' 2 the check's own row is returned and nothing is inserted, so the caller gets
            ' idcatalogo 0. For example, an RFC already on the company's payroll gives {status=1,
            ' idcatalogo=0}.
            If registered(0)("status") <> 0 Then Return registered

            ' MAX runs over all of rhpersonal, not per company, so idcatalogo numbers are shared
            ' by every company. COALESCE makes the first id 1 on an empty table; with a highest id
            ' of 41 the new person gets 42. The INSERT yields no result set, so the rows come from
            ' the trailing SELECT, which reads the maximum back as the new id.
            Return Tools.ReadRows(Tools.ExecuteQuery(
                "INSERT INTO rhpersonal (idcatalogo, company, nombre, paterno, materno, sexo, edocivil, domicilio, colonia, ciudad, cp, fchnac, " &
                "telefono, nacionalidad, rfc, curp, afiliacion, email, edonac) " &
                "SELECT COALESCE(MAX(idcatalogo), 0) + 1, @company, @nombre, @paterno, @materno, @sexo, @edocivil, @domicilio, @colonia, @ciudad, " &
                "@cp, @fchnac, @telefono, @nacionalidad, @rfc, @curp, @afiliacion, @email, @edonac FROM rhpersonal; " &
                "SELECT 0 AS status, MAX(idcatalogo) AS idcatalogo FROM rhpersonal",
                parameters:=New Hashtable From {{"@company", company}, {"@nombre", nombre}, {"@paterno", paterno}, {"@materno", materno},
                                                {"@sexo", sexo}, {"@edocivil", edoCivil}, {"@domicilio", domicilio}, {"@colonia", colonia},
                                                {"@ciudad", ciudad}, {"@cp", cp}, {"@fchnac", fchNac}, {"@telefono", telefono},
                                                {"@nacionalidad", nacionalidad}, {"@rfc", rfc}, {"@curp", curp}, {"@afiliacion", afiliacion},
                                                {"@email", email}, {"@edonac", edoNac}}))
        End Function

        ''' <summary>Adds the application of a person in rhpersonal; one row with the new idsolicitudes.</summary>
        Public Shared Function AddrhSolicitudWEB(ByVal idcatalogo As Integer, ByVal religion As String, ByVal fchTrabajo As Date, ByVal sueldo As Decimal,
                                                 ByVal cartilla As String, ByVal pasaporte As String, ByVal licencia As String, ByVal puesto As String) As Hashtable()
            ' idcatalogo is the id from AddrhpersonalWEB's status-0 answer. The idsolicitudes read
            ' back here is the key that AddrhIdiomasWEB, AddrhExperienciaLaboralWEB and
            ' AddrhEstudiosWEB take, so the order is: person first, then the application, then its
            ' languages, jobs and studies. Numbering is table-wide, with 1 for an empty table.
            Return Tools.ReadRows(Tools.ExecuteQuery(
                "INSERT INTO rhsolicitudes (idsolicitudes, idcatalogo, religion, fchtrabajo, sueldo, cartilla, pasaporte, licencia, puesto) " &
                "SELECT COALESCE(MAX(idsolicitudes), 0) + 1, @idcatalogo, @religion, @fchtrabajo, @sueldo, @cartilla, @pasaporte, @licencia, @puesto " &
                "FROM rhsolicitudes; SELECT MAX(idsolicitudes) AS idsolicitudes FROM rhsolicitudes",
                parameters:=New Hashtable From {{"@idcatalogo", idcatalogo}, {"@religion", religion}, {"@fchtrabajo", fchTrabajo}, {"@sueldo", sueldo},
                                                {"@cartilla", cartilla}, {"@pasaporte", pasaporte}, {"@licencia", licencia}, {"@puesto", puesto}}))
        End Function

        ''' <summary>Adds one language of an application.</summary>
        Public Shared Function AddrhIdiomasWEB(ByVal idsolicitudes As Integer, ByVal instituto As String, ByVal fchInicio As Date, ByVal fchTermino As Date,
                                               ByVal habla As Integer, ByVal escribe As Integer, ByVal lee As Integer, ByVal idioma As String) As Hashtable()
            ' No SELECT follows the INSERT, so the new ididioma is not read back. habla, escribe
            ' and lee are stored as given, with no range check here. One call adds one language,
            ' so an applicant with three languages needs three calls with the same idsolicitudes.
            Return Tools.ReadRows(Tools.ExecuteQuery(
                "INSERT INTO rhidiomas (ididioma, idsolicitudes, instituto, fchinicio, fchtermino, habla, escribe, lee, idioma) " &
                "SELECT COALESCE(MAX(ididioma), 0) + 1, @idsolicitudes, @instituto, @fchinicio, @fchtermino, @habla, @escribe, @lee, @idioma FROM rhidiomas",
                parameters:=New Hashtable From {{"@idsolicitudes", idsolicitudes}, {"@instituto", instituto}, {"@fchinicio", fchInicio},
                                                {"@fchtermino", fchTermino}, {"@habla", habla}, {"@escribe", escribe}, {"@lee", lee}, {"@idioma", idioma}}))
        End Function

        ''' <summary>Adds one knowledge (or experience area) of a person in rhpersonal.</summary>
        Public Shared Function AddrhConocimientosWEB(ByVal idcatalogo As Integer, ByVal porcentaje As Integer, ByVal conocimiento As String,
                                                     ByVal observaciones As String) As Hashtable()
            ' This row hangs from the person (idcatalogo), not from an application, so it belongs
            ' to every application of that person. Nothing checks for an equal conocimiento
            ' already stored, so calling twice gives two rows.
            Return Tools.ReadRows(Tools.ExecuteQuery(
                "INSERT INTO rhconocimientos (idconocimiento, idcatalogo, porcentaje, conocimiento, observaciones) " &
                "SELECT COALESCE(MAX(idconocimiento), 0) + 1, @idcatalogo, @porcentaje, @conocimiento, @observaciones FROM rhconocimientos",
                parameters:=New Hashtable From {{"@idcatalogo", idcatalogo}, {"@porcentaje", porcentaje}, {"@conocimiento", conocimiento},
                                                {"@observaciones", observaciones}}))
        End Function

        ''' <summary>Adds one job of the applicant's work history.</summary>
        Public Shared Function AddrhExperienciaLaboralWEB(ByVal idsolicitudes As Integer, ByVal fchInicio As Date, ByVal fchTermino As Date, ByVal empresa As String,
                                                          ByVal domicilio As String, ByVal telefono As String, ByVal puesto As String, ByVal ultimoSueldo As Decimal,
                                                          ByVal motivoSeparacion As String, ByVal jefe As String, ByVal puestoJefe As String, ByVal web As String) As Hashtable()
            ' Takes the idsolicitudes returned by AddrhSolicitudWEB. fchInicio and fchTermino are
            ' stored in whatever order they come. The new idexperiencia is numbered over the whole
            ' table and is not returned.
            Return Tools.ReadRows(Tools.ExecuteQuery(
                "INSERT INTO rhexperiencialaboral (idexperiencia, idsolicitudes, fchinicio, fchtermino, empresa, domicilio, telefono, puesto, " &
                "ultimosueldo, motivoseparacion, jefe, puestojefe, web) " &
                "SELECT COALESCE(MAX(idexperiencia), 0) + 1, @idsolicitudes, @fchinicio, @fchtermino, @empresa, @domicilio, @telefono, @puesto, " &
                "@ultimosueldo, @motivoseparacion, @jefe, @puestojefe, @web FROM rhexperiencialaboral",
                parameters:=New Hashtable From {{"@idsolicitudes", idsolicitudes}, {"@fchinicio", fchInicio}, {"@fchtermino", fchTermino},
                                                {"@empresa", empresa}, {"@domicilio", domicilio}, {"@telefono", telefono}, {"@puesto", puesto},
                                                {"@ultimosueldo", ultimoSueldo}, {"@motivoseparacion", motivoSeparacion}, {"@jefe", jefe},
                                                {"@puestojefe", puestoJefe}, {"@web", web}}))
        End Function

        ''' <summary>Adds one study of an application.</summary>
        Public Shared Function AddrhEstudiosWEB(ByVal escuela As String, ByVal especialidad As String, ByVal nivel As String, ByVal idsolicitudes As Integer,
                                                ByVal certificado As String, ByVal anioInicio As Integer, ByVal anioFin As Integer, ByVal poblacion As String,
                                                ByVal documento As String, ByVal tipoEducacion As String, ByVal company As Integer) As Hashtable()
            ' Unlike its sibling methods, the parameters start with escuela, and idsolicitudes
            ' comes fourth, so a positional caller must follow this order. This is the only child
            ' row that also stores company. anioInicio and anioFin are plain integers, stored
            ' without a check on their order.
            Return Tools.ReadRows(Tools.ExecuteQuery(
                "INSERT INTO rhestudios (idestudio, escuela, especialidad, nivel, idsolicitudes, certificado, anioinicio, aniofin, poblacion, " &
                "documento, tipoeducacion, company) " &
                "SELECT COALESCE(MAX(idestudio), 0) + 1, @escuela, @especialidad, @nivel, @idsolicitudes, @certificado, @anioinicio, @aniofin, " &
                "@poblacion, @documento, @tipoeducacion, @company FROM rhestudios",
                parameters:=New Hashtable From {{"@escuela", escuela}, {"@especialidad", especialidad}, {"@nivel", nivel},
                                                {"@idsolicitudes", idsolicitudes}, {"@certificado", certificado}, {"@anioinicio", anioInicio},
                                                {"@aniofin", anioFin}, {"@poblacion", poblacion}, {"@documento", documento},
                                                {"@tipoeducacion", tipoEducacion}, {"@company", company}}))
        End Function

    End Class

End Namespace
