''' <summary>
''' Fills the device-name and port captions from General.CheckCollection, appending " :"; any
''' failure is swallowed and the labels keep their designer text.
''' </summary>
Public Class frmInfo

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            Try


                lblDeviceN.Text = General.CheckCollection("Device Name") & " :"
                lblPor.Text = General.CheckCollection("Port") & " :"
            Catch ex As Exception

            End Try
        Catch ex As Exception

        End Try
    End Sub

End Class
