' Stand-in for System.Data.OleDb.OleDbException and OleDbSchemaGuid of the .NET Framework
' (Mono's OleDb is not implemented). Errors of the stand-in connection and commands come as
' OleDbException, as Jet's do.
Imports System.Data.Common

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class OleDbException
        Inherits DbException

        Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
            MyBase.New(message, inner)
        End Sub
    End Class

    Friend NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As Guid = New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

End Namespace
