' Holds application-wide state: two OLE DB connections to password-protected Jet database files
' under Config, language lookup collections with an on/off flag, and the branding strings used for
' titles and message boxes. CheckCollection maps a text key to its translation, and
' UpdateInLogFile in Module1 runs each log message through it. SetTitleIcon reads a single
' branding row through ConData, overwrites the branding strings, and gives the passed form an icon
' built from the stored image bytes.
Imports System.Data.OleDb

Module General
    Public ConDataLang As New OleDb.OleDbConnection("Provider=Microsoft.jet.OLEDB.4.0.;Data Source=" & Application.StartupPath & "\Config\paraL.apl;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
    Public ConData As New OleDb.OleDbConnection("Provider=Microsoft.jet.OLEDB.4.0.;Data Source=" & Application.StartupPath & "\Config\para.apl;Jet OLEDB:Database Password=YOUR_DB_PASSWORD")
    Public languageCol As New Collection
    Public setLanguage As String = "English"
    Public ClanguageCol As New Collection
    Public ForRestart As Boolean = False
    Public chkLanguageDB As Boolean = False
    Public g_TitleMessageBox As String = "PowerVideo Plus"
    Public g_ApplicationName As String = "PowerVideo Plus"
    Public g_Manufacture As String = "DordaLia"
    Private Declare Function DestroyIcon Lib "user32.dll" (ByVal hIcon As IntPtr) As Boolean
    ''' <summary>
    ''' The result is set to item before the lookup, so a missing key, chkLanguageDB being False, or
    ''' any exception all return the input unchanged. A translation is returned only when both the
    ''' key exists and the flag is True.
    ''' </summary>
    Public Function CheckCollection(ByVal item As String) As String
        CheckCollection = item
        Try
            If ClanguageCol.Contains(item) Then
                If chkLanguageDB = True Then
                    CheckCollection = ClanguageCol.Item(item)
                Else
                    CheckCollection = item
                End If
            End If
        Catch ex As Exception

        End Try

    End Function
    Public Sub SetTitleIcon(ByVal frm As System.Windows.Forms.Form)
        Try
            ' The check uses a relative path, so it looks in the current working directory rather
            ' than the startup folder.
            If IO.File.Exists("CMSTheme.exe") = True Then
                Dim logoadapter As New OleDbDataAdapter("Select * from CompanyLogo", ConData)
                Dim logoTable As New DataTable
                logoTable.Clear()
                logoadapter.Fill(logoTable)
                ' Branding is applied only when the table holds exactly one row; zero or several
                ' rows leave the default strings in place.
                If logoTable.Rows.Count = 1 Then
                    Try
                        g_ApplicationName = logoTable.Rows(0).Item("ApplicationName").ToString
                        g_Manufacture = logoTable.Rows(0).Item("CompanyName").ToString
                        g_TitleMessageBox = g_ApplicationName
                        '---Title icon
                        Const imageNameTitle As String = "Title.ico"
                        ' The TitleLogo bytes are written to Title.ico in the working directory,
                        ' replacing any earlier file, so that Image.FromFile can load them as a
                        ' bitmap.
                        Dim theTitle As System.IO.FileStream = New System.IO.FileStream(imageNameTitle, System.IO.FileMode.Create)
                        Dim dataTitle() As Byte = CType(logoTable.Rows(0).Item("TitleLogo"), Byte())
                        theTitle.Write(dataTitle, 0, dataTitle.Length)
                        theTitle.Close()
                        theTitle = Nothing

                        Dim imageTitle As Bitmap = CType(Image.FromFile(imageNameTitle), Bitmap)
                        Dim hIconTitle As IntPtr = imageTitle.GetHicon()
                        Dim iconTitle As Icon = Icon.FromHandle(hIconTitle)
                        ' The clone gives the form its own icon, so it stays valid after the
                        ' temporary Icon is disposed and the native handle from GetHicon is
                        ' released by DestroyIcon below.
                        frm.Icon = CType(iconTitle.Clone(), Icon)
                        iconTitle.Dispose()
                        imageTitle.Dispose()
                        DestroyIcon(hIconTitle)
                    Catch exT As Exception

                    End Try
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
End Module
