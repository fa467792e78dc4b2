Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        If Not (dtFutureCalc Is Nothing) Then
            dtFutureCalc.Dispose()
            dtFutureCalc = Nothing
        End If
        If Not (dtDiffStart Is Nothing) Then
            dtDiffStart.Dispose()
            dtDiffStart = Nothing
        End If
        If Not (dtDiffEnd Is Nothing) Then
            dtDiffEnd.Dispose()
            dtDiffEnd = Nothing
        End If
    End Sub

    Friend WithEvents tabCalc As System.Windows.Forms.TabPage
    Friend WithEvents txtDaysToAdd As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnCalcCalculate As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnDiffReset As System.Windows.Forms.Button
    Friend WithEvents btnDiffCalculate As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tabDiff As System.Windows.Forms.TabPage
    Friend WithEvents pnlDiffEnd As System.Windows.Forms.Panel
    Friend WithEvents pnlDiffStart As System.Windows.Forms.Panel
    Friend WithEvents pnlFutureCalc As System.Windows.Forms.Panel
    Friend WithEvents mnuHelpSep1 As System.Windows.Forms.MenuItem
    Friend WithEvents picBoxDiff As System.Windows.Forms.PictureBox
    Friend WithEvents picBoxCalc As System.Windows.Forms.PictureBox
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpAbout As System.Windows.Forms.MenuItem
    Friend WithEvents mnuHelpRegister As System.Windows.Forms.MenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.mnuHelpAbout = New System.Windows.Forms.MenuItem
        Me.mnuHelpSep1 = New System.Windows.Forms.MenuItem
        Me.mnuHelpRegister = New System.Windows.Forms.MenuItem
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tabDiff = New System.Windows.Forms.TabPage
        Me.pnlDiffEnd = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.pnlDiffStart = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.btnDiffReset = New System.Windows.Forms.Button
        Me.btnDiffCalculate = New System.Windows.Forms.Button
        Me.picBoxDiff = New System.Windows.Forms.PictureBox
        Me.tabCalc = New System.Windows.Forms.TabPage
        Me.pnlFutureCalc = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.picBoxCalc = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnCalcCalculate = New System.Windows.Forms.Button
        Me.txtDaysToAdd = New System.Windows.Forms.TextBox
        Me.MainMenu1.MenuItems.Add(Me.mnuExit)
        Me.MainMenu1.MenuItems.Add(Me.mnuHelp)
        '
        'mnuExit
        '
        Me.mnuExit.Text = "Exit"
        '
        'mnuHelp
        '
        Me.mnuHelp.MenuItems.Add(Me.mnuHelpAbout)
        Me.mnuHelp.MenuItems.Add(Me.mnuHelpSep1)
        Me.mnuHelp.MenuItems.Add(Me.mnuHelpRegister)
        Me.mnuHelp.Text = "Help"
        '
        'mnuHelpAbout
        '
        Me.mnuHelpAbout.Text = "About"
        '
        'mnuHelpSep1
        '
        Me.mnuHelpSep1.Text = "-"
        '
        'mnuHelpRegister
        '
        Me.mnuHelpRegister.Text = "Register"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabDiff)
        Me.TabControl1.Controls.Add(Me.tabCalc)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(248, 268)
        '
        'tabDiff
        '
        Me.tabDiff.Controls.Add(Me.pnlDiffEnd)
        Me.tabDiff.Controls.Add(Me.Label5)
        Me.tabDiff.Controls.Add(Me.pnlDiffStart)
        Me.tabDiff.Controls.Add(Me.Label3)
        Me.tabDiff.Controls.Add(Me.Panel5)
        Me.tabDiff.Controls.Add(Me.btnDiffReset)
        Me.tabDiff.Controls.Add(Me.btnDiffCalculate)
        Me.tabDiff.Controls.Add(Me.picBoxDiff)
        Me.tabDiff.Location = New System.Drawing.Point(4, 4)
        Me.tabDiff.Size = New System.Drawing.Size(232, 242)
        Me.tabDiff.Text = "Difference"
        '
        'pnlDiffEnd
        '
        Me.pnlDiffEnd.BackColor = System.Drawing.Color.Gray
        Me.pnlDiffEnd.Location = New System.Drawing.Point(133, 20)
        Me.pnlDiffEnd.Size = New System.Drawing.Size(100, 22)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(111, 23)
        Me.Label5.Size = New System.Drawing.Size(22, 18)
        Me.Label5.Text = "To"
        '
        'pnlDiffStart
        '
        Me.pnlDiffStart.BackColor = System.Drawing.Color.Gray
        Me.pnlDiffStart.Location = New System.Drawing.Point(7, 20)
        Me.pnlDiffStart.Size = New System.Drawing.Size(100, 22)
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label3.Location = New System.Drawing.Point(3, 4)
        Me.Label3.Size = New System.Drawing.Size(210, 18)
        Me.Label3.Text = "Difference Between Dates"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Gray
        Me.Panel5.Location = New System.Drawing.Point(0, 74)
        Me.Panel5.Size = New System.Drawing.Size(240, 2)
        '
        'btnDiffReset
        '
        Me.btnDiffReset.Location = New System.Drawing.Point(87, 48)
        Me.btnDiffReset.Size = New System.Drawing.Size(70, 20)
        Me.btnDiffReset.Text = "Reset"
        '
        'btnDiffCalculate
        '
        Me.btnDiffCalculate.Location = New System.Drawing.Point(163, 48)
        Me.btnDiffCalculate.Size = New System.Drawing.Size(70, 20)
        Me.btnDiffCalculate.Text = "Calculate"
        '
        'picBoxDiff
        '
        Me.picBoxDiff.Location = New System.Drawing.Point(0, 77)
        Me.picBoxDiff.Size = New System.Drawing.Size(240, 177)
        '
        'tabCalc
        '
        Me.tabCalc.Controls.Add(Me.pnlFutureCalc)
        Me.tabCalc.Controls.Add(Me.Label4)
        Me.tabCalc.Controls.Add(Me.picBoxCalc)
        Me.tabCalc.Controls.Add(Me.Panel2)
        Me.tabCalc.Controls.Add(Me.Label2)
        Me.tabCalc.Controls.Add(Me.Label1)
        Me.tabCalc.Controls.Add(Me.btnCalcCalculate)
        Me.tabCalc.Controls.Add(Me.txtDaysToAdd)
        Me.tabCalc.Location = New System.Drawing.Point(4, 4)
        Me.tabCalc.Size = New System.Drawing.Size(232, 242)
        Me.tabCalc.Text = "Calculation"
        '
        'pnlFutureCalc
        '
        Me.pnlFutureCalc.BackColor = System.Drawing.Color.Gray
        Me.pnlFutureCalc.Location = New System.Drawing.Point(87, 20)
        Me.pnlFutureCalc.Size = New System.Drawing.Size(146, 22)
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.SystemColors.MenuText
        Me.Label4.Location = New System.Drawing.Point(3, 4)
        Me.Label4.Size = New System.Drawing.Size(153, 17)
        Me.Label4.Text = "Future Date"
        '
        'picBoxCalc
        '
        Me.picBoxCalc.Location = New System.Drawing.Point(0, 77)
        Me.picBoxCalc.Size = New System.Drawing.Size(240, 177)
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Gray
        Me.Panel2.Location = New System.Drawing.Point(0, 74)
        Me.Panel2.Size = New System.Drawing.Size(240, 2)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(5, 51)
        Me.Label2.Size = New System.Drawing.Size(80, 20)
        Me.Label2.Text = "Days To Add:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(5, 24)
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.Text = "Start Date:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'btnCalcCalculate
        '
        Me.btnCalcCalculate.Location = New System.Drawing.Point(163, 48)
        Me.btnCalcCalculate.Size = New System.Drawing.Size(70, 20)
        Me.btnCalcCalculate.Text = "Calculate"
        '
        'txtDaysToAdd
        '
        Me.txtDaysToAdd.Location = New System.Drawing.Point(87, 48)
        Me.txtDaysToAdd.Multiline = True
        Me.txtDaysToAdd.Size = New System.Drawing.Size(70, 20)
        Me.txtDaysToAdd.Text = "30"
        Me.txtDaysToAdd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'MainForm
        '
        Me.ClientSize = New System.Drawing.Size(248, 268)
        Me.ControlBox = False
        Me.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.Controls.Add(Me.TabControl1)
        Me.Menu = Me.MainMenu1
        Me.Text = "DateCalc"

    End Sub

End Class
