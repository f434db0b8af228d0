''' <summary>
''' Shows a hosted control in a borderless, topmost window. The caller must set Tag (a UserControl),
''' Tag2 (a label), XCordinate, intWidth and intHeight before the form loads. Tag is docked to fill
''' the window, and Tag2 is kept centred over it on every resize. A double-click raises
''' CloseFullScreen and leaves closing to the caller.
''' </summary>
Public Class frmFullScreen
    Inherits System.Windows.Forms.Form
    Public Event CloseFullScreen(ByVal frm As Form)
    Public intWidth As Integer
    Public intHeight As Integer
    Public XCordinate As Drawing.Point
    Private _lbl As System.Windows.Forms.Label
    Public Property Tag2() As System.Windows.Forms.Label
        Get

            Return _lbl
        End Get
        Set(ByVal value As System.Windows.Forms.Label)
            _lbl = value
        End Set
    End Property
    Private Sub frmFullScreen_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        RaiseEvent CloseFullScreen(Me)
    End Sub

    Private Sub frmFullScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            GC.Collect()
            Me.FormBorderStyle = FormBorderStyle.None

            ' If Tag2 is still Nothing, this throws, and the Catch below only shows the message.
            AddHandler Tag2.Resize, AddressOf lbl_Resize

            CType(Me.Tag, UserControl).Dock = DockStyle.Fill

            Me.Top = XCordinate.Y
            Me.Left = XCordinate.X
            Me.Width = intWidth
            Me.Height = intHeight
            Me.TopMost = True
            If (Me.Height <> intHeight) Then Me.Height = intHeight

        Catch bam As Exception

            MsgBox(bam.Message)
        End Try
    End Sub

    Private pnt As Drawing.Point
    Private Sub lbl_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim h, w, x, y As Integer
            h = Me.Tag.Size.Height
            w = Me.Tag.Size.Width
            Tag2.BringToFront()
            Tag2.BackColor = Color.Black
            x = Tag2.Height
            y = Tag2.Width
            x = x / 2
            y = y / 2

            ' Assigning "/" results to Integer uses banker's rounding: (801 - 200) / 2 = 300.5
            ' becomes 300.
            Dim XX As Integer = (Me.Tag.Width - Tag2.Width) / 2
            Dim YY As Integer = (Me.Tag.Height - Tag2.Height) / 2
            Tag2.Location = New System.Drawing.Point(XX, YY)

        Catch bam As Exception

            MsgBox(bam.Message)
        End Try
    End Sub


End Class
