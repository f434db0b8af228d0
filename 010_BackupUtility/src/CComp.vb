Imports System.IO
Imports System.IO.Compression

''' <summary>
''' Compresses bytes in gzip format: the export writes Config\para.apl through it into a .bak,
''' and frmCompression compresses any file with it.
''' </summary>
Public Class CComp
    Public Function CompressByte(ByVal bySource As Byte()) As Byte()
        Dim msDest As New MemoryStream
        Using gzDest As New GZipStream(msDest, CompressionMode.Compress)
            gzDest.Write(bySource, 0, bySource.Length)
        End Using
        Return msDest.ToArray()
    End Function
End Class

''' <summary>
''' Restores what CComp compressed. Bytes that are not gzip throw InvalidDataException.
''' </summary>
Public Class CDecomp
    Public Function DecompressByte(ByVal bySource As Byte()) As Byte()
        Using gzSource As New GZipStream(New MemoryStream(bySource), CompressionMode.Decompress), msDest As New MemoryStream
            gzSource.CopyTo(msDest)
            Return msDest.ToArray()
        End Using
    End Function
End Class
