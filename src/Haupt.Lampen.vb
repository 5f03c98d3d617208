Imports System.IO.Ports
Partial Public Class Haupt
    Inherits System.Windows.Forms.Form


    '############################################### PB Klick K3 ##############################################
    Private Sub pb24_11_click(sender As System.Object, e As System.EventArgs)
        ' This is the handler for PB11 of a UC_LED24 row. It has no Handles clause, so it runs
        ' only once attached with AddHandler. Rows are searched from 1 to 128, so LED24 and
        ' K3_wert need indices up to 128, and index 0 is never touched here. sender.Equals
        ' compares control references, and Exit For stops at the first matching row. This group
        ' toggles masks 4 to 128 of LB_Wert2 through PB11 to PB16 and stores the result in
        ' K3_wert.
        For c = 1 To 128
            ' Each pass reads LED24(c).PB11 before comparing, so every row from 1 up to the
            ' matching one must already exist. A Nothing entry at a lower index throws
            ' NullReferenceException before the clicked row is reached. A click from the row at
            ' index 100 costs 100 comparisons.
            If sender.Equals(LED24(c).PB11) Then
                ' Subtracting only when the bit is set and adding only when it is clear keeps the
                ' value within 0 to 255, so CByte never overflows on the next click. Example: the
                ' value 5 with mask 4 set gives 5 - 4 = 1 and the button turns grey. Clicking
                ' again gives 1 + 4 = 5 and the button turns yellow.
                If (CByte(LED24(c).LB_Wert2.Text) And 4) = 4 Then
                    ' A Byte minus an Integer literal gives an Integer, which is turned into text
                    ' for the label. The K3_wert line further down reads its value back from this
                    ' label text, not from a separate variable.
                    LED24(c).LB_Wert2.Text = CByte(LED24(c).LB_Wert2.Text) - 4
                    ' Yellow means the bit is set and DarkGray means it is clear. The colour only
                    ' mirrors the bit if it already matched the label value before the click.
                    LED24(c).PB11.BackColor = Drawing.Color.DarkGray
                Else
                    ' This branch runs only when mask 4 is clear, so the addition sets exactly
                    ' that bit and never carries into higher bits. The largest value that can
                    ' reach it is 251, and 251 + 4 = 255, the top of the Byte range.
                    LED24(c).LB_Wert2.Text = CByte(LED24(c).LB_Wert2.Text) + 4
                    ' Only the clicked button is recoloured, and the other buttons of the row keep
                    ' their colours.
                    LED24(c).PB11.BackColor = Drawing.Color.Yellow
                End If
                ' The label text is converted back to Integer here, so K3_wert always equals the
                ' shown label. This line and the CByte calls rely on implicit string conversion.
                ' They throw if the label holds non-numeric text or a number outside 0 to 255.
                K3_wert(c) = LED24(c).LB_Wert2.Text
                ' Without this exit the loop would go on reading LED24(c).PB11 for the remaining
                ' rows, so those rows would also have to exist.
                Exit For
            End If
        Next c
        ' This check sits after the loop, so the change flag is set even when no row matched the
        ' sender.
        If demo = False Then
            ' In demo mode neither the flag nor Aktiv_inaktiv is touched, but the label, the
            ' button colour and K3_wert have already changed above.
            Daten_schreiben = True
            ' The flag is set before Aktiv_inaktiv runs, so that call already sees Daten_schreiben
            ' as True.
            Aktiv_inaktiv()
        End If
    End Sub
    ''' <summary>
    ''' This is the same toggle as pb24_11_click, for PB12 and mask 8 of LB_Wert2, with the result
    ''' in K3_wert. Example: 12 And 8 = 8, so 12 - 8 = 4 and PB12 turns grey. From 4 the test gives
    ''' 0, so 4 + 8 = 12 and the button turns yellow.
    ''' </summary>
    Private Sub pb24_12_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED24(c).PB12) Then
                If (CByte(LED24(c).LB_Wert2.Text) And 8) = 8 Then
                    LED24(c).LB_Wert2.Text = CByte(LED24(c).LB_Wert2.Text) - 8
                    LED24(c).PB12.BackColor = Drawing.Color.DarkGray
                Else
                    LED24(c).LB_Wert2.Text = CByte(LED24(c).LB_Wert2.Text) + 8
                    LED24(c).PB12.BackColor = Drawing.Color.Yellow
                End If
                ' K3_wert is written whatever the state of RB_K2, RB_K3 or RB_K4, unlike in the
                ' LED handlers further down.
                K3_wert(c) = LED24(c).LB_Wert2.Text
                Exit For
            End If
        Next c
        ' As in pb24_11_click, this check runs after the loop, so outside demo mode a sender that
        ' matched no row still marks the data as changed.
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub
    ''' <summary>
    ''' PB13 toggles mask 16 of LB_Wert2. Example: 20 contains 16, so 20 - 16 = 4 and PB13 turns
    ''' grey, while the lower bit 4 stays as it was.
    ''' </summary>
    Private Sub pb24_13_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED24(c).PB13) Then
                If (CByte(LED24(c).LB_Wert2.Text) And 16) = 16 Then
                    LED24(c).LB_Wert2.Text = CByte(LED24(c).LB_Wert2.Text) - 16
                    LED24(c).PB13.BackColor = Drawing.Color.DarkGray
                Else
                    LED24(c).LB_Wert2.Text = CByte(LED24(c).LB_Wert2.Text) + 16
                    LED24(c).PB13.BackColor = Drawing.Color.Yellow
                End If
                K3_wert(c) = LED24(c).LB_Wert2.Text
                Exit For
            End If
        Next c
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub
    ''' <summary>
    ''' PB14 toggles mask 32 of LB_Wert2. Example: 40 And 32 = 32, so 40 - 32 = 8 and PB14 turns
    ''' grey. Clicking again restores 40 and yellow.
    ''' </summary>
    Private Sub pb24_14_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED24(c).PB14) Then
                If (CByte(LED24(c).LB_Wert2.Text) And 32) = 32 Then
                    LED24(c).LB_Wert2.Text = CByte(LED24(c).LB_Wert2.Text) - 32
                    LED24(c).PB14.BackColor = Drawing.Color.DarkGray
                Else
                    LED24(c).LB_Wert2.Text = CByte(LED24(c).LB_Wert2.Text) + 32
                    LED24(c).PB14.BackColor = Drawing.Color.Yellow
                End If
                K3_wert(c) = LED24(c).LB_Wert2.Text
                Exit For
            End If
        Next c
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub
    ''' <summary>
    ''' PB15 toggles mask 64 of LB_Wert2. Example: 100 And 64 = 64, so 100 - 64 = 36 and PB15 turns
    ''' grey.
    ''' </summary>
    Private Sub pb24_15_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED24(c).PB15) Then
                If (CByte(LED24(c).LB_Wert2.Text) And 64) = 64 Then
                    LED24(c).LB_Wert2.Text = CByte(LED24(c).LB_Wert2.Text) - 64
                    LED24(c).PB15.BackColor = Drawing.Color.DarkGray
                Else
                    LED24(c).LB_Wert2.Text = CByte(LED24(c).LB_Wert2.Text) + 64
                    LED24(c).PB15.BackColor = Drawing.Color.Yellow
                End If
                K3_wert(c) = LED24(c).LB_Wert2.Text
                Exit For
            End If
        Next c
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub
    ''' <summary>
    ''' PB16 toggles mask 128, the top bit of LB_Wert2. A value from 0 to 127 gets 128 added and
    ''' reaches at most 255, so the next CByte still succeeds. Example: 200 And 128 = 128, so 200 -
    ''' 128 = 72.
    ''' </summary>
    Private Sub pb24_16_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED24(c).PB16) Then
                If (CByte(LED24(c).LB_Wert2.Text) And 128) = 128 Then
                    LED24(c).LB_Wert2.Text = CByte(LED24(c).LB_Wert2.Text) - 128
                    LED24(c).PB16.BackColor = Drawing.Color.DarkGray
                Else
                    LED24(c).LB_Wert2.Text = CByte(LED24(c).LB_Wert2.Text) + 128
                    LED24(c).PB16.BackColor = Drawing.Color.Yellow
                End If
                K3_wert(c) = LED24(c).LB_Wert2.Text
                Exit For
            End If
        Next c
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub

    '############################################### PB Klick K4 ##############################################
    Private Sub pb24_17_click(sender As System.Object, e As System.EventArgs)
        ' In this group, PB17 to PB24 map in order to masks 1 to 128 of LB_Wert3, and the result
        ' is stored in K4_wert.
        For c = 1 To 128
            ' Mask 1 is the lowest bit, so this test only asks whether the value is odd. Example:
            ' 7 And 1 = 1, so 7 - 1 = 6 and PB17 turns grey. The next click gives 6 + 1 = 7.
            If sender.Equals(LED24(c).PB17) Then
                If (CByte(LED24(c).LB_Wert3.Text) And 1) = 1 Then
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) - 1
                    LED24(c).PB17.BackColor = Drawing.Color.DarkGray
                Else
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) + 1
                    LED24(c).PB17.BackColor = Drawing.Color.Yellow
                End If
                ' Only K4_wert is updated in this group. The PB17 to PB24 handlers never touch
                ' K3_wert or the LB_Wert2 label.
                K4_wert(c) = LED24(c).LB_Wert3.Text
                Exit For
            End If
        Next c
        ' This is the same after-loop check as in the K3 group, so outside demo mode
        ' Daten_schreiben is set even for a sender found in no row.
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub
    ''' <summary>
    ''' PB18 toggles mask 2 of LB_Wert3, with the result in K4_wert. Example: 3 And 2 = 2, so 3 - 2
    ''' = 1 and PB18 turns grey.
    ''' </summary>
    Private Sub pb24_18_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED24(c).PB18) Then
                If (CByte(LED24(c).LB_Wert3.Text) And 2) = 2 Then
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) - 2
                    LED24(c).PB18.BackColor = Drawing.Color.DarkGray
                Else
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) + 2
                    LED24(c).PB18.BackColor = Drawing.Color.Yellow
                End If
                K4_wert(c) = LED24(c).LB_Wert3.Text
                Exit For
            End If
        Next c
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub
    ''' <summary>
    ''' PB19 toggles mask 4 of LB_Wert3. This is the same mask PB11 uses on LB_Wert2, but it works
    ''' on a different label and array.
    ''' </summary>
    Private Sub pb24_19_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED24(c).PB19) Then
                If (CByte(LED24(c).LB_Wert3.Text) And 4) = 4 Then
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) - 4
                    LED24(c).PB19.BackColor = Drawing.Color.DarkGray
                Else
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) + 4
                    LED24(c).PB19.BackColor = Drawing.Color.Yellow
                End If
                K4_wert(c) = LED24(c).LB_Wert3.Text
                Exit For
            End If
        Next c
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub
    ''' <summary>
    ''' PB20 toggles mask 8 of LB_Wert3. Example: 9 And 8 = 8, so 9 - 8 = 1 and PB20 turns grey.
    ''' </summary>
    Private Sub pb24_20_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED24(c).PB20) Then
                If (CByte(LED24(c).LB_Wert3.Text) And 8) = 8 Then
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) - 8
                    LED24(c).PB20.BackColor = Drawing.Color.DarkGray
                Else
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) + 8
                    LED24(c).PB20.BackColor = Drawing.Color.Yellow
                End If
                K4_wert(c) = LED24(c).LB_Wert3.Text
                Exit For
            End If
        Next c
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub
    ''' <summary>
    ''' PB21 toggles mask 16 of LB_Wert3. Example: 0 And 16 = 0, so 0 + 16 = 16 and PB21 turns
    ''' yellow.
    ''' </summary>
    Private Sub pb24_21_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED24(c).PB21) Then
                If (CByte(LED24(c).LB_Wert3.Text) And 16) = 16 Then
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) - 16
                    LED24(c).PB21.BackColor = Drawing.Color.DarkGray
                Else
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) + 16
                    LED24(c).PB21.BackColor = Drawing.Color.Yellow
                End If
                K4_wert(c) = LED24(c).LB_Wert3.Text
                Exit For
            End If
        Next c
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub
    ''' <summary>
    ''' PB22 toggles mask 32 of LB_Wert3. Example: 48 And 32 = 32, so 48 - 32 = 16 and PB22 turns
    ''' grey.
    ''' </summary>
    Private Sub pb24_22_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED24(c).PB22) Then
                If (CByte(LED24(c).LB_Wert3.Text) And 32) = 32 Then
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) - 32
                    LED24(c).PB22.BackColor = Drawing.Color.DarkGray
                Else
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) + 32
                    LED24(c).PB22.BackColor = Drawing.Color.Yellow
                End If
                K4_wert(c) = LED24(c).LB_Wert3.Text
                Exit For
            End If
        Next c
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub
    ''' <summary>
    ''' PB23 toggles mask 64 of LB_Wert3. Example: 127 And 64 = 64, which gives 63 and a grey PB23.
    ''' </summary>
    Private Sub pb24_23_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED24(c).PB23) Then
                If (CByte(LED24(c).LB_Wert3.Text) And 64) = 64 Then
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) - 64
                    LED24(c).PB23.BackColor = Drawing.Color.DarkGray
                Else
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) + 64
                    LED24(c).PB23.BackColor = Drawing.Color.Yellow
                End If
                K4_wert(c) = LED24(c).LB_Wert3.Text
                Exit For
            End If
        Next c
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub
    ''' <summary>
    ''' PB24 toggles mask 128 of LB_Wert3, which completes masks 1 to 128 for this group. Example:
    ''' 127 lacks the bit, so 127 + 128 = 255 and PB24 turns yellow. The next click returns it to
    ''' 127.
    ''' </summary>
    Private Sub pb24_24_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED24(c).PB24) Then
                If (CByte(LED24(c).LB_Wert3.Text) And 128) = 128 Then
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) - 128
                    LED24(c).PB24.BackColor = Drawing.Color.DarkGray
                Else
                    LED24(c).LB_Wert3.Text = CByte(LED24(c).LB_Wert3.Text) + 128
                    LED24(c).PB24.BackColor = Drawing.Color.Yellow
                End If
                K4_wert(c) = LED24(c).LB_Wert3.Text
                Exit For
            End If
        Next c
        If demo = False Then
            Daten_schreiben = True
            Aktiv_inaktiv()
        End If
    End Sub

    '############################################### PB Klick K234 ##############################################
    Private Sub pb1_click(sender As System.Object, e As System.EventArgs)
        ' These handlers serve the UC_LED8 rows, where PB1 to PB7 map to masks 1 to 64 of LB_Wert.
        ' Unlike the pb24 handlers, the demo test and change flag sit inside the loop, so nothing
        ' is marked changed unless a row matched.
        For c = 1 To 128
            ' Rows here come from LED rather than LED24. Every row from 1 up to the match must
            ' exist, because LED(c).PB1 is read on each pass.
            If sender.Equals(LED(c).PB1) Then
                If (CByte(LED(c).LB_Wert.Text) And 1) = 1 Then
                    LED(c).LB_Wert.Text = CByte(LED(c).LB_Wert.Text) - 1
                    LED(c).PB1.BackColor = Drawing.Color.DarkGray
                Else
                    LED(c).LB_Wert.Text = CByte(LED(c).LB_Wert.Text) + 1
                    LED(c).PB1.BackColor = Drawing.Color.Yellow
                End If
                ' Each checked radio button copies the value into its own array. With none
                ' checked, only the label and button colour change.
                If RB_K2.Checked = True Then K2_wert(c) = LED(c).LB_Wert.Text
                ' The three radio tests are independent. If more than one of these radio buttons
                ' were checked at once, each of their arrays would receive the same value.
                If RB_K3.Checked = True Then K3_wert(c) = LED(c).LB_Wert.Text
                If RB_K4.Checked = True Then K4_wert(c) = LED(c).LB_Wert.Text
                ' The value array is already updated before this exit. In demo mode the edit is
                ' kept, but Daten_schreiben is left as it was and Aktiv_inaktiv is not called.
                If demo = True Then Exit For
                ' This is reached only outside demo mode and only for a matched row, because these
                ' lines sit inside the If.
                Daten_schreiben = True
                Aktiv_inaktiv()
                Exit For
            End If
        Next c
    End Sub
    ''' <summary>
    ''' PB2 toggles mask 2 of LB_Wert. Example: 6 And 2 = 2, so 6 - 2 = 4 and PB2 turns grey. The
    ''' value then goes to whichever of K2_wert, K3_wert or K4_wert has its radio button checked.
    ''' </summary>
    Private Sub pb2_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED(c).PB2) Then
                If (CByte(LED(c).LB_Wert.Text) And 2) = 2 Then
                    LED(c).LB_Wert.Text = CByte(LED(c).LB_Wert.Text) - 2
                    LED(c).PB2.BackColor = Drawing.Color.DarkGray
                Else
                    LED(c).LB_Wert.Text = CByte(LED(c).LB_Wert.Text) + 2
                    LED(c).PB2.BackColor = Drawing.Color.Yellow
                End If
                If RB_K2.Checked = True Then K2_wert(c) = LED(c).LB_Wert.Text
                If RB_K3.Checked = True Then K3_wert(c) = LED(c).LB_Wert.Text
                If RB_K4.Checked = True Then K4_wert(c) = LED(c).LB_Wert.Text
                ' This is the same early exit as in pb1_click. In demo mode the array copy above
                ' is kept, but nothing is marked for writing.
                If demo = True Then Exit For
                Daten_schreiben = True
                Aktiv_inaktiv()
                Exit For
            End If
        Next c
    End Sub
    ''' <summary>
    ''' PB3 toggles mask 4 of LB_Wert. Example: 1 And 4 = 0, so 1 + 4 = 5 and PB3 turns yellow.
    ''' </summary>
    Private Sub pb3_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED(c).PB3) Then
                If (CByte(LED(c).LB_Wert.Text) And 4) = 4 Then
                    LED(c).LB_Wert.Text = CByte(LED(c).LB_Wert.Text) - 4
                    LED(c).PB3.BackColor = Drawing.Color.DarkGray
                Else
                    LED(c).LB_Wert.Text = CByte(LED(c).LB_Wert.Text) + 4
                    LED(c).PB3.BackColor = Drawing.Color.Yellow
                End If
                If RB_K2.Checked = True Then K2_wert(c) = LED(c).LB_Wert.Text
                If RB_K3.Checked = True Then K3_wert(c) = LED(c).LB_Wert.Text
                If RB_K4.Checked = True Then K4_wert(c) = LED(c).LB_Wert.Text
                If demo = True Then Exit For
                Daten_schreiben = True
                Aktiv_inaktiv()
                Exit For
            End If
        Next c
    End Sub
    ''' <summary>
    ''' PB4 toggles mask 8 of LB_Wert. Example: 15 And 8 = 8, so 15 - 8 = 7 and PB4 turns grey.
    ''' </summary>
    Private Sub pb4_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED(c).PB4) Then
                If (CByte(LED(c).LB_Wert.Text) And 8) = 8 Then
                    LED(c).LB_Wert.Text = CByte(LED(c).LB_Wert.Text) - 8
                    LED(c).PB4.BackColor = Drawing.Color.DarkGray
                Else
                    LED(c).LB_Wert.Text = CByte(LED(c).LB_Wert.Text) + 8
                    LED(c).PB4.BackColor = Drawing.Color.Yellow
                End If
                If RB_K2.Checked = True Then K2_wert(c) = LED(c).LB_Wert.Text
                If RB_K3.Checked = True Then K3_wert(c) = LED(c).LB_Wert.Text
                If RB_K4.Checked = True Then K4_wert(c) = LED(c).LB_Wert.Text
                If demo = True Then Exit For
                Daten_schreiben = True
                Aktiv_inaktiv()
                Exit For
            End If
        Next c
    End Sub
    ''' <summary>
    ''' PB5 toggles mask 16 of LB_Wert. Example: 18 And 16 = 16, which gives 2 and a grey PB5.
    ''' </summary>
    Private Sub pb5_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED(c).PB5) Then
                If (CByte(LED(c).LB_Wert.Text) And 16) = 16 Then
                    LED(c).LB_Wert.Text = CByte(LED(c).LB_Wert.Text) - 16
                    LED(c).PB5.BackColor = Drawing.Color.DarkGray
                Else
                    LED(c).LB_Wert.Text = CByte(LED(c).LB_Wert.Text) + 16
                    LED(c).PB5.BackColor = Drawing.Color.Yellow
                End If
                If RB_K2.Checked = True Then K2_wert(c) = LED(c).LB_Wert.Text
                If RB_K3.Checked = True Then K3_wert(c) = LED(c).LB_Wert.Text
                If RB_K4.Checked = True Then K4_wert(c) = LED(c).LB_Wert.Text
                If demo = True Then Exit For
                Daten_schreiben = True
                Aktiv_inaktiv()
                Exit For
            End If
        Next c
    End Sub
    ''' <summary>
    ''' PB6 toggles mask 32 of LB_Wert. Example: 10 And 32 = 0, so 10 + 32 = 42 and PB6 turns
    ''' yellow.
    ''' </summary>
    Private Sub pb6_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED(c).PB6) Then
                If (CByte(LED(c).LB_Wert.Text) And 32) = 32 Then
                    LED(c).LB_Wert.Text = CByte(LED(c).LB_Wert.Text) - 32
                    LED(c).PB6.BackColor = Drawing.Color.DarkGray
                Else
                    LED(c).LB_Wert.Text = CByte(LED(c).LB_Wert.Text) + 32
                    LED(c).PB6.BackColor = Drawing.Color.Yellow
                End If
                If RB_K2.Checked = True Then K2_wert(c) = LED(c).LB_Wert.Text
                If RB_K3.Checked = True Then K3_wert(c) = LED(c).LB_Wert.Text
                If RB_K4.Checked = True Then K4_wert(c) = LED(c).LB_Wert.Text
                If demo = True Then Exit For
                Daten_schreiben = True
                Aktiv_inaktiv()
                Exit For
            End If
        Next c
    End Sub
    ''' <summary>
    ''' PB7 toggles mask 64, the highest mask among pb1_click to pb7_click, so these handlers never
    ''' change bit 128 of LB_Wert. A label above 127 keeps that bit: 200 And 64 = 64, and 200 - 64
    ''' gives 136.
    ''' </summary>
    Private Sub pb7_click(sender As System.Object, e As System.EventArgs)
        For c = 1 To 128
            If sender.Equals(LED(c).PB7) Then
                If (CByte(LED(c).LB_Wert.Text) And 64) = 64 Then
                    LED(c).LB_Wert.Text = CByte(LED(c).LB_Wert.Text) - 64
                    LED(c).PB7.BackColor = Drawing.Color.DarkGray
                Else
                    LED(c).LB_Wert.Text = CByte(LED(c).LB_Wert.Text) + 64
                    LED(c).PB7.BackColor = Drawing.Color.Yellow
                End If
                ' Every array here copies from the one shared label. If the checked radio button
                ' changes between clicks, the next click copies the label's current value into the
                ' newly selected array, not the value that array held before.
                If RB_K2.Checked = True Then K2_wert(c) = LED(c).LB_Wert.Text
                If RB_K3.Checked = True Then K3_wert(c) = LED(c).LB_Wert.Text
                If RB_K4.Checked = True Then K4_wert(c) = LED(c).LB_Wert.Text
                If demo = True Then Exit For
                Daten_schreiben = True
                Aktiv_inaktiv()
                Exit For
            End If
        Next c
    End Sub


End Class
