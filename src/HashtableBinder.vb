''' <summary>
''' Lets the BinaryFormatter read only what the job bank's answers hold: arrays of Hashtable records
''' of plain values (text, numbers, dates, DBNull, which travels as mscorlib's UnitySerializationHolder).
''' Any other type in an answer stops the reading with a SerializationException, so no other class is
''' built from remote data.
''' </summary>
Public Class HashtableBinder
    Inherits System.Runtime.Serialization.SerializationBinder

    Private Shared ReadOnly Allowed() As Type = {GetType(Hashtable), GetType(Hashtable()), GetType(Object()), GetType(String),
                                                 GetType(Boolean), GetType(Byte), GetType(Short), GetType(Integer), GetType(Long),
                                                 GetType(Single), GetType(Double), GetType(Decimal), GetType(Date), GetType(DBNull),
                                                 GetType(DBNull).Assembly.GetType("System.UnitySerializationHolder")}

    Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
        For Each allowedType As Type In Allowed
            If allowedType.FullName = typeName Then Return allowedType
        Next
        Throw New System.Runtime.Serialization.SerializationException("Tipo no permitido en la respuesta de VELVALOR-BOLSA: " & typeName)
    End Function

End Class
