Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' Drives config as the program creates and shows it. Settings and registry live under the HOME
''' that the test command points at a new folder.
''' </summary>
Public Class ConfigTests
    Implements IDisposable

    ''' <summary>
    ''' Full path with the hive name, because Registry.GetValue and Registry.SetValue take the root
    ''' as part of the key name rather than a RegistryKey object.
    ''' </summary>
    Private Const RunKey = "HKEY_CURRENT_USER\Software\Microsoft\Windows\CurrentVersion\Run"
    ''' <summary>
    ''' The shared Default instance persists across tests, which is why the constructor resets it
    ''' before every test.
    ''' </summary>
    Private ReadOnly settings As Global.FlipCorner.My.MySettings = Global.FlipCorner.My.MySettings.Default
    ''' <summary>
    ''' Set only by Start; Raise, Watch and Dispose all read it, so Start must run before any of
    ''' them.
    ''' </summary>
    Private form As Global.FlipCorner.config

    ''' <summary>
    ''' Declared from libc and used only by Printed to redirect file descriptor 1 and restore it
    ''' afterwards.
    ''' </summary>
    Private Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (ByVal oldfd As Integer, ByVal newfd As Integer) As Integer
    Private Declare Function close Lib "libc" (ByVal fd As Integer) As Integer

    ''' <summary>
    ''' xUnit builds a new instance for every test, so each test starts from default settings, no
    ''' autostart entry and an en-US locale.
    ''' </summary>
    Public Sub New()
        settings.Reset()
        ' Passing False to DeleteValue means a missing value is not an error.
        Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run").DeleteValue("FlipCorner", False)
        Registry.SetValue("HKEY_CURRENT_USER\Control Panel\International", "LocaleName", "en-US")
    End Sub

    ''' <summary>
    ''' Also called inside a test to tear down one window before Start builds another from changed
    ''' settings.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing Then
            form.notification.Dispose()
            form.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Shows and so loads the window as My.Application does, then lets afficheur hide it.
    ''' </summary>
    Private Function Start() As Global.FlipCorner.config
        ' Show raises Load the first time the form is shown, and Load reads the settings and
        ' locale prepared above.
        form = New Global.FlipCorner.config()
        form.Show()
        Raise("afficheur_Tick")
        Return form
    End Function

    ''' <summary>
    ''' Runs a handler of config that no control raises here (timer ticks, tray icon events).
    ''' </summary>
    Private Sub Raise(ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        ' The handler must be a private instance method that takes a sender and an EventArgs. When
        ' e is omitted it receives EventArgs.Empty, and any exception from the handler arrives
        ' wrapped in a TargetInvocationException.
        GetType(Global.FlipCorner.config).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {form, If(e, EventArgs.Empty)})
    End Sub

    ''' <summary>
    ''' One verification tick with the pointer at x, y: True when it starts the flip's countdown.
    ''' </summary>
    Private Function Watch(ByVal x As Integer, ByVal y As Integer) As Boolean
        ' Turning validation off first means its Enabled state afterwards reflects only the
        ' decision made by this tick.
        form.validation.Enabled = False
        ' This moves the real system pointer, which verification_Tick then reads.
        Cursor.Position = New Point(x, y)
        Raise("verification_Tick")
        Return form.validation.Enabled
    End Function

    ''' <summary>
    ''' Runs action with the process's output (fd 1, which the stand-ins and their children write
    ''' to) sent to a file, and returns what reached the file.
    ''' </summary>
    Private Shared Function Printed(ByVal action As Action) As String
        Dim path = System.IO.Path.GetTempFileName()
        ' Output still buffered in the managed writer is flushed first so that it does not end up
        ' in the file.
        Console.Out.Flush()
        ' dup keeps a copy of the current fd 1 so it can be restored after the action.
        Dim saved = dup(1)
        Using file As New FileStream(path, FileMode.Create)
            ' The handle value is passed directly to dup2 as a descriptor, so fd 1 points at the
            ' temporary file while the action runs.
            dup2(file.SafeFileHandle.DangerousGetHandle().ToInt32(), 1)
            action()
            dup2(saved, 1)
            close(saved)
        End Using
        Dim waited = 0
        ' Output can arrive after the action returns, so this polls in 50 ms steps for up to 5000
        ' ms. If nothing arrives, whatever the file holds, possibly nothing, is returned.
        While New FileInfo(path).Length = 0 AndAlso waited < 5000
            Thread.Sleep(50)
            waited += 50
        End While
        ' This gives the rest of the output time to arrive once the first bytes appear.
        Thread.Sleep(200)
        Return System.IO.File.ReadAllText(path)
    End Function

    <Fact>
    Public Sub StartShowsSavedSettingsInTheUsersLanguageAndWelcomesOnce()
        Start()
        Assert.Equal("Reaction area: 5x5 pixels", form.lbl_zone.Text)
        Assert.Equal("Activation delay: 200 ms", form.lbl_delai.Text)
        Assert.Equal("Configure...", form.menu_configurer.Text)
        Assert.True(form.haut_gauche.Checked)
        Assert.False(form.Visible)
        Assert.True(form.verification.Enabled)
        ' Start cleared the first-run flag, so the welcome happens only on the first launch.
        Assert.False(settings.premier_lancement)
        ' Disposing here lets the second Start load a new window from the changed locale and
        ' settings.
        Dispose()

        Registry.SetValue("HKEY_CURRENT_USER\Control Panel\International", "LocaleName", "fr-FR")
        settings.zone = 7
        settings.delai = 3
        settings.hd = True
        Start()
        Assert.Equal("Zone de réaction : 7x7 pixels", form.lbl_zone.Text)
        ' A delai of 3 shows 150 ms, which is 50 ms per step. The default of 4 gives 200.
        Assert.Equal("Délai d'activation : 150 ms", form.lbl_delai.Text)
        Assert.Equal("Configurer...", form.menu_configurer.Text)
        Assert.True(form.haut_droit.Checked)
    End Sub

    <Fact>
    Public Sub TrayMenuDoubleClickAndBalloonShowTheWindowAndStopWatching()
        Start()
        ' These are three ways of opening the window, and each one must stop verification until
        ' Cancel restarts it.
        Dim opens As Action() = {
            Sub() form.menu_configurer.PerformClick(),
            Sub() Raise("notification_MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)),
            Sub() Raise("notification_BalloonTipClicked")}
        For Each open In opens
            open()
            Assert.True(form.Visible)
            Assert.False(form.verification.Enabled)
            form.bt_annuler.PerformClick()
            Assert.True(form.verification.Enabled)
        Next
    End Sub

    <Fact>
    Public Sub SlidersRewriteTheirLabels()
        Start()
        form.barre_zone.Value = 12
        ' A value of 15 gives 15 × 50 = 750 ms in the label.
        form.barre_delai.Value = 15
        Assert.Equal("Reaction area: 12x12 pixels", form.lbl_zone.Text)
        Assert.Equal("Activation delay: 750 ms", form.lbl_delai.Text)
    End Sub

    <Fact>
    Public Sub OkSavesSettingsAndAutostart()
        Start()
        form.menu_configurer.PerformClick()
        form.haut_gauche.Checked = False
        form.bas_droit.Checked = True
        form.barre_zone.Value = 9
        form.barre_delai.Value = 12
        form.box_autostart.Checked = True
        form.bt_ok.PerformClick()
        Assert.False(form.Visible)
        ' Autostart writes the running executable's path under the FlipCorner value of the Run
        ' key.
        Assert.Equal(Application.ExecutablePath, Registry.GetValue(RunKey, "FlipCorner", Nothing))
        ' Reload rereads the stored values, which proves OK saved them rather than only changing
        ' them in memory.
        settings.Reload()
        Assert.False(settings.hg)
        Assert.True(settings.bd)
        Assert.Equal(9, settings.zone)
        Assert.Equal(12, settings.delai)

        form.menu_configurer.PerformClick()
        ' Reopening the window reads the autostart state back from the registry.
        Assert.True(form.box_autostart.Checked)
        form.box_autostart.Checked = False
        form.bt_ok.PerformClick()
        ' Unticking removes the value, and GetValue returns the supplied default Nothing when the
        ' value is missing.
        Assert.Null(Registry.GetValue(RunKey, "FlipCorner", Nothing))
    End Sub

    <Fact>
    Public Sub CancelThrowsAwayChangesAndReadsAutostartFromTheRegistry()
        settings.zone = 9
        settings.delai = 2
        Start()
        form.menu_configurer.PerformClick()
        form.haut_gauche.Checked = False
        form.haut_droit.Checked = True
        form.barre_zone.Value = 20
        form.barre_delai.Value = 15
        ' The value is written behind the window's back, so the checked box asserted below must
        ' come from the registry read done on Cancel.
        Registry.SetValue(RunKey, "FlipCorner", "FlipCorner.exe")
        form.bt_annuler.PerformClick()
        Assert.False(form.Visible)
        Assert.True(form.haut_gauche.Checked)
        Assert.False(form.haut_droit.Checked)
        Assert.Equal(9, form.barre_zone.Value)
        ' The saved delai of 2 is restored, shown as 2 × 50 = 100 ms.
        Assert.Equal("Activation delay: 100 ms", form.lbl_delai.Text)
        Assert.True(form.box_autostart.Checked)
    End Sub

    <Fact>
    Public Sub PointerInACheckedCornerFlipsAfterTheSavedDelay()
        settings.delai = 6
        Start()
        ' The slider moves without OK, yet the interval below still comes from the saved delai: 6
        ' × 50 = 300.
        form.barre_delai.Value = 20
        Assert.True(Watch(0, 0))
        Assert.Equal(300, form.validation.Interval)
        ' The validation tick performs the flip and writes this line to fd 1, after which the
        ' timer stops.
        Assert.Equal("DwmApi #105" & vbLf, Printed(Sub() Raise("validation_Tick")))
        Assert.False(form.validation.Enabled)
    End Sub

    <Fact>
    Public Sub PauseStopsWatchingForAnHour()
        Start()
        form.menu_desactiver.PerformClick()
        Assert.True(form.menu_desactiver.Checked)
        Assert.False(form.verification.Enabled)
        ' 3600000 ms is one hour.
        Assert.Equal(3600000, form.desactivation_temp.Interval)
        ' the window, opened and closed during the pause, leaves it paused
        form.menu_configurer.PerformClick()
        ' OK during a pause must not restart verification.
        form.bt_ok.PerformClick()
        Assert.False(form.verification.Enabled)
        form.menu_desactiver.PerformClick()
        Assert.False(form.menu_desactiver.Checked)
        Assert.True(form.verification.Enabled)
        Assert.False(form.desactivation_temp.Enabled)

        form.menu_desactiver.PerformClick()
        ' The pause timer's own tick ends the pause just as unticking the menu item does.
        Raise("desactivation_temp_Tick")
        Assert.False(form.menu_desactiver.Checked)
        Assert.True(form.verification.Enabled)
        Assert.False(form.desactivation_temp.Enabled)
    End Sub

    <Fact>
    Public Sub LogoOpensTheMakersPage()
        Start()
        form.menu_configurer.PerformClick()
        ' Control.OnClick is protected, so reflection is used to fire the logo's Click handlers.
        Dim onClick = GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        Assert.Equal("open http://fabrikam.example/" & vbLf, Printed(Sub() onClick.Invoke(form.logo, {EventArgs.Empty})))
    End Sub

    <Fact>
    Public Sub EachCheckedCornerTakesItsOuterZoneOnly()
        Start()
        ' Corners are measured against the primary screen's bounds.
        Dim w = Screen.PrimaryScreen.Bounds.Width, h = Screen.PrimaryScreen.Bounds.Height
        form.haut_gauche.Checked = False
        Assert.False(Watch(0, 0))
        form.haut_gauche.Checked = True
        ' With the default zone of 5, only coordinates 0 to 4 from each edge count, so 5 on either
        ' axis misses.
        Assert.True(Watch(4, 4))
        Assert.False(Watch(5, 0))
        Assert.False(Watch(0, 5))
        form.haut_gauche.Checked = False
        form.haut_droit.Checked = True
        ' On the far side, the zone covers w - 5 through w - 1.
        Assert.True(Watch(w - 5, 4))
        Assert.False(Watch(w - 6, 0))
        Assert.False(Watch(w - 1, 5))
        form.haut_droit.Checked = False
        form.bas_gauche.Checked = True
        Assert.True(Watch(4, h - 5))
        Assert.False(Watch(5, h - 1))
        Assert.False(Watch(0, h - 6))
        form.bas_gauche.Checked = False
        form.bas_droit.Checked = True
        Assert.True(Watch(w - 5, h - 5))
        Assert.False(Watch(w - 6, h - 1))
        Assert.False(Watch(w - 1, h - 6))
        Assert.False(Watch(0, 0))
        ' A zone of 1 leaves only the outermost pixel of the corner.
        form.barre_zone.Value = 1
        Assert.True(Watch(w - 1, h - 1))
        Assert.False(Watch(w - 2, h - 1))
        Assert.False(Watch(w - 1, h - 2))
    End Sub

    <Fact>
    Public Sub FlipIsCancelledByLeavingAndNotRepeatedUntilEveryCornerIsLeft()
        ' A delai of 0 gives an Interval of 1, because a Windows Forms Timer rejects an Interval
        ' below 1.
        settings.delai = 0
        settings.bd = True
        Start()
        Dim w = Screen.PrimaryScreen.Bounds.Width, h = Screen.PrimaryScreen.Bounds.Height
        Assert.True(Watch(0, 0))
        Assert.Equal(1, form.validation.Interval)
        ' Leaving the corner before validation fires cancels the countdown.
        Cursor.Position = New Point(w \ 2, h \ 2)
        Raise("verification_Tick")
        Assert.False(form.validation.Enabled)

        Assert.True(Watch(0, 0))
        ' The output is ignored here; Printed only carries out the flip with fd 1 redirected.
        Printed(Sub() Raise("validation_Tick"))
        ' After a flip, no corner starts another countdown until the pointer has left every
        ' corner, as the centre position below does.
        Assert.False(Watch(0, 0))
        Assert.False(Watch(w - 1, h - 1))
        Assert.False(Watch(w \ 2, h \ 2))
        Assert.True(Watch(0, 0))
    End Sub

    <Fact>
    Public Sub NothingIsWatchedWhileTheWindowIsShown()
        Start()
        form.menu_configurer.PerformClick()
        ' Pausing and unpausing re-enables verification while the window is still shown.
        form.menu_desactiver.PerformClick()
        form.menu_desactiver.PerformClick()
        Assert.True(form.verification.Enabled)
        ' Even so, a visible window keeps the corner from starting a countdown.
        Assert.False(Watch(0, 0))
    End Sub
End Class
