<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RegistrationForm
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtRegistrationCode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblRegistrationState As System.Windows.Forms.Label
    Friend WithEvents lblAppName As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents mnuClose As System.Windows.Forms.MenuItem
    Friend WithEvents txtUniqueDeviceID As System.Windows.Forms.TextBox
    Friend WithEvents btnRegister As System.Windows.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(RegistrationForm))
        Me.txtRegistrationCode = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuClose = New System.Windows.Forms.MenuItem
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblRegistrationState = New System.Windows.Forms.Label
        Me.lblAppName = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnRegister = New System.Windows.Forms.Button
        Me.txtUniqueDeviceID = New System.Windows.Forms.TextBox
        '
        'txtRegistrationCode
        '
        Me.txtRegistrationCode.Location = New System.Drawing.Point(8, 168)
        Me.txtRegistrationCode.MaxLength = 5
        Me.txtRegistrationCode.Multiline = True
        Me.txtRegistrationCode.Size = New System.Drawing.Size(144, 20)
        Me.txtRegistrationCode.Text = "00000"
        Me.txtRegistrationCode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Size = New System.Drawing.Size(240, 48)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 152)
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.Text = "Registration Code:"
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.Add(Me.mnuClose)
        '
        'mnuClose
        '
        Me.mnuClose.Text = "Close"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 104)
        Me.Label2.Size = New System.Drawing.Size(216, 16)
        Me.Label2.Text = "Device Owner Name:"
        '
        'lblRegistrationState
        '
        Me.lblRegistrationState.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblRegistrationState.Location = New System.Drawing.Point(0, 80)
        Me.lblRegistrationState.Size = New System.Drawing.Size(240, 16)
        Me.lblRegistrationState.Text = "Label3"
        Me.lblRegistrationState.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblAppName
        '
        Me.lblAppName.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular)
        Me.lblAppName.Location = New System.Drawing.Point(8, 48)
        Me.lblAppName.Size = New System.Drawing.Size(224, 32)
        Me.lblAppName.Text = "AppName"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 252)
        Me.Label3.Size = New System.Drawing.Size(224, 16)
        Me.Label3.Text = "To register, visit www.handango.com"
        '
        'btnRegister
        '
        Me.btnRegister.Location = New System.Drawing.Point(160, 168)
        Me.btnRegister.Text = "Save"
        '
        'txtUniqueDeviceID
        '
        Me.txtUniqueDeviceID.Location = New System.Drawing.Point(8, 120)
        Me.txtUniqueDeviceID.ReadOnly = True
        Me.txtUniqueDeviceID.Size = New System.Drawing.Size(224, 22)
        Me.txtUniqueDeviceID.Text = "txtUniqueDeviceID"
        '
        'RegistrationForm
        '
        Me.ControlBox = False
        Me.Controls.Add(Me.txtUniqueDeviceID)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblAppName)
        Me.Controls.Add(Me.txtRegistrationCode)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.lblRegistrationState)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Menu = Me.MainMenu1
        Me.Text = "Registration"

    End Sub
End Class
