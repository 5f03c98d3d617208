' Button handlers of the main form that move LED settings between a file, the form's state and a
' device on the serial port. Reading a file turns colon-separated lines into the per-LED arrays
' K2_wert, K3_wert and K4_wert and into step and interval limits, sending the limits to the device
' unless demo is set, then refreshes the user controls. The factory reset sends every LED value
' and then each setting through seriell_schreiben, pausing between commands, and ends the program.
' Demo_Modus prepares a simulated device. Timer1 with Zeit drives the transfer animation in
' PB_Uebertragung, and the init flag is set while settings are being sent.
Imports System.IO

Partial Public Class Haupt
    Inherits System.Windows.Forms.Form

    'Enthält die Einstellungen den jeweiligen Modus

    Private Sub BT_PC_Lesen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_PC_Lesen.Click
        Dim Dateiname As String
        Dim Datensatz() As String
        Dim eingabedatei As FileStream
        Dim leser As StreamReader
        Dim dlg As New OpenFileDialog


        ' The pattern "*.led*" lets both ".led8" and ".led24" through, but also other extensions,
        ' so the check further down is what limits the choice to the two accepted forms.
        dlg.Filter = "LED-Dateien|*.led*"
        dlg.FilterIndex = 1
        dlg.InitialDirectory = ArbeitsVerzeichnis
        dlg.Title = "LED-Datei Öffnen"

        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dateiname = dlg.FileName
            ' The folder of the chosen file is saved as the working directory at once, even when
            ' the file is rejected by the checks below.
            ArbeitsVerzeichnis = Path.GetDirectoryName(Dateiname)
            My.Settings.ArbeitsVerzeichnis = ArbeitsVerzeichnis
            My.Settings.Save()
            If Not Path.GetExtension(Dateiname) = ".led24" And Not Path.GetExtension(Dateiname) = ".led8" Then
                MsgBox("Die angegebene Datei kann nicht verwendet werden", MsgBoxStyle.Critical, "LED-Datei einlesen: " & System.IO.Path.GetFileName(Dateiname))
                Exit Sub
            End If
            ' The extension must match the mode: synchronous mode reads ".led24" lines with three
            ' values per LED, non-synchronous mode reads ".led8" lines with one.
            If Not CB_Synchron.Checked And Path.GetExtension(Dateiname) = ".led24" Then
                MsgBox("Im nicht-synchronen Modus können nur Dateien mit der Endung 'led8' eingelesen werden", MsgBoxStyle.Critical, "LED-Datei einlesen: " & System.IO.Path.GetFileName(Dateiname))
                Exit Sub
            End If
            If CB_Synchron.Checked And Path.GetExtension(Dateiname) = ".led8" Then
                MsgBox("Im synchronen Modus können nur Dateien mit der Endung 'led24' eingelesen werden", MsgBoxStyle.Critical, "LED-Datei einlesen: " & System.IO.Path.GetFileName(Dateiname))
                Exit Sub
            End If

            ' The stream is closed after the loop, or on either early exit for a line with the
            ' wrong field count.
            eingabedatei = New FileStream(Dateiname, FileMode.Open, FileAccess.Read)
            leser = New StreamReader(eingabedatei)

            Do While Not leser.EndOfStream
                ' Each line is split at ':', so "5:120" gives two fields, "5:120:80:30" gives
                ' four, and "Schritte:129" is a setting.
                Datensatz = leser.ReadLine.Split(":"c)
                ' Any exception in this block, such as a first field that is neither keyword nor
                ' number, a missing second field or a combo index out of range, skips just that
                ' line.
                Try
                    'Zuerst die Datensätze filtern, die Einstellungen enthalten, die Werte wären auch als Integer lesbar
                    'Damit wird auch eine Datei die in weniger als 24 Zeilen logisch richtig eingelesen
                    If Datensatz(0) = "Schritte" Or Datensatz(0) = "Intervall" Then
                        ' Settings lines only count in non-synchronous mode and go to whichever
                        ' channel radio button is checked. In synchronous mode they are read and
                        ' dropped.
                        If Datensatz(0) = "Schritte" AndAlso Not CB_Synchron.Checked Then
                            init = True
                            If RB_K2.Checked Then
                                Max_schritte_k2 = CType(Datensatz(1), Integer)
                                ' Command layout is name, colon, value padded to three characters,
                                ' colon, three spaces, so 129 becomes "K2_sch:129:   ".
                                If Not demo Then seriell_schreiben("K2_sch:" & CType(Max_schritte_k2, String).PadLeft(3) & ":   ")
                            End If
                            If RB_K3.Checked Then
                                Max_schritte_k3 = CType(Datensatz(1), Integer)
                                If Not demo Then seriell_schreiben("K3_sch:" & CType(Max_schritte_k3, String).PadLeft(3) & ":   ")
                            End If
                            If RB_K4.Checked Then
                                Max_schritte_k4 = CType(Datensatz(1), Integer)
                                If Not demo Then seriell_schreiben("K4_sch:" & CType(Max_schritte_k4, String).PadLeft(3) & ":   ")
                            End If
                            ' The combo list starts at 17 steps, so the index is the value minus
                            ' 17; 129 selects index 112.
                            CB_Max_Schritte.SelectedIndex = CType(Datensatz(1), Integer) - 17

                        End If
                        If Datensatz(0) = "Intervall" AndAlso Not CB_Synchron.Checked Then
                            init = True
                            If RB_K2.Checked Then
                                Zaehlerk2_max = CType(Datensatz(1), Integer)
                                If Not demo Then seriell_schreiben("K2_max:" & CType(Zaehlerk2_max, String).PadLeft(3) & ":   ")
                            End If
                            If RB_K3.Checked Then
                                Zaehlerk3_max = CType(Datensatz(1), Integer)
                                If Not demo Then seriell_schreiben("K3_max:" & CType(Zaehlerk3_max, String).PadLeft(3) & ":   ")
                            End If
                            If RB_K4.Checked Then
                                Zaehlerk4_max = CType(Datensatz(1), Integer)
                                If Not demo Then seriell_schreiben("K4_max:" & CType(Zaehlerk4_max, String).PadLeft(3) & ":   ")
                            End If
                            ' The interval list starts at 2, so an interval of 39 selects index
                            ' 37.
                            CB_Zaehler_max.SelectedIndex = CType(Datensatz(1), Integer) - 2
                        End If
                        'jezt sind die Sonderwerte berücksichtigt, jetzt die eigentlichen Repräsentationswerte lesen
                    ElseIf CType(Datensatz(0), Integer) > 0 And CType(Datensatz(0), Integer) < 129 Then  'in Datensatz(0) steht die LED-Nummer
                        ' Only LED numbers from 1 to 128 get here; other numbers are passed over
                        ' without a message.
                        If Not CB_Synchron.Checked Then
                            ' A single line with the wrong field count stops the whole read.
                            ' Values already stored from earlier lines stay in the arrays, and the
                            ' controls are not refreshed.
                            If Datensatz.Length <> 2 Then
                                MsgBox("Dies ist leider keine gültige Datei für den nicht-synchronen Modus!", MsgBoxStyle.OkOnly)
                                eingabedatei.Close()
                                init = False
                                Exit Sub
                            End If
                            If RB_K2.Checked Then
                                ' The LED number is the array index, so index 0 is never filled
                                ' from a file.
                                K2_wert(CType(Datensatz(0), Integer)) = CType(Datensatz(1), Integer)
                            End If
                            If RB_K3.Checked Then
                                K3_wert(CType(Datensatz(0), Integer)) = CType(Datensatz(1), Integer)
                            End If
                            If RB_K4.Checked Then
                                K4_wert(CType(Datensatz(0), Integer)) = CType(Datensatz(1), Integer)
                            End If
                        Else
                            ' A synchronous line holds the LED number and one value each for K2,
                            ' K3 and K4, written regardless of which channel button is checked.
                            If Datensatz.Length <> 4 Then
                                MsgBox("Dies ist leider keine gültige Datei für den synchronen Modus!", MsgBoxStyle.OkOnly)
                                eingabedatei.Close()
                                init = False
                                Exit Sub
                            End If
                            'Read Data Stream
                            K2_wert(CType(Datensatz(0), Integer)) = CType(Datensatz(1), Integer)
                            K3_wert(CType(Datensatz(0), Integer)) = CType(Datensatz(2), Integer)
                            K4_wert(CType(Datensatz(0), Integer)) = CType(Datensatz(3), Integer)
                        End If
                    End If
                Catch ex As Exception
                End Try

            Loop
            eingabedatei.Close()
            ' The controls are filled only once, after the whole file is in the arrays.
            UserControlsAnzeigen()  'jetzt noch die USerControls mit den neuen Daten belegen
            init = False
            ' In demo mode the button for writing to the device stays disabled after loading.
            BT_DatenSchreiben.Enabled = Not demo
            MsgBox("Datei " & System.IO.Path.GetFileName(Dateiname) & " erfolgreich eingelesen", MsgBoxStyle.Information, "Datei vom PC lesen")
        Else
            MsgBox("Keine Datei ausgewählt!", MsgBoxStyle.Critical, "Datei auswählen")
            Exit Sub
        End If
        ' Reached only after a file has been read; the cancel and rejection paths leave earlier.
        dlg = Nothing
    End Sub

    Private Sub BT_Test_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BT_Test.Click
        FRM_Test.ShowDialog()
    End Sub

    Private Sub BT_Sim_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BT_Sim.Click
        Frm_Simulation.ShowDialog()
    End Sub

    ''' <summary>
    ''' Sets up a simulated device: it disables the port button and shows the transfer animation for
    ''' about one second. Then it marks data as read and loads the factory values, with limits 39
    ''' and 129 and channel modes 1, 1 and 3.
    ''' </summary>
    Private Sub Demo_Modus()
        Dim aktuell As New DateTime
        demo = True
        BT_Port.Enabled = False
        Label6.Visible = False
        Label1.Text = "Simulation eines angeschlossenen Lichtcomuters"

        MsgBox("So können einige Funktionen getestet werden in dem ein Lichtcomputer simuliert wird." & vbCrLf & "Die Simulation wird durch Schliessen des Programms bendet.", MsgBoxStyle.Information, "Demo-Modus Lichtcomputer")
        RB_PC.Checked = True
        PB_Uebertragung.Visible = True
        Zeit = 0
        Timer1.Enabled = True
        aktuell = System.DateTime.Now
        ' Busy wait of about 1000 ms; DoEvents keeps handling messages so Timer1 can animate the
        ' picture box.
        Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 1000
            Application.DoEvents()
        Loop
        PB_Uebertragung.Visible = False
        Timer1.Enabled = False
        DatenEingelesen = True
        Modus = 2
        Aktiv_inaktiv()
        Werte_Werkseinstellung()
        Zaehlerk2_max = 39
        Zaehlerk3_max = 39
        Zaehlerk4_max = 39
        Max_schritte_k2 = 129
        Max_schritte_k3 = 129
        Max_schritte_k4 = 129
        Modus_k2 = 1
        Modus_k3 = 1
        Modus_k4 = 3
        RB_K2.Checked = True
        TB_kommunikation.Text = "Nur Demo-Modus!"
        BT_PC_Lesen.Enabled = True
        BT_PC_save.Enabled = True
    End Sub

    Private Sub Haupt_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' MousePosition and Location are both screen coordinates, so the shown values are relative
        ' to the window's outer top-left corner, border included.
        TextBox1.Text = "X= " & CType(MousePosition.X - Me.Location.X, String) & " Y= " & CType(MousePosition.Y - Me.Location.Y, String)
    End Sub

    Private Sub PB_Info_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PB_Info.Click

        Infobox.ShowDialog()
    End Sub

    ''' <summary>
    ''' After confirmation, sends 128 value commands per channel with 20 ms gaps, then 12 setting
    ''' commands with 50 ms gaps, then ends the program.
    ''' </summary>
    Private Sub BT_Werkseinstellung_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BT_Werkseinstellung.Click
        Dim z As Integer
        Dim aktuell As New DateTime

        Dim Antwort As MsgBoxResult
        Antwort = MsgBox("Hiermit wird die Programmierung auf die ursprünglichen Werte zurückgestellt." & vbCrLf & vbCrLf, MsgBoxStyle.Critical + MsgBoxStyle.OkCancel, "Auf Werkseinstellung zurückgehen?")
        If Antwort = MsgBoxResult.Ok Then
            ' This runs before the loops below send K2_wert, K3_wert and K4_wert, so the values it
            ' leaves in those arrays are the ones the device receives.
            Werte_Werkseinstellung()
            PB_Uebertragung.Image = My.Resources.Uebertragung1
            PB_Uebertragung.Visible = True
            Zeit = 0
            Timer1.Enabled = True

            ' The 20 ms wait keeps a gap between commands. DoEvents keeps the window and the
            ' transfer animation running; the form is disabled, so no click starts another command.
            Me.Enabled = False
            ' Each command is the LED number and value, each padded to three characters; LED 5
            ' with value 40 gives "K2wert:  5: 40". With 128 commands at 20 ms, each channel takes
            ' about 2.6 s.
            For z = 1 To 128
                aktuell = System.DateTime.Now
                seriell_schreiben("K2wert:" & CType(z, String).PadLeft(3) & ":" & CType(K2_wert(z), String).PadLeft(3))
                Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 20
                    Application.DoEvents()
                Loop
            Next z
            For z = 1 To 128
                aktuell = System.DateTime.Now
                seriell_schreiben("K3wert:" & CType(z, String).PadLeft(3) & ":" & CType(K3_wert(z), String).PadLeft(3))
                Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 20
                    Application.DoEvents()
                Loop
            Next z
            For z = 1 To 128
                aktuell = System.DateTime.Now
                seriell_schreiben("K4wert:" & CType(z, String).PadLeft(3) & ":" & CType(K4_wert(z), String).PadLeft(3))
                Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 20
                    Application.DoEvents()
                Loop
            Next z

            ' Each setting command is 14 characters before the carriage return, padded with
            ' spaces, as in "Modus:0       ". The longer 50 ms gap follows each one.
            init = True
            aktuell = System.DateTime.Now
            seriell_schreiben("Modus:0       ")
            Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 50
                Application.DoEvents()
            Loop
            init = True
            aktuell = System.DateTime.Now
            seriell_schreiben("Modus_k2:1    ")
            Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 50
                Application.DoEvents()
            Loop
            init = True
            aktuell = System.DateTime.Now
            seriell_schreiben("Modus_k3:1    ")
            Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 50
                Application.DoEvents()
            Loop
            init = True
            aktuell = System.DateTime.Now
            seriell_schreiben("Modus_k4:3    ")
            Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 50
                Application.DoEvents()
            Loop

            init = True
            aktuell = System.DateTime.Now
            seriell_schreiben("K2_max: 38:   ")
            Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 50
                Application.DoEvents()
            Loop
            init = True
            aktuell = System.DateTime.Now
            seriell_schreiben("K3_max: 38:   ")
            Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 50
                Application.DoEvents()
            Loop
            init = True
            aktuell = System.DateTime.Now
            seriell_schreiben("K4_max: 38:   ")
            Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 50
                Application.DoEvents()
            Loop
            init = True
            aktuell = System.DateTime.Now
            seriell_schreiben("K2_sch:129:   ")
            Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 50
                Application.DoEvents()
            Loop
            init = True
            aktuell = System.DateTime.Now
            seriell_schreiben("K3_sch:129:   ")
            Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 50
                Application.DoEvents()
            Loop
            init = True
            aktuell = System.DateTime.Now
            seriell_schreiben("K4_sch:129:   ")
            Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 50
                Application.DoEvents()
            Loop
            init = True
            aktuell = System.DateTime.Now
            seriell_schreiben("Synchr:  0:   ")
            Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 50
                Application.DoEvents()
            Loop
            init = True
            aktuell = System.DateTime.Now
            seriell_schreiben("Invert:  0:   ")
            Do Until System.DateTime.Now.Subtract(aktuell).TotalMilliseconds > 50
                Application.DoEvents()
            Loop
            Timer1.Enabled = False
            ' End then terminates the process at once, so the form, disabled above, is never
            ' enabled again.
            MsgBox("Die Daten wurden übertragen, der Lichtcomputer ist nun wieder Auslieferungszustand." & vbCrLf & "Das Programm wird nun beendet.", MsgBoxStyle.Information, "Werkseinstellung wiederherstellen")
            End

        End If
    End Sub

    ''' <summary>
    ''' Appends a carriage return to every command. Any exception from the port shows a message and
    ''' ends the whole application through End, so callers only carry on after a write that did not
    ''' throw.
    ''' </summary>
    Function seriell_schreiben(ByVal Ausgabetext As String) As Boolean
        Try
            SerialPort1.Write(Ausgabetext & vbCr)
            Return True
        Catch ex As Exception
            MsgBox("Die Verbindung zum Lichtcomputer wurde unterbrochen, Programm muss beendet werden", MsgBoxStyle.Critical, "Lichtcomputer ")
            End
            Return False
        End Try
    End Function

End Class
