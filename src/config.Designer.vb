<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class config
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(config))
        Me.logo = New System.Windows.Forms.PictureBox()
        Me.haut_droit = New System.Windows.Forms.CheckBox()
        Me.bas_droit = New System.Windows.Forms.CheckBox()
        Me.haut_gauche = New System.Windows.Forms.CheckBox()
        Me.bas_gauche = New System.Windows.Forms.CheckBox()
        Me.bt_ok = New System.Windows.Forms.Button()
        Me.bt_annuler = New System.Windows.Forms.Button()
        Me.verification = New System.Windows.Forms.Timer(Me.components)
        Me.notification = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.menu_notification = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.menu_configurer = New System.Windows.Forms.ToolStripMenuItem()
        Me.menu_desactiver = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.menu_quitter = New System.Windows.Forms.ToolStripMenuItem()
        Me.lien = New System.Windows.Forms.ToolTip(Me.components)
        Me.barre_delai = New System.Windows.Forms.TrackBar()
        Me.validation = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_delai = New System.Windows.Forms.Label()
        Me.barre_zone = New System.Windows.Forms.TrackBar()
        Me.lbl_zone = New System.Windows.Forms.Label()
        Me.infobulle_delai = New System.Windows.Forms.ToolTip(Me.components)
        Me.infobulle_zone = New System.Windows.Forms.ToolTip(Me.components)
        Me.afficheur = New System.Windows.Forms.Timer(Me.components)
        Me.bt_quitter = New System.Windows.Forms.Button()
        Me.infobulle_description = New System.Windows.Forms.ToolTip(Me.components)
        Me.box_autostart = New System.Windows.Forms.CheckBox()
        Me.desactivation_temp = New System.Windows.Forms.Timer(Me.components)
        CType(Me.logo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.menu_notification.SuspendLayout()
        CType(Me.barre_delai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.barre_zone, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'logo
        '
        Me.logo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.logo.Image = CType(resources.GetObject("logo.Image"), System.Drawing.Image)
        Me.logo.Location = New System.Drawing.Point(30, 23)
        Me.logo.Name = "logo"
        Me.logo.Size = New System.Drawing.Size(128, 128)
        Me.logo.TabIndex = 0
        Me.logo.TabStop = False
        '
        'haut_droit
        '
        Me.haut_droit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.haut_droit.Location = New System.Drawing.Point(164, 12)
        Me.haut_droit.Name = "haut_droit"
        Me.haut_droit.Size = New System.Drawing.Size(15, 14)
        Me.haut_droit.TabIndex = 3
        Me.haut_droit.UseVisualStyleBackColor = True
        '
        'bas_droit
        '
        Me.bas_droit.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bas_droit.Location = New System.Drawing.Point(164, 122)
        Me.bas_droit.Name = "bas_droit"
        Me.bas_droit.Size = New System.Drawing.Size(15, 14)
        Me.bas_droit.TabIndex = 5
        Me.bas_droit.UseVisualStyleBackColor = True
        '
        'haut_gauche
        '
        Me.haut_gauche.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.haut_gauche.Location = New System.Drawing.Point(11, 12)
        Me.haut_gauche.Name = "haut_gauche"
        Me.haut_gauche.Size = New System.Drawing.Size(15, 14)
        Me.haut_gauche.TabIndex = 2
        Me.haut_gauche.UseVisualStyleBackColor = True
        '
        'bas_gauche
        '
        Me.bas_gauche.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.bas_gauche.Location = New System.Drawing.Point(11, 122)
        Me.bas_gauche.Name = "bas_gauche"
        Me.bas_gauche.Size = New System.Drawing.Size(15, 14)
        Me.bas_gauche.TabIndex = 4
        Me.bas_gauche.UseVisualStyleBackColor = True
        '
        'bt_ok
        '
        Me.bt_ok.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.bt_ok.Location = New System.Drawing.Point(45, 337)
        Me.bt_ok.Name = "bt_ok"
        Me.bt_ok.Size = New System.Drawing.Size(100, 33)
        Me.bt_ok.TabIndex = 0
        Me.bt_ok.Text = "OK"
        Me.bt_ok.UseVisualStyleBackColor = True
        '
        'bt_annuler
        '
        Me.bt_annuler.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.bt_annuler.Location = New System.Drawing.Point(12, 377)
        Me.bt_annuler.Name = "bt_annuler"
        Me.bt_annuler.Size = New System.Drawing.Size(80, 33)
        Me.bt_annuler.TabIndex = 1
        Me.bt_annuler.Text = "Annuler"
        Me.bt_annuler.UseVisualStyleBackColor = True
        '
        'verification
        '
        Me.verification.Enabled = True
        Me.verification.Interval = 50
        '
        'notification
        '
        Me.notification.ContextMenuStrip = Me.menu_notification
        Me.notification.Icon = CType(resources.GetObject("notification.Icon"), System.Drawing.Icon)
        Me.notification.Text = "FlipCorner"
        Me.notification.Visible = True
        '
        'menu_notification
        '
        Me.menu_notification.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menu_configurer, Me.menu_desactiver, Me.ToolStripSeparator1, Me.menu_quitter})
        Me.menu_notification.Name = "menu_notification"
        Me.menu_notification.Size = New System.Drawing.Size(218, 98)
        '
        'menu_configurer
        '
        Me.menu_configurer.Name = "menu_configurer"
        Me.menu_configurer.Size = New System.Drawing.Size(217, 22)
        Me.menu_configurer.Text = "Configurer..."
        '
        'menu_desactiver
        '
        Me.menu_desactiver.CheckOnClick = True
        Me.menu_desactiver.Name = "menu_desactiver"
        Me.menu_desactiver.Size = New System.Drawing.Size(217, 22)
        Me.menu_desactiver.Text = "Désactiver pendant 1 heure"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(214, 6)
        '
        'menu_quitter
        '
        Me.menu_quitter.Name = "menu_quitter"
        Me.menu_quitter.Size = New System.Drawing.Size(217, 22)
        Me.menu_quitter.Text = "Quitter"
        '
        'lien
        '
        Me.lien.ToolTipTitle = "Fabrikam FlipCorner 1.0"
        '
        'barre_delai
        '
        Me.barre_delai.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.barre_delai.Location = New System.Drawing.Point(12, 252)
        Me.barre_delai.Maximum = 20
        Me.barre_delai.Name = "barre_delai"
        Me.barre_delai.Size = New System.Drawing.Size(166, 45)
        Me.barre_delai.TabIndex = 7
        Me.barre_delai.TickFrequency = 2
        Me.barre_delai.Value = 8
        '
        'validation
        '
        '
        'lbl_delai
        '
        Me.lbl_delai.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_delai.Location = New System.Drawing.Point(11, 236)
        Me.lbl_delai.Name = "lbl_delai"
        Me.lbl_delai.Size = New System.Drawing.Size(167, 13)
        Me.lbl_delai.TabIndex = 8
        Me.lbl_delai.Text = "Délai : 400 ms"
        Me.lbl_delai.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'barre_zone
        '
        Me.barre_zone.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.barre_zone.Location = New System.Drawing.Point(12, 188)
        Me.barre_zone.Maximum = 33
        Me.barre_zone.Minimum = 1
        Me.barre_zone.Name = "barre_zone"
        Me.barre_zone.Size = New System.Drawing.Size(166, 45)
        Me.barre_zone.TabIndex = 7
        Me.barre_zone.TickFrequency = 4
        Me.barre_zone.Value = 5
        '
        'lbl_zone
        '
        Me.lbl_zone.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lbl_zone.Location = New System.Drawing.Point(11, 172)
        Me.lbl_zone.Name = "lbl_zone"
        Me.lbl_zone.Size = New System.Drawing.Size(167, 13)
        Me.lbl_zone.TabIndex = 8
        Me.lbl_zone.Text = "Zone de réaction : 25x25 pixels"
        Me.lbl_zone.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'afficheur
        '
        Me.afficheur.Enabled = True
        '
        'bt_quitter
        '
        Me.bt_quitter.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.bt_quitter.Location = New System.Drawing.Point(98, 377)
        Me.bt_quitter.Name = "bt_quitter"
        Me.bt_quitter.Size = New System.Drawing.Size(80, 33)
        Me.bt_quitter.TabIndex = 1
        Me.bt_quitter.Text = "Quitter"
        Me.bt_quitter.UseVisualStyleBackColor = True
        '
        'box_autostart
        '
        Me.box_autostart.AutoSize = True
        Me.box_autostart.Location = New System.Drawing.Point(12, 303)
        Me.box_autostart.Name = "box_autostart"
        Me.box_autostart.Size = New System.Drawing.Size(143, 17)
        Me.box_autostart.TabIndex = 10
        Me.box_autostart.Text = "Démarrer avec Windows"
        Me.box_autostart.UseVisualStyleBackColor = True
        '
        'desactivation_temp
        '
        Me.desactivation_temp.Interval = 3600000
        '
        'config
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(190, 422)
        Me.Controls.Add(Me.box_autostart)
        Me.Controls.Add(Me.bt_ok)
        Me.Controls.Add(Me.barre_delai)
        Me.Controls.Add(Me.bt_annuler)
        Me.Controls.Add(Me.bt_quitter)
        Me.Controls.Add(Me.lbl_delai)
        Me.Controls.Add(Me.lbl_zone)
        Me.Controls.Add(Me.bas_gauche)
        Me.Controls.Add(Me.barre_zone)
        Me.Controls.Add(Me.haut_gauche)
        Me.Controls.Add(Me.bas_droit)
        Me.Controls.Add(Me.haut_droit)
        Me.Controls.Add(Me.logo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "config"
        Me.Opacity = 0
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FlipCorner"
        CType(Me.logo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.menu_notification.ResumeLayout(False)
        CType(Me.barre_delai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.barre_zone, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents logo As System.Windows.Forms.PictureBox
    Friend WithEvents haut_droit As System.Windows.Forms.CheckBox
    Friend WithEvents bas_droit As System.Windows.Forms.CheckBox
    Friend WithEvents haut_gauche As System.Windows.Forms.CheckBox
    Friend WithEvents bas_gauche As System.Windows.Forms.CheckBox
    Friend WithEvents bt_ok As System.Windows.Forms.Button
    Friend WithEvents bt_annuler As System.Windows.Forms.Button
    Friend WithEvents verification As System.Windows.Forms.Timer
    Friend WithEvents notification As System.Windows.Forms.NotifyIcon
    Friend WithEvents lien As System.Windows.Forms.ToolTip
    Friend WithEvents menu_notification As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menu_configurer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menu_quitter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents barre_delai As System.Windows.Forms.TrackBar
    Friend WithEvents validation As System.Windows.Forms.Timer
    Friend WithEvents lbl_delai As System.Windows.Forms.Label
    Friend WithEvents barre_zone As System.Windows.Forms.TrackBar
    Friend WithEvents lbl_zone As System.Windows.Forms.Label
    Friend WithEvents infobulle_delai As System.Windows.Forms.ToolTip
    Friend WithEvents infobulle_zone As System.Windows.Forms.ToolTip
    Friend WithEvents afficheur As System.Windows.Forms.Timer
    Friend WithEvents bt_quitter As System.Windows.Forms.Button
    Friend WithEvents infobulle_description As System.Windows.Forms.ToolTip
    Friend WithEvents box_autostart As System.Windows.Forms.CheckBox
    Friend WithEvents menu_desactiver As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents desactivation_temp As System.Windows.Forms.Timer

End Class
