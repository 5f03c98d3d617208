''' <summary>
''' Simulates the light computer by stepping through stored 8-bit patterns on a timer and showing
''' each bit as a yellow (on) or dark gray (off) box on UC_LED1. Load sets up the view, and
''' Timer1_Tick then drives the playback. Haupt supplies the settings and the data. In single mode,
''' Haupt's K2/K3/K4 radio buttons choose one channel whose value lights PB1–PB8, and PB9–PB24 are
''' hidden. In synchronous mode, K2, K3 and K4 light PB1–PB8, PB9–PB16 and PB17–PB24 together.
''' Schritt is the state shared by every tick: it advances by one and wraps after a step count
''' chosen on Haupt.
''' </summary>
Public Class Frm_Simulation

    ''' <summary>
    ''' Current step number. It starts at 0, so the first tick shows step 1. It runs from 1 to
    ''' CB_Max_Schritte.SelectedIndex + 16 and then wraps to 1.
    ''' </summary>
    Dim Schritt As Integer
    ''' <summary>
    ''' Pattern for PB1–PB8: the selected channel in single mode, or K2 in synchronous mode.
    ''' </summary>
    Dim Wert As Integer
    ''' <summary>
    ''' Wertk3 and Wertk4 are only assigned in synchronous mode. Otherwise they keep their last
    ''' value, which is 0 at first, and drive only the hidden boxes.
    ''' </summary>
    Dim Wertk3 As Integer
    Dim Wertk4 As Integer
    ''' <summary>
    ''' False until the first tick has replaced the 1 ms start interval with the real step interval.
    ''' </summary>
    Dim init As Boolean


    Private Sub Frm_Simulation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = My.Resources.LIGHTON
        UC_LED1.LB_Wert1.Visible = False
        UC_LED1.BT_set.Visible = False
        UC_LED1.BT_reset.Visible = False
        ' A 1 ms interval makes the first tick, and so the first pattern, come almost immediately.
        ' Timer1_Tick then sets the real speed.
        Timer1.Interval = 1
        If Haupt.CB_Synchron.Checked = False Then ' kein Synchrone Abarbeitung
            UC_LED1.PB9.Visible = False
            UC_LED1.PB10.Visible = False
            UC_LED1.PB11.Visible = False
            UC_LED1.PB12.Visible = False
            UC_LED1.PB13.Visible = False
            UC_LED1.PB14.Visible = False
            UC_LED1.PB15.Visible = False
            UC_LED1.PB16.Visible = False
            UC_LED1.PB17.Visible = False
            UC_LED1.PB18.Visible = False
            UC_LED1.PB19.Visible = False
            UC_LED1.PB20.Visible = False
            UC_LED1.PB21.Visible = False
            UC_LED1.PB22.Visible = False
            UC_LED1.PB23.Visible = False
            UC_LED1.PB24.Visible = False
            ' Narrowing the form crops it to the one column of eight boxes still visible.
            Me.Width = 234
            If Haupt.RB_K2.Checked = True Then
                Me.Text = "Simulation Lichtcomputer - K2"
            End If
            If Haupt.RB_K3.Checked = True Then
                Me.Text = "Simulation Lichtcomputer - K3"
            End If
            If Haupt.RB_K4.Checked = True Then
                Me.Text = "Simulation Lichtcomputer - K4"
            End If
        Else
            Me.Text = "Simulation Lichtcomputer - K2 + K3 + K4"
        End If
        Schritt = 0
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' The step interval is worked out once, on the first tick. Changes to CB_Zaehler_max after
        ' that do not affect this open form.
        If init = False Then
            init = True
            ' The interval is (index + 1) × 131.072 ms, capped at 1000. Index 0 gives 131 ms and
            ' index 6 gives about 918 ms. Index 7 gives 1048.576, so it is capped at 1000, and in
            ' that case Label1 stays visible.
            If CInt((Haupt.CB_Zaehler_max.SelectedIndex + 1) * 131.072) < 1000 Then
                Timer1.Interval = (Haupt.CB_Zaehler_max.SelectedIndex + 1) * 131.072
                Label1.Visible = False
            Else
                Timer1.Interval = 1000
            End If
        End If

        Schritt = Schritt + 1
        ' With SelectedIndex 0 the steps run 1..16. With SelectedIndex 4 they run 1..20.
        If Schritt > Haupt.CB_Max_Schritte.SelectedIndex + 16 Then
            Schritt = 1
        End If
        UC_LED1.LB_Nr.Text = Schritt
        ' If none of the radio buttons is checked in single mode, Wert keeps its previous value.
        If Haupt.CB_Synchron.Checked = False Then ' kein Synchrone Abarbeitung
            If Haupt.RB_K2.Checked = True Then
                Wert = Haupt.K2_wert(Schritt)
            End If
            If Haupt.RB_K3.Checked = True Then
                Wert = Haupt.K3_wert(Schritt)
            End If
            If Haupt.RB_K4.Checked = True Then
                Wert = Haupt.K4_wert(Schritt)
            End If
        Else
            Wert = Haupt.K2_wert(Schritt)
            Wertk3 = Haupt.K3_wert(Schritt)
            Wertk4 = Haupt.K4_wert(Schritt)
        End If
        ' Bit n of Wert (value 2^n) lights PB(n+1). For example, Wert = 5 (bits 0 and 2) lights
        ' PB1 and PB3 and grays the other six. Only the low 8 bits are tested.
        If (Wert And 1) = 1 Then
            UC_LED1.PB1.BackColor = Color.Yellow
        Else
            UC_LED1.PB1.BackColor = Color.DarkGray
        End If
        If (Wert And 2) = 2 Then
            UC_LED1.PB2.BackColor = Color.Yellow
        Else
            UC_LED1.PB2.BackColor = Color.DarkGray
        End If
        If (Wert And 4) = 4 Then
            UC_LED1.PB3.BackColor = Color.Yellow
        Else
            UC_LED1.PB3.BackColor = Color.DarkGray
        End If
        If (Wert And 8) = 8 Then
            UC_LED1.PB4.BackColor = Color.Yellow
        Else
            UC_LED1.PB4.BackColor = Color.DarkGray
        End If
        If (Wert And 16) = 16 Then
            UC_LED1.PB5.BackColor = Color.Yellow
        Else
            UC_LED1.PB5.BackColor = Color.DarkGray
        End If
        If (Wert And 32) = 32 Then
            UC_LED1.PB6.BackColor = Color.Yellow
        Else
            UC_LED1.PB6.BackColor = Color.DarkGray
        End If
        If (Wert And 64) = 64 Then
            UC_LED1.PB7.BackColor = Color.Yellow
        Else
            UC_LED1.PB7.BackColor = Color.DarkGray
        End If
        If (Wert And 128) = 128 Then
            UC_LED1.PB8.BackColor = Color.Yellow
        Else
            UC_LED1.PB8.BackColor = Color.DarkGray
        End If

        ' The same bit-to-box mapping, offset by 8, applied to K3's pattern.
        If (Wertk3 And 1) = 1 Then
            UC_LED1.PB9.BackColor = Color.Yellow
        Else
            UC_LED1.PB9.BackColor = Color.DarkGray
        End If
        If (Wertk3 And 2) = 2 Then
            UC_LED1.PB10.BackColor = Color.Yellow
        Else
            UC_LED1.PB10.BackColor = Color.DarkGray
        End If
        If (Wertk3 And 4) = 4 Then
            UC_LED1.PB11.BackColor = Color.Yellow
        Else
            UC_LED1.PB11.BackColor = Color.DarkGray
        End If
        If (Wertk3 And 8) = 8 Then
            UC_LED1.PB12.BackColor = Color.Yellow
        Else
            UC_LED1.PB12.BackColor = Color.DarkGray
        End If
        If (Wertk3 And 16) = 16 Then
            UC_LED1.PB13.BackColor = Color.Yellow
        Else
            UC_LED1.PB13.BackColor = Color.DarkGray
        End If
        If (Wertk3 And 32) = 32 Then
            UC_LED1.PB14.BackColor = Color.Yellow
        Else
            UC_LED1.PB14.BackColor = Color.DarkGray
        End If
        If (Wertk3 And 64) = 64 Then
            UC_LED1.PB15.BackColor = Color.Yellow
        Else
            UC_LED1.PB15.BackColor = Color.DarkGray
        End If
        If (Wertk3 And 128) = 128 Then
            UC_LED1.PB16.BackColor = Color.Yellow
        Else
            UC_LED1.PB16.BackColor = Color.DarkGray
        End If
        ' The same mapping, offset by 16, applied to K4's pattern.
        If (Wertk4 And 1) = 1 Then
            UC_LED1.PB17.BackColor = Color.Yellow
        Else
            UC_LED1.PB17.BackColor = Color.DarkGray
        End If
        If (Wertk4 And 2) = 2 Then
            UC_LED1.PB18.BackColor = Color.Yellow
        Else
            UC_LED1.PB18.BackColor = Color.DarkGray
        End If
        If (Wertk4 And 4) = 4 Then
            UC_LED1.PB19.BackColor = Color.Yellow
        Else
            UC_LED1.PB19.BackColor = Color.DarkGray
        End If
        If (Wertk4 And 8) = 8 Then
            UC_LED1.PB20.BackColor = Color.Yellow
        Else
            UC_LED1.PB20.BackColor = Color.DarkGray
        End If
        If (Wertk4 And 16) = 16 Then
            UC_LED1.PB21.BackColor = Color.Yellow
        Else
            UC_LED1.PB21.BackColor = Color.DarkGray
        End If
        If (Wertk4 And 32) = 32 Then
            UC_LED1.PB22.BackColor = Color.Yellow
        Else
            UC_LED1.PB22.BackColor = Color.DarkGray
        End If
        If (Wertk4 And 64) = 64 Then
            UC_LED1.PB23.BackColor = Color.Yellow
        Else
            UC_LED1.PB23.BackColor = Color.DarkGray
        End If
        If (Wertk4 And 128) = 128 Then
            UC_LED1.PB24.BackColor = Color.Yellow
        Else
            UC_LED1.PB24.BackColor = Color.DarkGray
        End If
    End Sub

    Private Sub Frm_Simulation_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Disposing on close releases the form together with its components, including Timer1.
        Me.Dispose()
    End Sub
End Class
