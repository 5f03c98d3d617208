''' <summary>
''' Lets the user switch each of the eight boxes on three LED panels (UC_LED81, UC_LED82, UC_LED83)
''' on and off, and sends the three resulting byte values to the light computer over Haupt's serial
''' link after every change. The hidden LB_Wert label of each panel holds that panel's value as
''' decimal text, and the box colours must match its bits: yellow means the bit is set, dark grey
''' means it is clear. Load hides the panels' own controls, greys the boxes, attaches one click
''' handler per box and sends a mode command. Every toggle, Set and Reset handler updates the label
''' and colours first and then calls Ausgabe, which sends all three values with short pauses between
''' them. Haupt.Modus_k2 and Haupt.Modus_k3 decide which boxes are disabled and which values Set
''' uses. Closing sends a second mode command and then closes and reopens the serial port.
''' </summary>
Public Class FRM_Test
    ''' <summary>
    ''' Holds the result of the most recent Haupt.seriell_schreiben call and is read only right
    ''' after it is assigned; False makes the program show an error and end.
    ''' </summary>
    Private ergebnis As Boolean

    ''' <summary>
    ''' Each step prepares the panels so that a value of 0 matches all-grey boxes before the first
    ''' value goes out.
    ''' </summary>
    Private Sub FRM_Test_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim start As Date

        Me.Icon = My.Resources.LIGHTON
        'unbenötigte Elememte sperren
        UC_LED81.LB_Nr.Visible = False
        UC_LED82.LB_Nr.Visible = False
        UC_LED83.LB_Nr.Visible = False
        UC_LED81.LB_Wert.Visible = False
        UC_LED82.LB_Wert.Visible = False
        UC_LED83.LB_Wert.Visible = False
        ' The hidden labels still store the panel values, so they must start as "0"; otherwise the
        ' first CByte in a click handler would have no number to convert.
        UC_LED81.LB_Wert.Text = "0"
        UC_LED82.LB_Wert.Text = "0"
        UC_LED83.LB_Wert.Text = "0"
        ' The panels' own copy, paste, set and reset buttons are hidden, so this form's BT_K*_Set
        ' and BT_K*_Reset buttons and the box clicks are the only ways to change a value.
        UC_LED81.BT_Einfügen.Visible = False
        UC_LED81.BT_Kopie.Visible = False
        UC_LED81.BT_reset.Visible = False
        UC_LED81.BT_set.Visible = False
        UC_LED82.BT_Einfügen.Visible = False
        UC_LED82.BT_Kopie.Visible = False
        UC_LED82.BT_reset.Visible = False
        UC_LED82.BT_set.Visible = False
        UC_LED83.BT_Einfügen.Visible = False
        UC_LED83.BT_Kopie.Visible = False
        UC_LED83.BT_reset.Visible = False
        UC_LED83.BT_set.Visible = False
        'Werteabhängige LED-behandlung
        If Haupt.Modus_k3 = 0 Then
            UC_LED82.PB8.Enabled = False
        Else
            UC_LED82.PB8.Enabled = True
            UC_LED82.PB8.BackColor = Color.DarkGray
        End If
        ' When Modus_k2 is 0, boxes 1 and 2 of UC_LED81 are disabled and are not greyed, so bits 1
        ' and 2 stay clear, and BT_K2_Set then uses 252.
        If Haupt.Modus_k2 = 0 Then
            UC_LED81.PB1.Enabled = False
            UC_LED81.PB2.Enabled = False
        Else
            UC_LED81.PB1.BackColor = Color.DarkGray
            UC_LED81.PB2.BackColor = Color.DarkGray
        End If
        ' The remaining boxes start dark grey to match the value "0" set above.
        UC_LED81.PB3.BackColor = Color.DarkGray
        UC_LED81.PB4.BackColor = Color.DarkGray
        UC_LED81.PB5.BackColor = Color.DarkGray
        UC_LED81.PB6.BackColor = Color.DarkGray
        UC_LED81.PB7.BackColor = Color.DarkGray
        UC_LED81.PB8.BackColor = Color.DarkGray

        UC_LED82.PB1.BackColor = Color.DarkGray
        UC_LED82.PB2.BackColor = Color.DarkGray
        UC_LED82.PB3.BackColor = Color.DarkGray
        UC_LED82.PB4.BackColor = Color.DarkGray
        UC_LED82.PB5.BackColor = Color.DarkGray
        UC_LED82.PB6.BackColor = Color.DarkGray
        UC_LED82.PB7.BackColor = Color.DarkGray

        UC_LED83.PB1.BackColor = Color.DarkGray
        UC_LED83.PB2.BackColor = Color.DarkGray
        UC_LED83.PB3.BackColor = Color.DarkGray
        UC_LED83.PB4.BackColor = Color.DarkGray
        UC_LED83.PB5.BackColor = Color.DarkGray
        UC_LED83.PB6.BackColor = Color.DarkGray
        UC_LED83.PB7.BackColor = Color.DarkGray
        UC_LED83.PB8.BackColor = Color.DarkGray
        'Eventhandler für Buttons
        AddHandler UC_LED81.PB1.Click, AddressOf K2_led_PB1_click
        AddHandler UC_LED81.PB2.Click, AddressOf K2_led_PB2_click
        AddHandler UC_LED81.PB3.Click, AddressOf K2_led_PB3_click
        AddHandler UC_LED81.PB4.Click, AddressOf K2_led_PB4_click
        AddHandler UC_LED81.PB5.Click, AddressOf K2_led_PB5_click
        AddHandler UC_LED81.PB6.Click, AddressOf K2_led_PB6_click
        AddHandler UC_LED81.PB7.Click, AddressOf K2_led_PB7_click
        AddHandler UC_LED81.PB8.Click, AddressOf K2_led_PB8_click
        AddHandler UC_LED82.PB1.Click, AddressOf K3_led_PB1_click
        AddHandler UC_LED82.PB2.Click, AddressOf K3_led_PB2_click
        AddHandler UC_LED82.PB3.Click, AddressOf K3_led_PB3_click
        AddHandler UC_LED82.PB4.Click, AddressOf K3_led_PB4_click
        AddHandler UC_LED82.PB5.Click, AddressOf K3_led_PB5_click
        AddHandler UC_LED82.PB6.Click, AddressOf K3_led_PB6_click
        AddHandler UC_LED82.PB7.Click, AddressOf K3_led_PB7_click
        AddHandler UC_LED82.PB8.Click, AddressOf K3_led_PB8_click
        AddHandler UC_LED83.PB1.Click, AddressOf K4_led_PB1_click
        AddHandler UC_LED83.PB2.Click, AddressOf K4_led_PB2_click
        AddHandler UC_LED83.PB3.Click, AddressOf K4_led_PB3_click
        AddHandler UC_LED83.PB4.Click, AddressOf K4_led_PB4_click
        AddHandler UC_LED83.PB5.Click, AddressOf K4_led_PB5_click
        AddHandler UC_LED83.PB6.Click, AddressOf K4_led_PB6_click
        AddHandler UC_LED83.PB7.Click, AddressOf K4_led_PB7_click
        AddHandler UC_LED83.PB8.Click, AddressOf K4_led_PB8_click

        'eigentliche Initialisierung des Formulares
        start = Date.Now
        ' Sends the 14-character command "Modus:1" plus seven spaces, ended with a carriage
        ' return, straight to the port. Unlike the later sends, this one does not go through
        ' seriell_schreiben and has no failure check.
        Haupt.SerialPort1.Write("Modus:1       " & vbCr)
        ' Waits about 20 ms without freezing the window, because DoEvents keeps processing queued
        ' messages. This also means a box click waiting in the queue can run its handler before
        ' Load returns.
        While Date.Now.Subtract(start).TotalMilliseconds <= 20
            Application.DoEvents()
        End While


    End Sub

    ''' <summary>
    ''' Toggles bit 1 of UC_LED81. The code tests the bit first, so adding or subtracting acts as a
    ''' flip, and the value stays within 0..255 for CByte as long as the label and colours agree.
    ''' Example: value 6, 6 And 1 = 0, so the value becomes 7 and the box turns yellow.
    ''' </summary>
    Public Sub K2_led_PB1_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED81.LB_Wert.Text) And 1) = 1 Then
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) - 1)
            UC_LED81.PB1.BackColor = Color.DarkGray
        Else
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) + 1)
            UC_LED81.PB1.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    ''' <summary>
    ''' Same pattern for bit 2. Example: value 3, 3 And 2 = 2, so the value becomes 1 and the box
    ''' turns grey.
    ''' </summary>
    Public Sub K2_led_PB2_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED81.LB_Wert.Text) And 2) = 2 Then
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) - 2)
            UC_LED81.PB2.BackColor = Color.DarkGray
        Else
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) + 2)
            UC_LED81.PB2.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    ''' <summary>
    ''' Bit 4. Boxes 3 to 8 of UC_LED81 are enabled whatever Modus_k2 is.
    ''' </summary>
    Public Sub K2_led_PB3_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED81.LB_Wert.Text) And 4) = 4 Then
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) - 4)
            UC_LED81.PB3.BackColor = Color.DarkGray
        Else
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) + 4)
            UC_LED81.PB3.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K2_led_PB4_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED81.LB_Wert.Text) And 8) = 8 Then
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) - 8)
            UC_LED81.PB4.BackColor = Color.DarkGray
        Else
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) + 8)
            UC_LED81.PB4.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K2_led_PB5_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED81.LB_Wert.Text) And 16) = 16 Then
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) - 16)
            UC_LED81.PB5.BackColor = Color.DarkGray
        Else
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) + 16)
            UC_LED81.PB5.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K2_led_PB6_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED81.LB_Wert.Text) And 32) = 32 Then
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) - 32)
            UC_LED81.PB6.BackColor = Color.DarkGray
        Else
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) + 32)
            UC_LED81.PB6.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K2_led_PB7_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED81.LB_Wert.Text) And 64) = 64 Then
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) - 64)
            UC_LED81.PB7.BackColor = Color.DarkGray
        Else
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) + 64)
            UC_LED81.PB7.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    ''' <summary>
    ''' Bit 128, the highest bit. Example: value 200, 200 And 128 = 128, so the value becomes 72;
    ''' from 72 a second click returns it to 200.
    ''' </summary>
    Public Sub K2_led_PB8_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED81.LB_Wert.Text) And 128) = 128 Then
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) - 128)
            UC_LED81.PB8.BackColor = Color.DarkGray
        Else
            UC_LED81.LB_Wert.Text = CStr(CByte(UC_LED81.LB_Wert.Text) + 128)
            UC_LED81.PB8.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    ''' <summary>
    ''' The same bit-toggle pattern, applied to UC_LED82's label and boxes.
    ''' </summary>
    Public Sub K3_led_PB1_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED82.LB_Wert.Text) And 1) = 1 Then
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) - 1)
            UC_LED82.PB1.BackColor = Color.DarkGray
        Else
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) + 1)
            UC_LED82.PB1.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K3_led_PB2_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED82.LB_Wert.Text) And 2) = 2 Then
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) - 2)
            UC_LED82.PB2.BackColor = Color.DarkGray
        Else
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) + 2)
            UC_LED82.PB2.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K3_led_PB3_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED82.LB_Wert.Text) And 4) = 4 Then
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) - 4)
            UC_LED82.PB3.BackColor = Color.DarkGray
        Else
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) + 4)
            UC_LED82.PB3.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K3_led_PB4_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED82.LB_Wert.Text) And 8) = 8 Then
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) - 8)
            UC_LED82.PB4.BackColor = Color.DarkGray
        Else
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) + 8)
            UC_LED82.PB4.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K3_led_PB5_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED82.LB_Wert.Text) And 16) = 16 Then
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) - 16)
            UC_LED82.PB5.BackColor = Color.DarkGray
        Else
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) + 16)
            UC_LED82.PB5.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K3_led_PB6_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED82.LB_Wert.Text) And 32) = 32 Then
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) - 32)
            UC_LED82.PB6.BackColor = Color.DarkGray
        Else
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) + 32)
            UC_LED82.PB6.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K3_led_PB7_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED82.LB_Wert.Text) And 64) = 64 Then
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) - 64)
            UC_LED82.PB7.BackColor = Color.DarkGray
        Else
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) + 64)
            UC_LED82.PB7.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    ''' <summary>
    ''' Bit 128 of UC_LED82 can only be reached when Modus_k3 is not 0, because Load disables this
    ''' box otherwise.
    ''' </summary>
    Public Sub K3_led_PB8_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED82.LB_Wert.Text) And 128) = 128 Then
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) - 128)
            UC_LED82.PB8.BackColor = Color.DarkGray
        Else
            UC_LED82.LB_Wert.Text = CStr(CByte(UC_LED82.LB_Wert.Text) + 128)
            UC_LED82.PB8.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    ''' <summary>
    ''' The same pattern for UC_LED83, whose eight boxes are never disabled by a mode.
    ''' </summary>
    Public Sub K4_led_PB1_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED83.LB_Wert.Text) And 1) = 1 Then
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) - 1)
            UC_LED83.PB1.BackColor = Color.DarkGray
        Else
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) + 1)
            UC_LED83.PB1.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K4_led_PB2_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED83.LB_Wert.Text) And 2) = 2 Then
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) - 2)
            UC_LED83.PB2.BackColor = Color.DarkGray
        Else
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) + 2)
            UC_LED83.PB2.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K4_led_PB3_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED83.LB_Wert.Text) And 4) = 4 Then
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) - 4)
            UC_LED83.PB3.BackColor = Color.DarkGray
        Else
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) + 4)
            UC_LED83.PB3.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K4_led_PB4_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED83.LB_Wert.Text) And 8) = 8 Then
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) - 8)
            UC_LED83.PB4.BackColor = Color.DarkGray
        Else
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) + 8)
            UC_LED83.PB4.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K4_led_PB5_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED83.LB_Wert.Text) And 16) = 16 Then
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) - 16)
            UC_LED83.PB5.BackColor = Color.DarkGray
        Else
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) + 16)
            UC_LED83.PB5.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K4_led_PB6_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED83.LB_Wert.Text) And 32) = 32 Then
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) - 32)
            UC_LED83.PB6.BackColor = Color.DarkGray
        Else
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) + 32)
            UC_LED83.PB6.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    Public Sub K4_led_PB7_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED83.LB_Wert.Text) And 64) = 64 Then
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) - 64)
            UC_LED83.PB7.BackColor = Color.DarkGray
        Else
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) + 64)
            UC_LED83.PB7.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    ''' <summary>
    ''' Example: value 255, 255 And 128 = 128, so the value becomes 127 and box 8 turns grey.
    ''' </summary>
    Public Sub K4_led_PB8_click(sender As System.Object, e As System.EventArgs)
        If (CByte(UC_LED83.LB_Wert.Text) And 128) = 128 Then
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) - 128)
            UC_LED83.PB8.BackColor = Color.DarkGray
        Else
            UC_LED83.LB_Wert.Text = CStr(CByte(UC_LED83.LB_Wert.Text) + 128)
            UC_LED83.PB8.BackColor = Color.Yellow
        End If
        Ausgabe()
    End Sub

    ''' <summary>
    ''' Clears UC_LED81 to 0. Boxes 1 and 2 are greyed only when Modus_k2 is exactly 1, which leaves
    ''' the disabled boxes of mode 0 untouched.
    ''' </summary>
    Private Sub BT_K2_Reset_Click(sender As System.Object, e As System.EventArgs) Handles BT_K2_Reset.Click
        UC_LED81.LB_Wert.Text = "0"
        If Haupt.Modus_k2 = 1 Then
            UC_LED81.PB1.BackColor = Color.DarkGray
            UC_LED81.PB2.BackColor = Color.DarkGray
        End If
        UC_LED81.PB3.BackColor = Color.DarkGray
        UC_LED81.PB4.BackColor = Color.DarkGray
        UC_LED81.PB5.BackColor = Color.DarkGray
        UC_LED81.PB6.BackColor = Color.DarkGray
        UC_LED81.PB7.BackColor = Color.DarkGray
        UC_LED81.PB8.BackColor = Color.DarkGray
        Ausgabe()
    End Sub

    ''' <summary>
    ''' Sets every enabled bit. In mode 0 that is 4+8+16+32+64+128 = 252, which leaves the disabled
    ''' bits 1 and 2 clear; otherwise all eight bits give 255.
    ''' </summary>
    Private Sub BT_K2_Set_Click(sender As System.Object, e As System.EventArgs) Handles BT_K2_Set.Click
        If Haupt.Modus_k2 = 0 Then
            UC_LED81.LB_Wert.Text = "252"
        Else
            UC_LED81.LB_Wert.Text = "255"
            UC_LED81.PB1.BackColor = Color.Yellow
            UC_LED81.PB2.BackColor = Color.Yellow
        End If
        UC_LED81.PB3.BackColor = Color.Yellow
        UC_LED81.PB4.BackColor = Color.Yellow
        UC_LED81.PB5.BackColor = Color.Yellow
        UC_LED81.PB6.BackColor = Color.Yellow
        UC_LED81.PB7.BackColor = Color.Yellow
        UC_LED81.PB8.BackColor = Color.Yellow
        Ausgabe()
    End Sub

    ''' <summary>
    ''' Clears UC_LED82 to 0. Box 8 is greyed only when Modus_k3 is exactly 1.
    ''' </summary>
    Private Sub BT_K3_Reset_Click(sender As System.Object, e As System.EventArgs) Handles BT_K3_Reset.Click
        UC_LED82.LB_Wert.Text = "0"
        If Haupt.Modus_k3 = 1 Then
            UC_LED82.PB8.BackColor = Color.DarkGray
        End If
        UC_LED82.PB1.BackColor = Color.DarkGray
        UC_LED82.PB2.BackColor = Color.DarkGray
        UC_LED82.PB3.BackColor = Color.DarkGray
        UC_LED82.PB4.BackColor = Color.DarkGray
        UC_LED82.PB5.BackColor = Color.DarkGray
        UC_LED82.PB6.BackColor = Color.DarkGray
        UC_LED82.PB7.BackColor = Color.DarkGray
        Ausgabe()
    End Sub

    ''' <summary>
    ''' In mode 0 the value is 1+2+4+8+16+32+64 = 127, which leaves the disabled bit 128 clear;
    ''' otherwise 255 also turns box 8 yellow.
    ''' </summary>
    Private Sub BT_K3_Set_Click(sender As System.Object, e As System.EventArgs) Handles BT_K3_Set.Click
        If Haupt.Modus_k3 = 0 Then
            UC_LED82.LB_Wert.Text = "127"
        Else
            UC_LED82.LB_Wert.Text = "255"
            UC_LED82.PB8.BackColor = Color.Yellow
        End If
        UC_LED82.PB1.BackColor = Color.Yellow
        UC_LED82.PB2.BackColor = Color.Yellow
        UC_LED82.PB3.BackColor = Color.Yellow
        UC_LED82.PB4.BackColor = Color.Yellow
        UC_LED82.PB5.BackColor = Color.Yellow
        UC_LED82.PB6.BackColor = Color.Yellow
        UC_LED82.PB7.BackColor = Color.Yellow
        Ausgabe()
    End Sub

    ''' <summary>
    ''' UC_LED83 has no mode dependency, so Reset always greys all eight boxes.
    ''' </summary>
    Private Sub BT_K4_Reset_Click(sender As System.Object, e As System.EventArgs) Handles BT_K4_Reset.Click
        UC_LED83.LB_Wert.Text = "0"
        UC_LED83.PB1.BackColor = Color.DarkGray
        UC_LED83.PB2.BackColor = Color.DarkGray
        UC_LED83.PB3.BackColor = Color.DarkGray
        UC_LED83.PB4.BackColor = Color.DarkGray
        UC_LED83.PB5.BackColor = Color.DarkGray
        UC_LED83.PB6.BackColor = Color.DarkGray
        UC_LED83.PB7.BackColor = Color.DarkGray
        UC_LED83.PB8.BackColor = Color.DarkGray
        Ausgabe()
    End Sub

    ''' <summary>
    ''' Setting all eight bits of UC_LED83 always gives 255.
    ''' </summary>
    Private Sub BT_K4_Set_Click(sender As System.Object, e As System.EventArgs) Handles BT_K4_Set.Click
        UC_LED83.LB_Wert.Text = "255"
        UC_LED83.PB1.BackColor = Color.Yellow
        UC_LED83.PB2.BackColor = Color.Yellow
        UC_LED83.PB3.BackColor = Color.Yellow
        UC_LED83.PB4.BackColor = Color.Yellow
        UC_LED83.PB5.BackColor = Color.Yellow
        UC_LED83.PB6.BackColor = Color.Yellow
        UC_LED83.PB7.BackColor = Color.Yellow
        UC_LED83.PB8.BackColor = Color.Yellow
        Ausgabe()
    End Sub

    ''' <summary>
    ''' Sends all three panel values every time, whichever one changed, as fixed-length commands.
    ''' PadLeft(3) right-aligns the value. Example: value 7 gives "K2test:  7:   ", which is 7 + 3 +
    ''' 4 = 14 characters; any value up to 255 keeps that length.
    ''' </summary>
    Sub Ausgabe()
        Dim start As Date

        ' If the write fails, MsgBox blocks until the user confirms, and then End stops the whole
        ' application at once, so the K3 and K4 values are not sent.
        ergebnis = Haupt.seriell_schreiben("K2test:" & UC_LED81.LB_Wert.Text.PadLeft(3) & ":   ")
        If ergebnis = False Then
            MsgBox("Die Verbindung zum Lichtcomputer wurde unterbrochen, Programm muss beendet werden", MsgBoxStyle.Critical, "Lichtcomputer ")
            End
        Else
            ' A pause of about 20 ms between commands, with the message loop still running.
            start = Date.Now
            While Date.Now.Subtract(start).TotalMilliseconds <= 20
                Application.DoEvents()
            End While
        End If

        ' Sends the UC_LED82 value in the same 14-character format, with a prefix that names the
        ' panel.
        ergebnis = Haupt.seriell_schreiben("K3test:" & UC_LED82.LB_Wert.Text.PadLeft(3) & ":   ")
        If ergebnis = False Then
            MsgBox("Die Verbindung zum Lichtcomputer wurde unterbrochen, Programm muss beendet werden", MsgBoxStyle.Critical, "Lichtcomputer ")
            End
        Else
            start = Date.Now
            While Date.Now.Subtract(start).TotalMilliseconds <= 20
                Application.DoEvents()
            End While
        End If

        ' Sends the UC_LED83 value last, again followed by a 20 ms pause before control returns to
        ' the click handler.
        ergebnis = Haupt.seriell_schreiben("K4test:" & UC_LED83.LB_Wert.Text.PadLeft(3) & ":   ")
        If ergebnis = False Then
            MsgBox("Die Verbindung zum Lichtcomputer wurde unterbrochen, Programm muss beendet werden", MsgBoxStyle.Critical, "Lichtcomputer ")
            End
        Else
            start = Date.Now
            While Date.Now.Subtract(start).TotalMilliseconds <= 20
                Application.DoEvents()
            End While
        End If
    End Sub

    ''' <summary>
    ''' Sends "Modus:2" plus seven spaces (14 characters) through seriell_schreiben, waits about 200
    ''' ms and then cycles the serial port. A failure at any step ends the program.
    ''' </summary>
    Private Sub FRM_Test_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim start As Date

        'Editor
        ergebnis = Haupt.seriell_schreiben("Modus:2       ")
        If ergebnis = False Then
            MsgBox("Die Verbindung zum Lichtcomputer wurde unterbrochen, Programm muss beendet werden", MsgBoxStyle.Critical, "Lichtcomputer ")
            End
        Else
            start = Date.Now
            ' This pause of about 200 ms is ten times longer than the pauses between value
            ' commands.
            While Date.Now.Subtract(start).TotalMilliseconds <= 200
                Application.DoEvents()
            End While
        End If

        ' Closing and reopening the port, with about 200 ms in between, leaves Haupt.SerialPort1
        ' open for the rest of the program after this form is gone.
        Try
            Haupt.SerialPort1.Close()
            start = Date.Now
            While Date.Now.Subtract(start).TotalMilliseconds <= 200
                Application.DoEvents()
            End While
            ' DTR and RTS are set again after Open. If Close or Open throws, the shared error
            ' message is shown and the program ends.
            Haupt.SerialPort1.Open()
            Haupt.SerialPort1.DtrEnable = True
            Haupt.SerialPort1.RtsEnable = True
        Catch ex As Exception
            MsgBox("Die Verbindung zum Lichtcomputer wurde unterbrochen, Programm muss beendet werden", MsgBoxStyle.Critical, "Lichtcomputer ")
            End
        End Try

    End Sub

    Private Sub FRM_Test_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposes the form once it has closed, so the handlers attached in Load go away with it,
        ' and showing the test form again needs a new instance.
        Me.Dispose()
    End Sub
End Class
