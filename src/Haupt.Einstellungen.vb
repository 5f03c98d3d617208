' Drives the serial connection to the light computer and its per-channel settings from this form.
' Opening the port waits for the Antwort flag and requests the stored data with an "Ausgabe"
' command. Timer1 animates a transfer icon during that wait and closes the form after 100 ticks.
' The K2, K3 and K4 radio buttons refill the mode, timing and step lists from stored fields, and
' the combo box handlers send each user change back as a 14-character command through
' seriell_schreiben. The shared init flag stops those handlers while lists are refilled in code,
' and the LED picture-box handlers toggle single bits of a step's value.
Option Explicit On 

Imports System.IO.Ports
Partial Public Class Haupt
    Inherits System.Windows.Forms.Form

    '#################################################################################################################################
    Private Sub BT_Port_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Port.Click
        ' An open port means a session is running, so this branch tears it down and returns the
        ' form to its unconnected state; the Else branch connects.
        If SerialPort1.IsOpen Then  'Menueverriegelung ist gesetzt
            BT_Port.Text = "Öffnen"
            Try
                ' Errors from Close are swallowed so the rest of the reset always runs, even if
                ' the device has already gone away.
                SerialPort1.Close()
            Catch
            End Try

            CBComPort.Enabled = True
            Label1.Text = "Version unbekannt"

            TB_kommunikation.Text = ""
            ' The channel-specific lists are emptied here and are refilled only when one of the K
            ' radio buttons becomes checked.
            CB_Modus.Items.Clear()
            CB_Max_Schritte.Items.Clear()
            CB_Zaehler_max.Items.Clear()

            ' With every channel button unchecked, no K branch in the combo box handlers matches
            ' until a channel is chosen again.
            RB_K2.Checked = False
            RB_K3.Checked = False
            RB_K4.Checked = False
            RB_PC.Checked = False

            ' Antwort, DatenEingelesen and Antwort_Ende are reset because the connect path below
            ' polls these flags; stale True values would let the next connection skip its waits.
            Antwort = False
            Modus = 0
            DatenEingelesen = False
            Antwort_Ende = False
            PB_Uebertragung.Visible = False
            Timer1.Enabled = False
            ' init stays True while disconnected, so the change handlers that check it return
            ' without sending anything to the closed port.
            init = True

            UserControlsAusblenden()

            ' Daten_schreiben is cleared before Aktiv_inaktiv runs, so the refreshed control
            ' states show nothing pending.
            Daten_schreiben = False
            Aktiv_inaktiv()
        Else    '--------------------------------------------Verriegelung wurde freigegeben

            ' The entry "Demo" runs without hardware through Demo_Modus; any other entry is used
            ' as a serial port name.
            If CStr(CBComPort.SelectedItem) = "Demo" Then
                'Demo
                Demo_Modus()
            Else                'Port
                ' The button is disabled during the handshake so a second click cannot re-enter
                ' this handler while DoEvents pumps messages; the failure path below re-enables
                ' it.
                BT_Port.Enabled = False
                BT_Port.Text = "Schliessen"
                SerialPort1.PortName = CStr(CBComPort.SelectedItem)
                CBComPort.Enabled = False
                Try
                    ' If Open throws, only a message is shown and execution continues into the
                    ' wait loop, which then times out and takes the failure path.
                    SerialPort1.Open()
                    ' DTR and RTS are raised after opening; the Jumper and PC handlers later pulse
                    ' these same lines low and high again.
                    SerialPort1.DtrEnable = True
                    SerialPort1.RtsEnable = True
                Catch
                    MsgBox(SerialPort1.PortName & " funktioniert nicht!")
                End Try

                ' Polls for up to 1000 ms; Application.DoEvents keeps the message loop running so
                ' Antwort can change during the wait instead of the form freezing.
                Dim Beginn As Date = Date.Now
                Do Until Antwort Or Date.Now.Subtract(Beginn).TotalMilliseconds > 1000
                    Application.DoEvents()
                Loop

                ' With no answer within that second, the port is closed and the controls are
                ' restored so the user can pick another port.
                If Antwort = False Then
                    MsgBox("Der Lichtcomputer hat nicht auf " & CStr(CBComPort.SelectedItem) & " geantwortet!" & vbNewLine & "Bitte an den richtigen Port anschliessen", MsgBoxStyle.Critical)
                    SerialPort1.Close()
                    CBComPort.Enabled = True
                    BT_Port.Enabled = True
                    BT_Port.Text = "Öffnen"
                    Exit Sub
                End If

                ' The 5000 ms budget for the data transfer is measured from just before the
                ' request is sent.
                Beginn = Date.Now
                ' The command is 14 characters long, like every other command built in this file,
                ' for example "Modus_k2:1    " or "K2_max: 12:   ".
                seriell_schreiben("Ausgabe       ")

                PB_Uebertragung.Image = My.Resources.Uebertragung1
                PB_Uebertragung.Visible = True
                ' Zeit counts Timer1 ticks and Timer1_Tick aborts once it passes 100, so resetting
                ' it here gives the transfer a fresh budget.
                Zeit = 0
                Timer1.Enabled = True

                ' Waits until init drops to False or 5 seconds pass; both exits fall through to
                ' the check below.
                Do Until init = False Or Date.Now.Subtract(Beginn).TotalMilliseconds > 5000
                    Application.DoEvents()
                Loop

                ' Only a completed read stops the animation here; otherwise Timer1 keeps running
                ' and its tick limit ends the session.
                If DatenEingelesen Then
                    PB_Uebertragung.Visible = False
                    Timer1.Enabled = False
                End If

            End If
        End If
    End Sub


    '#################################################################################################################################
    Private Sub BT_Ausgabe_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Requests the data again with the same command and restarts the animation and tick
        ' counter, as the connect path in BT_Port_Click does.
        seriell_schreiben("Ausgabe       ")
        PB_Uebertragung.Image = My.Resources.Uebertragung1
        PB_Uebertragung.Visible = True
        Zeit = 0
        Timer1.Enabled = True
    End Sub

    '#################################################################################################################################
    Private Sub RB_K2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_K2.CheckedChanged
        ' init is True while the lists are rebuilt, so the SelectedIndexChanged handlers raised by
        ' Clear and by the SelectedIndex assignments return without sending anything.
        init = True
        If RB_K2.Checked Then
            CB_Modus.Items.Clear()


            CB_Modus.Items.Add("Blinklichter")
            CB_Modus.Items.Add("Wohnhaus/programmierbar")
            ' Index 1 of this list is the programmable mode, the only K2 mode that shows the
            ' per-step user controls.
            CB_Modus.SelectedIndex = Modus_k2
            If Modus_k2 = 1 Then
                UserControlsAnzeigen()
            Else
                UserControlsAusblenden()
            End If

            CB_Zaehler_max.Items.Clear()

            ' Builds 254 timing entries labelled i * 0.131072 seconds, rounded to one decimal: i =
            ' 1 gives 1.31072, rounded to 1 and shown as 0.1; i = 10 gives 13.1072, shown as 1.3;
            ' i = 254 gives 33.29, shown as 3.3.
            For i = 1 To 254
                CB_Zaehler_max.Items.Add(Math.Round(CDec(i * 0.131072 * 10)) / 10 & " Sekunden")
            Next
            ' The stored counter value maps to index value - 2, the inverse of
            ' CB_Zaehler_max_SelectedIndexChanged, which stores index + 2; a stored 12 selects
            ' index 10, the entry for i = 11 labelled 1.4 Sekunden.
            CB_Zaehler_max.SelectedIndex = Zaehlerk2_max - 2


            CB_Max_Schritte.Items.Clear()
            ' Step entries run from 16 to 128, which makes 113 items, so index 0 shows 16.
            For i = 16 To 128
                CB_Max_Schritte.Items.Add(CStr(i))
            Next
            ' Selection uses Max_schritte_k2 - 17, matching the + 17 applied when the user picks
            ' an entry; a stored 33 selects index 16, the entry that shows 32.
            CB_Max_Schritte.SelectedIndex = Max_schritte_k2 - 17
        End If
        ' The handler also fires for the button being unchecked, so init is cleared and
        ' Aktiv_inaktiv runs on every channel switch, whether or not this button became checked.
        init = False
        Aktiv_inaktiv()
    End Sub

    Private Sub RB_K3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_K3.CheckedChanged
        init = True
        ' Only the newly checked channel rebuilds the lists; the event for the channel losing its
        ' check skips this block.
        If RB_K3.Checked Then
            CB_Modus.Items.Clear()

            CB_Modus.Items.Add("Leuchtstoffröhren")
            CB_Modus.Items.Add("Wohnhaus/programmierbar")

            CB_Modus.SelectedIndex = Modus_k3
            If Modus_k3 = 1 Then
                UserControlsAnzeigen()
            Else
                UserControlsAusblenden()
            End If

            CB_Zaehler_max.Items.Clear()
            For i = 1 To 254
                CB_Zaehler_max.Items.Add(Math.Round(CDec(i * 0.131072 * 10)) / 10 & " Sekunden")
            Next

            ' A stored value of 2 or less is clamped to index 0 because SelectedIndex must not be
            ' negative; a value of 2 maps to index 0 either way.
            If Zaehlerk3_max - 2 > 0 Then
                CB_Zaehler_max.SelectedIndex = Zaehlerk3_max - 2
            Else
                CB_Zaehler_max.SelectedIndex = 0
            End If

            CB_Max_Schritte.Items.Clear()
            For i = 16 To 128
                CB_Max_Schritte.Items.Add(CStr(i))
            Next
            CB_Max_Schritte.SelectedIndex = Max_schritte_k3 - 17
        End If
        init = False
        Aktiv_inaktiv()
    End Sub
    Private Sub RB_K4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_K4.CheckedChanged
        init = True

        If RB_K4.Checked Then
            CB_Modus.Items.Clear()


            CB_Modus.Items.Add("Lichtpunkt rechts-links")
            CB_Modus.Items.Add("Lichtpunkt rechts")
            CB_Modus.Items.Add("Lichtbalken")
            CB_Modus.Items.Add("Wohnhaus/programmierbar")
            ' K4 has four modes, and index 3, the programmable one, is the K4 mode that shows the
            ' user controls.
            CB_Modus.SelectedIndex = Modus_k4
            If Modus_k4 = 3 Then
                UserControlsAnzeigen()
            Else
                UserControlsAusblenden()
            End If

            CB_Zaehler_max.Items.Clear()

            For i = 1 To 254
                CB_Zaehler_max.Items.Add(Math.Round(CDec(i * 0.131072 * 10)) / 10 & " Sekunden")
            Next

            If Zaehlerk4_max - 2 > 0 Then
                CB_Zaehler_max.SelectedIndex = Zaehlerk4_max - 2
            Else
                CB_Zaehler_max.SelectedIndex = 0
            End If

            CB_Max_Schritte.Items.Clear()
            For i = 16 To 128
                CB_Max_Schritte.Items.Add(CStr(i))
            Next
            CB_Max_Schritte.SelectedIndex = Max_schritte_k4 - 17
        End If
        init = False
        Aktiv_inaktiv()
    End Sub

    Private Sub RB_Jumper_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_Jumper.CheckedChanged
        ' Ignores the change while init is set, which covers toggles made in code, including the
        ' revert done on Cancel.
        If init Then Exit Sub
        ' Only the newly checked button acts, since unchecking its partner also raises an event.
        If Not RB_Jumper.Checked Then Exit Sub
        Dim result As MsgBoxResult
        result = MsgBox("In dieser Einstellung werden die Betriebsarten ausschließlich durch die Jumper festgelegt." & vbNewLine & vbNewLine &
                       "Die bisherige Programmierung wird beibehalten, jedoch wird die Schrittzahl wieder auf 128 eingestellt." & vbNewLine & vbNewLine &
                       "Die Zeitsteuerung erfolgt wieder per Jumper.", _
                       MsgBoxStyle.OkCancel + MsgBoxStyle.Information, _
                       "Einstellung Lichtcomputer 'Jumper'")
        ' init is set before anything is sent so that the radio-button changes made below and in
        ' RB_PC_CheckedChanged do not reopen a dialog.
        init = True
        If result = MsgBoxResult.Ok Then
            ' Sends mode 0 and waits 50 ms, then drops RTS and DTR for 50 ms and raises them
            ' again; RB_PC_CheckedChanged does the same after its mode 2 command.
            seriell_schreiben("Modus:0       ")
            StartZeit = Date.Now
            Do Until (Date.Now.Subtract(StartZeit).TotalMilliseconds > 50)
                Application.DoEvents()
            Loop
            SerialPort1.RtsEnable = False
            SerialPort1.DtrEnable = False
            StartZeit = Date.Now
            Do Until (Date.Now.Subtract(StartZeit).TotalMilliseconds > 50)
                Application.DoEvents()
            Loop
            SerialPort1.RtsEnable = True
            SerialPort1.DtrEnable = True

            StartZeit = Date.Now
            ' Antwort_Ende is cleared before the wait so an earlier end marker cannot satisfy it;
            ' the loop ends on that flag or after 5000 ms.
            Antwort_Ende = False
            Do Until (Date.Now.Subtract(StartZeit).TotalMilliseconds > 5000) Or Antwort_Ende
                Application.DoEvents()
            Loop
            UserControlsAusblenden()
            UserControlsAnzeigen()

        Else
            ' Cancel restores the previous selection; because init is still True,
            ' RB_PC_CheckedChanged returns at once, and only afterwards is init cleared.
            RB_Jumper.Checked = False
            RB_PC.Checked = True
            init = False
        End If


    End Sub

    Private Sub RB_PC_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RB_PC.CheckedChanged
        If init Then Exit Sub
        If Not RB_PC.Checked Then Exit Sub
        Dim result As MsgBoxResult
        result = MsgBox("In dieser Einstellung werden die Betriebsarten des Lichtcomputers durch dieses Programms festgelegt." & _
                        vbNewLine & vbNewLine & _
                       "Die Jumper sind nun wirkungslos." & vbNewLine, _
                       MsgBoxStyle.OkCancel + MsgBoxStyle.Information, _
                       "Einstellung Lichtcomputer 'PC'")
        init = True
        If result = MsgBoxResult.Ok Then
            seriell_schreiben("Modus:2       ")
            StartZeit = Date.Now
            Do Until (Date.Now.Subtract(StartZeit).TotalMilliseconds > 50)
                Application.DoEvents()
            Loop
            SerialPort1.RtsEnable = False
            SerialPort1.DtrEnable = False
            StartZeit = Date.Now
            Do Until (Date.Now.Subtract(StartZeit).TotalMilliseconds > 50)
                Application.DoEvents()
            Loop
            SerialPort1.RtsEnable = True
            SerialPort1.DtrEnable = True


            StartZeit = Date.Now
            Antwort_Ende = False
            Do Until (Date.Now.Subtract(StartZeit).TotalMilliseconds > 5000) Or Antwort_Ende
                Application.DoEvents()
            Loop
            UserControlsAusblenden()
            UserControlsAnzeigen()
        Else
            ' Cancel mirrors the Jumper handler: the selection goes back to Jumper while init
            ' blocks the event, then init is cleared.
            RB_PC.Checked = False
            RB_Jumper.Checked = True
            init = False
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Zeit is reset to 0 whenever a transfer starts, so it counts ticks of the current
        ' transfer; Bildnummer only selects the animation frame.
        Bildnummer += 1
        Zeit += 1
        ' After more than 100 ticks the timer and icon are stopped, the port button is re-enabled,
        ' an error is shown and the form closes.
        If Zeit > 100 Then
            Timer1.Enabled = False
            PB_Uebertragung.Visible = False
            Timer1.Enabled = False
            BT_Port.Enabled = True
            MsgBox("Die Datenübertragung vom Lichtcomputer ist abgebrochen!" & vbNewLine & "Bitte alle Verbindungen überprüfen und das Programm neustarten.", MsgBoxStyle.Critical, "Fehler")
            Me.Close()
        End If
        ' Bildnummer runs 1..4 to pick the animation frame, and 5 wraps back to 1.
        If Bildnummer = 5 Then Bildnummer = 1
        Select Case Bildnummer
            Case 1
                PB_Uebertragung.Image = My.Resources.Uebertragung1
            Case 2
                PB_Uebertragung.Image = My.Resources.Uebertragung2
            Case 3
                PB_Uebertragung.Image = My.Resources.Uebertragung3
            Case 4
                PB_Uebertragung.Image = My.Resources.Uebertragung4
        End Select
    End Sub

    Private Sub CB_Modus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Modus.SelectedIndexChanged
        ' The selected index itself is sent, so picking index 1 on K2 sends "Modus_k2:1    ";
        ' Aktiv_inaktiv still runs when init is set.
        If init = False Then
            If RB_K2.Checked Then
                seriell_schreiben("Modus_k2:" & CB_Modus.SelectedIndex & "    ")
                Modus_k2 = CB_Modus.SelectedIndex
                ' For K2 only, after a 100 ms pause the port is closed, kept closed for another
                ' 100 ms, reopened, and DTR and RTS are raised again before the user controls are
                ' updated.
                Dim Beginn As Date = Date.Now
                Do Until (Date.Now.Subtract(Beginn).TotalMilliseconds > 100)
                    Application.DoEvents()
                Loop
                SerialPort1.Close()
                Beginn = Date.Now
                Do Until (Date.Now.Subtract(Beginn).TotalMilliseconds > 100)
                    Application.DoEvents()
                Loop
                SerialPort1.Open()
                SerialPort1.DtrEnable = True
                SerialPort1.RtsEnable = True
                If Modus_k2 = 1 Then
                    UserControlsAnzeigen()
                Else
                    UserControlsAusblenden()
                End If
            End If
            If RB_K3.Checked Then
                seriell_schreiben("Modus_k3:" & CB_Modus.SelectedIndex & "    ")
                Modus_k3 = CB_Modus.SelectedIndex
                If Modus_k3 = 1 Then
                    UserControlsAnzeigen()
                Else
                    UserControlsAusblenden()
                End If
            End If
            If RB_K4.Checked Then
                seriell_schreiben("Modus_k4:" & CB_Modus.SelectedIndex & "    ")
                Modus_k4 = CB_Modus.SelectedIndex
                If Modus_k4 = 3 Then
                    UserControlsAnzeigen()
                Else
                    UserControlsAusblenden()
                End If
            End If
        End If
        Aktiv_inaktiv()
    End Sub

    Private Sub CB_Zaehler_max_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Zaehler_max.SelectedIndexChanged
        ' While lists are being rebuilt, nothing is sent or stored.
        If init Then Exit Sub
        If RB_K2.Checked Then
            ' In demo mode the value is still stored but not sent.
            If Not demo Then
                ' The counter value is SelectedIndex + 2, right-aligned to three characters: index
                ' 10 gives 12 and the command "K2_max: 12:   "; the highest index, 253, gives 255.
                seriell_schreiben("K2_max:" & CStr(CB_Zaehler_max.SelectedIndex + 2).PadLeft(3) & ":" & "   ")
            End If
            Zaehlerk2_max = CB_Zaehler_max.SelectedIndex + 2
        End If
        If RB_K3.Checked Then
            If Not demo Then
                seriell_schreiben("K3_max:" & CStr(CB_Zaehler_max.SelectedIndex + 2).PadLeft(3) & ":" & "   ")
            End If
            Zaehlerk3_max = CB_Zaehler_max.SelectedIndex + 2
        End If
        If RB_K4.Checked Then
            If Not demo Then
                seriell_schreiben("K4_max:" & CStr(CB_Zaehler_max.SelectedIndex + 2).PadLeft(3) & ":" & "   ")
            End If
            Zaehlerk4_max = CB_Zaehler_max.SelectedIndex + 2
        End If
    End Sub

    Private Sub CB_Max_Schritte_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CB_Max_Schritte.SelectedIndexChanged
        If init Then Exit Sub
        If RB_K2.Checked Then
            If Not demo Then
                ' The step count is SelectedIndex + 17 in three characters: index 0 sends " 17"
                ' and the last index, 112, sends "129".
                seriell_schreiben("K2_sch:" & CStr(CB_Max_Schritte.SelectedIndex + 17).PadLeft(3) & ":" & "   ")
            End If
            Max_schritte_k2 = CB_Max_Schritte.SelectedIndex + 17
            ' Each channel branch resets the scroll position to 1 before uc_anzeigen runs with the
            ' new step count.
            VScrollBar1.Value = 1
            uc_anzeigen()
        End If
        If RB_K3.Checked Then
            If Not demo Then
                seriell_schreiben("K3_sch:" & CStr(CB_Max_Schritte.SelectedIndex + 17).PadLeft(3) & ":" & "   ")
            End If
            Max_schritte_k3 = CB_Max_Schritte.SelectedIndex + 17
            VScrollBar1.Value = 1
            uc_anzeigen()
        End If
        If RB_K4.Checked Then
            If Not demo Then
                seriell_schreiben("K4_sch:" & CStr(CB_Max_Schritte.SelectedIndex + 17).PadLeft(3) & ":" & "   ")
            End If
            Max_schritte_k4 = CB_Max_Schritte.SelectedIndex + 17
            VScrollBar1.Value = 1
            uc_anzeigen()
        End If
    End Sub

    Private Sub CBComPort_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CBComPort.SelectedIndexChanged
        ' Only real port names are saved to My.Settings.comportnr; choosing Demo leaves the last
        ' saved port unchanged.
        If CStr(CBComPort.SelectedItem) <> "Demo" Then
            My.Settings.comportnr = CStr(CBComPort.SelectedItem)
        End If
    End Sub

    ''' <summary>
    ''' Finds the LED24 row whose PB1 is the sender by comparing it with each of the 128 rows, then
    ''' toggles bit value 1 of that row's LB_Wert1: text "5" (binary 101) has the bit set, so it
    ''' becomes "4" and the box turns dark gray, and a second click gives "5" and yellow.
    ''' </summary>
    Private Sub pb24_1_click(sender As Object, e As System.EventArgs)
        For i = 1 To 128
            If sender.Equals(LED24(i).PB1) Then
                ' Subtracting only when the bit is set and adding only when it is clear keeps the
                ' value within 0 to 255, so CByte never overflows.
                If (CByte(LED24(i).LB_Wert1.Text) And 1) = 1 Then
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) - 1)
                    LED24(i).PB1.BackColor = Color.DarkGray
                Else
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) + 1)
                    LED24(i).PB1.BackColor = Color.Yellow
                End If
                ' The new text is copied into K2_wert for row i, and the loop stops at the first
                ' match.
                K2_wert(i) = LED24(i).LB_Wert1.Text
                Exit For
            End If
        Next
        ' Outside demo mode, a change marks the data as pending with Daten_schreiben and refreshes
        ' the control states through Aktiv_inaktiv.
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub

    ''' <summary>
    ''' Same toggle as pb24_1_click, for bit value 2 of LB_Wert1 through PB2; PB1 to PB8 cover the
    ''' bit values 1 to 128 of the K2 value.
    ''' </summary>
    Private Sub pb24_2_click(sender As Object, e As System.EventArgs)
        For i = 1 To 128
            If sender.Equals(LED24(i).PB2) Then
                If (CByte(LED24(i).LB_Wert1.Text) And 2) = 2 Then
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) - 2)
                    LED24(i).PB2.BackColor = Color.DarkGray
                Else
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) + 2)
                    LED24(i).PB2.BackColor = Color.Yellow
                End If
                K2_wert(i) = LED24(i).LB_Wert1.Text
                Exit For
            End If
        Next
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub

    Private Sub pb24_3_click(sender As Object, e As System.EventArgs)
        For i = 1 To 128
            If sender.Equals(LED24(i).PB3) Then
                If (CByte(LED24(i).LB_Wert1.Text) And 4) = 4 Then
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) - 4)
                    LED24(i).PB3.BackColor = Color.DarkGray
                Else
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) + 4)
                    LED24(i).PB3.BackColor = Color.Yellow
                End If
                K2_wert(i) = LED24(i).LB_Wert1.Text
                Exit For
            End If
        Next
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub

    Private Sub pb24_4_click(sender As Object, e As System.EventArgs)
        For i = 1 To 128
            If sender.Equals(LED24(i).PB4) Then
                If (CByte(LED24(i).LB_Wert1.Text) And 8) = 8 Then
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) - 8)
                    LED24(i).PB4.BackColor = Color.DarkGray
                Else
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) + 8)
                    LED24(i).PB4.BackColor = Color.Yellow
                End If
                K2_wert(i) = LED24(i).LB_Wert1.Text
                Exit For
            End If
        Next
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub

    Private Sub pb24_5_click(sender As Object, e As System.EventArgs)
        For i = 1 To 128
            If sender.Equals(LED24(i).PB5) Then
                If (CByte(LED24(i).LB_Wert1.Text) And 16) = 16 Then
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) - 16)
                    LED24(i).PB5.BackColor = Color.DarkGray
                Else
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) + 16)
                    LED24(i).PB5.BackColor = Color.Yellow
                End If
                K2_wert(i) = LED24(i).LB_Wert1.Text
                Exit For
            End If
        Next
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub

    Private Sub pb24_6_click(sender As Object, e As System.EventArgs)
        For i = 1 To 128
            If sender.Equals(LED24(i).PB6) Then
                If (CByte(LED24(i).LB_Wert1.Text) And 32) = 32 Then
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) - 32)
                    LED24(i).PB6.BackColor = Color.DarkGray
                Else
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) + 32)
                    LED24(i).PB6.BackColor = Color.Yellow
                End If
                K2_wert(i) = LED24(i).LB_Wert1.Text
                Exit For
            End If
        Next
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub

    Private Sub pb24_7_click(sender As Object, e As System.EventArgs)
        For i = 1 To 128
            If sender.Equals(LED24(i).PB7) Then
                If (CByte(LED24(i).LB_Wert1.Text) And 64) = 64 Then
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) - 64)
                    LED24(i).PB7.BackColor = Color.DarkGray
                Else
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) + 64)
                    LED24(i).PB7.BackColor = Color.Yellow
                End If
                K2_wert(i) = LED24(i).LB_Wert1.Text
                Exit For
            End If
        Next
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub

    ''' <summary>
    ''' PB8 toggles the top bit, value 128: a value of 200 (128 + 72) drops to 72, and 72 rises back
    ''' to 200.
    ''' </summary>
    Private Sub pb24_8_click(sender As Object, e As System.EventArgs)
        For i = 1 To 128
            If sender.Equals(LED24(i).PB8) Then
                If (CByte(LED24(i).LB_Wert1.Text) And 128) = 128 Then
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) - 128)
                    LED24(i).PB8.BackColor = Color.DarkGray
                Else
                    LED24(i).LB_Wert1.Text = CStr(CByte(LED24(i).LB_Wert1.Text) + 128)
                    LED24(i).PB8.BackColor = Color.Yellow
                End If
                K2_wert(i) = LED24(i).LB_Wert1.Text
                Exit For
            End If
        Next
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub

    ''' <summary>
    ''' PB9 and PB10 work on LB_Wert2 instead and store the result in K3_wert, toggling bit values 1
    ''' and 2 of the K3 value.
    ''' </summary>
    Private Sub pb24_9_click(sender As Object, e As System.EventArgs)
        For i = 1 To 128
            If sender.Equals(LED24(i).PB9) Then
                If (CByte(LED24(i).LB_Wert2.Text) And 1) = 1 Then
                    LED24(i).LB_Wert2.Text = CStr(CByte(LED24(i).LB_Wert2.Text) - 1)
                    LED24(i).PB9.BackColor = Color.DarkGray
                Else
                    LED24(i).LB_Wert2.Text = CStr(CByte(LED24(i).LB_Wert2.Text) + 1)
                    LED24(i).PB9.BackColor = Color.Yellow
                End If
                K3_wert(i) = LED24(i).LB_Wert2.Text
                Exit For
            End If
        Next
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as pb24_9_click, for bit value 2 of LB_Wert2: text "3" becomes "1" with a dark
    ''' gray box, and "1" becomes "3" with a yellow one.
    ''' </summary>
    Private Sub pb24_10_click(sender As Object, e As System.EventArgs)
        For i = 1 To 128
            If sender.Equals(LED24(i).PB10) Then
                If (CByte(LED24(i).LB_Wert2.Text) And 2) = 2 Then
                    LED24(i).LB_Wert2.Text = CStr(CByte(LED24(i).LB_Wert2.Text) - 2)
                    LED24(i).PB10.BackColor = Color.DarkGray
                Else
                    LED24(i).LB_Wert2.Text = CStr(CByte(LED24(i).LB_Wert2.Text) + 2)
                    LED24(i).PB10.BackColor = Color.Yellow
                End If
                K3_wert(i) = LED24(i).LB_Wert2.Text
                Exit For
            End If
        Next
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub
End Class
