' Stand-in for System.Data.SqlServerCe.SqlCeException (SQL Server Compact's provider): every engine
' error reaches the caller as this type, with SQL Server Compact's native error number where the
' program tests one (25011 not a database of this engine, 25028 wrong password).
Namespace System.Data.SqlServerCe
    Public Class SqlCeException
        Inherits Common.DbException

        Private ReadOnly mNative As Integer

        Public Sub New(ByVal message As String, ByVal nativeError As Integer, Optional ByVal inner As Exception = Nothing)
            MyBase.New(message, inner)
            mNative = nativeError
        End Sub

        Public ReadOnly Property NativeError() As Integer
            Get
                Return mNative
            End Get
        End Property
    End Class
End Namespace
