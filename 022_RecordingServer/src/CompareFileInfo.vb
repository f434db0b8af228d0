' Orders FileInfo objects by LastWriteTime, oldest first, for non-generic sorting; any other
' object type makes the cast throw.
Imports System.IO
Imports System.Collections.Generic

Public Class CompareFileInfo
    Implements IComparer

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

        Dim fx As FileInfo = CType(x, FileInfo)
        Dim fy As FileInfo = CType(y, FileInfo)

        Return Date.Compare(fx.LastWriteTime, fy.LastWriteTime)

    End Function

End Class
