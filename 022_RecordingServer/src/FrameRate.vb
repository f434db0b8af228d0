''' <summary>
''' Counts j calls that share a timestamp prefix (all but the last three characters); on a prefix
''' change j stores and returns that prefix's call count, otherwise 0.
''' </summary>
Public Class FrameRate
    Public fps As Int16
    Private LastFrameTimeStamp As String
    Private frameCount As Int16 = 0
    Public Function j(ByVal TimeStamp As String) As Int16
        If (TimeStamp.Substring(0, TimeStamp.Length - 3).Equals(LastFrameTimeStamp)) Then
            frameCount = frameCount + 1
        Else
            fps = frameCount + 1
            LastFrameTimeStamp = TimeStamp.Substring(0, TimeStamp.Length - 3)
            frameCount = 0
            Return fps
        End If
    End Function
End Class
