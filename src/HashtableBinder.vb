''' <summary>
''' Lets the BinaryFormatter read only what the job bank's answers hold: arrays of Hashtable records
''' of plain values. Text, numbers and dates travel as primitives and never reach a binder; DBNull
''' travels as mscorlib's UnitySerializationHolder. Any other type named in an answer stops the
''' reading with a SerializationException, so no other class is built from remote data.
''' </summary>
Public Class HashtableBinder
    Inherits System.Runtime.Serialization.SerializationBinder

    Private Shared ReadOnly Allowed() As Type = {GetType(Hashtable), GetType(DBNull).Assembly.GetType("System.UnitySerializationHolder")}

    Public Overrides Function BindToType(assemblyName As String, typeName As String) As Type
        For Each allowedType As Type In Allowed
            If allowedType.FullName = typeName Then Return allowedType
        Next
        Throw New System.Runtime.Serialization.SerializationException("Tipo no permitido en la respuesta de VELVALOR-BOLSA: " & typeName)
    End Function

End Class
