' Stand-in for System.Data.SqlServerCe.SqlCeParameter and SqlCeParameterCollection (SQL Server
' Compact's provider): named values bound by name (@name) when the command runs.
Namespace System.Data.SqlServerCe
    Public Class SqlCeParameter
        Public Property ParameterName As String
        Public Property Value As Object
    End Class

    Public Class SqlCeParameterCollection
        Inherits Collections.ObjectModel.Collection(Of SqlCeParameter)

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As SqlCeParameter
            Dim p As New SqlCeParameter With {.ParameterName = parameterName, .Value = value}
            Add(p)
            Return p
        End Function
    End Class
End Namespace
