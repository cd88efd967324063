<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_timer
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_timer))
        Me.lbl_heures = New System.Windows.Forms.Label
        Me.lbl_heures_haut = New System.Windows.Forms.Label
        Me.lbl_2p = New System.Windows.Forms.Label
        Me.lbl_2p2 = New System.Windows.Forms.Label
        Me.lbl_minutes_haut = New System.Windows.Forms.Label
        Me.lbl_minutes = New System.Windows.Forms.Label
        Me.lbl_secondes_haut = New System.Windows.Forms.Label
        Me.lbl_secondes = New System.Windows.Forms.Label
        Me.lbl_secondes_bas = New System.Windows.Forms.Label
        Me.lbl_minutes_bas = New System.Windows.Forms.Label
        Me.lbl_heures_bas = New System.Windows.Forms.Label
        Me.box_top = New System.Windows.Forms.CheckBox
        Me.ra_chrono = New System.Windows.Forms.RadioButton
        Me.ra_timer = New System.Windows.Forms.RadioButton
        Me.ra_chronotimer = New System.Windows.Forms.RadioButton
        Me.logo = New System.Windows.Forms.PictureBox
        Me.link_masquer = New System.Windows.Forms.LinkLabel
        Me.bt_play = New System.Windows.Forms.Button
        Me.bt_stop = New System.Windows.Forms.Button
        Me.Increment = New System.Windows.Forms.Timer(Me.components)
        Me.txt_son = New System.Windows.Forms.ComboBox
        Me.lbl_jouer = New System.Windows.Forms.Label
        Me.tm_petit = New System.Windows.Forms.Timer(Me.components)
        Me.tm_grand = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_millis = New System.Windows.Forms.Label
        Me.lbl_p = New System.Windows.Forms.Label
        Me.lien = New System.Windows.Forms.ToolTip(Me.components)
        Me.mode_complet = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.box_1x = New System.Windows.Forms.RadioButton
        Me.box_boucle = New System.Windows.Forms.RadioButton
        CType(Me.logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lbl_heures
        '
        Me.lbl_heures.AutoSize = True
        Me.lbl_heures.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_heures.Location = New System.Drawing.Point(-15, 29)
        Me.lbl_heures.Margin = New System.Windows.Forms.Padding(0)
        Me.lbl_heures.Name = "lbl_heures"
        Me.lbl_heures.Size = New System.Drawing.Size(94, 55)
        Me.lbl_heures.TabIndex = 0
        Me.lbl_heures.Text = " 00"
        Me.lbl_heures.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_heures_haut
        '
        Me.lbl_heures_haut.AutoSize = True
        Me.lbl_heures_haut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_heures_haut.Font = New System.Drawing.Font("Arial", 19.0!)
        Me.lbl_heures_haut.Location = New System.Drawing.Point(19, 5)
        Me.lbl_heures_haut.Name = "lbl_heures_haut"
        Me.lbl_heures_haut.Size = New System.Drawing.Size(40, 31)
        Me.lbl_heures_haut.TabIndex = 1
        Me.lbl_heures_haut.Text = "▲"
        '
        'lbl_2p
        '
        Me.lbl_2p.Font = New System.Drawing.Font("Microsoft Sans Serif", 28.0!)
        Me.lbl_2p.Location = New System.Drawing.Point(64, 30)
        Me.lbl_2p.Name = "lbl_2p"
        Me.lbl_2p.Size = New System.Drawing.Size(22, 44)
        Me.lbl_2p.TabIndex = 3
        Me.lbl_2p.Text = ":"
        '
        'lbl_2p2
        '
        Me.lbl_2p2.Font = New System.Drawing.Font("Microsoft Sans Serif", 28.0!)
        Me.lbl_2p2.Location = New System.Drawing.Point(143, 30)
        Me.lbl_2p2.Name = "lbl_2p2"
        Me.lbl_2p2.Size = New System.Drawing.Size(24, 44)
        Me.lbl_2p2.TabIndex = 7
        Me.lbl_2p2.Text = ":"
        '
        'lbl_minutes_haut
        '
        Me.lbl_minutes_haut.AutoSize = True
        Me.lbl_minutes_haut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_minutes_haut.Font = New System.Drawing.Font("Arial", 19.0!)
        Me.lbl_minutes_haut.Location = New System.Drawing.Point(98, 5)
        Me.lbl_minutes_haut.Name = "lbl_minutes_haut"
        Me.lbl_minutes_haut.Size = New System.Drawing.Size(40, 31)
        Me.lbl_minutes_haut.TabIndex = 5
        Me.lbl_minutes_haut.Text = "▲"
        '
        'lbl_minutes
        '
        Me.lbl_minutes.AutoSize = True
        Me.lbl_minutes.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_minutes.Location = New System.Drawing.Point(64, 29)
        Me.lbl_minutes.Margin = New System.Windows.Forms.Padding(0)
        Me.lbl_minutes.Name = "lbl_minutes"
        Me.lbl_minutes.Size = New System.Drawing.Size(94, 55)
        Me.lbl_minutes.TabIndex = 4
        Me.lbl_minutes.Text = " 00"
        Me.lbl_minutes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_secondes_haut
        '
        Me.lbl_secondes_haut.AutoSize = True
        Me.lbl_secondes_haut.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_secondes_haut.Font = New System.Drawing.Font("Arial", 19.0!)
        Me.lbl_secondes_haut.Location = New System.Drawing.Point(177, 5)
        Me.lbl_secondes_haut.Name = "lbl_secondes_haut"
        Me.lbl_secondes_haut.Size = New System.Drawing.Size(40, 31)
        Me.lbl_secondes_haut.TabIndex = 9
        Me.lbl_secondes_haut.Text = "▲"
        '
        'lbl_secondes
        '
        Me.lbl_secondes.AutoSize = True
        Me.lbl_secondes.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_secondes.Location = New System.Drawing.Point(143, 29)
        Me.lbl_secondes.Margin = New System.Windows.Forms.Padding(0)
        Me.lbl_secondes.Name = "lbl_secondes"
        Me.lbl_secondes.Size = New System.Drawing.Size(94, 55)
        Me.lbl_secondes.TabIndex = 8
        Me.lbl_secondes.Text = " 00"
        Me.lbl_secondes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_secondes_bas
        '
        Me.lbl_secondes_bas.AutoSize = True
        Me.lbl_secondes_bas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_secondes_bas.Font = New System.Drawing.Font("Arial", 19.0!)
        Me.lbl_secondes_bas.Location = New System.Drawing.Point(177, 77)
        Me.lbl_secondes_bas.Name = "lbl_secondes_bas"
        Me.lbl_secondes_bas.Size = New System.Drawing.Size(40, 31)
        Me.lbl_secondes_bas.TabIndex = 10
        Me.lbl_secondes_bas.Text = "▼"
        '
        'lbl_minutes_bas
        '
        Me.lbl_minutes_bas.AutoSize = True
        Me.lbl_minutes_bas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_minutes_bas.Font = New System.Drawing.Font("Arial", 19.0!)
        Me.lbl_minutes_bas.Location = New System.Drawing.Point(98, 77)
        Me.lbl_minutes_bas.Name = "lbl_minutes_bas"
        Me.lbl_minutes_bas.Size = New System.Drawing.Size(40, 31)
        Me.lbl_minutes_bas.TabIndex = 6
        Me.lbl_minutes_bas.Text = "▼"
        '
        'lbl_heures_bas
        '
        Me.lbl_heures_bas.AutoSize = True
        Me.lbl_heures_bas.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_heures_bas.Font = New System.Drawing.Font("Arial", 19.0!)
        Me.lbl_heures_bas.Location = New System.Drawing.Point(19, 77)
        Me.lbl_heures_bas.Name = "lbl_heures_bas"
        Me.lbl_heures_bas.Size = New System.Drawing.Size(40, 31)
        Me.lbl_heures_bas.TabIndex = 2
        Me.lbl_heures_bas.Text = "▼"
        '
        'box_top
        '
        Me.box_top.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.box_top.AutoSize = True
        Me.box_top.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.box_top.Location = New System.Drawing.Point(12, 290)
        Me.box_top.Name = "box_top"
        Me.box_top.Size = New System.Drawing.Size(124, 18)
        Me.box_top.TabIndex = 20
        Me.box_top.Text = "Toujours au-dessus"
        Me.box_top.UseVisualStyleBackColor = True
        '
        'ra_chrono
        '
        Me.ra_chrono.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ra_chrono.AutoSize = True
        Me.ra_chrono.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ra_chrono.Location = New System.Drawing.Point(12, 28)
        Me.ra_chrono.Name = "ra_chrono"
        Me.ra_chrono.Size = New System.Drawing.Size(91, 18)
        Me.ra_chrono.TabIndex = 16
        Me.ra_chrono.Text = "Chronomètre"
        Me.ra_chrono.UseVisualStyleBackColor = True
        '
        'ra_timer
        '
        Me.ra_timer.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ra_timer.AutoSize = True
        Me.ra_timer.Checked = True
        Me.ra_timer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ra_timer.Location = New System.Drawing.Point(12, 5)
        Me.ra_timer.Name = "ra_timer"
        Me.ra_timer.Size = New System.Drawing.Size(57, 18)
        Me.ra_timer.TabIndex = 15
        Me.ra_timer.TabStop = True
        Me.ra_timer.Text = "Timer"
        Me.ra_timer.UseVisualStyleBackColor = True
        '
        'ra_chronotimer
        '
        Me.ra_chronotimer.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ra_chronotimer.AutoSize = True
        Me.ra_chronotimer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.ra_chronotimer.Location = New System.Drawing.Point(12, 51)
        Me.ra_chronotimer.Name = "ra_chronotimer"
        Me.ra_chronotimer.Size = New System.Drawing.Size(129, 18)
        Me.ra_chronotimer.TabIndex = 17
        Me.ra_chronotimer.Text = "Timer + Chronomètre"
        Me.ra_chronotimer.UseVisualStyleBackColor = True
        '
        'logo
        '
        Me.logo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.logo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.logo.Image = CType(resources.GetObject("logo.Image"), System.Drawing.Image)
        Me.logo.Location = New System.Drawing.Point(178, 179)
        Me.logo.Name = "logo"
        Me.logo.Size = New System.Drawing.Size(80, 63)
        Me.logo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.logo.TabIndex = 15
        Me.logo.TabStop = False
        '
        'link_masquer
        '
        Me.link_masquer.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.link_masquer.AutoSize = True
        Me.link_masquer.Location = New System.Drawing.Point(171, 292)
        Me.link_masquer.Name = "link_masquer"
        Me.link_masquer.Size = New System.Drawing.Size(101, 13)
        Me.link_masquer.TabIndex = 21
        Me.link_masquer.TabStop = True
        Me.link_masquer.Text = "Masquer les options"
        Me.link_masquer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'bt_play
        '
        Me.bt_play.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.bt_play.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bt_play.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold)
        Me.bt_play.Location = New System.Drawing.Point(48, 119)
        Me.bt_play.Name = "bt_play"
        Me.bt_play.Size = New System.Drawing.Size(80, 40)
        Me.bt_play.TabIndex = 13
        Me.bt_play.Text = "►/" & ChrW(8201) & "‖"
        Me.bt_play.UseVisualStyleBackColor = True
        '
        'bt_stop
        '
        Me.bt_stop.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.bt_stop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bt_stop.Font = New System.Drawing.Font("Arial", 47.0!, System.Drawing.FontStyle.Bold)
        Me.bt_stop.Location = New System.Drawing.Point(156, 119)
        Me.bt_stop.Name = "bt_stop"
        Me.bt_stop.Size = New System.Drawing.Size(80, 40)
        Me.bt_stop.TabIndex = 14
        Me.bt_stop.Text = "▪"
        Me.bt_stop.UseVisualStyleBackColor = True
        '
        'Increment
        '
        Me.Increment.Interval = 50
        '
        'txt_son
        '
        Me.txt_son.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txt_son.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txt_son.FormattingEnabled = True
        Me.txt_son.Items.AddRange(New Object() {"Chimes", "Chord", "Notify", "Ringout", "Tada", "Windows Default", "Windows Ding", "Windows Exclamation", "Windows Notify"})
        Me.txt_son.Location = New System.Drawing.Point(52, 256)
        Me.txt_son.Name = "txt_son"
        Me.txt_son.Size = New System.Drawing.Size(110, 21)
        Me.txt_son.TabIndex = 19
        '
        'lbl_jouer
        '
        Me.lbl_jouer.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_jouer.AutoSize = True
        Me.lbl_jouer.Location = New System.Drawing.Point(12, 259)
        Me.lbl_jouer.Name = "lbl_jouer"
        Me.lbl_jouer.Size = New System.Drawing.Size(39, 13)
        Me.lbl_jouer.TabIndex = 18
        Me.lbl_jouer.Text = "Jouer :"
        Me.lbl_jouer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tm_petit
        '
        Me.tm_petit.Interval = 10
        '
        'tm_grand
        '
        Me.tm_grand.Interval = 10
        '
        'lbl_millis
        '
        Me.lbl_millis.AutoSize = True
        Me.lbl_millis.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lbl_millis.Location = New System.Drawing.Point(223, 50)
        Me.lbl_millis.Margin = New System.Windows.Forms.Padding(0)
        Me.lbl_millis.Name = "lbl_millis"
        Me.lbl_millis.Size = New System.Drawing.Size(62, 29)
        Me.lbl_millis.TabIndex = 12
        Me.lbl_millis.Text = " 000"
        Me.lbl_millis.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbl_p
        '
        Me.lbl_p.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!)
        Me.lbl_p.Location = New System.Drawing.Point(224, 54)
        Me.lbl_p.Name = "lbl_p"
        Me.lbl_p.Size = New System.Drawing.Size(11, 24)
        Me.lbl_p.TabIndex = 11
        Me.lbl_p.Text = "."
        '
        'lien
        '
        Me.lien.ToolTipTitle = "Norvane's Timer 1.0"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ra_chronotimer)
        Me.Panel1.Controls.Add(Me.ra_timer)
        Me.Panel1.Controls.Add(Me.ra_chrono)
        Me.Panel1.Location = New System.Drawing.Point(14, 173)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(152, 77)
        Me.Panel1.TabIndex = 24
        '
        'box_1x
        '
        Me.box_1x.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.box_1x.Location = New System.Drawing.Point(180, 257)
        Me.box_1x.Name = "box_1x"
        Me.box_1x.Size = New System.Drawing.Size(33, 18)
        Me.box_1x.TabIndex = 25
        Me.box_1x.TabStop = True
        Me.box_1x.Text = "1x"
        Me.box_1x.UseVisualStyleBackColor = True
        '
        'box_boucle
        '
        Me.box_boucle.Checked = True
        Me.box_boucle.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.box_boucle.Location = New System.Drawing.Point(217, 257)
        Me.box_boucle.Name = "box_boucle"
        Me.box_boucle.Size = New System.Drawing.Size(55, 18)
        Me.box_boucle.TabIndex = 26
        Me.box_boucle.TabStop = True
        Me.box_boucle.Text = "Boucle"
        Me.box_boucle.UseVisualStyleBackColor = True
        '
        'frm_timer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(284, 314)
        Me.Controls.Add(Me.box_boucle)
        Me.Controls.Add(Me.box_1x)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.link_masquer)
        Me.Controls.Add(Me.lbl_p)
        Me.Controls.Add(Me.lbl_millis)
        Me.Controls.Add(Me.lbl_jouer)
        Me.Controls.Add(Me.txt_son)
        Me.Controls.Add(Me.bt_stop)
        Me.Controls.Add(Me.bt_play)
        Me.Controls.Add(Me.logo)
        Me.Controls.Add(Me.box_top)
        Me.Controls.Add(Me.lbl_secondes_bas)
        Me.Controls.Add(Me.lbl_minutes_bas)
        Me.Controls.Add(Me.lbl_heures_bas)
        Me.Controls.Add(Me.lbl_secondes_haut)
        Me.Controls.Add(Me.lbl_minutes_haut)
        Me.Controls.Add(Me.lbl_heures_haut)
        Me.Controls.Add(Me.lbl_2p2)
        Me.Controls.Add(Me.lbl_2p)
        Me.Controls.Add(Me.lbl_minutes)
        Me.Controls.Add(Me.lbl_heures)
        Me.Controls.Add(Me.lbl_secondes)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frm_timer"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Norvane's Timer"
        CType(Me.logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_heures As System.Windows.Forms.Label
    Friend WithEvents lbl_heures_haut As System.Windows.Forms.Label
    Friend WithEvents lbl_2p As System.Windows.Forms.Label
    Friend WithEvents lbl_2p2 As System.Windows.Forms.Label
    Friend WithEvents lbl_minutes_haut As System.Windows.Forms.Label
    Friend WithEvents lbl_minutes As System.Windows.Forms.Label
    Friend WithEvents lbl_secondes_haut As System.Windows.Forms.Label
    Friend WithEvents lbl_secondes As System.Windows.Forms.Label
    Friend WithEvents lbl_secondes_bas As System.Windows.Forms.Label
    Friend WithEvents lbl_minutes_bas As System.Windows.Forms.Label
    Friend WithEvents lbl_heures_bas As System.Windows.Forms.Label
    Friend WithEvents box_top As System.Windows.Forms.CheckBox
    Friend WithEvents ra_chrono As System.Windows.Forms.RadioButton
    Friend WithEvents ra_timer As System.Windows.Forms.RadioButton
    Friend WithEvents ra_chronotimer As System.Windows.Forms.RadioButton
    Friend WithEvents logo As System.Windows.Forms.PictureBox
    Friend WithEvents link_masquer As System.Windows.Forms.LinkLabel
    Friend WithEvents bt_play As System.Windows.Forms.Button
    Friend WithEvents bt_stop As System.Windows.Forms.Button
    Friend WithEvents Increment As System.Windows.Forms.Timer
    Friend WithEvents txt_son As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_jouer As System.Windows.Forms.Label
    Friend WithEvents tm_petit As System.Windows.Forms.Timer
    Friend WithEvents tm_grand As System.Windows.Forms.Timer
    Friend WithEvents lbl_millis As System.Windows.Forms.Label
    Friend WithEvents lbl_p As System.Windows.Forms.Label
    Friend WithEvents lien As System.Windows.Forms.ToolTip
    Friend WithEvents mode_complet As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents box_1x As System.Windows.Forms.RadioButton
    Friend WithEvents box_boucle As System.Windows.Forms.RadioButton

End Class
