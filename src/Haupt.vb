' Drives a light controller over a serial line and shows its settings. On load it builds 128 rows,
' each with an 8-button and a 24-button LED control, wires every button to shared handlers, and
' probes the serial ports to preselect the saved one. Port data arrives on a background thread in
' SerialPort1_DataReceived, which buffers it in scomdaten, cuts each CRLF-terminated line into
' IFDATEN and hands it to Anzeigen on the UI thread via Invoke. Anzeigen echoes the line to
' TB_kommunikation, then stores its value by prefix into the connector fields and step arrays or
' updates controls and status flags.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Haupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Delegate bound to Anzeigen. The receive handler passes it to Invoke so that the parsing and
    ''' control updates run on the form's UI thread.
    ''' </summary>
    Public DatenAnzeigen As New IFDatenVerarbeiten(AddressOf Anzeigen)
    ''' <summary>
    ''' Holds the one complete received line, without its CRLF, that is being handed from the
    ''' receive handler to Anzeigen. Invoke blocks until Anzeigen returns, so the next line cannot
    ''' overwrite it mid-parse.
    ''' </summary>
    Dim IFDATEN As String
    Dim comport As String
    Dim ArbeitsVerzeichnis As String
    Dim testarray As String()
    Dim Antwort As Boolean
    Dim Firmware As String

    Dim Verbinder As String
    Dim Nummer_verbinder As Integer
    Dim Wert As Integer
    Dim Modus As Integer

    ''' <summary>
    ''' Each connector's values are filled in from received "name:value" lines.
    ''' </summary>
    Public Modus_k2, Modus_k3, Modus_k4, Zaehlerk2_max, Zaehlerk3_max, Zaehlerk4_max, Max_schritte_k2, Max_schritte_k3, Max_schritte_k4 As Integer
    ''' <summary>
    ''' Bounds 0 to 128 give 129 slots per connector. Received "K:" lines write the value for a step
    ''' straight into the slot with that step's index.
    ''' </summary>
    Public K2_wert(128) As Integer
    Public K3_wert(128) As Integer
    Public K4_wert(128) As Integer
    ''' <summary>
    ''' The load loop fills slots 1 to 128 only, so slot 0 of both control arrays stays empty.
    ''' </summary>
    Dim LED(128) As UC_LED8
    Dim LED24(128) As UC_LED24

    Dim init As Boolean = True
    Dim DatenEingelesen As Boolean
    Dim Position As System.Drawing.Point
    Dim Groesse As System.Drawing.Size

    Dim Invertiert As Integer
    Dim Antwort_Ende As Boolean
    Dim demo As Boolean
    Dim Daten_schreiben As Boolean
    Dim Kopie1, Kopie2, Kopie3 As Integer
    Dim debugg As Boolean
    Dim StartZeit As DateTime

    'Wird vom Windows Form-Designer benötigt.

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub Haupt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim anzahl As Integer
        Dim comport_ok As Boolean
        Dim serialPortNameArray As String()
        Dim i As Integer
        Icon = My.Resources.LIGHTON
        comport = My.Settings.comportnr
        ArbeitsVerzeichnis = My.Settings.ArbeitsVerzeichnis

        ' Every row shares X = 264. Y is recomputed per row below, so the Y set here is always
        ' overwritten.
        Position.X = 264
        Position.Y = 400
        For i = 1 To 128
            LED(i) = New UC_LED8
            ' Rows are 24 pixels apart, starting below the top controls: row 1 sits at 82, row 128
            ' at 3130.
            Position.Y = 58 + i * 24
            LED(i).Location = Position
            LED(i).LB_Nr.Text = i
            ' Both controls start hidden, and its value label is hidden too.
            LED(i).Visible = False
            LED(i).LB_Wert.Visible = False
            Controls.Add(LED(i))
            ' All 128 rows share the same handler for a given button position, so one handler
            ' serves that button in every row.
            AddHandler LED(i).PB1.Click, AddressOf pb1_click
            AddHandler LED(i).PB2.Click, AddressOf pb2_click
            AddHandler LED(i).PB3.Click, AddressOf pb3_click
            AddHandler LED(i).PB4.Click, AddressOf pb4_click
            AddHandler LED(i).PB5.Click, AddressOf pb5_click
            AddHandler LED(i).PB6.Click, AddressOf pb6_click
            AddHandler LED(i).PB7.Click, AddressOf pb7_click
            AddHandler LED(i).PB8.Click, AddressOf pb8_click

            AddHandler LED(i).BT_reset.Click, AddressOf reset_click
            AddHandler LED(i).BT_set.Click, AddressOf set_click
            AddHandler LED(i).BT_Kopie.Click, AddressOf ButtonKopie8_Click
            AddHandler LED(i).BT_Einfügen.Click, AddressOf ButtonEinfügen8_Click

            'Nun folgt die Darstellung für die 24bit Anschlüsse
            LED24(i) = New UC_LED24
            ' The 24-bit control takes the same spot as the 8-bit one for its row, so the two
            ' overlap.
            Position.Y = 58 + i * 24
            LED24(i).Location = Position
            LED24(i).LB_Nr.Text = i
            LED24(i).Visible = False
            LED24(i).LB_Wert1.Visible = False
            Controls.Add(LED24(i))
            AddHandler LED24(i).BT_set.Click, AddressOf set24_click
            AddHandler LED24(i).BT_reset.Click, AddressOf reset24_click
            AddHandler LED24(i).BT_Kopie.Click, AddressOf ButtonKopie24_Click
            AddHandler LED24(i).BT_Einfügen.Click, AddressOf ButtonEinfügen24_Click
            AddHandler LED24(i).PB1.Click, AddressOf pb24_1_click
            AddHandler LED24(i).PB2.Click, AddressOf pb24_2_click
            AddHandler LED24(i).PB3.Click, AddressOf pb24_3_click
            AddHandler LED24(i).PB4.Click, AddressOf pb24_4_click
            AddHandler LED24(i).PB5.Click, AddressOf pb24_5_click
            AddHandler LED24(i).PB6.Click, AddressOf pb24_6_click
            AddHandler LED24(i).PB7.Click, AddressOf pb24_7_click
            AddHandler LED24(i).PB8.Click, AddressOf pb24_8_click
            AddHandler LED24(i).PB9.Click, AddressOf pb24_9_click
            AddHandler LED24(i).PB10.Click, AddressOf pb24_10_click
            AddHandler LED24(i).PB11.Click, AddressOf pb24_11_click
            AddHandler LED24(i).PB12.Click, AddressOf pb24_12_click
            AddHandler LED24(i).PB13.Click, AddressOf pb24_13_click
            AddHandler LED24(i).PB14.Click, AddressOf pb24_14_click
            AddHandler LED24(i).PB15.Click, AddressOf pb24_15_click
            AddHandler LED24(i).PB16.Click, AddressOf pb24_16_click
            AddHandler LED24(i).PB17.Click, AddressOf pb24_17_click
            AddHandler LED24(i).PB18.Click, AddressOf pb24_18_click
            AddHandler LED24(i).PB19.Click, AddressOf pb24_19_click
            AddHandler LED24(i).PB20.Click, AddressOf pb24_20_click
            AddHandler LED24(i).PB21.Click, AddressOf pb24_21_click
            AddHandler LED24(i).PB22.Click, AddressOf pb24_22_click
            AddHandler LED24(i).PB23.Click, AddressOf pb24_23_click
            AddHandler LED24(i).PB24.Click, AddressOf pb24_24_click
        Next

        ' Probes each port by opening and closing it. The saved port is preselected only if it
        ' actually opens.
        CBComPort.Items.Clear()
        comport_ok = False
        serialPortNameArray = System.IO.Ports.SerialPort.GetPortNames()
        System.Array.Sort(serialPortNameArray)
        ' Starts as the number of ports found and is decremented for each port that fails to open,
        ' leaving the count of openable ports.
        anzahl = serialPortNameArray.Length
        ' "Demo" is always item 0, so the port at array index i is combo item i + 1.
        CBComPort.Items.Add("Demo")
        For i = 0 To serialPortNameArray.Length - 1
            CBComPort.Items.Add(serialPortNameArray(i))

            SerialPort1.PortName = serialPortNameArray(i)
            Try
                SerialPort1.Open()
                If comport = serialPortNameArray(i) Then
                    ' Offset by one because of the leading "Demo" item.
                    CBComPort.SelectedIndex = i + 1
                    comport_ok = True
                End If

                SerialPort1.Close()
            Catch ex As Exception
                ' Once the saved port has been found, later open failures are no longer reported
                ' one by one.
                If Not comport_ok Then
                    MsgBox(SerialPort1.PortName & " ist zumindest derzeit nicht verfügbar")
                End If
                anzahl = anzahl - 1
            End Try
        Next
        ' If the saved port was not found or did not open, "Demo" becomes the selection.
        If CBComPort.SelectedIndex = -1 Then
            CBComPort.SelectedIndex = 0
        End If

        If comport_ok = False Then
            ' With no openable port at all, it reports a missing adapter. Otherwise it complains
            ' about the saved port, but only if a port name was saved.
            If anzahl = 0 Then
                MsgBox("Es kann keine Verbindung zum Lichtcomputer hergestellt werden." & vbNewLine & _
                       "Bitte zunächst einen USB-Adapter installieren.", MsgBoxStyle.Critical, "Fehler")
            ElseIf comport <> "" Then
                MsgBox("Der angegebene Com-Port " & comport & " ist nicht verfügbar! Bitte anderen wählen!", MsgBoxStyle.Critical, "Fehler")
            End If

        End If

    End Sub

    ''' <summary>
    ''' Receive buffer that carries partial text between DataReceived events until a full
    ''' CRLF-terminated line is present.
    ''' </summary>
    Private scomdaten As String

    Private Sub SerialPort1_DataReceived(ByVal sender As System.Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived

        'Da es hier auf vollständige Daten ankommt, die Daten mit Abschluss zur weiteren Verarbeitung zwischenspeichern
        scomdaten = scomdaten & SerialPort1.ReadExisting

        ' Strips up to two leading CR or LF characters. For example, a CRLF split across two reads
        ' leaves "\r" in the buffer and "\n..." arrives next. Without this, "\r\nModus:2\r\n"
        ' would yield an empty line before "Modus:2".
        If scomdaten.Length > 0 Then
            If (Asc(scomdaten) = 13) Or (Asc(scomdaten) = 10) Then scomdaten = Mid(scomdaten, 2)
        End If
        If scomdaten.Length > 0 Then
            If (Asc(scomdaten) = 13) Or (Asc(scomdaten) = 10) Then scomdaten = Mid(scomdaten, 2)
        End If
        ' Mid and InStr are 1-based. For "K:2:5:10\r\nVer", InStr gives 9, so the line is the
        ' first 8 characters and the buffer keeps "Ver" from position 11. A trailing partial line
        ' stays buffered.
        While InStr(scomdaten, vbCrLf) > 0
            IFDATEN = Mid(scomdaten, 1, InStr(scomdaten, vbCrLf) - 1)
            scomdaten = Mid(scomdaten, InStr(scomdaten, vbCrLf) + 2)

            Invoke(DatenAnzeigen)
        End While
    End Sub

    Private Sub Anzeigen()
        TB_kommunikation.AppendText(IFDATEN)
        TB_kommunikation.AppendText(vbCrLf)
        TB_kommunikation.ScrollToCaret()

        ' "Modus:" does not match "Modus_k2:" and similar lines, because the sixth character
        ' differs. Only 0 (jumper) and 2 (PC) are accepted. A line with no colon makes
        ' testarray(1) fail, which is caught and reported.
        If IFDATEN.StartsWith("Modus:") Then
            Try
                testarray = IFDATEN.Split(":")
                Modus = Val(testarray(1))
                Select Case Modus
                    Case 0
                        RB_Jumper.Checked = True
                    Case 2
                        RB_PC.Checked = True
                    Case Else
                        MsgBox("Komischer Modus")

                End Select
            Catch ex As Exception
                MsgBox("Parameter 'Modus' wurde nicht richtig übertragen", , "Datenübertragung")
            End Try
        End If

        ' Val parses only a leading number, so a non-numeric value becomes 0 rather than raising
        ' an error.
        If IFDATEN.StartsWith("Modus_k2:") Then
            Try
                testarray = IFDATEN.Split(":")
                Modus_k2 = Val(testarray(1))
            Catch ex As Exception
                MsgBox("Parameter 'Modus_k2' wurde nicht richtig übertragen", , "Datenübertragung")
            End Try
        End If

        If IFDATEN.StartsWith("Modus_k3:") Then
            Try
                testarray = IFDATEN.Split(":")
                Modus_k3 = Val(testarray(1))
            Catch ex As Exception
                MsgBox("Parameter 'Modus_k3' wurde nicht richtig übertragen", , "Datenübertragung")
            End Try
        End If

        If IFDATEN.StartsWith("Modus_k4:") Then
            Try
                testarray = IFDATEN.Split(":")
                Modus_k4 = Val(testarray(1))
            Catch ex As Exception
                MsgBox("Parameter 'Modus_k4' wurde nicht richtig übertragen", , "Datenübertragung")
            End Try
        End If
        If IFDATEN.StartsWith("Zaehlerk2_max:") Then
            Try
                testarray = IFDATEN.Split(":")
                Zaehlerk2_max = Val(testarray(1))
                ' The combo lists counter maxima starting at 2, so a value of 5 selects index 3. A
                ' value whose index is outside the list throws and is reported by the catch. The
                ' combo is only updated when this connector's radio button is checked.
                If RB_K2.Checked Then CB_Zaehler_max.SelectedIndex = Zaehlerk2_max - 2
            Catch ex As Exception
                MsgBox("Parameter 'Zaehlerk2_max' wurde nicht richtig übertragen", , "Datenübertragung")
            End Try
        End If


        If IFDATEN.StartsWith("Zaehlerk3_max:") Then
            Try
                testarray = IFDATEN.Split(":")
                Zaehlerk3_max = Val(testarray(1))
                If RB_K3.Checked Then CB_Zaehler_max.SelectedIndex = Zaehlerk3_max - 2
            Catch ex As Exception
                MsgBox("Parameter 'Zaehlerk3_max' wurde nicht richtig übertragen", , "Datenübertragung")
            End Try
        End If

        If IFDATEN.StartsWith("Zaehlerk4_max:") Then
            Try
                testarray = IFDATEN.Split(":")
                Zaehlerk4_max = Val(testarray(1))
                If RB_K4.Checked Then CB_Zaehler_max.SelectedIndex = Zaehlerk4_max - 2
            Catch ex As Exception
                MsgBox("Parameter 'Zaehlerk4_max' wurde nicht richtig übertragen", , "Datenübertragung")
            End Try
        End If


        If IFDATEN.StartsWith("Max_schritte_k2:") Then
            Try
                testarray = IFDATEN.Split(":")
                Max_schritte_k2 = Val(testarray(1))
                ' The step combo starts at 17: a value of 17 selects index 0 and 20 selects index
                ' 3. Out-of-range values are reported by the catch.
                If RB_K2.Checked Then CB_Max_Schritte.SelectedIndex = Max_schritte_k2 - 17
            Catch ex As Exception
                MsgBox("Parameter 'Max_schritte_k2' wurde nicht richtig übertragen", , "Datenübertragung")
            End Try
        End If

        If IFDATEN.StartsWith("Max_schritte_k3:") Then
            Try
                testarray = IFDATEN.Split(":")
                Max_schritte_k3 = Val(testarray(1))
                If RB_K3.Checked Then CB_Max_Schritte.SelectedIndex = Max_schritte_k3 - 17
            Catch ex As Exception
                MsgBox("Parameter 'Max_schritte_k3' wurde nicht richtig übertragen", , "Datenübertragung")
            End Try
        End If

        If IFDATEN.StartsWith("Max_schritte_k4:") Then
            Try
                testarray = IFDATEN.Split(":")
                Max_schritte_k4 = Val(testarray(1))
                If RB_K4.Checked Then CB_Max_Schritte.SelectedIndex = Max_schritte_k4 - 17
            Catch ex As Exception
                MsgBox("Parameter 'Max_schritte_k4' wurde nicht richtig übertragen", , "Datenübertragung")
            End Try
        End If


        If IFDATEN.StartsWith("Invertiert:") Then
            Try
                testarray = IFDATEN.Split(":")
                Invertiert = Val(testarray(1))
                ' Only a value of exactly 1 checks the box. Any other number clears it.
                If Invertiert = 1 Then
                    CB_Invertiert.Checked = True
                Else
                    CB_Invertiert.Checked = False
                End If
            Catch ex As Exception
                MsgBox("Parameter 'Invertiert' wurde nicht richtig übertragen", , "Datenübertragung")
            End Try
        End If

        If IFDATEN.StartsWith("Synchron:") Then
            Try
                testarray = IFDATEN.Split(":")
                Synchron = Val(testarray(1))
                ' Same rule as for Invertiert: 1 checks the box, anything else clears it.
                If Synchron = 1 Then
                    CB_Synchron.Checked = True
                Else
                    CB_Synchron.Checked = False
                End If
            Catch ex As Exception
                MsgBox("Parameter 'Synchron' wurde nicht richtig übertragen", , "Datenübertragung")
            End Try
        End If



        If IFDATEN.StartsWith("K:") Then
            ' A line with fewer than four fields, or a step outside 0 to 128, is reported instead
            ' of stopping the line handling.
            Try
                testarray = IFDATEN.Split(":")
                ' Expected form is K:connector:step:value. For example, "K:2:5:10" stores 10 in
                ' K2_wert(5).
                Verbinder = testarray(0)
                Nummer_verbinder = Val(testarray(1))
                Schritt = Val(testarray(2))
                Wert = Val(testarray(3))
                ' Connector numbers other than 2, 3 or 4 are parsed but not stored.
                If Nummer_verbinder = 2 Then
                    K2_wert(Schritt) = Wert
                End If
                If Nummer_verbinder = 3 Then
                    K3_wert(Schritt) = Wert
                End If
                If Nummer_verbinder = 4 Then
                    K4_wert(Schritt) = Wert
                End If
            Catch ex As Exception
                MsgBox(IFDATEN & " konnte nicht interpretiert werden!", , "Datenübertragung")
            End Try
        End If

        ' Only an exact match counts as the controller's identification reply, and it sets
        ' Antwort.
        If IFDATEN = "Lichtcomputer" Then
            Antwort = True
            Label1.Text = IFDATEN

        End If

        ' The whole line, including the "Version" prefix, is kept as the firmware text and shown
        ' after the device name.
        If IFDATEN.StartsWith("Version") Then
            Firmware = IFDATEN
            Label1.Text = "Lichtcomputer " & IFDATEN

        End If

        ' Marks the end of the initial exchange. Both flags are set before Aktiv_inaktiv is
        ' called.
        If IFDATEN.StartsWith("Ende") Then
            Antwort_Ende = True
            init = False
            Aktiv_inaktiv()

        End If

        ' Completion of the data transfer: hides the progress bar, stops Timer1, marks the data as
        ' read, re-enables the port button and selects connector 2.
        If IFDATEN.StartsWith("Fertig") Then
            PB_Uebertragung.Visible = False
            Timer1.Enabled = False
            DatenEingelesen = True
            BT_Port.Enabled = True
            RB_K2.Checked = True

        End If
    End Sub


End Class
