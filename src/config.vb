Imports Microsoft.Win32
Public Class config
    Dim langue = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Control Panel\International", "LocaleName", "en-US")
#Region "Messages"
    Friend erreur_xp, info_logo, info_lancement_titre, info_lancement, info_zone, info_delai, info_description As String
    Friend zone_reaction, zone_delai, temp As String
#End Region

#Region "Params"
    Private Declare Ansi Function ShellExecute Lib "shell32.dll" Alias "ShellExecuteA" (ByVal hwnd As IntPtr, _
          ByVal lpOperation As String, ByVal lpFile As String, ByVal lpParameters As String, _
          ByVal lpDirectory As String, ByVal nShowCmd As Integer) As IntPtr
    ''' <summary>
    ''' False from a flip until the pointer leaves all checked corners.
    ''' </summary>
    Private autorisation = True
    ''' <summary>
    ''' True only during the one-hour pause.
    ''' </summary>
    Private inactif = False
#End Region

    Private Sub config_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' French control texts come from the designer. Only this English branch rewrites them, so
        ' a new visible text needs an English line here.
        If langue Like "fr*" Then
            erreur_xp = "FlipCorner n'est pas compatible avec cette version de Windows." + vbCr + "Pour utiliser FlipCorner, vous devez être sous Windows Vista ou ultérieur"
            info_logo = "Cochez les cases des coins de l'écran que vous voulez utiliser comme raccourci(s) vers le Flip 3D." + vbCr + "Cette fonction nécessite que Aero soit activé !"
            info_lancement_titre = "Bienvenue dans FlipCorner"
            info_lancement = "Cliquez sur cette infobulle pour configurer le logiciel..." + vbCr + "Note : Ce message n'apparaît qu'au premier lancement de FlipCorner."
            info_zone = "Carré dans lequel le pointeur doit se trouver pour activer le Flip 3D." + vbCr + "Sélectionnez 1 pour que le Flip ne s'active que si le pointeur est exactement au coin de l'écran"
            info_delai = "Durée pendant laquelle le pointeur doit rester sur la zone d'activation pour activer le Flip 3D."
            zone_reaction = "Zone de réaction : "
            ' No trailing space here, because Str adds a leading space to the number: "Activation
            ' delay: 400 ms".
            zone_delai = "Délai d'activation :"
        Else
            erreur_xp = "FlipCorner is not compatible with this version of Windows." + vbCr + "To use FlipCorner, you must be on Windows Vista or later"
            info_logo = "Check the box(es) of the screen corners you want to use as shortcut(s) to the Flip 3D." + vbCr + "This feature needs Aero to be enabled to work properly!"
            info_lancement_titre = "Welcome to FlipCorner"
            info_lancement = "Click this message to configure the software..." + vbCr + "Note: this message appears only at the first execution of FlipCorner."
            'menu
            menu_configurer.Text = "Configure..."
            menu_quitter.Text = "Exit"
            'infobulle
            info_description = ""
            'box et boutons
            box_autostart.Text = "Start with Windows"
            bt_annuler.Text = "Cancel"
            bt_quitter.Text = "Exit"
            'infobulles
            info_zone = "Square in which the cursor must stay to activate Flip 3D." + vbCr + "If you select 1, the cursor must be exactly on the screen corner to activate the effect."
            info_delai = "Delay during which the pointer must remain over the activation aera to activate Flip 3D."
            zone_reaction = "Reaction area: "
            zone_delai = "Activation delay:"
            'autres
            menu_desactiver.Text = "Disable FlipCorner during 1 hour"
        End If
        'Vérifie si l'OS est compatible (pas de Aero avant Vista)
        If Environment.OSVersion.Version.Major < 6 Then
            ' End stops the process at once, before any setting is read.
            MsgBox(erreur_xp, MsgBoxStyle.Critical)
            End
        End If
        ' charge les données depuis le dernier lancement
        haut_droit.Checked = My.Settings.hd
        haut_gauche.Checked = My.Settings.hg
        bas_droit.Checked = My.Settings.bd
        bas_gauche.Checked = My.Settings.bg
        barre_delai.Value = My.Settings.delai
        barre_zone.Value = My.Settings.zone
        ' The registry Run value decides this box afterwards, here and in config_VisibleChanged.
        box_autostart.Checked = My.Settings.auto_demarrage
        ' AutoSize makes the width follow the translated text, so centring has to come after the
        ' language is chosen.
        box_autostart.SetBounds((Me.Width - box_autostart.Width) / 2, box_autostart.Location.Y, box_autostart.Width, box_autostart.Height)
        ' si le chemin est dans le registre, alors la case est cochée dans les paramètres,
        ' sinon on renvoit un "" qui ne sera donc pas égal => si ergal (pas de raccourci), on vérifie en analysant la clé registre,
        ' et si diff (raccourci OK pour le démarrage), on coche sans autre lecture de registre.
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "FlipCorner", "") <> "" Then box_autostart.Checked = True
        ' infobulles
        lien.SetToolTip(Me.logo, info_logo)
        infobulle_delai.SetToolTip(Me.lbl_delai, info_delai)
        infobulle_zone.SetToolTip(Me.lbl_zone, info_zone)
        infobulle_description.SetToolTip(Me, info_description)
        ' info sur la zone de réaction
        temp = Str(barre_zone.Value)
        ' Str puts a leading space before a positive number and Remove(0, 1) strips it, so a value
        ' of 5 gives "5x5 pixels". The slider minimum is 1, so the space is always there.
        lbl_zone.Text = zone_reaction + temp.Remove(0, 1) + "x" + temp.Remove(0, 1) + " pixels"
        ' idem sur le délai
        lbl_delai.Text = zone_delai + Str(barre_delai.Value * 50) + " ms"
        ' Au premier lancement ?
        If My.Settings.premier_lancement = True Then
            notification.ShowBalloonTip(10000, info_lancement_titre, info_lancement, ToolTipIcon.Info)
            My.Settings.premier_lancement = False
            My.Settings.Save()
        End If
    End Sub
    Private Sub barre_zone_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles barre_zone.ValueChanged
        ' info sur la zone de réaction via l'étiquette de la barre de défilement
        temp = Str(barre_zone.Value)
        lbl_zone.Text = zone_reaction + temp.Remove(0, 1) + "x" + temp.Remove(0, 1) + " pixels"
    End Sub
    Private Sub barre_delai_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles barre_delai.ValueChanged
        ' info sur le délai via l'étiquette de la barre de défilement
        lbl_delai.Text = zone_delai + Str(barre_delai.Value * 50) + " ms"
    End Sub
    Private Sub bt_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_ok.Click
        ' Sauvegarde des paramètres
        My.Settings.bd = bas_droit.Checked
        My.Settings.bg = bas_gauche.Checked
        My.Settings.delai = barre_delai.Value
        My.Settings.hd = haut_droit.Checked
        My.Settings.hg = haut_gauche.Checked
        My.Settings.zone = barre_zone.Value
        My.Settings.Save()
        ' Autostart is stored only as the Run registry value holding the executable path.
        If box_autostart.Checked = True Then
            My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "FlipCorner", Application.ExecutablePath)
        Else
            If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "FlipCorner", "") <> "" Then
                With My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
                    .DeleteValue("FlipCorner")
                    .Close()
                End With
            End If
        End If
        ' cache la fenêtre
        Me.Visible = False
    End Sub
    ''' <summary>
    ''' Restores the last saved values, so unsaved changes are discarded.
    ''' </summary>
    Private Sub bt_annuler_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_annuler.Click
        ' recharge les données depuis le dernier lancement
        haut_droit.Checked = My.Settings.hd
        haut_gauche.Checked = My.Settings.hg
        bas_droit.Checked = My.Settings.bd
        bas_gauche.Checked = My.Settings.bg
        barre_delai.Value = My.Settings.delai
        barre_zone.Value = My.Settings.zone
        haut_droit.Checked = My.Settings.hd
        haut_gauche.Checked = My.Settings.hg
        bas_droit.Checked = My.Settings.bd
        bas_gauche.Checked = My.Settings.bg
        barre_delai.Value = My.Settings.delai
        barre_zone.Value = My.Settings.zone
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "FlipCorner", "") <> "" Then
            box_autostart.Checked = True
        Else
            box_autostart.Checked = False
        End If
        ' Cache la fenêtre
        Me.Visible = False
    End Sub
    Private Sub config_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' Quand la fenêtre de config est visible, l'application est désactivée pour lui laisser le plus la place
        verification.Enabled = Not Me.Visible AndAlso Not inactif
        ' si le chemin est dans le registre, alors la case est cochée dans les paramètres,
        ' sinon on renvoit un "" qui ne sera donc pas égal => si ergal (pas de raccourci), on vérifie en analysant la clé registre,
        ' et si diff (raccourci OK pour le démarrage), on coche sans autre lecture de registre.
        If My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run", "FlipCorner", "") <> "" Then
            box_autostart.Checked = True
        Else
            box_autostart.Checked = False
        End If
    End Sub
    ''' <summary>
    ''' Runs every 50 ms. A zone of N covers the outer N pixels of each checked corner of the
    ''' primary screen. Right and Bottom are one past the last pixel, so on a 1920-wide screen with
    ''' N = 5 the right test keeps X from 1915 to 1919. With N = 1 only the very corner pixel
    ''' counts.
    ''' </summary>
    Private Sub verification_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles verification.Tick
        ' This check is needed because menu_desactiver_Click and desactivation_temp_Tick can enable
        ' verification while the window is shown.
        If Me.Visible = True Then
        Else
            'création du rectangle True si le pointeur est dans le coin de l'écran sélectionné
            Dim dans_coin = (haut_gauche.Checked And MousePosition.X < barre_zone.Value And MousePosition.Y < barre_zone.Value) Or _
                (haut_droit.Checked And MousePosition.X > My.Computer.Screen.Bounds.Right - barre_zone.Value - 1 And MousePosition.Y < barre_zone.Value) Or _
                (bas_gauche.Checked And MousePosition.X < barre_zone.Value And (MousePosition.Y > My.Computer.Screen.Bounds.Bottom - barre_zone.Value - 1)) Or _
                (bas_droit.Checked And MousePosition.X > My.Computer.Screen.Bounds.Right - barre_zone.Value - 1 And (MousePosition.Y > My.Computer.Screen.Bounds.Bottom - barre_zone.Value - 1))
            ' Entering a corner starts validation once. Leaving before it ticks cancels the flip.
            ' After a flip, autorisation stays False until the pointer leaves every checked
            ' corner, so resting in a corner fires only once.
            If dans_coin = True Then
                ' Vérifie si l'action doit avoir lieu ou non et si la validation est déjà en cours
                If validation.Enabled = False And autorisation = True Then
                    ' A Timer interval must be above zero, so a delay of 0 becomes 1 ms. Otherwise
                    ' each step is 50 ms, e.g. 8 gives 400 ms and the maximum of 20 gives 1000 ms.
                    ' This reads the saved setting, so a slider change takes effect only after OK.
                    If My.Settings.delai <= 0 Then
                        validation.Interval = 1
                    Else
                        validation.Interval = My.Settings.delai * 50
                    End If
                    validation.Enabled = True
                End If
            Else
                If validation.Enabled = True Then
                    ' technique d'annulation
                    validation.Enabled = False
                End If
                If autorisation = False Then
                    ' Évite que cette action se répète plusieurs fois
                    autorisation = True
                End If
            End If
        End If
    End Sub
    Private Sub validation_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles validation.Tick
        ' Exécute le Flip 3D
        validation.Enabled = False
        autorisation = False
        Shell(Environ("windir") + "\system32\rundll32.exe DwmApi #105", AppWinStyle.NormalFocus)
    End Sub
    Private Sub notification_BalloonTipClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles notification.BalloonTipClicked
        Me.Visible = True
    End Sub
    Private Sub notification_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles notification.MouseDoubleClick
        Me.Visible = True
    End Sub
    Private Sub logo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles logo.Click
        ShellExecute(0&, "open", "http://fabrikam.example/", 0, 0, 1)
    End Sub
    Private Sub menu_configurer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_configurer.Click
        Me.Visible = True
    End Sub
    Private Sub menu_quitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_quitter.Click
        notification.Dispose()
        End
    End Sub
    ''' <summary>
    ''' The form is created with Opacity 0. At the first tick of this timer (default 100 ms) it is
    ''' hidden and made opaque, so it never flashes at startup but shows normally later. The timer
    ''' then stops for good.
    ''' </summary>
    Private Sub afficheur_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles afficheur.Tick
        Me.Visible = False
        Me.Opacity = 1
        afficheur.Enabled = False
    End Sub
    Private Sub bt_quitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_quitter.Click
        notification.Dispose()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' CheckOnClick has already toggled Checked. Unchecking ends the pause early and stops the
    ''' one-hour timer.
    ''' </summary>
    Private Sub menu_desactiver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_desactiver.Click
        inactif = menu_desactiver.Checked
        desactivation_temp.Enabled = menu_desactiver.Checked
        verification.Enabled = Not menu_desactiver.Checked
    End Sub
    ''' <summary>
    ''' Fires once, 3600000 ms (one hour) after the pause started, and clears every trace of it.
    ''' </summary>
    Private Sub desactivation_temp_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles desactivation_temp.Tick
        inactif = False
        desactivation_temp.Enabled = False
        menu_desactiver.Checked = False
        verification.Enabled = True
    End Sub
End Class
