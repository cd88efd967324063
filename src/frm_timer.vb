''' <summary>
''' Runs a countdown timer, a stopwatch, or a countdown that turns into a stopwatch, showing hours,
''' minutes, seconds and milliseconds in labels. The arrow labels edit the start value and Play
''' toggles both a Stopwatch and the Increment timer. On each Increment tick the display is rebuilt
''' from the Stopwatch's elapsed time: it counts down from the stored start when facteur is -1 and
''' counts up when it is 1. When a countdown passes zero, it either restarts the Stopwatch to count
''' up or calls the Stop handler, then plays a wave file that clicks or focus silence. A second pair
''' of timers animates the form's height between a full view, with arrows and options, and a compact
''' view showing only the digits.
''' </summary>
Public Class frm_timer
    ''' <summary>
    ''' facteur is the count direction read by Increment_Tick (-1 counts down, 1 counts up). taille
    ''' is the height change applied on each animation tick, and facteur_taille is what gets added
    ''' to taille after each tick.
    ''' </summary>
    Public facteur, taille, facteur_taille As Integer 'Variables de déclaration
    ''' <summary>
    ''' Start value captured by bt_play_Click and used only by the countdown. When all three are
    ''' zero, no start is stored yet.
    ''' </summary>
    Public heures_depart, minutes_depart, secondes_depart As Integer 'Variables mémorisant les valeurs utilisateurs
    ''' <summary>
    ''' True while the Stopwatch runs, so a second click on Play pauses instead of starting.
    ''' </summary>
    Public demarre As Boolean 'Variable servant à savoir si le timer et/ou chronomètre est lancé
    ''' <summary>
    ''' True once a Timer + Stopwatch countdown has reached zero and is counting up. It stops
    ''' bt_play_Click from setting facteur back to -1 when the count is resumed.
    ''' </summary>
    Public timer_en_chrono As Boolean
    Public son As System.Media.SoundPlayer 'Variable de déclaration pour le son
    Public chronometre As Stopwatch 'Variable de déclaration pour le chronomètre

    ''' <summary>
    ''' Tooltip text for the logo, chosen by system language in Load.
    ''' </summary>
    Public infobulle As String
    ''' <summary>
    ''' Tooltip shown on the digits in compact view only; tm_grand_Tick removes it again.
    ''' </summary>
    Public double_clic As String
    ''' <summary>
    ''' Raises the hour digits by one, wrapping from 99 to 00. The comparison converts the label
    ''' text to a number, so " 05" is read as 5.
    ''' </summary>
    Private Sub lbl_heures_haut_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_heures_haut.MouseDown

        ' Str puts a leading space before a non-negative number, so every literal here carries the
        ' same space to keep the width constant. Examples: " 09" becomes Str(10) = " 10", and "
        ' 99" wraps to " 00".
        If (lbl_heures.Text < 99) Then 'Fonction de remplacement des boutons flèches du clavier
            lbl_heures.Text = Str(Val(lbl_heures.Text) + 1)
        Else
            lbl_heures.Text = " 00"
        End If

        ' Pads single digits to two places: " 7" from Str becomes " 07". Values from 10 up already
        ' have two digits and match none of the tests.
        If (Val(lbl_heures.Text) = 0) Then 'Fonction d'affichage 00 01 02 03... 09 10
            lbl_heures.Text = " 00"
        End If
        If (Val(lbl_heures.Text) = 1) Then
            lbl_heures.Text = " 01"
        End If
        If (Val(lbl_heures.Text) = 2) Then
            lbl_heures.Text = " 02"
        End If
        If (Val(lbl_heures.Text) = 3) Then
            lbl_heures.Text = " 03"
        End If
        If (Val(lbl_heures.Text) = 4) Then
            lbl_heures.Text = " 04"
        End If
        If (Val(lbl_heures.Text) = 5) Then
            lbl_heures.Text = " 05"
        End If
        If (Val(lbl_heures.Text) = 6) Then
            lbl_heures.Text = " 06"
        End If
        If (Val(lbl_heures.Text) = 7) Then
            lbl_heures.Text = " 07"
        End If
        If (Val(lbl_heures.Text) = 8) Then
            lbl_heures.Text = " 08"
        End If
        If (Val(lbl_heures.Text) = 9) Then
            lbl_heures.Text = " 09"
        End If
    End Sub
    ''' <summary>
    ''' Same as the hour handler, but minutes wrap from 59 back to 00.
    ''' </summary>
    Private Sub lbl_minutes_haut_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_minutes_haut.MouseDown
        'Fonction de remplacement des boutons flèches du clavier
        If (Me.lbl_minutes.Text < 59) Then
            Me.lbl_minutes.Text = Str(Val(Me.lbl_minutes.Text) + 1)
        Else
            Me.lbl_minutes.Text = " 00"
        End If 'Fonction d'affichage 00 01 02 03... 09 10
        If (Val(Me.lbl_minutes.Text) = 0) Then
            Me.lbl_minutes.Text = " 00"
        End If
        If (Val(Me.lbl_minutes.Text) = 1) Then
            Me.lbl_minutes.Text = " 01"
        End If
        If (Val(Me.lbl_minutes.Text) = 2) Then
            Me.lbl_minutes.Text = " 02"
        End If
        If (Val(Me.lbl_minutes.Text) = 3) Then
            Me.lbl_minutes.Text = " 03"
        End If
        If (Val(Me.lbl_minutes.Text) = 4) Then
            Me.lbl_minutes.Text = " 04"
        End If
        If (Val(Me.lbl_minutes.Text) = 5) Then
            Me.lbl_minutes.Text = " 05"
        End If
        If (Val(Me.lbl_minutes.Text) = 6) Then
            Me.lbl_minutes.Text = " 06"
        End If
        If (Val(Me.lbl_minutes.Text) = 7) Then
            Me.lbl_minutes.Text = " 07"
        End If
        If (Val(Me.lbl_minutes.Text) = 8) Then
            Me.lbl_minutes.Text = " 08"
        End If
        If (Val(Me.lbl_minutes.Text) = 9) Then
            Me.lbl_minutes.Text = " 09"
        End If
    End Sub
    ''' <summary>
    ''' Same as the hour handler, but seconds wrap from 59 back to 00.
    ''' </summary>
    Private Sub lbl_secondes_haut_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_secondes_haut.MouseDown
        'Fonction de remplacement des boutons flèches du clavier
        If (Me.lbl_secondes.Text < 59) Then
            Me.lbl_secondes.Text = Str(Val(Me.lbl_secondes.Text) + 1)
        Else
            Me.lbl_secondes.Text = " 00"
        End If 'Fonction d'affichage 00 01 02 03... 09 10
        If (Val(Me.lbl_secondes.Text) = 0) Then
            Me.lbl_secondes.Text = " 00"
        End If
        If (Val(Me.lbl_secondes.Text) = 1) Then
            Me.lbl_secondes.Text = " 01"
        End If
        If (Val(Me.lbl_secondes.Text) = 2) Then
            Me.lbl_secondes.Text = " 02"
        End If
        If (Val(Me.lbl_secondes.Text) = 3) Then
            Me.lbl_secondes.Text = " 03"
        End If
        If (Val(Me.lbl_secondes.Text) = 4) Then
            Me.lbl_secondes.Text = " 04"
        End If
        If (Val(Me.lbl_secondes.Text) = 5) Then
            Me.lbl_secondes.Text = " 05"
        End If
        If (Val(Me.lbl_secondes.Text) = 6) Then
            Me.lbl_secondes.Text = " 06"
        End If
        If (Val(Me.lbl_secondes.Text) = 7) Then
            Me.lbl_secondes.Text = " 07"
        End If
        If (Val(Me.lbl_secondes.Text) = 8) Then
            Me.lbl_secondes.Text = " 08"
        End If
        If (Val(Me.lbl_secondes.Text) = 9) Then
            Me.lbl_secondes.Text = " 09"
        End If
    End Sub
    ''' <summary>
    ''' Lowers the hours by one, wrapping from 00 to 99. For example, " 10" gives Str(9) = " 9",
    ''' which the checks below pad to " 09".
    ''' </summary>
    Private Sub lbl_heures_bas_MouseDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_heures_bas.MouseDown
        'Fonction de remplacement des boutons flèches du clavier
        If (Me.lbl_heures.Text > 0) Then
            Me.lbl_heures.Text = Str(Val(Me.lbl_heures.Text) - 1)
        Else
            Me.lbl_heures.Text = " 99"
        End If 'Fonction d'affichage 00 01 02 03... 09 10
        If (Val(Me.lbl_heures.Text) = 0) Then
            Me.lbl_heures.Text = " 00"
        End If
        If (Val(Me.lbl_heures.Text) = 1) Then
            Me.lbl_heures.Text = " 01"
        End If
        If (Val(Me.lbl_heures.Text) = 2) Then
            Me.lbl_heures.Text = " 02"
        End If
        If (Val(Me.lbl_heures.Text) = 3) Then
            Me.lbl_heures.Text = " 03"
        End If
        If (Val(Me.lbl_heures.Text) = 4) Then
            Me.lbl_heures.Text = " 04"
        End If
        If (Val(Me.lbl_heures.Text) = 5) Then
            Me.lbl_heures.Text = " 05"
        End If
        If (Val(Me.lbl_heures.Text) = 6) Then
            Me.lbl_heures.Text = " 06"
        End If
        If (Val(Me.lbl_heures.Text) = 7) Then
            Me.lbl_heures.Text = " 07"
        End If
        If (Val(Me.lbl_heures.Text) = 8) Then
            Me.lbl_heures.Text = " 08"
        End If
        If (Val(Me.lbl_heures.Text) = 9) Then
            Me.lbl_heures.Text = " 09"
        End If
    End Sub
    ''' <summary>
    ''' Lowers the minutes by one, wrapping from 00 up to 59.
    ''' </summary>
    Private Sub lbl_minutes_bas_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl_minutes_bas.MouseDown
        'Fonction de remplacement des boutons flèches du clavier
        If (Me.lbl_minutes.Text > 0) Then
            Me.lbl_minutes.Text = Str(Val(Me.lbl_minutes.Text) - 1)
        Else
            Me.lbl_minutes.Text = " 59"
        End If 'Fonction d'affichage 00 01 02 03... 09 10
        If (Val(Me.lbl_minutes.Text) = 0) Then
            Me.lbl_minutes.Text = " 00"
        End If
        If (Val(Me.lbl_minutes.Text) = 1) Then
            Me.lbl_minutes.Text = " 01"
        End If
        If (Val(Me.lbl_minutes.Text) = 2) Then
            Me.lbl_minutes.Text = " 02"
        End If
        If (Val(Me.lbl_minutes.Text) = 3) Then
            Me.lbl_minutes.Text = " 03"
        End If
        If (Val(Me.lbl_minutes.Text) = 4) Then
            Me.lbl_minutes.Text = " 04"
        End If
        If (Val(Me.lbl_minutes.Text) = 5) Then
            Me.lbl_minutes.Text = " 05"
        End If
        If (Val(Me.lbl_minutes.Text) = 6) Then
            Me.lbl_minutes.Text = " 06"
        End If
        If (Val(Me.lbl_minutes.Text) = 7) Then
            Me.lbl_minutes.Text = " 07"
        End If
        If (Val(Me.lbl_minutes.Text) = 8) Then
            Me.lbl_minutes.Text = " 08"
        End If
        If (Val(Me.lbl_minutes.Text) = 9) Then
            Me.lbl_minutes.Text = " 09"
        End If
    End Sub
    ''' <summary>
    ''' Lowers the seconds by one, wrapping from 00 up to 59.
    ''' </summary>
    Private Sub lbl_secondes_bas_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lbl_secondes_bas.MouseDown
        'Fonction de remplacement des boutons flèches du clavier
        If (Me.lbl_secondes.Text > 0) Then
            Me.lbl_secondes.Text = Str(Val(Me.lbl_secondes.Text) - 1)
        Else
            Me.lbl_secondes.Text = " 59"
        End If 'Fonction d'affichage 00 01 02 03... 09 10
        If (Val(Me.lbl_secondes.Text) = 0) Then
            Me.lbl_secondes.Text = " 00"
        End If
        If (Val(Me.lbl_secondes.Text) = 1) Then
            Me.lbl_secondes.Text = " 01"
        End If
        If (Val(Me.lbl_secondes.Text) = 2) Then
            Me.lbl_secondes.Text = " 02"
        End If
        If (Val(Me.lbl_secondes.Text) = 3) Then
            Me.lbl_secondes.Text = " 03"
        End If
        If (Val(Me.lbl_secondes.Text) = 4) Then
            Me.lbl_secondes.Text = " 04"
        End If
        If (Val(Me.lbl_secondes.Text) = 5) Then
            Me.lbl_secondes.Text = " 05"
        End If
        If (Val(Me.lbl_secondes.Text) = 6) Then
            Me.lbl_secondes.Text = " 06"
        End If
        If (Val(Me.lbl_secondes.Text) = 7) Then
            Me.lbl_secondes.Text = " 07"
        End If
        If (Val(Me.lbl_secondes.Text) = 8) Then
            Me.lbl_secondes.Text = " 08"
        End If
        If (Val(Me.lbl_secondes.Text) = 9) Then
            Me.lbl_secondes.Text = " 09"
        End If
    End Sub
    ''' <summary>
    ''' Play works as a start/pause toggle. Editing and mode choice stay disabled through pauses;
    ''' only bt_stop_Click turns them back on.
    ''' </summary>
    Private Sub bt_play_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_play.Click
        lbl_heures_haut.Enabled = False
        lbl_minutes_haut.Enabled = False
        lbl_secondes_haut.Enabled = False
        lbl_heures_bas.Enabled = False
        lbl_minutes_bas.Enabled = False
        lbl_secondes_bas.Enabled = False
        ra_chronotimer.Enabled = False
        ra_chrono.Enabled = False
        ra_timer.Enabled = False
        ' And binds tighter than Or, so outside pure stopwatch mode the display is taken as the
        ' start when either it still equals the stored start or no start is stored. After a pause
        ' mid-countdown neither holds (start 00:01:00, shown 00:00:40), so the original start is
        ' kept and resuming keeps subtracting the Stopwatch's total elapsed time from it.
        If (ra_chrono.Checked = False) And _
           (Val(lbl_heures.Text) = heures_depart And _
            Val(lbl_minutes.Text) = minutes_depart And _
            Val(lbl_secondes.Text) = secondes_depart Or _
           heures_depart = 0 And _
           minutes_depart = 0 And _
           secondes_depart = 0) Then
            heures_depart = CInt(Val(lbl_heures.Text))
            minutes_depart = CInt(Val(lbl_minutes.Text))
            secondes_depart = CInt(Val(lbl_secondes.Text))
        End If
        ' Pausing stops the Stopwatch without resetting it, so elapsed time resumes from where it
        ' was.
        If (demarre = True) Then
            Increment.Enabled = False 'Arrêt du timer
            chronometre.Stop()
            demarre = False
        Else
            ' Once a Timer + Stopwatch run has switched to counting up, facteur stays at 1 as set
            ' by Increment_Tick, so resuming does not restart the countdown.
            If (timer_en_chrono = False) Then
                If (ra_chrono.Checked = False) Then
                    facteur = -1 'Valeur -1 du timer au lieu de + et donc décrémentation et non incrémentation
                Else
                    facteur = 1
                End If
            End If
            Increment.Enabled = True 'Démarrage du timer
            chronometre.Start()
            demarre = True
        End If
    End Sub
    ''' <summary>
    ''' Full reset: stops counting, shows zeros, re-enables editing and modes, and silences the
    ''' sound. Increment_Tick also calls this when a plain countdown ends.
    ''' </summary>
    Private Sub bt_stop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_stop.Click
        Increment.Enabled = False 'Arrêt du timer
        lbl_heures.Text = " 00" 'Remise a zéro des compteurs
        lbl_minutes.Text = " 00"
        lbl_secondes.Text = " 00"
        lbl_millis.Text = " 000"
        lbl_heures_haut.Enabled = True
        lbl_minutes_haut.Enabled = True
        lbl_secondes_haut.Enabled = True
        lbl_heures_bas.Enabled = True
        lbl_minutes_bas.Enabled = True
        lbl_secondes_bas.Enabled = True
        ra_chronotimer.Enabled = True
        ra_chrono.Enabled = True
        ra_timer.Enabled = True
        son.Stop()
        timer_en_chrono = False
        demarre = False
        chronometre.Stop()
        ' Reset zeroes the elapsed time, so the next start counts from zero.
        chronometre.Reset()
        ' With no start stored, the next Play captures whatever the digits show.
        heures_depart = 0
        minutes_depart = 0
        secondes_depart = 0
    End Sub
    ''' <summary>
    ''' Giving the form focus silences a looping alarm.
    ''' </summary>
    Private Sub frm_timer_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        son.Stop()
    End Sub
    ''' <summary>
    ''' son and chronometre are created here; every handler that uses them depends on this running
    ''' first.
    ''' </summary>
    Private Sub frm_timer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        son = New System.Media.SoundPlayer 'Déclaration du son
        ' Default sound name. Increment_Tick builds the wave file path from this text.
        txt_son.Text = "Chimes"
        timer_en_chrono = False
        chronometre = New Stopwatch 'Déclaration du chronomètre
        heures_depart = 0
        minutes_depart = 0
        secondes_depart = 0


        Dim langue As String
        ' Reads the user's locale name. If the value is absent, the fallback given here does not
        ' start with "fr", so the English texts are used.
        langue = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Control Panel\International\", "LocaleName", "0409")

        ' Like with "fr*" matches any locale name starting with fr, whatever the region after it.
        If langue Like "fr*" Then
            infobulle = "Retrouvez-moi sur DeviantART :" & vbCr & "http://norvane.example/"
            double_clic = "Double-cliquez pour afficher les options"
            'Traduction si système en Français
            ra_chrono.Text = "Chronomètre"
            ra_chronotimer.Text = "Timer + Chronomètre"
            ra_timer.Text = "Timer"
            box_boucle.Text = "Boucle"
            lbl_jouer.Text = "Jouer :"
            box_top.Text = "Toujours au-dessus"
            link_masquer.Text = "Masquer les options"
        Else
            infobulle = "Meet me on DeviantART:" & vbCr & "http://norvane.example/"
            double_clic = "Double-click to show options"
            'Traduction si système en Anglais ou autre
            ra_timer.Text = "Timer"
            ra_chrono.Text = "Stopwatch"
            ra_chronotimer.Text = "Timer + Stopwatch"
            lbl_jouer.Text = "Play:"
            box_boucle.Text = "Loop"
            box_top.Text = "Always on top"
            link_masquer.Text = "Hide options"
            ' The English texts differ in length, so these two controls are moved horizontally
            ' while keeping their Y position and size.
            lbl_jouer.SetBounds(20, lbl_jouer.Location.Y, lbl_jouer.Width, lbl_jouer.Height)
            link_masquer.SetBounds(210, link_masquer.Location.Y, link_masquer.Width, link_masquer.Height)
        End If

        ' Attaches the language-specific text to the logo's tooltip.
        lien.SetToolTip(logo, infobulle)

    End Sub
    ''' <summary>
    ''' Keeps the window above others while the box is checked.
    ''' </summary>
    Private Sub box_top_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles box_top.CheckedChanged
        If box_top.Checked = True Then
            TopMost = True
        Else
            TopMost = False
        End If
    End Sub
    Private Sub link_masquer_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles link_masquer.LinkClicked
        ' Collapse starts only from the full view, 340 or more as the form scales with its font, and
        ' the check also ignores clicks while already collapsed.
        If (Height < 340) Then
            Exit Sub
        End If
        ' Negative taille and facteur_taille make tm_petit_Tick shrink the form with a growing,
        ' then shrinking, step.
        taille = -1
        facteur_taille = -1
        tm_petit.Enabled = True

        lbl_heures_haut.Visible = False
        lbl_minutes_haut.Visible = False
        lbl_secondes_haut.Visible = False
        lbl_heures_bas.Visible = False
        lbl_minutes_bas.Visible = False
        lbl_secondes_bas.Visible = False

        ' Each digit label moves up 27 px into the space freed by the hidden arrows. The
        ' double-click handlers move them back down by the same amount.
        lbl_heures.SetBounds(lbl_heures.Location.X, 2, lbl_heures.Width, lbl_heures.Height)
        lbl_minutes.SetBounds(lbl_minutes.Location.X, 2, lbl_minutes.Width, lbl_minutes.Height)
        lbl_secondes.SetBounds(lbl_secondes.Location.X, 2, lbl_secondes.Width, lbl_secondes.Height)
        lbl_millis.SetBounds(lbl_millis.Location.X, 23, lbl_millis.Width, lbl_millis.Height)
        lbl_2p.SetBounds(lbl_2p.Location.X, 3, lbl_2p.Width, lbl_2p.Height)
        lbl_2p2.SetBounds(lbl_2p2.Location.X, 3, lbl_2p2.Width, lbl_2p2.Height)
        lbl_p.SetBounds(lbl_p.Location.X, 27, lbl_p.Width, lbl_p.Height)


        ' Tells the user how to get back to the full view. tm_grand_Tick clears these tooltips
        ' once the form has expanded.
        mode_complet.SetToolTip(lbl_heures, double_clic)
        mode_complet.SetToolTip(lbl_minutes, double_clic)
        mode_complet.SetToolTip(lbl_secondes, double_clic)
    End Sub
    ''' <summary>
    ''' Steps run -1, -2 … -16, then -15 … -1, at which point taille reaches 0 and the next tick
    ''' stops. The total is 256 px, for example 340 down to 84.
    ''' </summary>
    Private Sub tm_petit_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tm_petit.Tick
        ' Height at 63 or below also stops the animation, even if taille has not yet returned to
        ' 0.
        If (taille = 0) Or (Height <= 63) Then
            tm_petit.Enabled = False
        Else
            Height = Height + taille
            taille = taille + facteur_taille
            If (taille <= -16) Then
                facteur_taille = 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirror of tm_petit_Tick with positive steps: 256 px in total, so the form gets back the
    ''' height it had, for example 84 back to 340.
    ''' </summary>
    Private Sub tm_grand_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tm_grand.Tick
        ' taille returns to 0 after the last +1 step; that is the signal that the expansion is
        ' complete.
        If (taille = 0) Then
            tm_grand.Enabled = False
            ' Drops the double-click tooltips added on collapse, since the full view is showing
            ' again.
            mode_complet.RemoveAll()
        Else
            Height = Height + taille
            taille = taille + facteur_taille
            If (taille >= 16) Then
                facteur_taille = -1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Recomputes every label from the Stopwatch on each tick rather than counting ticks, so a late
    ''' tick never makes the display drift.
    ''' </summary>
    Private Sub Increment_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Increment.Tick
        If (facteur < 0) Then 'Indication de l'opération effectuée : incrémentation ou décrémentation
            ' TotalHours keeps counting past 24, whereas the Hours component would wrap; Int drops
            ' the fraction.
            lbl_heures.Text = Str(heures_depart - Int(chronometre.Elapsed.TotalHours)) 'Décrémentation dans le cas d'un facteur - 
            lbl_minutes.Text = Str(minutes_depart - chronometre.Elapsed.Minutes)
            ' The extra -1 pairs with 999 minus milliseconds, so the second in progress shows as
            ' milliseconds. Example: start 00:01:00, elapsed 0.25 s gives seconds 0-0-1 = -1 and
            ' millis 749, and the borrow below turns this into 00:00:59.749.
            lbl_secondes.Text = Str(secondes_depart - chronometre.Elapsed.Seconds - 1)
            lbl_millis.Text = Str(999 - chronometre.Elapsed.Milliseconds)
            ' Elapsed seconds and minutes stay within 0 to 59, so each result is at least -60, and
            ' one borrow of 60 is enough.
            If (Val(lbl_secondes.Text) < 0) Then 'Ajout de 60 si valeur négative
                lbl_secondes.Text = Str(Val(lbl_secondes.Text) + 60)
                lbl_minutes.Text = Str(Val(lbl_minutes.Text) - 1)
            End If
            If (Val(lbl_minutes.Text) < 0) Then
                lbl_minutes.Text = Str(Val(lbl_minutes.Text) + 60)
                lbl_heures.Text = Str(Val(lbl_heures.Text) - 1)
            End If
        Else
            ' Count-up simply shows elapsed time; the stored start is not used here.
            lbl_heures.Text = Str(Int(chronometre.Elapsed.TotalHours))   'Incrémentation dans le cas d'un facteur +
            lbl_minutes.Text = Str(chronometre.Elapsed.Minutes)
            lbl_secondes.Text = Str(chronometre.Elapsed.Seconds)
            lbl_millis.Text = Str(chronometre.Elapsed.Milliseconds)
        End If
        ' A negative hour means the countdown has passed zero. Example: start 00:00:05 at 5.0 s
        ' elapsed gives seconds -1, minutes -1 and hours -1 after the borrows. The ra_chrono test
        ' keeps pure stopwatch runs from ever ending here.
        If (facteur = -1) And (ra_chrono.Checked = False) And (Val(lbl_heures.Text) < 0) Then 'Si le timer est arrivé à zéro :
            lbl_heures.Text = " 00" 'Remise a zéro des compteurs
            lbl_minutes.Text = " 00"
            lbl_secondes.Text = " 00"
            lbl_millis.Text = " 000"
            ' In Timer + Stopwatch mode, the same run switches to counting up from zero instead of
            ' stopping.
            If (ra_chronotimer.Checked = True) Then
                timer_en_chrono = True
                facteur = 1
                heures_depart = 0
                minutes_depart = 0
                secondes_depart = 0
                ' Restarting from zero makes the count-up begin at 00:00:00 at the moment the
                ' countdown ended.
                chronometre.Reset()
                chronometre.Start()
            Else
                ' bt_stop_Click calls son.Stop, so the sound has to be started after this
                ' call, not before.
                bt_stop_Click(sender, e)
            End If
            ' The name typed in txt_son becomes a file under the Windows Media folder, for example
            ' "Chimes" gives …\Media\Chimes.wav.
            son.SoundLocation = Environ("WINDIR") & "\Media\" & txt_son.Text & ".wav"
            son.Load() 'Lancement d'un des sons
            ' Play sounds once. PlayLooping repeats until son.Stop is called by Stop, a click
            ' on the form or digits, or the form getting focus.
            If (box_1x.Checked = True) Then
                son.Play()
            Else
                son.PlayLooping()
            End If
        End If

        ' Padding runs after the end check, so the " 00" values written there pass through
        ' unchanged.
        If (Val(lbl_heures.Text) = 0) Then
            lbl_heures.Text = " 00" 'Fonction d'affichage 00 01 02 03... 09 10
        End If
        If (Val(lbl_heures.Text) = 1) Then
            lbl_heures.Text = " 01"
        End If
        If (Val(lbl_heures.Text) = 2) Then
            lbl_heures.Text = " 02"
        End If
        If (Val(lbl_heures.Text) = 3) Then
            lbl_heures.Text = " 03"
        End If
        If (Val(lbl_heures.Text) = 4) Then
            lbl_heures.Text = " 04"
        End If
        If (Val(lbl_heures.Text) = 5) Then
            lbl_heures.Text = " 05"
        End If
        If (Val(lbl_heures.Text) = 6) Then
            lbl_heures.Text = " 06"
        End If
        If (Val(lbl_heures.Text) = 7) Then
            lbl_heures.Text = " 07"
        End If
        If (Val(lbl_heures.Text) = 8) Then
            lbl_heures.Text = " 08"
        End If
        If (Val(lbl_heures.Text) = 9) Then
            lbl_heures.Text = " 09"
        End If

        ' Same two-digit padding for minutes.
        If (Val(lbl_minutes.Text) = 0) Then
            lbl_minutes.Text = " 00"
        End If
        If (Val(lbl_minutes.Text) = 1) Then
            lbl_minutes.Text = " 01"
        End If
        If (Val(lbl_minutes.Text) = 2) Then
            lbl_minutes.Text = " 02"
        End If
        If (Val(lbl_minutes.Text) = 3) Then
            lbl_minutes.Text = " 03"
        End If
        If (Val(lbl_minutes.Text) = 4) Then
            lbl_minutes.Text = " 04"
        End If
        If (Val(lbl_minutes.Text) = 5) Then
            lbl_minutes.Text = " 05"
        End If
        If (Val(lbl_minutes.Text) = 6) Then
            lbl_minutes.Text = " 06"
        End If
        If (Val(lbl_minutes.Text) = 7) Then
            lbl_minutes.Text = " 07"
        End If
        If (Val(lbl_minutes.Text) = 8) Then
            lbl_minutes.Text = " 08"
        End If
        If (Val(lbl_minutes.Text) = 9) Then
            lbl_minutes.Text = " 09"
        End If

        ' Same two-digit padding for seconds.
        If (Val(lbl_secondes.Text) = 0) Then
            lbl_secondes.Text = " 00"
        End If
        If (Val(lbl_secondes.Text) = 1) Then
            lbl_secondes.Text = " 01"
        End If
        If (Val(lbl_secondes.Text) = 2) Then
            lbl_secondes.Text = " 02"
        End If
        If (Val(lbl_secondes.Text) = 3) Then
            lbl_secondes.Text = " 03"
        End If
        If (Val(lbl_secondes.Text) = 4) Then
            lbl_secondes.Text = " 04"
        End If
        If (Val(lbl_secondes.Text) = 5) Then
            lbl_secondes.Text = " 05"
        End If
        If (Val(lbl_secondes.Text) = 6) Then
            lbl_secondes.Text = " 06"
        End If
        If (Val(lbl_secondes.Text) = 7) Then
            lbl_secondes.Text = " 07"
        End If
        If (Val(lbl_secondes.Text) = 8) Then
            lbl_secondes.Text = " 08"
        End If
        If (Val(lbl_secondes.Text) = 9) Then
            lbl_secondes.Text = " 09"
        End If
    End Sub
    ''' <summary>
    ''' A click on the form's background silences the sound.
    ''' </summary>
    Private Sub frm_timer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        son.Stop()
    End Sub
    ''' <summary>
    ''' These Click handlers let a click on any digit or separator silence a looping alarm.
    ''' </summary>
    Private Sub lbl_heures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_heures.Click
        son.Stop()
    End Sub
    Private Sub lbl_minutes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_minutes.Click
        son.Stop()
    End Sub
    Private Sub lbl_secondes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_secondes.Click
        son.Stop()
    End Sub
    Private Sub lbl_2p_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_2p.Click
        son.Stop()
    End Sub
    Private Sub lbl_2p2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_2p2.Click
        son.Stop()
    End Sub
    Private Sub logo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles logo.Click
        ' Opens the web page given in the command line in the browser found under Program Files,
        ' with focus and without waiting for it to exit.
        Shell(Environ("PROGRAMFILES") & "\Internet Explorer\iexplore.exe http://norvane.example/", AppWinStyle.NormalFocus, False, -1)
    End Sub
    ''' <summary>
    ''' The five double-click handlers are identical. Each expands only from compact view, which is
    ''' why 84 after a collapse (107 under Mono, where the form scales with its font) is below the
    ''' 120 limit. Double-clicking a digit also raises Click,
    ''' which stops the sound.
    ''' </summary>
    Private Sub lbl_heures_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_heures.DoubleClick
        If (Height >= 120) Then
            Exit Sub
        End If
        ' Positive taille and facteur_taille start tm_grand_Tick's expansion, which mirrors the
        ' collapse.
        taille = 1
        facteur_taille = 1
        tm_grand.Enabled = True
        lbl_heures_haut.Visible = True
        lbl_minutes_haut.Visible = True
        lbl_secondes_haut.Visible = True
        lbl_heures_bas.Visible = True
        lbl_minutes_bas.Visible = True
        lbl_secondes_bas.Visible = True
        ' Restores the digit positions 27 px lower than in compact view, undoing
        ' link_masquer_LinkClicked. Any change here must also be made in the four handlers below.
        lbl_heures.SetBounds(lbl_heures.Location.X, 29, lbl_heures.Width, lbl_heures.Height)
        lbl_minutes.SetBounds(lbl_minutes.Location.X, 29, lbl_minutes.Width, lbl_minutes.Height)
        lbl_secondes.SetBounds(lbl_secondes.Location.X, 29, lbl_secondes.Width, lbl_secondes.Height)
        lbl_millis.SetBounds(lbl_millis.Location.X, 50, lbl_millis.Width, lbl_millis.Height)
        lbl_2p.SetBounds(lbl_2p.Location.X, 30, lbl_2p.Width, lbl_2p.Height)
        lbl_2p2.SetBounds(lbl_2p2.Location.X, 30, lbl_2p2.Width, lbl_2p2.Height)
        lbl_p.SetBounds(lbl_p.Location.X, 54, lbl_p.Width, lbl_p.Height)
    End Sub
    ''' <summary>
    ''' Same expansion as lbl_heures_DoubleClick, triggered from the minutes.
    ''' </summary>
    Private Sub lbl_minutes_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_minutes.DoubleClick
        If (Height >= 120) Then
            Exit Sub
        End If
        taille = 1
        facteur_taille = 1
        tm_grand.Enabled = True

        lbl_heures_haut.Visible = True
        lbl_minutes_haut.Visible = True
        lbl_secondes_haut.Visible = True
        lbl_heures_bas.Visible = True
        lbl_minutes_bas.Visible = True
        lbl_secondes_bas.Visible = True

        ' Same positions as in lbl_heures_DoubleClick; they must stay in step with it.
        lbl_heures.SetBounds(lbl_heures.Location.X, 29, lbl_heures.Width, lbl_heures.Height)
        lbl_minutes.SetBounds(lbl_minutes.Location.X, 29, lbl_minutes.Width, lbl_minutes.Height)
        lbl_secondes.SetBounds(lbl_secondes.Location.X, 29, lbl_secondes.Width, lbl_secondes.Height)
        lbl_millis.SetBounds(lbl_millis.Location.X, 50, lbl_millis.Width, lbl_millis.Height)
        lbl_2p.SetBounds(lbl_2p.Location.X, 30, lbl_2p.Width, lbl_2p.Height)
        lbl_2p2.SetBounds(lbl_2p2.Location.X, 30, lbl_2p2.Width, lbl_2p2.Height)
        lbl_p.SetBounds(lbl_p.Location.X, 54, lbl_p.Width, lbl_p.Height)
    End Sub
    ''' <summary>
    ''' Same expansion as lbl_heures_DoubleClick, triggered from the seconds.
    ''' </summary>
    Private Sub lbl_secondes_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_secondes.DoubleClick
        If (Height >= 120) Then
            Exit Sub
        End If
        taille = 1
        facteur_taille = 1
        tm_grand.Enabled = True

        lbl_heures_haut.Visible = True
        lbl_minutes_haut.Visible = True
        lbl_secondes_haut.Visible = True
        lbl_heures_bas.Visible = True
        lbl_minutes_bas.Visible = True
        lbl_secondes_bas.Visible = True

        lbl_heures.SetBounds(lbl_heures.Location.X, 29, lbl_heures.Width, lbl_heures.Height)
        lbl_minutes.SetBounds(lbl_minutes.Location.X, 29, lbl_minutes.Width, lbl_minutes.Height)
        lbl_secondes.SetBounds(lbl_secondes.Location.X, 29, lbl_secondes.Width, lbl_secondes.Height)
        lbl_millis.SetBounds(lbl_millis.Location.X, 50, lbl_millis.Width, lbl_millis.Height)
        lbl_2p.SetBounds(lbl_2p.Location.X, 30, lbl_2p.Width, lbl_2p.Height)
        lbl_2p2.SetBounds(lbl_2p2.Location.X, 30, lbl_2p2.Width, lbl_2p2.Height)
        lbl_p.SetBounds(lbl_p.Location.X, 54, lbl_p.Width, lbl_p.Height)
    End Sub
    ''' <summary>
    ''' Same expansion as lbl_heures_DoubleClick, triggered from the first separator.
    ''' </summary>
    Private Sub lbl_2p_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_2p.DoubleClick
        If (Height >= 120) Then
            Exit Sub
        End If
        taille = 1
        facteur_taille = 1
        tm_grand.Enabled = True

        lbl_heures_haut.Visible = True
        lbl_minutes_haut.Visible = True
        lbl_secondes_haut.Visible = True
        lbl_heures_bas.Visible = True
        lbl_minutes_bas.Visible = True
        lbl_secondes_bas.Visible = True

        lbl_heures.SetBounds(lbl_heures.Location.X, 29, lbl_heures.Width, lbl_heures.Height)
        lbl_minutes.SetBounds(lbl_minutes.Location.X, 29, lbl_minutes.Width, lbl_minutes.Height)
        lbl_secondes.SetBounds(lbl_secondes.Location.X, 29, lbl_secondes.Width, lbl_secondes.Height)
        lbl_millis.SetBounds(lbl_millis.Location.X, 50, lbl_millis.Width, lbl_millis.Height)
        lbl_2p.SetBounds(lbl_2p.Location.X, 30, lbl_2p.Width, lbl_2p.Height)
        lbl_2p2.SetBounds(lbl_2p2.Location.X, 30, lbl_2p2.Width, lbl_2p2.Height)
        lbl_p.SetBounds(lbl_p.Location.X, 54, lbl_p.Width, lbl_p.Height)
    End Sub
    ''' <summary>
    ''' Same expansion as lbl_heures_DoubleClick, triggered from the second separator.
    ''' </summary>
    Private Sub lbl_2p2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbl_2p2.DoubleClick
        If (Height >= 120) Then
            Exit Sub
        End If
        taille = 1
        facteur_taille = 1
        tm_grand.Enabled = True

        lbl_heures_haut.Visible = True
        lbl_minutes_haut.Visible = True
        lbl_secondes_haut.Visible = True
        lbl_heures_bas.Visible = True
        lbl_minutes_bas.Visible = True
        lbl_secondes_bas.Visible = True

        lbl_heures.SetBounds(lbl_heures.Location.X, 29, lbl_heures.Width, lbl_heures.Height)
        lbl_minutes.SetBounds(lbl_minutes.Location.X, 29, lbl_minutes.Width, lbl_minutes.Height)
        lbl_secondes.SetBounds(lbl_secondes.Location.X, 29, lbl_secondes.Width, lbl_secondes.Height)
        lbl_millis.SetBounds(lbl_millis.Location.X, 50, lbl_millis.Width, lbl_millis.Height)
        lbl_2p.SetBounds(lbl_2p.Location.X, 30, lbl_2p.Width, lbl_2p.Height)
        lbl_2p2.SetBounds(lbl_2p2.Location.X, 30, lbl_2p2.Width, lbl_2p2.Height)
        lbl_p.SetBounds(lbl_p.Location.X, 54, lbl_p.Width, lbl_p.Height)
    End Sub
    ''' <summary>
    ''' A pure stopwatch never reaches the end branch in Increment_Tick, so the sound options are
    ''' disabled while it is selected.
    ''' </summary>
    Private Sub ra_chrono_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ra_chrono.CheckedChanged
        If ra_chrono.Checked = True Then
            lbl_jouer.Enabled = False
            txt_son.Enabled = False
            box_1x.Enabled = False
            box_boucle.Enabled = False
        Else
            lbl_jouer.Enabled = True
            txt_son.Enabled = True
            box_1x.Enabled = True
            box_boucle.Enabled = True
        End If
    End Sub
End Class
