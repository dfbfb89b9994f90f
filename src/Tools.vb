''' <summary>
''' Runs SQL against the configured database and turns the results into row tables. ExecuteQuery
''' opens a connection, binds optional named parameters and returns a live reader that owns the
''' connection. ReadRows can take that reader, copy each row into a Hashtable and close it, which
''' also releases the connection.
''' </summary>
Public Class Tools
    Public Shared Function ExecuteQuery(sqlStatement As String, Optional ByVal commandTimeoutSeconds As Integer = 120, Optional ByVal parameters As Hashtable = Nothing) As System.Data.SqlClient.SqlDataReader
        Dim cn As System.Data.SqlClient.SqlConnection = Nothing
        Dim oReader As System.Data.SqlClient.SqlDataReader = Nothing
        Dim cmd As System.Data.SqlClient.SqlCommand = Nothing
        Try

            cn = New System.Data.SqlClient.SqlConnection(Configuration.ConnectionString)
            cn.Open()

            cmd = New System.Data.SqlClient.SqlCommand(sqlStatement, cn)
            cmd.CommandTimeout = commandTimeoutSeconds
            ' Parameters by name; Nothing is sent as NULL.
            If parameters IsNot Nothing Then
                For Each name As String In parameters.Keys
                    cmd.Parameters.AddWithValue(name, If(parameters(name), DBNull.Value))
                Next
            End If
            ' CloseConnection ties the connection to the reader, so the caller must close the
            ' returned reader to free the connection.
            oReader = cmd.ExecuteReader(CommandBehavior.CloseConnection)

            Return oReader
        Catch ex As Exception
            ' On any failure, the command and connection are released before Throw rethrows the
            ' original exception, so no open connection is left behind.
            If cmd IsNot Nothing Then
                cmd.Dispose()
                cmd = Nothing
            End If
            If oReader IsNot Nothing AndAlso Not oReader.IsClosed Then oReader.Close()
            If cn IsNot Nothing Then
                cn.Close()
                cn.Dispose()
                cn = Nothing
            End If
            Throw
        End Try

    End Function

    ''' <summary>Reads every row of the reader into a Hashtable keyed by column name, then closes the reader.</summary>
    Public Shared Function ReadRows(ByVal reader As System.Data.SqlClient.SqlDataReader) As Hashtable()
        Dim rows As New List(Of Hashtable)
        ' Using closes the reader even if Read throws.
        Using reader
            While reader.Read()
                Dim row As New Hashtable
                For column As Integer = 0 To reader.FieldCount - 1
                    ' Duplicate column names overwrite each other: with two columns named Id, only
                    ' the later value remains.
                    row(reader.GetName(column)) = reader.GetValue(column)
                Next
                rows.Add(row)
            End While
        End Using
        Return rows.ToArray()
    End Function

End Class
