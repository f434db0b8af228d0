Partial Public Class frmFullScreen

    ''' <summary>
    ''' intWidth, intHeight and XCordinate are read only in Load, so they must be set before the
    ''' form is shown.
    ''' </summary>
    Public intWidth As Integer
    Public intHeight As Integer
    Public XCordinate As Point
    Public Event CloseFullScreen(ByVal frm As Form)
    Private _lbl As Label
    ''' <summary>
    ''' Tag2 must be set before the first resize. Otherwise lbl_Resize hits a null label and
    ''' silently skips repositioning.
    ''' </summary>
    Public Property Tag2() As Label
        Get
            Return _lbl
        End Get
        Set(ByVal value As Label)
            _lbl = value
        End Set
    End Property

    Private pnt As Point

    ''' <summary>
    ''' The form does not close itself; whoever handles CloseFullScreen decides what happens.
    ''' </summary>
    Private Sub frmFullScreen_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        RaiseEvent CloseFullScreen(Me)
    End Sub

    Private Sub frmFullScreen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmFullScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            GC.Collect()

            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            ' The handler is attached before the size is applied, so the Width and Height
            ' assignments below trigger lbl_Resize.
            AddHandler Me.Resize, AddressOf lbl_Resize

            ' Tag must hold a UserControl, or the cast throws and the rest of Load is skipped
            ' after the MsgBox.
            CType(Me.Tag, UserControl).Dock = DockStyle.Fill

            Me.Top = XCordinate.Y
            Me.Left = XCordinate.X
            Me.Width = intWidth
            Me.Height = intHeight

            Me.TopMost = True

            ' Height is applied a second time in case the earlier size changes left it different.
            If Me.Height <> intHeight Then
                Me.Height = intHeight
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    Private Sub lbl_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Me.BringToFront()

            Me.BackColor = Color.Black
            Dim hgt, wdt As Integer

            hgt = Me.Height
            wdt = Me.Width

            hgt /= 2
            wdt /= 2

            ' The label's top-left corner is placed at the form centre, so 1920x1080 gives
            ' (960,540); an odd size such as 1081 rounds 540.5 to 540.
            Dim dividehgt As Integer = Me.Width / 2
            Dim dividewdt As Integer = Me.Height / 2

            Tag2.Location = New Point(dividehgt, dividewdt)

        Catch ex As Exception

        End Try
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
End Class
