' Draws the step table of the form and keeps its controls in step with the device state.
' UserControlsAnzeigen turns the 128 step values of K2, K3 or K4 into yellow or grey boxes, one
' box per bit. uc_anzeigen then places at most 16 rows from the scroll bar position, and
' Formulargroesse sets the form width and control positions for the debug and synchron choices.
' The scroll bar events rerun the row layout, and Aktiv_inaktiv enables or disables controls from
' the shared Modus, Synchron, demo and Antwort_Ende state. The remaining handlers send fixed-width
' text commands through seriell_schreiben or save the values to a file.
Imports System.IO.Ports
Imports System.Threading
Imports System.Runtime.InteropServices


Partial Public Class Haupt
    Inherits System.Windows.Forms.Form


    'für Synchron- und invertiert - Modus

    Private Sub UserControlsAnzeigen()
        'wenn synchron, dann was anderes anzeigen

        If CB_Synchron.Checked = False Then 'Einzelrichtung
            ' Each of the 128 rows takes its value from the array of the checked controller. If
            ' none of RB_K2, RB_K3 or RB_K4 is checked, the label keeps its earlier text, and the
            ' boxes below show that text.
            For z = 1 To 128
                If RB_K2.Checked = True Then
                    LED(z).LB_Wert.Text = K2_wert(z)
                    LB_Anschluss.Text = "Anschlüsse 1 bis 8 an K2"
                End If
                If RB_K3.Checked = True Then
                    LED(z).LB_Wert.Text = K3_wert(z)
                    LB_Anschluss.Text = "Anschlüsse 1 bis 8 an K3"
                End If
                If RB_K4.Checked = True Then
                    LED(z).LB_Wert.Text = K4_wert(z)
                    LB_Anschluss.Text = "Anschlüsse 1 bis 8 an K4"
                End If
                ' The eight tests read the label text back through CByte, so every value must be
                ' whole-number text from 0 to 255. Box PBn lights when bit n-1 is set: a value of
                ' 5 (binary 101) lights PB1 and PB3 and leaves PB2 and PB4 to PB8 grey. A nonzero
                ' And result counts as True.
                If CByte(LED(z).LB_Wert.Text) And 1 Then
                    LED(z).PB1.BackColor = Color.Yellow
                Else : LED(z).PB1.BackColor = Color.DarkGray
                End If
                If CByte(LED(z).LB_Wert.Text) And 2 Then
                    LED(z).PB2.BackColor = Color.Yellow
                Else : LED(z).PB2.BackColor = Color.DarkGray
                End If
                If CByte(LED(z).LB_Wert.Text) And 4 Then
                    LED(z).PB3.BackColor = Color.Yellow
                Else : LED(z).PB3.BackColor = Color.DarkGray
                End If
                If CByte(LED(z).LB_Wert.Text) And 8 Then
                    LED(z).PB4.BackColor = Color.Yellow
                Else : LED(z).PB4.BackColor = Color.DarkGray
                End If
                If CByte(LED(z).LB_Wert.Text) And 16 Then
                    LED(z).PB5.BackColor = Color.Yellow
                Else : LED(z).PB5.BackColor = Color.DarkGray
                End If
                If CByte(LED(z).LB_Wert.Text) And 32 Then
                    LED(z).PB6.BackColor = Color.Yellow
                Else : LED(z).PB6.BackColor = Color.DarkGray
                End If
                If CByte(LED(z).LB_Wert.Text) And 64 Then
                    LED(z).PB7.BackColor = Color.Yellow
                Else : LED(z).PB7.BackColor = Color.DarkGray
                End If
                If CByte(LED(z).LB_Wert.Text) And 128 Then
                    LED(z).PB8.BackColor = Color.Yellow
                Else : LED(z).PB8.BackColor = Color.DarkGray
                End If
            Next
        Else    'synchron
            ' In synchron mode each 24-box row shows one step of all three controllers side by
            ' side, so the label text is set once, outside the loop.
            LB_Anschluss.Text = "Anschlüsse 1 bis 24 an K2, K3 und K4"
            For z = 1 To 128
                ' The bit order is the same as in single mode, shifted by controller: K2 fills PB1
                ' to PB8, K3 fills PB9 to PB16 and K4 fills PB17 to PB24. For example, a K3 value
                ' of 130 (128 + 2) lights PB10 and PB16.
                LED24(z).LB_Wert1.Text = K2_wert(z)
                LED24(z).LB_Wert2.Text = K3_wert(z)
                LED24(z).LB_Wert3.Text = K4_wert(z)
                'Werte aus K2
                If CByte(LED24(z).LB_Wert1.Text) And 1 Then
                    LED24(z).PB1.BackColor = Color.Yellow
                Else : LED24(z).PB1.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert1.Text) And 2 Then
                    LED24(z).PB2.BackColor = Color.Yellow
                Else : LED24(z).PB2.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert1.Text) And 4 Then
                    LED24(z).PB3.BackColor = Color.Yellow
                Else : LED24(z).PB3.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert1.Text) And 8 Then
                    LED24(z).PB4.BackColor = Color.Yellow
                Else : LED24(z).PB4.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert1.Text) And 16 Then
                    LED24(z).PB5.BackColor = Color.Yellow
                Else : LED24(z).PB5.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert1.Text) And 32 Then
                    LED24(z).PB6.BackColor = Color.Yellow
                Else : LED24(z).PB6.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert1.Text) And 64 Then
                    LED24(z).PB7.BackColor = Color.Yellow
                Else : LED24(z).PB7.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert1.Text) And 128 Then
                    LED24(z).PB8.BackColor = Color.Yellow
                Else : LED24(z).PB8.BackColor = Color.DarkGray
                End If
                'Werte aus K3
                If CByte(LED24(z).LB_Wert2.Text) And 1 Then
                    LED24(z).PB9.BackColor = Color.Yellow
                Else : LED24(z).PB9.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert2.Text) And 2 Then
                    LED24(z).PB10.BackColor = Color.Yellow
                Else : LED24(z).PB10.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert2.Text) And 4 Then
                    LED24(z).PB11.BackColor = Color.Yellow
                Else : LED24(z).PB11.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert2.Text) And 8 Then
                    LED24(z).PB12.BackColor = Color.Yellow
                Else : LED24(z).PB12.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert2.Text) And 16 Then
                    LED24(z).PB13.BackColor = Color.Yellow
                Else : LED24(z).PB13.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert2.Text) And 32 Then
                    LED24(z).PB14.BackColor = Color.Yellow
                Else : LED24(z).PB14.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert2.Text) And 64 Then
                    LED24(z).PB15.BackColor = Color.Yellow
                Else : LED24(z).PB15.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert2.Text) And 128 Then
                    LED24(z).PB16.BackColor = Color.Yellow
                Else : LED24(z).PB16.BackColor = Color.DarkGray
                End If
                'Werte aus K4
                If CByte(LED24(z).LB_Wert3.Text) And 1 Then
                    LED24(z).PB17.BackColor = Color.Yellow
                Else : LED24(z).PB17.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert3.Text) And 2 Then
                    LED24(z).PB18.BackColor = Color.Yellow
                Else : LED24(z).PB18.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert3.Text) And 4 Then
                    LED24(z).PB19.BackColor = Color.Yellow
                Else : LED24(z).PB19.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert3.Text) And 8 Then
                    LED24(z).PB20.BackColor = Color.Yellow
                Else : LED24(z).PB20.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert3.Text) And 16 Then
                    LED24(z).PB21.BackColor = Color.Yellow
                Else : LED24(z).PB21.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert3.Text) And 32 Then
                    LED24(z).PB22.BackColor = Color.Yellow
                Else : LED24(z).PB22.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert3.Text) And 64 Then
                    LED24(z).PB23.BackColor = Color.Yellow
                Else : LED24(z).PB23.BackColor = Color.DarkGray
                End If
                If CByte(LED24(z).LB_Wert3.Text) And 128 Then
                    LED24(z).PB24.BackColor = Color.Yellow
                Else : LED24(z).PB24.BackColor = Color.DarkGray
                End If

            Next
        End If

        ' Returns the view to the first row after a redraw. Setting Value raises ValueChanged only
        ' when the value actually changes, so uc_anzeigen is called explicitly below to lay out
        ' the rows in every case.
        VScrollBar1.Value = 1

        uc_anzeigen()

        ' Called here as well because uc_anzeigen resizes the form only in its synchron branch.
        Formulargroesse()


    End Sub


    ' ########################################################################################################################################
    Private Sub UserControlsAusblenden()

        LB_Schritt.Visible = False
        LB_Anschluss.Visible = False
        LB_Alle.Visible = False

        VScrollBar1.Visible = False

        ' Both row sets are hidden because the caller may be about to switch between the 8-box and
        ' the 24-box view; UserControlsAnzeigen later shows only the set that matches CB_Synchron.
        For z = 1 To 128
            LED(z).Visible = False
            LED24(z).Visible = False
        Next

        Formulargroesse()

    End Sub

    ' ########################################################################################################################################
    Private Sub Formulargroesse()
        ' Four layouts come from the debug flag and the synchron check. The debug layouts only add
        ' width for the communication text box (830 instead of 527, 1050 instead of 785). The
        ' positions of the scroll bar, text box and LB_Alle are the same with or without debug and
        ' move right only for the wider 24-box rows.
        If debugg = True Then
            If CB_Synchron.Checked = False Then
                Me.Width = 830
                ' The shared Position field gets both X and Y before each use, so no coordinate
                ' carries over between controls or from uc_anzeigen, which uses the same field.
                Position.X = 463
                Position.Y = 82
                VScrollBar1.Location = Position
                Position.X = 500
                Position.Y = 13
                TB_kommunikation.Location = Position
                Position.X = 419
                Position.Y = 69
                LB_Alle.Location = Position

            Else
                Me.Width = 1050
                Position.X = 715
                Position.Y = 82
                VScrollBar1.Location = Position
                Position.X = 737
                Position.Y = 13
                TB_kommunikation.Location = Position
                Position.X = 670
                Position.Y = 69
                LB_Alle.Location = Position
            End If
            TB_kommunikation.Visible = True
        Else
            If CB_Synchron.Checked = False Then
                Me.Width = 527
                Position.X = 463
                Position.Y = 82
                VScrollBar1.Location = Position
                Position.X = 500
                Position.Y = 13
                TB_kommunikation.Location = Position
                Position.X = 419
                Position.Y = 69
                LB_Alle.Location = Position
            Else
                Me.Width = 785
                Position.X = 715
                Position.Y = 82
                VScrollBar1.Location = Position
                Position.X = 737
                Position.Y = 13
                TB_kommunikation.Location = Position
                Position.X = 670
                Position.Y = 69
                LB_Alle.Location = Position
            End If
            TB_kommunikation.Visible = False
        End If
    End Sub

    Private Sub VScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles VScrollBar1.Scroll
        uc_anzeigen()
        ' DoEvents lets the newly placed rows paint while the thumb is still being dragged.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub uc_anzeigen()
        Dim Obergrenze, AnzeigeZeile As Integer
        LB_Schritt.Visible = True
        LB_Anschluss.Visible = True
        LB_Alle.Visible = True

        ' In single mode the scroll range follows the step count of the checked controller. With
        ' no controller checked, Obergrenze stays 0.
        If CB_Synchron.Checked = False Then
            If RB_K2.Checked = True Then
                Obergrenze = Max_schritte_k2 - 1
            End If
            If RB_K3.Checked = True Then
                Obergrenze = Max_schritte_k3 - 1
            End If
            If RB_K4.Checked = True Then
                Obergrenze = Max_schritte_k4 - 1
            End If
            ' The value goes back to the first row before Maximum is lowered, so it never lies
            ' outside the new range. The same reset happens whenever the range shrinks, for
            ' example when switching to a controller with fewer steps.
            If VScrollBar1.Maximum > Obergrenze Or VScrollBar1.Value > Obergrenze Then
                VScrollBar1.Value = 1
            End If
            VScrollBar1.Maximum = Obergrenze
            VScrollBar1.Visible = True
            Position.X = 200
            AnzeigeZeile = 1

            ' The scroll bar value is the number of the first visible row. Rows before it are
            ' hidden, and the next 16 are stacked 24 pixels apart, from Y 82 (58 + 1 * 24) down to
            ' Y 442 (58 + 16 * 24); the rest are hidden. With Value 10, rows 10 to 25 show and row
            ' 10 sits at Y 82.
            For Zeile = 1 To 128
                If Zeile < VScrollBar1.Value Then
                    LED(Zeile).Visible = False
                ElseIf AnzeigeZeile <= 16 Then                  ' Max 16 UC darstellen
                    Position.Y = 58 + (AnzeigeZeile * 24)
                    LED(Zeile).Location = Position
                    LED(Zeile).Visible = True
                    AnzeigeZeile = AnzeigeZeile + 1
                Else
                    LED(Zeile).Visible = False
                End If
            Next
        Else        ' Synchron
            ' In synchron mode all three controllers use K2's step count, matching the message
            ' shown when the mode is switched on. This branch sets Maximum directly, without the
            ' first-row reset, and resizes the form on every call.
            Obergrenze = Max_schritte_k2 - 1
            VScrollBar1.Maximum = Obergrenze
            Formulargroesse()
            VScrollBar1.Visible = True
            Position.X = 200
            AnzeigeZeile = 1
            For Zeile = 1 To 128
                If Zeile < VScrollBar1.Value Then
                    LED24(Zeile).Visible = False
                ElseIf AnzeigeZeile <= 16 Then                  ' Max 16 UC darstellen
                    Position.Y = 58 + (AnzeigeZeile * 24)
                    LED24(Zeile).Location = Position
                    LED24(Zeile).Visible = True
                    AnzeigeZeile = AnzeigeZeile + 1
                Else
                    LED24(Zeile).Visible = False
                End If
            Next
        End If
    End Sub

    Private Sub VScrollBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VScrollBar1.ValueChanged
        ' Mono raises ValueChanged from InitializeComponent, before Haupt_Load has made the rows.
        If LED(1) Is Nothing Then Exit Sub
        ' Any change of the value, from the user or from code such as the reset to 1, lays out the
        ' rows again.
        uc_anzeigen()
    End Sub

    Private Sub BT_DatenSchreiben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_DatenSchreiben.Click
        ' The whole form is disabled for the duration of the transfer. It is re-enabled only at
        ' the end of this method, and Aktiv_inaktiv then works out which controls stay usable.
        Me.Enabled = False
        PB_Uebertragung.Image = My.Resources.Uebertragung1
        PB_Uebertragung.Visible = True
        ' Zeit is zeroed and Timer1 started for the duration of the transfer; the timer is stopped
        ' again once all lines are sent.
        Zeit = 0
        Timer1.Enabled = True
        ' In synchron mode all three controllers receive their tables in the order K2, K3, K4;
        ' otherwise only the checked controller does.
        If CB_Synchron.Checked = True Or RB_K2.Checked Then     'Controller 2
            For z = 1 To 128
                Dim timerstart As DateTime = DateTime.Now
                ' Each line is a fixed-width record with step and value right-aligned to three
                ' characters. Step 5 with value 17 becomes "K2wert:  5: 17", 14 characters long.
                seriell_schreiben("K2wert:" & CStr(z).PadLeft(3) & ":" & CStr(K2_wert(z)).PadLeft(3))
                ' Waits 20 ms after each step so the controller can take one line before the next.
                ' 128 steps take at least about 2.6 s per controller, or about 7.7 s for all three
                ' in synchron mode. DoEvents keeps the form painting; the form is disabled, so no
                ' click starts another transfer or command during the wait.
                Do Until (DateTime.Now.Subtract(timerstart).TotalMilliseconds > 20)
                    System.Windows.Forms.Application.DoEvents()
                Loop
            Next
        End If
        If CB_Synchron.Checked = True Or RB_K3.Checked Then     'Controller 3
            For z = 1 To 128
                Dim timerstart As DateTime = DateTime.Now
                seriell_schreiben("K3wert:" & CStr(z).PadLeft(3) & ":" & CStr(K3_wert(z)).PadLeft(3))
                Do Until (DateTime.Now.Subtract(timerstart).TotalMilliseconds > 20)
                    System.Windows.Forms.Application.DoEvents()
                Loop
            Next
        End If
        If CB_Synchron.Checked = True Or RB_K4.Checked Then     'Controller 4
            For z = 1 To 128
                Dim timerstart As DateTime = DateTime.Now
                seriell_schreiben("K4wert:" & CStr(z).PadLeft(3) & ":" & CStr(K4_wert(z)).PadLeft(3))
                Do Until (DateTime.Now.Subtract(timerstart).TotalMilliseconds > 20)
                    System.Windows.Forms.Application.DoEvents()
                Loop
            Next
        End If
        PB_Uebertragung.Visible = False
        Timer1.Enabled = False
        ' Clearing Daten_schreiben marks the values as sent, so the Aktiv_inaktiv call below
        ' disables the write button until the flag is set again.
        Daten_schreiben = False
        Me.Enabled = True
        Aktiv_inaktiv()
    End Sub

    Private Sub CB_Synchron_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Synchron.CheckedChanged
        ' The init flag blocks this handler while the form is being set up, so changes made then
        ' send no commands and redraw nothing.
        If init = False Then
            UserControlsAusblenden()
            If CB_Synchron.Checked = True Then
                Synchron = 1
                ' The synchron interval comes from the combo box position: index 0 gives 2, as the
                ' device counts it. With no selection (-1) the result is 1.
                Zaehlerk2_max = CB_Zaehler_max.SelectedIndex + 2
                MsgBox("In dieser Betriebsart werden 'Zeit pro Schritt' und 'Anzahl Schritte' aller drei Anschlüsse auf die Werte von K2 eingestellt.", MsgBoxStyle.Exclamation, "Hinweis zu 'synchron'")

                ' In demo mode no commands go to the device, but Synchron and the display still
                ' change. Otherwise four commands follow, each padded to the same 14-character
                ' width as the other commands, with a 200 ms wait after each. K2 and K3 are set to
                ' mode 1 and K4 to mode 3.
                If demo = False Then
                    seriell_schreiben("Synchr:  1" & ":   ")
                    Dim timerstart As DateTime = DateTime.Now
                    Do Until (DateTime.Now.Subtract(timerstart).TotalMilliseconds > 200)
                        System.Windows.Forms.Application.DoEvents()
                    Loop

                    Modus_k2 = 1
                    seriell_schreiben("Modus_k2:" & CStr(Modus_k2) & "    ")
                    timerstart = DateTime.Now
                    Do Until (DateTime.Now.Subtract(timerstart).TotalMilliseconds > 200)
                        System.Windows.Forms.Application.DoEvents()
                    Loop

                    Modus_k3 = 1
                    seriell_schreiben("Modus_k3:" & CStr(Modus_k3) & "    ")
                    timerstart = DateTime.Now
                    Do Until (DateTime.Now.Subtract(timerstart).TotalMilliseconds > 200)
                        System.Windows.Forms.Application.DoEvents()
                    Loop

                    Modus_k4 = 3
                    seriell_schreiben("Modus_k4:" & CStr(Modus_k4) & "    ")
                    timerstart = DateTime.Now
                    Do Until (DateTime.Now.Subtract(timerstart).TotalMilliseconds > 200)
                        System.Windows.Forms.Application.DoEvents()
                    Loop
                End If

            Else
                ' Switching synchron off sends only the Synchr command, without the waits, and
                ' leaves Modus_k2, Modus_k3 and Modus_k4 at the values set when it was switched
                ' on.
                Synchron = 0
                If demo = False Then
                    seriell_schreiben("Synchr:  0" & ":   ")
                End If


            End If
            ' Redraws in the new view; UserControlsAnzeigen also resets the scroll bar to the
            ' first row.
            UserControlsAnzeigen()
        End If
    End Sub

    ''' <summary>
    ''' Sends the command on every change of the check box, with no init or demo check, and stores
    ''' the state in Invertiert.
    ''' </summary>
    Private Sub CB_Invertiert_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Invertiert.CheckedChanged
        If CB_Invertiert.Checked = True Then
            Invertiert = 1
            seriell_schreiben("Invert:  1" & ":   ")

        Else
            Invertiert = 0
            seriell_schreiben("Invert:  0" & ":   ")

        End If
    End Sub

    ' ########################################################################################################################################
    Private Sub Aktiv_inaktiv()
        'Alle Buttons ausgrauen
        RB_Jumper.Enabled = False
        ' Every control first goes to its disabled state, and the blocks below enable what the
        ' current state allows. Their order matters because later blocks override earlier ones:
        ' the demo block re-enables RB_K3 and RB_K4 even when synchron mode has just disabled
        ' them.
        RB_PC.Enabled = False
        RB_K2.Enabled = False
        RB_K3.Enabled = False
        RB_K4.Enabled = False

        CB_Modus.Enabled = False
        CB_Zaehler_max.Enabled = False
        CB_Max_Schritte.Enabled = False
        CB_Synchron.Enabled = False
        CB_Invertiert.Enabled = False

        BT_DatenSchreiben.Enabled = False

        BT_PC_Lesen.Enabled = False
        BT_PC_save.Enabled = False
        BT_Test.Enabled = False
        ' BT_Sim is hidden rather than disabled, unlike the other buttons.
        BT_Sim.Visible = False
        BT_Werkseinstellung.Enabled = False


        Dim leds_freigeben As Boolean
        ' Modus 2 on a connected device opens LED editing, the invert option and the factory
        ' reset. The synchron option opens only when K2 is selected and in mode 1.
        If Modus = 2 And demo = False Then 'Wenn im Jumper-Modus oder im Error , dann anderen Buttons auch ausgrauen
            CB_Invertiert.Enabled = True
            If RB_K2.Checked = True And Modus_k2 = 1 Then
                CB_Synchron.Enabled = True
            End If
            leds_freigeben = True
            BT_Werkseinstellung.Enabled = True
        Else
            CB_Invertiert.Enabled = False
            CB_Synchron.Enabled = False
            leds_freigeben = False
        End If

        If demo = True Then
            leds_freigeben = True
            CB_Synchron.Enabled = True
        End If

        If Synchron = 1 Then            'Bei synchron alle anderen Controller, Anschlüsse und Modus ausblenden
            CB_Modus.Enabled = False
            RB_K3.Enabled = False
            RB_K4.Enabled = False
        End If

        'LEDs freigeben
        For Zeile = 1 To 128
            ' Only the 128 eight-box rows are switched here. Each row's boxes and its set, reset,
            ' copy and paste buttons all get the same flag.
            LED(Zeile).PB1.Enabled = leds_freigeben
            LED(Zeile).PB2.Enabled = leds_freigeben
            LED(Zeile).PB3.Enabled = leds_freigeben
            LED(Zeile).PB4.Enabled = leds_freigeben
            LED(Zeile).PB5.Enabled = leds_freigeben
            LED(Zeile).PB6.Enabled = leds_freigeben
            LED(Zeile).PB7.Enabled = leds_freigeben
            LED(Zeile).PB8.Enabled = leds_freigeben
            LED(Zeile).BT_set.Enabled = leds_freigeben
            LED(Zeile).BT_reset.Enabled = leds_freigeben
            LED(Zeile).BT_Kopie.Enabled = leds_freigeben
            LED(Zeile).BT_Einfügen.Enabled = leds_freigeben

        Next

        ' The connection-dependent controls open only after Antwort_Ende is set and outside demo
        ' mode. RB_K3 and RB_K4 stay off in synchron mode because all three controllers then
        ' follow K2.
        If Antwort_Ende = True And demo = False Then                    'Wenn Kommunikation aktiv dann freigeben
            RB_Jumper.Enabled = True
            RB_PC.Enabled = True
            RB_K2.Enabled = True
            If Synchron = 0 Then
                RB_K3.Enabled = True
                RB_K4.Enabled = True
            End If

            If Modus = 2 Then                                       'PC Modus
                BT_Test.Enabled = True
                If Synchron = 0 And (RB_K2.Checked = True Or RB_K3.Checked = True Or RB_K4.Checked = True) Then
                    CB_Modus.Enabled = True
                End If
                ' Interval and step count are editable for K2 whether or not synchron is on, but
                ' for K3 and K4 only when it is off. Saving, loading and simulation open for
                ' whichever checked controller is in its expected mode.
                If RB_K2.Checked = True And Modus_k2 = 1 Then
                    CB_Zaehler_max.Enabled = True
                    CB_Max_Schritte.Enabled = True
                    BT_PC_save.Enabled = True
                    BT_PC_Lesen.Enabled = True
                    BT_Sim.Visible = True
                End If

                If RB_K3.Checked = True And Modus_k3 = 1 Then
                    If Synchron = 0 Then
                        CB_Zaehler_max.Enabled = True
                        CB_Max_Schritte.Enabled = True
                    End If
                    BT_PC_save.Enabled = True
                    BT_PC_Lesen.Enabled = True
                    BT_Sim.Visible = True
                End If

                If RB_K4.Checked = True And Modus_k4 = 3 Then ' zu Testzwecken auch an, eigentlich 6
                    If Synchron = 0 Then
                        CB_Zaehler_max.Enabled = True
                        CB_Max_Schritte.Enabled = True
                    End If
                    BT_PC_save.Enabled = True
                    BT_PC_Lesen.Enabled = True
                    BT_Sim.Visible = True
                End If

            End If
        End If

        If demo = True Then                     'Bei Demoversion alles Freigeben
            RB_K2.Enabled = True
            RB_K3.Enabled = True
            RB_K4.Enabled = True
            CB_Zaehler_max.Enabled = True
            CB_Max_Schritte.Enabled = True
            BT_Sim.Visible = True
            BT_PC_Lesen.Enabled = True
            BT_PC_save.Enabled = True
        End If

        ' Set last, so the write button depends only on whether values are waiting to be sent,
        ' whatever the blocks above decided.
        BT_DatenSchreiben.Enabled = Daten_schreiben

    End Sub

    Private Sub BT_Debug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Debug.Click
        ' The button image shows the opposite state, which is what the next click will do.
        ' Formulargroesse then widens or narrows the form to fit the communication box.
        If debugg = False Then
            TB_kommunikation.Visible = True
            debugg = True
            BT_Debug.Image = My.Resources.debug_aus
        Else
            TB_kommunikation.Visible = False
            debugg = False
            BT_Debug.Image = My.Resources.debug_ein
        End If

        Formulargroesse()
    End Sub

    ' ########################################################################################################################################
    Private Sub BT_PC_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_PC_save.Click
        Dim pfad As New FolderBrowserDialog
        ' The folder dialog appears only when ArbeitsVerzeichnis is empty. Cancelling it stops the
        ' save with a message.
        If ArbeitsVerzeichnis = "" Then
            With pfad
                .SelectedPath = ArbeitsVerzeichnis
                .Description = "ArbeitsVerzeichnis auswählen"
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ArbeitsVerzeichnis = .SelectedPath
                    My.Settings.Save()
                Else
                    MsgBox("Bitte ein Verzeichnis auswählen", MsgBoxStyle.Critical, "Daten Speichern")
                    Exit Sub
                End If
            End With
        End If


        Dim namensfenster As New SaveFileDialog() ' Datei speichern
        Try
            With namensfenster
                .InitialDirectory = ArbeitsVerzeichnis
                .Title = "Daten abspeichern unter ..."
                ' The file extension follows the view: .led8 for one controller's 8-bit table,
                ' .led24 for the combined synchron table.
                If CB_Synchron.Checked = False Then
                    .Filter = "LED-Dateien|*.led8"
                Else
                    .Filter = "LED-Dateien|*.led24"
                End If

                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    ' The folder of the chosen file becomes the working folder and is kept in the
                    ' settings, so the next save skips the folder dialog and starts there.
                    ArbeitsVerzeichnis = IO.Path.GetDirectoryName(.FileName)    'Verzeichnis zur späteren Wiederverwendung speichern
                    My.Settings.ArbeitsVerzeichnis = ArbeitsVerzeichnis         'in den Settings hinterlegen
                    My.Settings.Save()

                    Dim ausgabedatei As System.IO.FileStream
                    Dim schreiber As System.IO.StreamWriter

                    ausgabedatei = New System.IO.FileStream(.FileName, IO.FileMode.Create)
                    schreiber = New System.IO.StreamWriter(ausgabedatei)

                    ' The inner Finally closes the writer and the stream even when a write fails.
                    ' The outer Catch then reports that failure, as well as failures to open the
                    ' file.
                    Try
                        ' Two header lines, for example "Schritte:64" and "Intervall:3", come from
                        ' the checked controller. With no controller checked, no header is
                        ' written.
                        If RB_K2.Checked = True Then
                            schreiber.WriteLine("Schritte:" & Max_schritte_k2)
                            schreiber.WriteLine("Intervall:" & Zaehlerk2_max)
                        End If

                        If RB_K3.Checked = True Then
                            schreiber.WriteLine("Schritte:" & Max_schritte_k3)
                            schreiber.WriteLine("Intervall:" & Zaehlerk3_max)
                        End If

                        If RB_K4.Checked = True Then
                            schreiber.WriteLine("Schritte:" & Max_schritte_k4)
                            schreiber.WriteLine("Intervall:" & Zaehlerk4_max)
                        End If

                        ' Then 128 lines follow, one per step: "5:17" in single mode, or
                        ' "5:17:0:255" in synchron mode, with the K2, K3 and K4 values in that
                        ' order. In single mode with no controller checked, no step lines are
                        ' written either.
                        For n = 1 To 128
                            If CB_Synchron.Checked = False Then
                                If RB_K2.Checked = True Then
                                    schreiber.WriteLine(CStr(n) & ":" & K2_wert(n))
                                End If
                                If RB_K3.Checked = True Then
                                    schreiber.WriteLine(CStr(n) & ":" & K3_wert(n))
                                End If
                                If RB_K4.Checked = True Then
                                    schreiber.WriteLine(CStr(n) & ":" & K4_wert(n))
                                End If
                            Else
                                schreiber.WriteLine(CStr(n) & ":" & K2_wert(n) & ":" & K3_wert(n) & ":" & K4_wert(n))
                            End If
                        Next

                    Finally
                        schreiber.Close()
                        ausgabedatei.Close()
                    End Try
                End If
            End With
        Catch
            MsgBox("Beim Speichern der Datei trat ein Fehler auf", MsgBoxStyle.Critical, "Fehler")
        End Try
    End Sub

End Class
