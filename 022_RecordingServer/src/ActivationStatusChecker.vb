''' <summary>
''' Checks an activation key by having LicenseGeneration regenerate the expected key from the
''' installation ID and license and comparing it with the trimmed supplied key. On a match it
''' returns "OK+" followed by the decrypted key, otherwise "ERR"; on an exception it shows a message
''' box and returns "0".
''' </summary>
Module ActivationStatusChecker
    Dim LicObj As New LicenseGeneration
    Public Function CheckActivation(ByVal InstID As String, ByVal lic As String, ByVal actKey As String) As String
        Try
            Dim LicObj As New LicenseGeneration
            Dim decryptedKey As String
            decryptedKey = LicObj.DecryptActivationKey(actKey)
            If actKey.Trim = LicObj.GenerateActivationKey(InstID, lic) Then
                CheckActivation = "OK+" + LicObj.DecryptActivationKey(actKey)
            Else
                CheckActivation = "ERR"
            End If
        Catch ex As Exception
            MsgBox(ex)
            CheckActivation = 0
        End Try
    End Function
End Module
