' Keeps the application's shared language state and small string helpers. CheckCollection turns a
' text key into its translation from ClanguageCol when chkLanguageDB is True, and otherwise
' returns the key itself. The two tag helpers find opening and closing tags with plain InStr
' searches, with no XML parser, and return the text between them. All fields are module-level, so
' every form reads and changes the same collections and flags.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.DateInterval
Module General
    Public Declare Function GetShortPathName Lib "kernel32" Alias "GetShortPathNameA" ( _
        ByVal lpszLongPath As String, _
        ByVal lpszShortPath As String, _
        ByVal lBuffer As Integer) As Integer
    Public ConnLang As New OleDbConnection("Provider=Microsoft.jet.OLEDB.4.0.;Data Source=" & _
                                              Application.StartupPath & "\Config\paraL.apl;Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD")
    Public languageCol As New Collection
    Public setLanguage As String = "English"
    Public ClanguageCol As New Collection
    Public ForRestart As Boolean = False
    Public chkLanguageDB As Boolean = False

    Public Function CheckCollection(ByVal item As String) As String
        Try
            ' When the flag is off, the key is returned unchanged, so callers can always pass
            ' display text as the key.
            If chkLanguageDB = True Then
                ' Looking up a key that is not in the Collection throws, and the Catch below then
                ' returns the key as the fallback text.
                Return ClanguageCol(item)
            Else
                Return item
            End If
        Catch ex As Exception
            Return item
        End Try

    End Function

    Public Function getACKValueOf(ByVal xAckNo As String, ByVal sAck As String) As String

        Dim xStartTag As String
        Dim xEndTag As String
        Dim xStartPosition As Integer
        Dim xEndPosition As Integer

        Try

            xStartTag = "<" & sAck & ">"
            ' Only the first matching opening tag is used. For example, "<id>42</id>" with sAck
            ' "id" gives start 1+2+2=5, end 7, and Mid(…,5,2) returns "42".
            xStartPosition = InStr(1, xAckNo, xStartTag)
            If xStartPosition = 0 Then Return "err"
            xStartPosition = xStartPosition + Len(sAck) + 2
            xEndTag = "</" & sAck & ">"
            xEndPosition = InStr(1, xAckNo, xEndTag)

            ' If the end tag is missing, xEndPosition is 0 and the length is negative, so Mid
            ' throws and the Catch returns "err".
            getACKValueOf = Mid(xAckNo, xStartPosition, xEndPosition - xStartPosition)

        Catch ex As Exception
            Return "err"
        End Try

    End Function

    Public Function getTagValue(ByVal xAckno As String, ByVal xChildTag As String, ByVal xParentTag As String, ByVal xPosition As Long)
        Dim xName As String = ""
        Try
            Dim xStartTag As String
            Dim xEndTag As String
            Dim xStartPosition As Integer
            Dim xEndPosition As Integer
            ' Or on the two InStr results is true when either tag appears. xChildTag is used only
            ' in this check.
            If (InStr(xAckno, xChildTag) Or InStr(xAckno, xParentTag)) Then
                xStartPosition = 1
                ' Each pass searches from the previous content start, so the loop ends on the
                ' xPosition-th parent tag. For example, "<a>1</a><a>2</a>" with position 2 gives
                ' "2". If xPosition is 0, the end position stays 0, Mid throws, and "" is returned
                ' after the message box.
                For z As Long = 1 To xPosition
                    xStartTag = "<" & xParentTag & ">"
                    xStartPosition = InStr(xStartPosition, xAckno, xStartTag) + Len(xParentTag) + 2
                    xEndTag = "</" & xParentTag & ">"
                    xEndPosition = InStr(xStartPosition, xAckno, xEndTag)
                Next
                xName = Mid(xAckno, xStartPosition, xEndPosition - xStartPosition)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        Return xName

    End Function
End Module
