' One test per job of the program, run under Mono; prints "N passed, N failed" at the end.
Imports System.IO
Imports Lichtcomputer
Imports Starter

Module Tests
    Dim Bestanden, Fehlgeschlagen As Integer

    ''' <summary>
    ''' Entry point of the test run. With the argument "werkseinstellung" it acts as the child
    ''' process of the factory-reset test. With any other argument, that argument is a regular
    ''' expression that selects which Test_ methods run by name. Returns 0 only when no test failed.
    ''' </summary>
    Function Main(Argumente As String()) As Integer
        ' Raises DataReceived for the open serial ports of open forms, as Starter does, but inside
        ' this process. Without it the program would never see the device's answers.
        Call New Empfangshelfer().Starten()
        ' Starts the timer that answers modal windows. Its answers come from Antworten, and an
        ' empty queue answers "OK".
        Einrichten()
        ' Child-process mode, started by Test_Werkseinstellung_in_eigenem_Prozess. It connects to
        ' the device that the parent has already set up.
        If Argumente.Length > 0 AndAlso Argumente(0) = "werkseinstellung" Then
            Dim h = Verbinden()
            ' Answers the confirmation box of the factory reset with "OK".
            Antworten.Enqueue("OK")
            ' Clicks BT_Port two seconds later, while the reset is still going on. This is the
            ' user action that the parent test expects to end the program with exit code 0.
            SpaeterKlicken(h.BT_Port, 2000)
            h.BT_Werkseinstellung.PerformClick()
            ' Reached only when the program did not end the process itself. The parent then sees
            ' exit code 1 instead of the 0 it expects.
            Return 1
        End If
        ' Watchdog thread. If the whole run takes longer than 20 minutes, it prints a note and
        ' exits with code 2, so a test waiting for an answer that never comes cannot hang the run.
        Dim Waechter As New Threading.Thread(Sub()
                                                  Threading.Thread.Sleep(TimeSpan.FromMinutes(20))
                                                  Console.WriteLine("Zeit überschritten")
                                                  Environment.Exit(2)
                                              End Sub)
        Waechter.IsBackground = True
        Waechter.Start()
        Dim Fertig As Boolean
        ' "End" in the program stops this process too: that counts as a failed test.
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub()
                                                             If Not Fertig Then Console.WriteLine("Testprozess vorzeitig beendet" & vbLf & Bestanden & " passed, " & (Fehlgeschlagen + 1) & " failed")
                                                         End Sub
        ' Every public Shared method whose name starts with "Test_" is a test, taken in the order
        ' reflection returns them. Helpers such as Pruefen, Gleich and Demo are skipped by the
        ' name check.
        For Each Test In GetType(Tests).GetMethods(Reflection.BindingFlags.Static Or Reflection.BindingFlags.Public)
            If Not Test.Name.StartsWith("Test_") OrElse (Argumente.Length > 0 AndAlso Not Text.RegularExpressions.Regex.IsMatch(Test.Name, Argumente(0))) Then Continue For
            Try
                ' Invoke wraps whatever the test throws in a TargetInvocationException. That is
                ' why the report below prints InnerException when it is there.
                Test.Invoke(Nothing, Nothing)
                Bestanden += 1
                Console.WriteLine("ok     " & Test.Name)
            Catch ex As Exception
                Fehlgeschlagen += 1
                Console.WriteLine("FEHLER " & Test.Name & ": " & If(ex.InnerException, ex).ToString())
            Finally
                ' Runs after every test, passed or failed. It closes the port and the main window,
                ' drops the cached main window and clears the answer queue and the seen-window
                ' sets, so each test starts from a fresh window.
                Beenden()
            End Try
        Next
        Fertig = True
        Console.WriteLine(Bestanden & " passed, " & Fehlgeschlagen & " failed")
        Return If(Fehlgeschlagen = 0, 0, 1)
    End Function

    ''' <summary>
    ''' Fails the running test with the given text when the condition is false.
    ''' </summary>
    Sub Pruefen(Bedingung As Boolean, Text As String)
        If Not Bedingung Then Throw New Exception(Text)
    End Sub

    ''' <summary>
    ''' Object.Equals compares boxed values, so the type must match as well as the value. For
    ''' example, the Integer 5 is not equal to the String "5", which is why label texts are compared
    ''' with strings and fields with Integers.
    ''' </summary>
    Sub Gleich(Erwartet As Object, Ist As Object, Text As String)
        If Not Object.Equals(Erwartet, Ist) Then Throw New Exception(Text & ": erwartet <" & CStr(Erwartet) & ">, ist <" & CStr(Ist) & ">")
    End Sub

    ''' <summary>
    ''' Waits up to 3 seconds for the device log to show the command.
    ''' </summary>
    Sub Gesendet(g As Geraet, Befehl As String)
        Dim Beginn = Date.Now
        ' This first loop only waits for the text to appear somewhere in the log.
        Do Until g.Gelesen().Contains("empfangen: " & Befehl) OrElse Date.Now.Subtract(Beginn).TotalSeconds > 3
            Warten(20)
        Loop
        ' The check then needs a line end right after the command. That way "Modus_k4:3" is not
        ' satisfied by a longer line such as "Modus_k4:31".
        Pruefen(g.Gelesen().Contains("empfangen: " & Befehl & vbLf) OrElse g.Gelesen().Contains("empfangen: " & Befehl & vbCr), "Das Gerät hat '" & Befehl & "' nicht bekommen:" & vbLf & g.Gelesen())
    End Sub

    ' ---------------------------------------------------------------- Start, Info, Debug
    Sub Test_Start_waehlt_den_gespeicherten_Port()
        ' While the device exists, its pseudo-terminal link is present, so the saved port can be
        ' chosen and no message about the port appears.
        Using g As New Geraet()
            Dim h = Starten()
            ' "Demo" is always the first entry in the port list, ahead of the real ports.
            Gleich("Demo", h.CBComPort.Items(0), "erster Eintrag")
            Gleich(Port, h.CBComPort.SelectedItem, "gewählter Port")
            Pruefen(Not Meldungen.Exists(Function(m) m.Contains(Port)), "keine Meldung zum Port erwartet: " & String.Join("|", Meldungen))
        End Using
    End Sub

    Sub Test_Start_meldet_fehlenden_gespeicherten_Port()
        ' No device is running on this port, so the program is expected to warn and fall back to
        ' Demo.
        Dim h = Starten("/dev/ttyUSB99")
        Gleich("Demo", h.CBComPort.SelectedItem, "Rückfall auf Demo")
        Pruefen(Meldungen.Exists(Function(m) m.StartsWith("Der angegebene Com-Port /dev/ttyUSB99 ist nicht verfügbar!")), "Meldung fehlt: " & String.Join("|", Meldungen))
    End Sub

    Sub Test_Infobox_zeigt_Programm_und_Version()
        ' An empty saved port is enough here, because no connection is made.
        Dim h = Starten("")
        Dim Texte As New List(Of String)
        ' The Infobox is answered by an action. The action reads three labels and then closes the
        ' window.
        Antworten.Enqueue(New Action(Of Form)(Sub(f)
                                                  Dim i = CType(f, Infobox)
                                                  Texte.AddRange({i.Label6.Text, i.Label5.Text, i.Label8.Text})
                                                  f.Close()
                                              End Sub))
        ' A PictureBox has no PerformClick, so Klicken calls OnClick through reflection.
        Klicken(h.PB_Info)
        Pruefen(Texte(0).StartsWith("Programmname: Lichtcomputer"), Texte(0))
        Pruefen(Texte(1).StartsWith("Speicherort: /"), Texte(1))
        ' The program is not deployed by ClickOnce, so the version shown is the file date of the
        ' executable.
        Gleich("Version: " & CStr(FileDateTime(Application.ExecutablePath)), Texte(2), "Label8")
    End Sub

    Sub Test_Debug_Knopf_zeigt_und_verbirgt_die_Kommunikation()
        Dim h = Starten("")
        h.BT_Debug.PerformClick()
        Pruefen(h.TB_kommunikation.Visible, "Kommunikation sichtbar")
        ' The communication box widens the window from 527 to 830.
        Gleich(830, h.Width, "Breite mit Kommunikation")
        h.BT_Debug.PerformClick()
        Pruefen(Not h.TB_kommunikation.Visible, "Kommunikation verborgen")
        Gleich(527, h.Width, "Breite ohne Kommunikation")
    End Sub

    ' ---------------------------------------------------------------- Verbindung
    Sub Test_Verbinden_liest_die_Daten_des_Geraets()
        Using g As New Geraet()
            Dim h = Verbinden()
            Pruefen(h.Label1.Text.StartsWith("Lichtcomputer Version"), h.Label1.Text)
            Pruefen(h.RB_K2.Checked AndAlso h.RB_PC.Checked, "K2 und PC gewählt")
            Gleich(1, h.CB_Modus.SelectedIndex, "Betriebsart")
            ' The list index is the value minus 2, so 38 gives 36.
            Gleich(36, h.CB_Zaehler_max.SelectedIndex, "Zeit pro Schritt")
            ' The list index is the value minus 17, so 129 gives 112.
            Gleich(112, h.CB_Max_Schritte.SelectedIndex, "Anzahl Schritte")
            Gleich("5", Reihen(h)(5).LB_Wert.Text, "Wert in Reihe 5")
            Pruefen(Reihen(h)(5).Visible AndAlso Not h.PB_Uebertragung.Visible, "Reihen sichtbar, Übertragungsbild fort")
            ' The last step line, K:4:128:128, is followed by Ende and Fertig, which end the
            ' transfer.
            Pruefen(h.TB_kommunikation.Text.Contains("K:4:128:128" & vbCrLf & "Ende" & vbCrLf & "Fertig"), "Kommunikation vollständig")
            Gleich(0, Meldungen.Count, "Meldungen")
        End Using
        ' Closes the first window before a second device takes the same port name.
        Beenden()
        ' A shell script acts as the device here. Exactly one message is expected, for the line
        ' "K:2:5", and the transfer must still end normally afterwards.
        Using g As New Geraet("sh " & Path.Combine(Basis, "tests", "kurze_zeile.sh"))
            Dim h = Verbinden()
            Gleich("K:2:5 konnte nicht interpretiert werden!", String.Join("|", Meldungen), "Meldungen zur kurzen Zeile")
            Pruefen(h.TB_kommunikation.Text.EndsWith("Ende" & vbCrLf & "Fertig" & vbCrLf) AndAlso h.RB_K2.Checked, "Übertragung nach der kurzen Zeile zu Ende")
        End Using
    End Sub

    Sub Test_Verbinden_ohne_Antwort_stellt_die_Bedienung_wieder_her()
        ' A device that never answers, so the program must give up waiting and restore its
        ' controls.
        Using g As New Geraet("sleep 600")
            Dim h = Verbinden()
            Pruefen(Meldungen.Exists(Function(m) m.StartsWith("Der Lichtcomputer hat nicht auf " & Port & " geantwortet!")), String.Join("|", Meldungen))
            Pruefen(h.CBComPort.Enabled AndAlso h.BT_Port.Enabled AndAlso Not h.SerialPort1.IsOpen, "Bedienung frei, Port zu")
            Gleich("Öffnen", h.BT_Port.Text, "Knopf")
        End Using
    End Sub

    Sub Test_Schliessen_setzt_das_Fenster_zurueck()
        Using g As New Geraet()
            Dim h = Verbinden()
            ' A second click on BT_Port closes the port. All lists must then be empty and the rows
            ' hidden again.
            h.BT_Port.PerformClick()
            Pruefen(Not h.SerialPort1.IsOpen, "Port zu")
            Gleich("Version unbekannt", h.Label1.Text, "Label1")
            Gleich(0, h.CB_Modus.Items.Count + h.CB_Zaehler_max.Items.Count + h.CB_Max_Schritte.Items.Count, "Listen leer")
            Pruefen(Not Reihen(h)(1).Visible, "Reihen verborgen")
            Pruefen(Not h.CB_Invertiert.Enabled AndAlso Not h.BT_Werkseinstellung.Enabled, "Invertiert und Werkseinstellung gesperrt")
        End Using
    End Sub

    Sub Test_Uebertragung_bricht_ohne_Fertig_ab()
        ' Another script device. After the 12-second wait, the missing Fertig must have led to the
        ' abort message and a closed window.
        Using g As New Geraet("sh " & Path.Combine(Basis, "tests", "nur_gruss.sh"))
            Dim h = Verbinden()
            Warten(12000)
            Pruefen(Meldungen.Exists(Function(m) m.StartsWith("Die Datenübertragung vom Lichtcomputer ist abgebrochen!")), String.Join("|", Meldungen))
            Pruefen(h.IsDisposed OrElse Not h.Visible, "Fenster geschlossen")
        End Using
    End Sub

    ' ---------------------------------------------------------------- Einstellungen
    Sub Test_Einstellung_Jumper_und_PC()
        Using g As New Geraet()
            Dim h = Verbinden()
            ' "Cancel" answers the confirmation box, so the radio button must return to PC and no
            ' Modus command may be sent.
            Antworten.Enqueue("Cancel")
            h.RB_Jumper.Checked = True
            Pruefen(h.RB_PC.Checked AndAlso Not h.RB_Jumper.Checked, "Abbrechen stellt PC wieder her")
            Pruefen(Not g.Gelesen().Contains("Modus:0"), "Abbrechen sendet nichts")
            ' The queue is empty now, so the box is answered "OK" and "Modus:0" is sent.
            h.RB_Jumper.Checked = True
            Gesendet(g, "Modus:0")
            ' After a Modus command, the device's restart greeting ends with an extra "Ende".
            Pruefen(h.TB_kommunikation.Text.EndsWith("Ende" & vbCrLf), "Ende nach dem Neustart: " & h.TB_kommunikation.Text)
            h.RB_PC.Checked = True
            Gesendet(g, "Modus:2")
        End Using
    End Sub

    Sub Test_Betriebsart_K2_K3_K4()
        Using g As New Geraet()
            Dim h = Verbinden()
            ' For these modes the Modus_k value sent equals the list index, for example index 2
            ' gives "Modus_k4:2".
            h.CB_Modus.SelectedIndex = 0
            Gesendet(g, "Modus_k2:0")
            ' Changing the mode reopens the port. Only the programmable mode (3) shows the step
            ' rows.
            Pruefen(h.SerialPort1.IsOpen AndAlso Not Reihen(h)(1).Visible, "Port wieder offen, Reihen verborgen")
            h.RB_K3.Checked = True
            h.CB_Modus.SelectedIndex = 0
            Gesendet(g, "Modus_k3:0")
            Pruefen(Not Reihen(h)(1).Visible, "K3 Reihen verborgen")
            h.RB_K4.Checked = True
            h.CB_Modus.SelectedIndex = 2
            Gesendet(g, "Modus_k4:2")
            Pruefen(Not Reihen(h)(1).Visible, "K4 Reihen verborgen")
            h.CB_Modus.SelectedIndex = 3
            Gesendet(g, "Modus_k4:3")
            Pruefen(Reihen(h)(1).Visible, "K4 programmierbar zeigt die Reihen")
        End Using
    End Sub

    Sub Test_Zeit_pro_Schritt_bleibt_nach_Anschlusswechsel()
        Using g As New Geraet()
            Dim h = Verbinden()
            h.CB_Zaehler_max.SelectedIndex = 10
            ' Index 10 is sent as the time value 12, written with a padded width of three
            ' characters.
            Gesendet(g, "K2_max: 12:")
            h.RB_K3.Checked = True
            h.RB_K2.Checked = True
            ' The chosen time must survive a switch to K3 and back again.
            Gleich(10, h.CB_Zaehler_max.SelectedIndex, "gewählte Zeit nach K3 und zurück")
        End Using
    End Sub

    Sub Test_Anzahl_Schritte_begrenzt_die_Reihen()
        Using g As New Geraet()
            Dim h = Verbinden()
            h.RB_K4.Checked = True
            ' Index 3 is 20 steps (3 + 17), so the scroll bar covers the values 0 to 19.
            h.CB_Max_Schritte.SelectedIndex = 3
            Gesendet(g, "K4_sch: 20:")
            Gleich(19, h.VScrollBar1.Maximum, "Bildlaufbereich")
        End Using
    End Sub

    Sub Test_Synchron_ein_und_aus()
        Using g As New Geraet()
            Dim h = Verbinden()
            ' Turning synchronous mode on shows a message box, which the timer answers "OK". The
            ' test expects K4 to be set to the programmable mode 3 and the 24-lamp rows to be
            ' shown.
            h.CB_Synchron.Checked = True
            Pruefen(Meldungen.Exists(Function(m) m.StartsWith("In dieser Betriebsart")), "Hinweis fehlt")
            Gesendet(g, "Synchr:  1:")
            Gesendet(g, "Modus_k4:3")
            Pruefen(Reihen24(h)(1).Visible AndAlso Not Reihen(h)(1).Visible, "24er-Reihen sichtbar")
            h.CB_Synchron.Checked = False
            Gesendet(g, "Synchr:  0:")
            Pruefen(Reihen(h)(1).Visible AndAlso Not Reihen24(h)(1).Visible, "8er-Reihen sichtbar")
        End Using
    End Sub

    Sub Test_Ausgaenge_invertiert()
        Using g As New Geraet()
            Dim h = Verbinden()
            h.CB_Invertiert.Checked = True
            Gesendet(g, "Invert:  1:")
            h.CB_Invertiert.Checked = False
            Gesendet(g, "Invert:  0:")
        End Using
    End Sub

    Sub Test_Daten_im_LC_speichern()
        Using g As New Geraet()
            Dim h = Verbinden()
            ' Toggles lamp 1 (bit 0) of step 3. The device's value there is 3, so it becomes 2.
            Klicken(Reihen(h)(3).PB1)
            Pruefen(h.BT_DatenSchreiben.Enabled, "Knopf frei nach Änderung")
            ' Clicks the same button again after 500 ms, while the first transfer is still
            ' running. The log must still show step 3 only once.
            SpaeterKlicken(h.BT_DatenSchreiben, 500)
            h.BT_DatenSchreiben.PerformClick()
            ' Step 128 of K2 is the last value sent.
            Gesendet(g, "K2wert:128:128")
            Gleich(1, Split(g.Gelesen(), "K2wert:  3:").Length - 1, "Schritt 3 nur einmal gesendet")
            ' Closing and reopening the port reads everything back, so the value 2 must have come
            ' from the device.
            h.BT_Port.PerformClick()
            h.BT_Port.PerformClick()
            Warten(300)
            Gleich(2, h.K2_wert(3), "das Gerät hält den geänderten Wert")
        End Using
    End Sub

    Sub Test_Testfenster_schaltet_Ausgaenge()
        Using g As New Geraet()
            Dim h = Verbinden()
            Antworten.Enqueue(New Action(Of Form)(Sub(f)
                                                      Dim t = CType(f, FRM_Test)
                                                      Klicken(t.UC_LED81.PB3)
                                                      t.BT_K4_Set.PerformClick()
                                                      f.Close()
                                                  End Sub))
            h.BT_Test.PerformClick()
            Gesendet(g, "Modus:1")
            Gesendet(g, "K2test:  4:")
            Gesendet(g, "K4test:255:")
            Pruefen(g.Gelesen().Contains("Ausgänge K4: ********"), "Ausgänge K4")
            ' Closing the test window returns the device to Modus 2 and the port is opened again.
            Gesendet(g, "Modus:2")
            Pruefen(h.SerialPort1.IsOpen, "Port wieder offen")
            h.CB_Invertiert.Checked = True
            Gesendet(g, "Invert:  1:")
        End Using
    End Sub

    Sub Test_Werkseinstellung_in_eigenem_Prozess()
        Using g As New Geraet()
            ' The factory reset ends the program with End, which would also end this test process.
            ' It therefore runs in a child copy of this executable, started with the
            ' werkseinstellung argument.
            Dim Info As New Diagnostics.ProcessStartInfo("mono", """" & Reflection.Assembly.GetExecutingAssembly().Location & """ werkseinstellung")
            Info.UseShellExecute = False
            Dim Kind = Diagnostics.Process.Start(Info)
            Pruefen(Kind.WaitForExit(120000), "Das Programm endet")
            Gleich(0, Kind.ExitCode, "End beendet den Prozess")
            ' The reset is expected to have sent Invert 0 to the device, which remains in the log
            ' after the child has ended.
            Gesendet(g, "Invert:  0:")
            Dim h = Verbinden()
            Pruefen(h.RB_Jumper.Checked, "Jumper-Modus")
            Gleich(38, h.Zaehlerk4_max, "Zeit K4")
            Gleich(129, h.Max_schritte_k3, "Schritte K3")
            Dim Gelesen = {h.K2_wert.Clone(), h.K3_wert.Clone(), h.K4_wert.Clone()}
            ' Werte_Werkseinstellung sets the factory pattern in the window. Comparing it with the
            ' values just read shows that the device holds that same pattern.
            h.Werte_Werkseinstellung()
            Gleich(String.Join(",", h.K2_wert), String.Join(",", CType(Gelesen(0), Integer())), "Werksmuster K2 im Gerät")
            Gleich(String.Join(",", h.K4_wert), String.Join(",", CType(Gelesen(2), Integer())), "Werksmuster K4 im Gerät")
        End Using
    End Sub
    ' ---------------------------------------------------------------- Demo, Bearbeiten, Dateien, Simulation
    Function Demo() As Haupt
        ' An empty saved port leaves Demo selected, so BT_Port opens the demo without a serial
        ' port.
        Dim h = Starten("")
        h.BT_Port.PerformClick()
        Warten(100)
        Return h
    End Function

    Sub Test_Demo_zeigt_das_Werksmuster_ohne_Port()
        Dim h = Demo()
        Pruefen(Meldungen.Exists(Function(m) m.StartsWith("So können einige Funktionen getestet werden")), "Hinweis fehlt")
        Pruefen(h.RB_K2.Checked AndAlso Not h.SerialPort1.IsOpen AndAlso Not h.PB_Uebertragung.Visible, "K2 ohne Port")
        ' The demo shows the factory pattern, in which step 1 of K2 is 129.
        Gleich("129", Reihen(h)(1).LB_Wert.Text, "Werksmuster Schritt 1")
        Pruefen(Reihen(h)(1).PB1.Enabled AndAlso Reihen(h)(1).BT_set.Enabled, "Bearbeiten frei")
    End Sub

    Sub Test_Anschluss_K2_K3_K4_zeigt_eigene_Werte()
        Dim h = Demo()
        h.RB_K3.Checked = True
        Gleich("Leuchtstoffröhren", h.CB_Modus.Items(0), "Betriebsarten K3")
        Gleich("Anschlüsse 1 bis 8 an K3", h.LB_Anschluss.Text, "Überschrift")
        Gleich("8", Reihen(h)(1).LB_Wert.Text, "K3 Schritt 1")
        h.RB_K4.Checked = True
        Gleich(4, h.CB_Modus.Items.Count, "Betriebsarten K4")
        Gleich(37, h.CB_Zaehler_max.SelectedIndex, "Zeit K4")
        Gleich("32", Reihen(h)(1).LB_Wert.Text, "K4 Schritt 1")
    End Sub

    Sub Test_Schritte_bearbeiten_8_Lampen()
        Dim h = Demo()
        Dim r = Reihen(h)
        Klicken(r(1).PB2)
        ' Lamp 2 is bit 1, so 129 + 2 = 131.
        Gleich("131", r(1).LB_Wert.Text, "Lampe 2 an")
        Gleich(131, h.K2_wert(1), "K2_wert(1)")
        Gleich(Color.Yellow, r(1).PB2.BackColor, "Farbe")
        r(2).BT_set.PerformClick()
        Gleich(255, h.K2_wert(2), "set")
        r(2).BT_reset.PerformClick()
        Gleich(0, h.K2_wert(2), "reset")
        r(1).BT_Kopie.PerformClick()
        r(3).BT_Einfügen.PerformClick()
        Gleich("131", r(3).LB_Wert.Text, "eingefügt")
        Gleich(131, h.K2_wert(3), "K2_wert(3)")
        ' With the scroll value at 5, rows 5 to 20 are shown, 16 rows, and row 5 is at the top
        ' position 82.
        h.VScrollBar1.Value = 5
        Pruefen(Not r(4).Visible AndAlso r(5).Visible AndAlso r(5).Top = 82 AndAlso r(20).Visible AndAlso Not r(21).Visible, "Reihen 5 bis 20 sichtbar")
    End Sub

    Sub Test_Schritte_bearbeiten_24_Lampen()
        Dim h = Demo()
        h.CB_Synchron.Checked = True
        Dim r = Reihen24(h)
        ' Lamps 9 to 16 are K3 and lamps 17 to 24 are K4. Lamp 9 sets bit 0 of K3, so 8 becomes 9,
        ' and lamp 24 sets bit 7 of K4, so 32 + 128 = 160.
        Klicken(r(1).PB9)
        Gleich(9, h.K3_wert(1), "Lampe 9 schaltet Bit 0 von K3")
        Klicken(r(1).PB24)
        Gleich(160, h.K4_wert(1), "Lampe 24 schaltet Bit 7 von K4")
        r(2).BT_set.PerformClick()
        Gleich(255, h.K4_wert(2), "set")
        r(1).BT_Kopie.PerformClick()
        r(3).BT_Einfügen.PerformClick()
        Gleich("129:9:160", h.K2_wert(3) & ":" & h.K3_wert(3) & ":" & h.K4_wert(3), "eingefügt")
        r(3).BT_reset.PerformClick()
        Gleich("0:0:0", r(3).LB_Wert1.Text & ":" & r(3).LB_Wert2.Text & ":" & r(3).LB_Wert3.Text, "reset")
    End Sub

    Sub Test_Daten_im_PC_speichern()
        Dim Ordner = Path.Combine(Path.GetTempPath(), "lc-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Ordner)
        Dim h = Demo()
        ' "Cancel" answers the folder dialog and leads to a message. The next save answers "OK" to
        ' the folder dialog and then gives the file path to the file dialog.
        Antworten.Enqueue("Cancel")
        h.BT_PC_save.PerformClick()
        Pruefen(Meldungen.Contains("Bitte ein Verzeichnis auswählen"), String.Join("|", Meldungen))
        Antworten.Enqueue("OK")
        Antworten.Enqueue(Path.Combine(Ordner, "muster.led8"))
        h.BT_PC_save.PerformClick()
        Dim Zeilen = File.ReadAllLines(Path.Combine(Ordner, "muster.led8"))
        ' The file is two header lines followed by one line per step for 128 steps, 130 lines in
        ' all.
        Gleich("Schritte:129|Intervall:39|1:129", String.Join("|", Zeilen, 0, 3), "Kopf und Schritt 1")
        Gleich(130, Zeilen.Length, "Zeilen")
        Gleich(Ordner, Global.Lichtcomputer.My.MySettings.Default.ArbeitsVerzeichnis, "Arbeitsverzeichnis")
        h.CB_Synchron.Checked = True
        ' Only a file path is queued, because the test expects the saved working directory to skip
        ' the folder dialog.
        Antworten.Enqueue(Path.Combine(Ordner, "muster.led24"))
        h.BT_PC_save.PerformClick()
        ' A synchronous line holds the step and then its K2, K3 and K4 values.
        Gleich("1:129:8:32", File.ReadAllLines(Path.Combine(Ordner, "muster.led24"))(2), "Synchron-Zeile")
    End Sub

    Sub Test_Daten_vom_PC_lesen_und_Fehler()
        Dim Ordner = Path.Combine(Path.GetTempPath(), "lc-test-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(Ordner)
        File.WriteAllText(Path.Combine(Ordner, "gut.led8"), "Schritte:40" & vbLf & "Intervall:12" & vbLf & "1:7" & vbLf & "2:200" & vbLf)
        File.WriteAllText(Path.Combine(Ordner, "falsch.txt"), "1:7")
        File.WriteAllText(Path.Combine(Ordner, "drei.led24"), "1:1:2:3")
        ' The line "2:1:2" has a field too many. Only the lines before it are expected to take
        ' effect, so Schritte is 30, step 1 is 5, and steps 2 and 3 keep their factory value 129.
        File.WriteAllText(Path.Combine(Ordner, "kaputt.led8"), "Schritte:30" & vbLf & "1:5" & vbLf & "2:1:2" & vbLf & "3:9")
        Dim h = Demo()
        Meldungen.Clear()
        For Each Datei In {"falsch.txt", "drei.led24", "kaputt.led8"}
            Antworten.Enqueue(Path.Combine(Ordner, Datei))
            h.BT_PC_Lesen.PerformClick()
        Next
        Gleich("Die angegebene Datei kann nicht verwendet werden|Im nicht-synchronen Modus können nur Dateien mit der Endung 'led8' eingelesen werden|Dies ist leider keine gültige Datei für den nicht-synchronen Modus!", String.Join("|", Meldungen), "Meldungen")
        Gleich("5:129:129:30", h.K2_wert(1) & ":" & h.K2_wert(2) & ":" & h.K2_wert(3) & ":" & h.Max_schritte_k2, "nur die Zeilen vor dem Fehler")
        h.CB_Zaehler_max.SelectedIndex = 0
        ' Index 0 gives the value 0 + 2 = 2.
        Gleich(2, h.Zaehlerk2_max, "Zeit pro Schritt wirkt nach der abgelehnten Datei")
        ' Write-protected, and open for reading elsewhere.
        File.SetAttributes(Path.Combine(Ordner, "gut.led8"), FileAttributes.ReadOnly)
        ' The file is read-only and held open elsewhere with FileShare.Read, and reading it must
        ' still work.
        Using Anderswo As New FileStream(Path.Combine(Ordner, "gut.led8"), FileMode.Open, FileAccess.Read, FileShare.Read)
            Antworten.Enqueue(Path.Combine(Ordner, "gut.led8"))
            h.BT_PC_Lesen.PerformClick()
        End Using
        Gleich("7", Reihen(h)(1).LB_Wert.Text, "Reihe 1")
        Gleich(200, h.K2_wert(2), "K2_wert(2)")
        Gleich(40, h.Max_schritte_k2, "Schritte")
        ' Schritte 40 gives index 23 (40 − 17), and Intervall 12 gives index 10 (12 − 2).
        Gleich("23:10", h.CB_Max_Schritte.SelectedIndex & ":" & h.CB_Zaehler_max.SelectedIndex, "Anzahl Schritte und Zeit pro Schritt aus der Datei")
        Pruefen(Not h.BT_DatenSchreiben.Enabled AndAlso Not h.SerialPort1.IsOpen, "im Demo nicht frei, nichts gesendet")
        Meldungen.Clear()
        h.CB_Synchron.Checked = True
        Pruefen(Meldungen.Exists(Function(m) m.StartsWith("In dieser Betriebsart")) AndAlso Reihen24(h)(1).Visible, "Synchron wirkt nach dem Lesen")
        Antworten.Enqueue(Path.Combine(Ordner, "gut.led8"))
        h.BT_PC_Lesen.PerformClick()
        Pruefen(Meldungen.Contains("Im synchronen Modus können nur Dateien mit der Endung 'led24' eingelesen werden"), String.Join("|", Meldungen))
    End Sub

    Sub Test_Simulation_laeuft_durch_die_Schritte()
        Dim h = Demo()
        ' Index 0 of Anzahl Schritte is the value 17. The simulation is expected to cycle through
        ' steps 1 to 16 and never show 17.
        h.CB_Zaehler_max.SelectedIndex = 0
        h.CB_Max_Schritte.SelectedIndex = 0
        Dim Schritte As New List(Of String)
        Dim Titel As String = ""
        Antworten.Enqueue(New Action(Of Form)(Sub(f)
                                                  Dim s = CType(f, Frm_Simulation)
                                                  Titel = s.Text
                                                  Dim Beginn = Date.Now
                                                  Do Until Date.Now.Subtract(Beginn).TotalSeconds > 3
                                                      ' Records LB_Nr for 3 seconds, adding a value only
                                                      ' when it changes, so the order of the steps can be
                                                      ' checked.
                                                      If Schritte.Count = 0 OrElse Schritte(Schritte.Count - 1) <> s.UC_LED1.LB_Nr.Text Then Schritte.Add(s.UC_LED1.LB_Nr.Text)
                                                      Warten(10)
                                                  Loop
                                                  f.Close()
                                              End Sub))
        h.BT_Sim.PerformClick()
        Gleich("Simulation Lichtcomputer - K2", Titel, "Titel")
        Dim Folge = String.Join(",", Schritte)
        Pruefen(Folge.Contains(",15,16,1,2,") AndAlso Not Folge.Contains(",17"), "Schritte: " & Folge)
    End Sub
End Module
