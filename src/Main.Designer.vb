<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.Btn_next = New System.Windows.Forms.Button()
        Me.Btn_exit = New System.Windows.Forms.Button()
        Me.TC = New Dotnetrix.Controls.TabControlEX()
        Me.Tp_language = New Dotnetrix.Controls.TabPageEX()
        Me.lang_ro = New System.Windows.Forms.RadioButton()
        Me.Imlist = New System.Windows.Forms.ImageList(Me.components)
        Me.lang_it = New System.Windows.Forms.RadioButton()
        Me.lang_es = New System.Windows.Forms.RadioButton()
        Me.lang_en = New System.Windows.Forms.RadioButton()
        Me.Tp_framework = New Dotnetrix.Controls.TabPageEX()
        Me.lbl_administrator = New System.Windows.Forms.Label()
        Me.Imlist2 = New System.Windows.Forms.ImageList(Me.components)
        Me.lbl_net45 = New System.Windows.Forms.Label()
        Me.lbl_net35 = New System.Windows.Forms.Label()
        Me.Tp_ApplicationSelect = New Dotnetrix.Controls.TabPageEX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.VM = New System.Windows.Forms.RadioButton()
        Me.VG = New System.Windows.Forms.RadioButton()
        Me.Tp_Broadcast = New Dotnetrix.Controls.TabPageEX()
        Me.lbl_wfirewall = New System.Windows.Forms.Label()
        Me.Tp_CopyFiles = New Dotnetrix.Controls.TabPageEX()
        Me.lbl_copyfiles = New System.Windows.Forms.Label()
        Me.TabPageEX1 = New Dotnetrix.Controls.TabPageEX()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lbl_info = New System.Windows.Forms.Label()
        Me.lbl_status = New System.Windows.Forms.Label()
        Me.TabPageEX2 = New Dotnetrix.Controls.TabPageEX()
        Me.btn_skincheck = New System.Windows.Forms.Button()
        Me.lbl_domain = New System.Windows.Forms.Label()
        Me.txtUrl = New System.Windows.Forms.TextBox()
        Me.TC.SuspendLayout()
        Me.Tp_language.SuspendLayout()
        Me.Tp_framework.SuspendLayout()
        Me.Tp_ApplicationSelect.SuspendLayout()
        Me.Tp_Broadcast.SuspendLayout()
        Me.Tp_CopyFiles.SuspendLayout()
        Me.TabPageEX1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TabPageEX2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Btn_next
        '
        Me.Btn_next.Location = New System.Drawing.Point(491, 414)
        Me.Btn_next.Name = "Btn_next"
        Me.Btn_next.Size = New System.Drawing.Size(75, 23)
        Me.Btn_next.TabIndex = 0
        Me.Btn_next.Text = "Next"
        Me.Btn_next.UseVisualStyleBackColor = True
        '
        'Btn_exit
        '
        Me.Btn_exit.Location = New System.Drawing.Point(395, 414)
        Me.Btn_exit.Name = "Btn_exit"
        Me.Btn_exit.Size = New System.Drawing.Size(75, 23)
        Me.Btn_exit.TabIndex = 2
        Me.Btn_exit.Text = "Exit"
        Me.Btn_exit.UseVisualStyleBackColor = True
        '
        'TC
        '
        Me.TC.Appearance = Dotnetrix.Controls.TabAppearanceEX.FlatButton
        Me.TC.BackColor = System.Drawing.Color.Transparent
        Me.TC.Controls.Add(Me.Tp_language)
        Me.TC.Controls.Add(Me.TabPageEX2)
        Me.TC.Controls.Add(Me.Tp_framework)
        Me.TC.Controls.Add(Me.Tp_ApplicationSelect)
        Me.TC.Controls.Add(Me.Tp_Broadcast)
        Me.TC.Controls.Add(Me.Tp_CopyFiles)
        Me.TC.Controls.Add(Me.TabPageEX1)
        Me.TC.Location = New System.Drawing.Point(3, -8)
        Me.TC.Name = "TC"
        Me.TC.SelectedIndex = 1
        Me.TC.Size = New System.Drawing.Size(467, 244)
        Me.TC.TabIndex = 3
        Me.TC.UseVisualStyles = False
        '
        'Tp_language
        '
        Me.Tp_language.Controls.Add(Me.lang_ro)
        Me.Tp_language.Controls.Add(Me.lang_it)
        Me.Tp_language.Controls.Add(Me.lang_es)
        Me.Tp_language.Controls.Add(Me.lang_en)
        Me.Tp_language.Location = New System.Drawing.Point(4, 25)
        Me.Tp_language.Name = "Tp_language"
        Me.Tp_language.Size = New System.Drawing.Size(459, 215)
        Me.Tp_language.TabIndex = 0
        Me.Tp_language.Text = "Tp_language"
        '
        'lang_ro
        '
        Me.lang_ro.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lang_ro.ImageIndex = 3
        Me.lang_ro.ImageList = Me.Imlist
        Me.lang_ro.Location = New System.Drawing.Point(91, 110)
        Me.lang_ro.Name = "lang_ro"
        Me.lang_ro.Size = New System.Drawing.Size(116, 53)
        Me.lang_ro.TabIndex = 7
        Me.lang_ro.Tag = "RO"
        Me.lang_ro.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lang_ro.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.lang_ro.UseVisualStyleBackColor = True
        '
        'Imlist
        '
        Me.Imlist.ImageStream = CType(resources.GetObject("Imlist.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Imlist.TransparentColor = System.Drawing.Color.Transparent
        Me.Imlist.Images.SetKeyName(0, "flag_round_EN.png")
        Me.Imlist.Images.SetKeyName(1, "flag_round_ES.png")
        Me.Imlist.Images.SetKeyName(2, "flag_round_IT.png")
        Me.Imlist.Images.SetKeyName(3, "flag_round_RO.png")
        '
        'lang_it
        '
        Me.lang_it.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lang_it.ImageIndex = 2
        Me.lang_it.ImageList = Me.Imlist
        Me.lang_it.Location = New System.Drawing.Point(252, 110)
        Me.lang_it.Name = "lang_it"
        Me.lang_it.Size = New System.Drawing.Size(116, 53)
        Me.lang_it.TabIndex = 6
        Me.lang_it.Tag = "IT"
        Me.lang_it.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lang_it.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.lang_it.UseVisualStyleBackColor = True
        '
        'lang_es
        '
        Me.lang_es.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lang_es.ImageIndex = 1
        Me.lang_es.ImageList = Me.Imlist
        Me.lang_es.Location = New System.Drawing.Point(252, 51)
        Me.lang_es.Name = "lang_es"
        Me.lang_es.Size = New System.Drawing.Size(116, 53)
        Me.lang_es.TabIndex = 5
        Me.lang_es.Tag = "ES"
        Me.lang_es.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lang_es.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.lang_es.UseVisualStyleBackColor = True
        '
        'lang_en
        '
        Me.lang_en.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lang_en.Checked = True
        Me.lang_en.ImageIndex = 0
        Me.lang_en.ImageList = Me.Imlist
        Me.lang_en.Location = New System.Drawing.Point(91, 51)
        Me.lang_en.Name = "lang_en"
        Me.lang_en.Size = New System.Drawing.Size(116, 53)
        Me.lang_en.TabIndex = 4
        Me.lang_en.TabStop = True
        Me.lang_en.Tag = "EN"
        Me.lang_en.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lang_en.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.lang_en.UseVisualStyleBackColor = True
        '
        'Tp_framework
        '
        Me.Tp_framework.Controls.Add(Me.lbl_administrator)
        Me.Tp_framework.Controls.Add(Me.lbl_net45)
        Me.Tp_framework.Controls.Add(Me.lbl_net35)
        Me.Tp_framework.Location = New System.Drawing.Point(4, 25)
        Me.Tp_framework.Name = "Tp_framework"
        Me.Tp_framework.Size = New System.Drawing.Size(459, 215)
        Me.Tp_framework.TabIndex = 1
        Me.Tp_framework.Text = "Tp_framework"
        '
        'lbl_administrator
        '
        Me.lbl_administrator.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_administrator.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_administrator.ImageIndex = 2
        Me.lbl_administrator.ImageList = Me.Imlist2
        Me.lbl_administrator.Location = New System.Drawing.Point(144, 131)
        Me.lbl_administrator.Name = "lbl_administrator"
        Me.lbl_administrator.Size = New System.Drawing.Size(170, 23)
        Me.lbl_administrator.TabIndex = 5
        Me.lbl_administrator.Text = "Administrator"
        Me.lbl_administrator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Imlist2
        '
        Me.Imlist2.ImageStream = CType(resources.GetObject("Imlist2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Imlist2.TransparentColor = System.Drawing.Color.Transparent
        Me.Imlist2.Images.SetKeyName(0, "process_check.png")
        Me.Imlist2.Images.SetKeyName(1, "process_cross.png")
        Me.Imlist2.Images.SetKeyName(2, "process_timed_out.png")
        '
        'lbl_net45
        '
        Me.lbl_net45.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_net45.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_net45.ImageKey = "process_timed_out.png"
        Me.lbl_net45.ImageList = Me.Imlist2
        Me.lbl_net45.Location = New System.Drawing.Point(144, 95)
        Me.lbl_net45.Name = "lbl_net45"
        Me.lbl_net45.Size = New System.Drawing.Size(170, 23)
        Me.lbl_net45.TabIndex = 4
        Me.lbl_net45.Text = "Net Framework 4.5"
        Me.lbl_net45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_net35
        '
        Me.lbl_net35.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_net35.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_net35.ImageIndex = 2
        Me.lbl_net35.ImageList = Me.Imlist2
        Me.lbl_net35.Location = New System.Drawing.Point(144, 60)
        Me.lbl_net35.Name = "lbl_net35"
        Me.lbl_net35.Size = New System.Drawing.Size(170, 23)
        Me.lbl_net35.TabIndex = 3
        Me.lbl_net35.Text = "Net Framework 3.5"
        Me.lbl_net35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Tp_ApplicationSelect
        '
        Me.Tp_ApplicationSelect.Controls.Add(Me.Label2)
        Me.Tp_ApplicationSelect.Controls.Add(Me.Label1)
        Me.Tp_ApplicationSelect.Controls.Add(Me.VM)
        Me.Tp_ApplicationSelect.Controls.Add(Me.VG)
        Me.Tp_ApplicationSelect.Location = New System.Drawing.Point(4, 25)
        Me.Tp_ApplicationSelect.Name = "Tp_ApplicationSelect"
        Me.Tp_ApplicationSelect.Size = New System.Drawing.Size(459, 215)
        Me.Tp_ApplicationSelect.TabIndex = 3
        Me.Tp_ApplicationSelect.Text = "Application"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(256, 146)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 15)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Virtual Monitor"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Consolas", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(75, 147)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 15)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Virtual Cashier"
        '
        'VM
        '
        Me.VM.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.VM.Image = Global.Virtual_Installer.My.Resources.Resources.M
        Me.VM.Location = New System.Drawing.Point(242, 52)
        Me.VM.Name = "VM"
        Me.VM.Size = New System.Drawing.Size(142, 91)
        Me.VM.TabIndex = 13
        Me.VM.Tag = "RO"
        Me.VM.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.VM.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.VM.UseVisualStyleBackColor = True
        '
        'VG
        '
        Me.VG.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.VG.Image = Global.Virtual_Installer.My.Resources.Resources.V
        Me.VG.Location = New System.Drawing.Point(78, 61)
        Me.VG.Name = "VG"
        Me.VG.Size = New System.Drawing.Size(116, 73)
        Me.VG.TabIndex = 12
        Me.VG.Tag = "EN"
        Me.VG.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.VG.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.VG.UseVisualStyleBackColor = True
        '
        'Tp_Broadcast
        '
        Me.Tp_Broadcast.Controls.Add(Me.lbl_wfirewall)
        Me.Tp_Broadcast.Location = New System.Drawing.Point(4, 25)
        Me.Tp_Broadcast.Name = "Tp_Broadcast"
        Me.Tp_Broadcast.Size = New System.Drawing.Size(459, 215)
        Me.Tp_Broadcast.TabIndex = 2
        Me.Tp_Broadcast.Text = "Brodcast"
        '
        'lbl_wfirewall
        '
        Me.lbl_wfirewall.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_wfirewall.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_wfirewall.ImageIndex = 2
        Me.lbl_wfirewall.ImageList = Me.Imlist2
        Me.lbl_wfirewall.Location = New System.Drawing.Point(149, 89)
        Me.lbl_wfirewall.Name = "lbl_wfirewall"
        Me.lbl_wfirewall.Size = New System.Drawing.Size(170, 23)
        Me.lbl_wfirewall.TabIndex = 13
        Me.lbl_wfirewall.Text = "FIREWALL"
        Me.lbl_wfirewall.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Tp_CopyFiles
        '
        Me.Tp_CopyFiles.Controls.Add(Me.lbl_copyfiles)
        Me.Tp_CopyFiles.Location = New System.Drawing.Point(4, 25)
        Me.Tp_CopyFiles.Name = "Tp_CopyFiles"
        Me.Tp_CopyFiles.Size = New System.Drawing.Size(459, 215)
        Me.Tp_CopyFiles.TabIndex = 4
        Me.Tp_CopyFiles.Text = "CopyFiles"
        '
        'lbl_copyfiles
        '
        Me.lbl_copyfiles.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_copyfiles.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl_copyfiles.ImageIndex = 2
        Me.lbl_copyfiles.ImageList = Me.Imlist2
        Me.lbl_copyfiles.Location = New System.Drawing.Point(148, 87)
        Me.lbl_copyfiles.Name = "lbl_copyfiles"
        Me.lbl_copyfiles.Size = New System.Drawing.Size(170, 23)
        Me.lbl_copyfiles.TabIndex = 5
        Me.lbl_copyfiles.Text = "Copy files and install"
        Me.lbl_copyfiles.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TabPageEX1
        '
        Me.TabPageEX1.Controls.Add(Me.PictureBox1)
        Me.TabPageEX1.Location = New System.Drawing.Point(4, 25)
        Me.TabPageEX1.Name = "TabPageEX1"
        Me.TabPageEX1.Size = New System.Drawing.Size(459, 215)
        Me.TabPageEX1.TabIndex = 5
        Me.TabPageEX1.Text = "TabPageEX1"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = Global.Virtual_Installer.My.Resources.Resources.check
        Me.PictureBox1.Location = New System.Drawing.Point(151, 29)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(191, 138)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.TC)
        Me.Panel1.Location = New System.Drawing.Point(158, 104)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(478, 225)
        Me.Panel1.TabIndex = 4
        '
        'lbl_info
        '
        Me.lbl_info.BackColor = System.Drawing.Color.Transparent
        Me.lbl_info.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_info.ForeColor = System.Drawing.Color.Black
        Me.lbl_info.Location = New System.Drawing.Point(173, 26)
        Me.lbl_info.Name = "lbl_info"
        Me.lbl_info.Size = New System.Drawing.Size(453, 68)
        Me.lbl_info.TabIndex = 5
        Me.lbl_info.Text = "Atentie,  prin instalarea acestei aplicatii, sistemul va fi complet blocat, pentru" & _
    " a reveni la starea initiala va fi nevoie sa formatati aparatul, faceti clic pe " & _
    "Inainte pentru a continua"
        Me.lbl_info.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_status
        '
        Me.lbl_status.BackColor = System.Drawing.Color.Transparent
        Me.lbl_status.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_status.ForeColor = System.Drawing.Color.Green
        Me.lbl_status.Location = New System.Drawing.Point(170, 337)
        Me.lbl_status.Name = "lbl_status"
        Me.lbl_status.Size = New System.Drawing.Size(458, 64)
        Me.lbl_status.TabIndex = 6
        Me.lbl_status.Text = "Atentie,  prin instalarea acestei aplicatii, sistemul va fi complet blocat, pentru" & _
    " a reveni la starea initiala va fi nevoie sa formatati aparatul, faceti clic pe " & _
    "Inainte pentru a continua"
        Me.lbl_status.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPageEX2
        '
        Me.TabPageEX2.Controls.Add(Me.btn_skincheck)
        Me.TabPageEX2.Controls.Add(Me.lbl_domain)
        Me.TabPageEX2.Controls.Add(Me.txtUrl)
        Me.TabPageEX2.Location = New System.Drawing.Point(4, 25)
        Me.TabPageEX2.Name = "TabPageEX2"
        Me.TabPageEX2.Size = New System.Drawing.Size(459, 215)
        Me.TabPageEX2.TabIndex = 6
        Me.TabPageEX2.Text = "Skinurl"
        '
        'btn_skincheck
        '
        Me.btn_skincheck.Location = New System.Drawing.Point(379, 70)
        Me.btn_skincheck.Name = "btn_skincheck"
        Me.btn_skincheck.Size = New System.Drawing.Size(66, 23)
        Me.btn_skincheck.TabIndex = 5
        Me.btn_skincheck.Text = "Check"
        Me.btn_skincheck.UseVisualStyleBackColor = True
        '
        'lbl_domain
        '
        Me.lbl_domain.AutoSize = True
        Me.lbl_domain.Location = New System.Drawing.Point(10, 73)
        Me.lbl_domain.Name = "lbl_domain"
        Me.lbl_domain.Size = New System.Drawing.Size(65, 13)
        Me.lbl_domain.TabIndex = 4
        Me.lbl_domain.Text = "Skin domain"
        '
        'txtUrl
        '
        Me.txtUrl.Location = New System.Drawing.Point(80, 70)
        Me.txtUrl.Name = "txtUrl"
        Me.txtUrl.Size = New System.Drawing.Size(293, 20)
        Me.txtUrl.TabIndex = 3
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = Global.Virtual_Installer.My.Resources.Resources.bg
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(648, 439)
        Me.ControlBox = False
        Me.Controls.Add(Me.lbl_status)
        Me.Controls.Add(Me.lbl_info)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Btn_exit)
        Me.Controls.Add(Me.Btn_next)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(664, 478)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(664, 478)
        Me.Name = "Main"
        Me.Text = "Virtual Setup"
        Me.TC.ResumeLayout(False)
        Me.Tp_language.ResumeLayout(False)
        Me.Tp_framework.ResumeLayout(False)
        Me.Tp_ApplicationSelect.ResumeLayout(False)
        Me.Tp_ApplicationSelect.PerformLayout()
        Me.Tp_Broadcast.ResumeLayout(False)
        Me.Tp_CopyFiles.ResumeLayout(False)
        Me.TabPageEX1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.TabPageEX2.ResumeLayout(False)
        Me.TabPageEX2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Btn_next As System.Windows.Forms.Button
    Friend WithEvents Btn_exit As System.Windows.Forms.Button
    Friend WithEvents TC As Dotnetrix.Controls.TabControlEX
    Friend WithEvents Tp_language As Dotnetrix.Controls.TabPageEX
    Friend WithEvents Tp_framework As Dotnetrix.Controls.TabPageEX
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lbl_info As System.Windows.Forms.Label
    Friend WithEvents lbl_status As System.Windows.Forms.Label
    Friend WithEvents lbl_administrator As System.Windows.Forms.Label
    Friend WithEvents lbl_net45 As System.Windows.Forms.Label
    Friend WithEvents lbl_net35 As System.Windows.Forms.Label
    Friend WithEvents Tp_Broadcast As Dotnetrix.Controls.TabPageEX
    Friend WithEvents Tp_ApplicationSelect As Dotnetrix.Controls.TabPageEX
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents VM As System.Windows.Forms.RadioButton
    Friend WithEvents VG As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_wfirewall As System.Windows.Forms.Label
    Friend WithEvents Tp_CopyFiles As Dotnetrix.Controls.TabPageEX
    Friend WithEvents lbl_copyfiles As System.Windows.Forms.Label
    Friend WithEvents lang_ro As System.Windows.Forms.RadioButton
    Friend WithEvents Imlist As System.Windows.Forms.ImageList
    Friend WithEvents lang_it As System.Windows.Forms.RadioButton
    Friend WithEvents lang_es As System.Windows.Forms.RadioButton
    Friend WithEvents lang_en As System.Windows.Forms.RadioButton
    Friend WithEvents Imlist2 As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPageEX1 As Dotnetrix.Controls.TabPageEX
    Friend WithEvents TabPageEX2 As Dotnetrix.Controls.TabPageEX
    Friend WithEvents btn_skincheck As System.Windows.Forms.Button
    Friend WithEvents lbl_domain As System.Windows.Forms.Label
    Friend WithEvents txtUrl As System.Windows.Forms.TextBox
End Class
