Partial Class FileForm
    Inherits System.Windows.Forms.Form

    ' NOTE: This method is required by the Windows Form Designer
    ' Do not modify it using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents ButtonsUp As System.Windows.Forms.Timer
    Friend WithEvents PanelMainMenu As System.Windows.Forms.Panel
    Friend WithEvents PBMenu As System.Windows.Forms.PictureBox
    Friend WithEvents PanelFileList As System.Windows.Forms.Panel
    Friend WithEvents PBFile As System.Windows.Forms.PictureBox
    Friend WithEvents pbback As System.Windows.Forms.PictureBox
    Friend WithEvents pbtick As System.Windows.Forms.PictureBox
    Friend WithEvents pbup As System.Windows.Forms.PictureBox
    Friend WithEvents pbbutdn As System.Windows.Forms.PictureBox
    Friend WithEvents PanelYesNo As System.Windows.Forms.Panel
    Friend WithEvents pbyesno As System.Windows.Forms.PictureBox
    Friend WithEvents pbxbtm As System.Windows.Forms.PictureBox
    Friend WithEvents pbxrtdn As System.Windows.Forms.PictureBox
    Friend WithEvents pbxbtmdn As System.Windows.Forms.PictureBox
    Friend WithEvents Pbyesnotick As System.Windows.Forms.PictureBox
    Friend WithEvents pbyesnoback As System.Windows.Forms.PictureBox
    Friend WithEvents pbyesnortback As System.Windows.Forms.PictureBox
    Friend WithEvents pbyesnorttick As System.Windows.Forms.PictureBox
    Friend WithEvents Pbtext As System.Windows.Forms.PictureBox
    Friend WithEvents Pbqmdn As System.Windows.Forms.PictureBox
    Friend WithEvents Pbxrtup As System.Windows.Forms.PictureBox
    Friend WithEvents pbupdown As System.Windows.Forms.PictureBox
    Friend WithEvents tbupdown As System.Windows.Forms.TextBox
    Friend WithEvents tbtext As System.Windows.Forms.TextBox
    Friend WithEvents pbrtdn As System.Windows.Forms.PictureBox
    Friend WithEvents pbltdn As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Pbtick2 As System.Windows.Forms.PictureBox
    Friend WithEvents Pbback2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents pbtinyback As System.Windows.Forms.PictureBox
    Friend WithEvents pbtinytick As System.Windows.Forms.PictureBox
    Friend WithEvents pbdown As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FileForm))
        Me.ButtonsUp = New System.Windows.Forms.Timer
        Me.PanelMainMenu = New System.Windows.Forms.Panel
        Me.pbbutdn = New System.Windows.Forms.PictureBox
        Me.PBMenu = New System.Windows.Forms.PictureBox
        Me.PanelFileList = New System.Windows.Forms.Panel
        Me.pbback = New System.Windows.Forms.PictureBox
        Me.pbtick = New System.Windows.Forms.PictureBox
        Me.pbup = New System.Windows.Forms.PictureBox
        Me.pbdown = New System.Windows.Forms.PictureBox
        Me.PBFile = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Pbtick2 = New System.Windows.Forms.PictureBox
        Me.Pbback2 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PanelYesNo = New System.Windows.Forms.Panel
        Me.pbtinytick = New System.Windows.Forms.PictureBox
        Me.pbtinyback = New System.Windows.Forms.PictureBox
        Me.tbupdown = New System.Windows.Forms.TextBox
        Me.pbltdn = New System.Windows.Forms.PictureBox
        Me.pbrtdn = New System.Windows.Forms.PictureBox
        Me.pbupdown = New System.Windows.Forms.PictureBox
        Me.Pbqmdn = New System.Windows.Forms.PictureBox
        Me.tbtext = New System.Windows.Forms.TextBox
        Me.Pbtext = New System.Windows.Forms.PictureBox
        Me.Pbxrtup = New System.Windows.Forms.PictureBox
        Me.pbyesnortback = New System.Windows.Forms.PictureBox
        Me.pbyesnoback = New System.Windows.Forms.PictureBox
        Me.pbxrtdn = New System.Windows.Forms.PictureBox
        Me.pbxbtm = New System.Windows.Forms.PictureBox
        Me.pbxbtmdn = New System.Windows.Forms.PictureBox
        Me.Pbyesnotick = New System.Windows.Forms.PictureBox
        Me.pbyesnorttick = New System.Windows.Forms.PictureBox
        Me.pbyesno = New System.Windows.Forms.PictureBox
        '
        'ButtonsUp
        '
        '
        'PanelMainMenu
        '
        Me.PanelMainMenu.Controls.Add(Me.pbbutdn)
        Me.PanelMainMenu.Controls.Add(Me.PBMenu)
        Me.PanelMainMenu.Location = New System.Drawing.Point(700, 0)
        Me.PanelMainMenu.Size = New System.Drawing.Size(328, 304)
        Me.PanelMainMenu.Visible = False
        '
        'pbbutdn
        '
        Me.pbbutdn.Image = CType(resources.GetObject("pbbutdn.Image"), System.Drawing.Image)
        Me.pbbutdn.Location = New System.Drawing.Point(160, 96)
        Me.pbbutdn.Size = New System.Drawing.Size(68, 29)
        Me.pbbutdn.Visible = False
        '
        'PBMenu
        '
        Me.PBMenu.Image = CType(resources.GetObject("PBMenu.Image"), System.Drawing.Image)
        Me.PBMenu.Size = New System.Drawing.Size(320, 297)
        Me.PBMenu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PanelFileList
        '
        Me.PanelFileList.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.PanelFileList.Controls.Add(Me.pbback)
        Me.PanelFileList.Controls.Add(Me.pbtick)
        Me.PanelFileList.Controls.Add(Me.pbup)
        Me.PanelFileList.Controls.Add(Me.pbdown)
        Me.PanelFileList.Controls.Add(Me.PBFile)
        Me.PanelFileList.Controls.Add(Me.PictureBox1)
        Me.PanelFileList.Controls.Add(Me.Pbtick2)
        Me.PanelFileList.Controls.Add(Me.Pbback2)
        Me.PanelFileList.Controls.Add(Me.PictureBox5)
        Me.PanelFileList.Controls.Add(Me.PictureBox6)
        Me.PanelFileList.Size = New System.Drawing.Size(320, 297)
        '
        'pbback
        '
        Me.pbback.Image = CType(resources.GetObject("pbback.Image"), System.Drawing.Image)
        Me.pbback.Location = New System.Drawing.Point(8, 226)
        Me.pbback.Size = New System.Drawing.Size(70, 40)
        '
        'pbtick
        '
        Me.pbtick.Image = CType(resources.GetObject("pbtick.Image"), System.Drawing.Image)
        Me.pbtick.Location = New System.Drawing.Point(179, 217)
        Me.pbtick.Size = New System.Drawing.Size(55, 52)
        Me.pbtick.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'pbup
        '
        Me.pbup.Image = CType(resources.GetObject("pbup.Image"), System.Drawing.Image)
        Me.pbup.Location = New System.Drawing.Point(112, 80)
        Me.pbup.Size = New System.Drawing.Size(24, 32)
        Me.pbup.Visible = False
        '
        'pbdown
        '
        Me.pbdown.Image = CType(resources.GetObject("pbdown.Image"), System.Drawing.Image)
        Me.pbdown.Location = New System.Drawing.Point(104, 184)
        Me.pbdown.Size = New System.Drawing.Size(40, 32)
        Me.pbdown.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'PBFile
        '
        Me.PBFile.Image = CType(resources.GetObject("PBFile.Image"), System.Drawing.Image)
        Me.PBFile.Size = New System.Drawing.Size(240, 297)
        Me.PBFile.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(176, 216)
        Me.PictureBox1.Size = New System.Drawing.Size(55, 51)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Pbtick2
        '
        Me.Pbtick2.Image = CType(resources.GetObject("Pbtick2.Image"), System.Drawing.Image)
        Me.Pbtick2.Location = New System.Drawing.Point(256, 144)
        Me.Pbtick2.Size = New System.Drawing.Size(48, 40)
        Me.Pbtick2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'Pbback2
        '
        Me.Pbback2.Image = CType(resources.GetObject("Pbback2.Image"), System.Drawing.Image)
        Me.Pbback2.Location = New System.Drawing.Point(248, 80)
        Me.Pbback2.Size = New System.Drawing.Size(64, 32)
        Me.Pbback2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(480, 0)
        Me.PictureBox5.Size = New System.Drawing.Size(55, 51)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(480, 0)
        Me.PictureBox6.Size = New System.Drawing.Size(55, 51)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PanelYesNo
        '
        Me.PanelYesNo.Controls.Add(Me.pbtinytick)
        Me.PanelYesNo.Controls.Add(Me.pbtinyback)
        Me.PanelYesNo.Controls.Add(Me.tbupdown)
        Me.PanelYesNo.Controls.Add(Me.pbltdn)
        Me.PanelYesNo.Controls.Add(Me.pbrtdn)
        Me.PanelYesNo.Controls.Add(Me.pbupdown)
        Me.PanelYesNo.Controls.Add(Me.Pbqmdn)
        Me.PanelYesNo.Controls.Add(Me.tbtext)
        Me.PanelYesNo.Controls.Add(Me.Pbtext)
        Me.PanelYesNo.Controls.Add(Me.Pbxrtup)
        Me.PanelYesNo.Controls.Add(Me.pbyesnortback)
        Me.PanelYesNo.Controls.Add(Me.pbyesnoback)
        Me.PanelYesNo.Controls.Add(Me.pbxrtdn)
        Me.PanelYesNo.Controls.Add(Me.pbxbtm)
        Me.PanelYesNo.Controls.Add(Me.pbxbtmdn)
        Me.PanelYesNo.Controls.Add(Me.Pbyesnotick)
        Me.PanelYesNo.Controls.Add(Me.pbyesnorttick)
        Me.PanelYesNo.Controls.Add(Me.pbyesno)
        Me.PanelYesNo.Location = New System.Drawing.Point(320, 16)
        Me.PanelYesNo.Size = New System.Drawing.Size(328, 304)
        Me.PanelYesNo.Visible = False
        '
        'pbtinytick
        '
        Me.pbtinytick.Image = CType(resources.GetObject("pbtinytick.Image"), System.Drawing.Image)
        Me.pbtinytick.Location = New System.Drawing.Point(202, 272)
        Me.pbtinytick.Size = New System.Drawing.Size(40, 40)
        Me.pbtinytick.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'pbtinyback
        '
        Me.pbtinyback.Image = CType(resources.GetObject("pbtinyback.Image"), System.Drawing.Image)
        Me.pbtinyback.Location = New System.Drawing.Point(-1, 274)
        Me.pbtinyback.Size = New System.Drawing.Size(40, 40)
        Me.pbtinyback.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'tbupdown
        '
        Me.tbupdown.BackColor = System.Drawing.SystemColors.Highlight
        Me.tbupdown.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold)
        Me.tbupdown.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tbupdown.Location = New System.Drawing.Point(104, 183)
        Me.tbupdown.Size = New System.Drawing.Size(40, 24)
        Me.tbupdown.Text = ""
        Me.tbupdown.Visible = False
        '
        'pbltdn
        '
        Me.pbltdn.Image = CType(resources.GetObject("pbltdn.Image"), System.Drawing.Image)
        Me.pbltdn.Location = New System.Drawing.Point(53, 175)
        Me.pbltdn.Size = New System.Drawing.Size(27, 33)
        Me.pbltdn.Visible = False
        '
        'pbrtdn
        '
        Me.pbrtdn.Image = CType(resources.GetObject("pbrtdn.Image"), System.Drawing.Image)
        Me.pbrtdn.Location = New System.Drawing.Point(170, 175)
        Me.pbrtdn.Size = New System.Drawing.Size(32, 37)
        Me.pbrtdn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbrtdn.Visible = False
        '
        'pbupdown
        '
        Me.pbupdown.Image = CType(resources.GetObject("pbupdown.Image"), System.Drawing.Image)
        Me.pbupdown.Location = New System.Drawing.Point(0, 160)
        Me.pbupdown.Size = New System.Drawing.Size(232, 58)
        '
        'Pbqmdn
        '
        Me.Pbqmdn.Image = CType(resources.GetObject("Pbqmdn.Image"), System.Drawing.Image)
        Me.Pbqmdn.Location = New System.Drawing.Point(190, 166)
        Me.Pbqmdn.Size = New System.Drawing.Size(36, 37)
        Me.Pbqmdn.Visible = False
        '
        'tbtext
        '
        Me.tbtext.BackColor = System.Drawing.SystemColors.Highlight
        Me.tbtext.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tbtext.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tbtext.Location = New System.Drawing.Point(16, 176)
        Me.tbtext.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.tbtext.Size = New System.Drawing.Size(168, 20)
        Me.tbtext.Text = ""
        Me.tbtext.Visible = False
        '
        'Pbtext
        '
        Me.Pbtext.Image = CType(resources.GetObject("Pbtext.Image"), System.Drawing.Image)
        Me.Pbtext.Location = New System.Drawing.Point(1, 161)
        Me.Pbtext.Size = New System.Drawing.Size(240, 61)
        Me.Pbtext.Visible = False
        '
        'Pbxrtup
        '
        Me.Pbxrtup.Image = CType(resources.GetObject("Pbxrtup.Image"), System.Drawing.Image)
        Me.Pbxrtup.Location = New System.Drawing.Point(253, 40)
        Me.Pbxrtup.Size = New System.Drawing.Size(56, 40)
        Me.Pbxrtup.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.Pbxrtup.Visible = False
        '
        'pbyesnortback
        '
        Me.pbyesnortback.Image = CType(resources.GetObject("pbyesnortback.Image"), System.Drawing.Image)
        Me.pbyesnortback.Location = New System.Drawing.Point(244, 168)
        Me.pbyesnortback.Size = New System.Drawing.Size(72, 48)
        Me.pbyesnortback.Visible = False
        '
        'pbyesnoback
        '
        Me.pbyesnoback.Image = CType(resources.GetObject("pbyesnoback.Image"), System.Drawing.Image)
        Me.pbyesnoback.Location = New System.Drawing.Point(-2, 225)
        Me.pbyesnoback.Size = New System.Drawing.Size(82, 73)
        Me.pbyesnoback.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'pbxrtdn
        '
        Me.pbxrtdn.Image = CType(resources.GetObject("pbxrtdn.Image"), System.Drawing.Image)
        Me.pbxrtdn.Location = New System.Drawing.Point(256, 40)
        Me.pbxrtdn.Size = New System.Drawing.Size(48, 40)
        Me.pbxrtdn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbxrtdn.Visible = False
        '
        'pbxbtm
        '
        Me.pbxbtm.Image = CType(resources.GetObject("pbxbtm.Image"), System.Drawing.Image)
        Me.pbxbtm.Location = New System.Drawing.Point(108, 223)
        Me.pbxbtm.Size = New System.Drawing.Size(64, 40)
        Me.pbxbtm.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pbxbtm.Visible = False
        '
        'pbxbtmdn
        '
        Me.pbxbtmdn.Image = CType(resources.GetObject("pbxbtmdn.Image"), System.Drawing.Image)
        Me.pbxbtmdn.Location = New System.Drawing.Point(120, 232)
        Me.pbxbtmdn.Size = New System.Drawing.Size(48, 24)
        Me.pbxbtmdn.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pbxbtmdn.Visible = False
        '
        'Pbyesnotick
        '
        Me.Pbyesnotick.Image = CType(resources.GetObject("Pbyesnotick.Image"), System.Drawing.Image)
        Me.Pbyesnotick.Location = New System.Drawing.Point(174, 217)
        Me.Pbyesnotick.Size = New System.Drawing.Size(69, 80)
        Me.Pbyesnotick.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'pbyesnorttick
        '
        Me.pbyesnorttick.Image = CType(resources.GetObject("pbyesnorttick.Image"), System.Drawing.Image)
        Me.pbyesnorttick.Location = New System.Drawing.Point(242, 72)
        Me.pbyesnorttick.Size = New System.Drawing.Size(72, 72)
        Me.pbyesnorttick.Visible = False
        '
        'pbyesno
        '
        Me.pbyesno.Image = CType(resources.GetObject("pbyesno.Image"), System.Drawing.Image)
        Me.pbyesno.Size = New System.Drawing.Size(320, 297)
        Me.pbyesno.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'FileForm
        '
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(1040, 318)
        Me.Controls.Add(Me.PanelFileList)
        Me.Controls.Add(Me.PanelYesNo)
        Me.Controls.Add(Me.PanelMainMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Text = "SuperAlert Wizard"

    End Sub

End Class
