''' <summary>
''' One test a job of frm_timer, then the rules they rest on. Each test opens the form as the
''' program does and works it through its own handlers, timers and stopwatch.
''' </summary>
Public Class FrmTimerTests
    ''' <summary>
    ''' The shared constructor runs before any test in the class, so WINDIR already points at the
    ''' stubs folder beside the build output when a form first builds its sound path from
    ''' Environ("WINDIR").
    ''' </summary>
    Shared Sub New()
        Environment.SetEnvironmentVariable("WINDIR", IO.Path.GetFullPath(AppDomain.CurrentDomain.BaseDirectory & "/../../../../stubs"))
    End Sub

    ''' <summary>
    ''' Calls a non-public instance method by name through reflection, so a test can fire the
    ''' protected On... handlers as user input would; a misspelt name gives a null method and fails
    ''' the call.
    ''' </summary>
    Private Shared Sub Raise(target As Object, name As String, ParamArray args As Object())
        target.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, args)
    End Sub

    ''' <summary>
    ''' The arrows are driven through OnMouseDown, so each loop pass counts as one step; a count of
    ''' zero or less presses nothing.
    ''' </summary>
    Private Shared Sub Press(arrow As Label, Optional times As Integer = 1)
        For i = 1 To times
            Raise(arrow, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Next
    End Sub

    ''' <summary>
    ''' Application.DoEvents lets the form's timers tick on this thread while the test waits; the
    ''' condition is checked once more at the end, so a change right at the timeout still counts.
    ''' With a condition that never holds, it is just a delay that keeps the form running.
    ''' </summary>
    Private Shared Function WaitFor(done As Func(Of Boolean), Optional ms As Integer = 3000) As Boolean
        Dim clock = Stopwatch.StartNew()
        Do Until done() OrElse clock.ElapsedMilliseconds > ms
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return done()
    End Function

    Private Shared Function Open() As frm_timer
        ' Show creates the handle and raises Load, and DoEvents lets the queued messages run
        ' before any assertion.
        Dim f As New frm_timer()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Private Shared Function Display(f As frm_timer) As String
        ' Each label carries its own leading space, so two hours, eleven minutes and two seconds
        ' read " 02: 11: 02. 000"; Substring(0, 11) keeps hours to seconds, and Substring(0, 7)
        ' keeps hours and minutes.
        Return f.lbl_heures.Text & ":" & f.lbl_minutes.Text & ":" & f.lbl_secondes.Text & "." & f.lbl_millis.Text
    End Function

    ''' <summary>Pauses, sets the stopwatch's elapsed time to whole hours, and resumes.</summary>
    Private Shared Sub PauseAndResumeAfter(f As frm_timer, hours As Long)
        f.bt_play.PerformClick()
        ' Writes the stopwatch's elapsed ticks directly: 25 hours gives 25 × 3600 × Frequency.
        ' This is done while paused, so resuming counts on from the new total.
        GetType(Stopwatch).GetField("elapsed", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f.chronometre, hours * 3600 * Stopwatch.Frequency)
        f.bt_play.PerformClick()
    End Sub

    ''' <summary>
    ''' Nine controls in a fixed order: six arrows and three mode buttons; tests expect all False
    ''' while running and all True when stopped.
    ''' </summary>
    Private Shared Function Unlocked(f As frm_timer) As Boolean()
        Return {f.lbl_heures_haut.Enabled, f.lbl_minutes_haut.Enabled, f.lbl_secondes_haut.Enabled, f.lbl_heures_bas.Enabled,
                f.lbl_minutes_bas.Enabled, f.lbl_secondes_bas.Enabled, f.ra_timer.Enabled, f.ra_chrono.Enabled, f.ra_chronotimer.Enabled}
    End Function

    <Fact>
    Public Sub Start_OpensTheTimerWindow()
        ' Builds the application object and raises OnCreateMainForm as the program's startup does,
        ' which checks that frm_timer is the form it picks.
        Dim app As New Global.Timer.My.MyApplication()
        Raise(app, "OnCreateMainForm")
        Dim f As frm_timer = app.ApplicationContext.MainForm
        f.Show()
        Application.DoEvents()
        Assert.Equal("Norvane's Timer", f.Text)
        Assert.Equal(" 00: 00: 00. 000", Display(f))
        Assert.Equal("▲▲▲▼▼▼", f.lbl_heures_haut.Text & f.lbl_minutes_haut.Text & f.lbl_secondes_haut.Text & f.lbl_heures_bas.Text & f.lbl_minutes_bas.Text & f.lbl_secondes_bas.Text)
        Assert.Equal({"Timer", "Stopwatch", "Timer + Stopwatch", "Play:", "Chimes", "1x", "Loop", "Always on top", "Hide options"},
                     {f.ra_timer.Text, f.ra_chrono.Text, f.ra_chronotimer.Text, f.lbl_jouer.Text, f.txt_son.Text, f.box_1x.Text, f.box_boucle.Text, f.box_top.Text, f.link_masquer.Text})
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SetTheTime_ArrowsStepEachField()
        Dim f = Open()
        ' 2 hours up, 11 minutes up, then 3 seconds up and 1 down gives 2 seconds.
        Press(f.lbl_heures_haut, 2)
        Press(f.lbl_minutes_haut, 11)
        Press(f.lbl_secondes_haut, 3)
        Press(f.lbl_secondes_bas)
        Assert.Equal(" 02: 11: 02. 000", Display(f))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Arrows_WrapAtTheirLimitsAndKeepTwoDigits()
        Dim f = Open()
        ' Stepping down from 00 wraps to 99 hours, 59 minutes and 59 seconds, and one step up from
        ' each wraps back to 00.
        Press(f.lbl_heures_bas)
        Press(f.lbl_minutes_bas)
        Press(f.lbl_secondes_bas)
        Assert.Equal(" 99: 59: 59", Display(f).Substring(0, 11))
        Press(f.lbl_heures_haut)
        Press(f.lbl_minutes_haut)
        Press(f.lbl_secondes_haut)
        Assert.Equal(" 00: 00: 00", Display(f).Substring(0, 11))
        ' 10 − 1 = 09 hours, 9 − 3 = 06 minutes, and 51 steps down from 00 go to 59 and then 50
        ' more to 09, all padded to two digits.
        Press(f.lbl_heures_haut, 10)
        Press(f.lbl_heures_bas)
        Press(f.lbl_minutes_haut, 9)
        Press(f.lbl_minutes_bas, 3)
        Press(f.lbl_secondes_bas, 51)
        Assert.Equal(" 09: 06: 09", Display(f).Substring(0, 11))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Timer_CountsDownToZeroThenUnlocksAndOpensTheSound()
        Dim f = Open()
        Press(f.lbl_secondes_haut)
        f.bt_play.PerformClick()
        ' Once play is pressed, every arrow and mode button is locked.
        Assert.DoesNotContain(True, Unlocked(f))
        Assert.True(WaitFor(Function() Display(f) <> " 00: 00: 01. 000"))
        Assert.Equal(" 00: 00: 00", Display(f).Substring(0, 11))
        ' The Increment timer stops at zero, and only then are the digits reset and the controls
        ' unlocked.
        Assert.True(WaitFor(Function() Not f.Increment.Enabled))
        Assert.Equal(" 00: 00: 00. 000", Display(f))
        Assert.DoesNotContain(False, Unlocked(f))
        ' The sound path is WINDIR plus Media plus the name in txt_son with .wav, and the file is
        ' loaded by the end.
        Assert.Equal(Environ("WINDIR") & "\Media\Chimes.wav", f.son.SoundLocation)
        Assert.True(f.son.IsLoadCompleted)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Countdown_BorrowsFromMinutesAndHoursAndRunsPastADay()
        Dim f = Open()
        ' After 200 ms, one hour reads 00:59:59, so a second borrows from minutes and hours.
        Press(f.lbl_heures_haut)
        f.bt_play.PerformClick()
        Assert.True(WaitFor(Function() f.chronometre.ElapsedMilliseconds > 200))
        Assert.Equal(" 00: 59: 59", Display(f).Substring(0, 11))
        f.bt_stop.PerformClick()
        Press(f.lbl_heures_haut, 30)
        f.bt_play.PerformClick()
        ' Thirty hours less twenty-five elapsed, minus the running milliseconds, gives 04:59:59,
        ' so the countdown runs past a day.
        PauseAndResumeAfter(f, 25)
        Assert.True(WaitFor(Function() f.lbl_heures.Text <> " 30"))
        Assert.Equal(" 04: 59: 59", Display(f).Substring(0, 11))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub PauseAndResume_KeepTheStartValuesAndTheLocks()
        Dim f = Open()
        Press(f.lbl_secondes_haut, 3)
        f.bt_play.PerformClick()
        ' Pauses after 300 ms of running; the next 300 ms must leave the display frozen and the
        ' locks on.
        WaitFor(Function() False, 300)
        f.bt_play.PerformClick()
        Dim paused = Display(f)
        WaitFor(Function() False, 300)
        Assert.Equal(paused, Display(f))
        Assert.DoesNotContain(True, Unlocked(f))
        f.bt_play.PerformClick()
        ' Resuming keeps the start values set before the first play and counts on from them down
        ' to one second.
        Assert.Equal({0, 0, 3}, {f.heures_depart, f.minutes_depart, f.secondes_depart})
        Assert.True(WaitFor(Function() f.lbl_secondes.Text = " 01"))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Stop_ResetsDigitsLocksStopwatchAndStartValues()
        Dim f = Open()
        ' In Timer + Stopwatch mode, timer_en_chrono turns True once the countdown hits zero and
        ' counting turns upward; Stop must clear that flag as well.
        f.ra_chronotimer.Checked = True
        Press(f.lbl_secondes_haut)
        f.bt_play.PerformClick()
        Assert.True(WaitFor(Function() f.timer_en_chrono))
        f.bt_stop.PerformClick()
        Assert.Equal(" 00: 00: 00. 000", Display(f))
        Assert.DoesNotContain(False, Unlocked(f))
        Assert.False(f.Increment.Enabled Or f.chronometre.IsRunning Or f.timer_en_chrono Or f.demarre)
        Assert.Equal(0, f.chronometre.ElapsedMilliseconds)
        Assert.Equal({0, 0, 0}, {f.heures_depart, f.minutes_depart, f.secondes_depart})
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Stopwatch_CountsUpAndGreysOutTheSound()
        Dim f = Open()
        f.ra_chrono.Checked = True
        ' Choosing Stopwatch greys out the four sound controls.
        Assert.Equal({False, False, False, False}, {f.lbl_jouer.Enabled, f.txt_son.Enabled, f.box_1x.Enabled, f.box_boucle.Enabled})
        ' The five preset seconds are not used: the count starts from zero and the start values
        ' stay zero.
        Press(f.lbl_secondes_haut, 5)
        f.bt_play.PerformClick()
        Assert.True(WaitFor(Function() f.lbl_secondes.Text = " 01"))
        Assert.Equal(" 00: 00", Display(f).Substring(0, 7))
        Assert.Equal({0, 0, 0}, {f.heures_depart, f.minutes_depart, f.secondes_depart})
        PauseAndResumeAfter(f, 25)
        Assert.True(WaitFor(Function() f.lbl_heures.Text <> " 00"))
        Assert.Equal(" 25: 00: 00", Display(f).Substring(0, 11))
        f.bt_stop.PerformClick()
        f.ra_timer.Checked = True
        Assert.Equal({True, True, True, True}, {f.lbl_jouer.Enabled, f.txt_son.Enabled, f.box_1x.Enabled, f.box_boucle.Enabled})
        f.Dispose()
    End Sub

    <Fact>
    Public Sub TimerAndStopwatch_CountsUpAfterZeroEvenAfterAPause()
        Dim f = Open()
        ' After the countdown ends and the sound loads, pausing and resuming keeps counting up
        ' from zero with the controls still locked.
        f.ra_chronotimer.Checked = True
        Press(f.lbl_secondes_haut)
        f.bt_play.PerformClick()
        Assert.True(WaitFor(Function() f.timer_en_chrono))
        Assert.True(f.son.IsLoadCompleted)
        f.bt_play.PerformClick()
        f.bt_play.PerformClick()
        Assert.True(WaitFor(Function() f.lbl_secondes.Text = " 01"))
        Assert.Equal(" 00: 00", Display(f).Substring(0, 7))
        Assert.DoesNotContain(True, Unlocked(f))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AlarmSound_OpensTheChosenMediaFile()
        Dim f = Open()
        ' With no time set, play ends at once and loads the chosen file.
        f.txt_son.Text = "Windows Ding"
        f.box_1x.Checked = True
        f.bt_play.PerformClick()
        Assert.True(WaitFor(Function() Not f.Increment.Enabled))
        Assert.Equal(Environ("WINDIR") & "\Media\Windows Ding.wav", f.son.SoundLocation)
        Assert.True(f.son.IsLoadCompleted)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub AlwaysOnTop_SetsTopMost()
        Dim f = Open()
        f.box_top.Checked = True
        Assert.True(f.TopMost)
        f.box_top.Checked = False
        Assert.False(f.TopMost)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub HideOptions_ShrinksToTheDigitsAndADoubleClickGrowsItBack()
        Dim f = Open()
        Dim full = f.Height
        ' A double-click while the full form is shown does not start tm_grand.
        Raise(f.lbl_minutes, "OnDoubleClick", EventArgs.Empty)
        Assert.False(f.tm_grand.Enabled)
        ' The link starts tm_petit, which takes 256 pixels off the height, hides the arrows and
        ' adds a tooltip on the digits.
        Raise(f.link_masquer, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.link_masquer.Links(0)))
        Assert.True(WaitFor(Function() Not f.tm_petit.Enabled))
        Assert.Equal(full - 256, f.Height)
        Assert.False(f.lbl_secondes_bas.Visible)
        Assert.Equal("Double-click to show options", f.mode_complet.GetToolTip(f.lbl_secondes))
        ' A second click while the form is already small does not restart the shrink.
        Raise(f.link_masquer, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.link_masquer.Links(0)))
        Assert.False(f.tm_petit.Enabled)
        ' Double-clicking the separator label starts tm_grand, which restores the height, shows
        ' the arrows and clears the tooltip.
        Raise(f.lbl_2p2, "OnDoubleClick", EventArgs.Empty)
        Assert.True(WaitFor(Function() Not f.tm_grand.Enabled))
        Assert.Equal(full, f.Height)
        Assert.True(f.lbl_heures_haut.Visible)
        Assert.Equal("", f.mode_complet.GetToolTip(f.lbl_secondes))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Logo_ShowsTheAddressAndRunsTheBrowser()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "timer-tests", "Internet Explorer")
        Dim said = IO.Path.Combine(folder, "address.txt")
        ' The folder is created first because File.Delete throws when the directory is missing;
        ' removing the file keeps output from an earlier run from passing the test.
        IO.Directory.CreateDirectory(folder)
        IO.File.Delete(said)
        ' The shell script saved as iexplore.exe echoes its arguments into address.txt, and chmod
        ' makes it executable.
        IO.File.WriteAllText(IO.Path.Combine(folder, "iexplore.exe"), "#!/bin/sh" & vbLf & "echo ""$@"" > """ & said & """" & vbLf)
        Process.Start("chmod", "+x """ & folder & "/iexplore.exe""").WaitForExit()
        ' The form finds the browser under PROGRAMFILES\Internet Explorer, so this points it at
        ' the temp folder.
        Environment.SetEnvironmentVariable("PROGRAMFILES", IO.Path.GetDirectoryName(folder))
        Dim f = Open()
        Assert.EndsWith("http://norvane.example/", f.lien.GetToolTip(f.logo))
        Raise(f.logo, "OnClick", EventArgs.Empty)
        Assert.True(WaitFor(Function() IO.File.Exists(said) AndAlso IO.File.ReadAllText(said) <> ""))
        ' echo adds one line feed, so the only argument passed is the address.
        Assert.Equal("http://norvane.example/" & vbLf, IO.File.ReadAllText(said))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Language_FrenchForALocaleStartingWithFr()
        ' CreateSubKey opens the key or creates it, and the old LocaleName is saved so it can be
        ' put back.
        Dim key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Control Panel\International")
        Dim was = key.GetValue("LocaleName")
        Try
            ' Any locale starting with "fr" should switch the texts to French.
            key.SetValue("LocaleName", "fr-CA")
            Dim f = Open()
            Assert.Equal({"Chronomètre", "Timer + Chronomètre", "Jouer :", "Boucle", "Toujours au-dessus", "Masquer les options"},
                         {f.ra_chrono.Text, f.ra_chronotimer.Text, f.lbl_jouer.Text, f.box_boucle.Text, f.box_top.Text, f.link_masquer.Text})
            Assert.StartsWith("Retrouvez-moi", f.lien.GetToolTip(f.logo))
            f.Dispose()
        Finally
            ' If there was no value before the test, it is deleted; otherwise the old value is
            ' written back.
            If was Is Nothing Then key.DeleteValue("LocaleName") Else key.SetValue("LocaleName", was)
        End Try
    End Sub
End Class
