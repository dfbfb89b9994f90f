Namespace Data

    Public Class VelvalorBolsa

        ''' <summary>The company's VELVALOR-BOLSA publication key (column keyPublication); no row for an unknown company.</summary>
        Public Shared Function GetkeyPublication(ByVal company As Integer) As Hashtable()
            Return Tools.ReadRows(Tools.ExecuteQuery("SELECT keyPublication FROM velvalorbolsa WHERE company = @company", _
                                                     parameters:=New Hashtable From {{"@company", company}}))
        End Function

    End Class

End Namespace
