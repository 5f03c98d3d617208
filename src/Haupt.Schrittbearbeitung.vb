Partial Public Class Haupt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared click handler for the eighth lamp of every 8-LED step. The step is found by comparing
    ''' the sender with each step's PB8, so all 128 entries of LED must be filled before a click
    ''' arrives.
    ''' </summary>
    Private Sub pb8_click(sender As Object, e As EventArgs)
        ' Scans steps 1 to 128 in order; a sender that matches no PB8 leaves every label, lamp and
        ' array unchanged.
        For index As Integer = 1 To 128
            ' For a control, Equals compares references, so only the exact PB8 instance stored in
            ' this step matches.
            If sender.Equals(Me.LED(index).PB8) Then
                ' Testing the bit before subtracting or adding keeps the value within 0 to 255.
                ' For example, 200 becomes 72 and 72 becomes 200. CByte throws if the label holds
                ' anything other than a whole number in that range.
                If (CByte(Me.LED(index).LB_Wert.Text) And 128) = 128 Then
                    ' Bit 7 was set, so subtracting 128 clears only that bit and leaves the lower
                    ' seven bits as they were; the result goes back into the label, which the rest
                    ' of the handler reads.
                    Me.LED(index).LB_Wert.Text = CStr(CByte(Me.LED(index).LB_Wert.Text) - 128)
                    ' Gray marks a cleared bit and yellow a set one. The paste handlers use the
                    ' same colors when they redraw all eight lamps.
                    Me.LED(index).PB8.BackColor = Color.DarkGray
                Else
                    ' Bit 7 was clear, so the old value is at most 127 and the sum is at most 127
                    ' + 128 = 255, which CByte still accepts on the next read.
                    Me.LED(index).LB_Wert.Text = CStr(CByte(Me.LED(index).LB_Wert.Text) + 128)
                    Me.LED(index).PB8.BackColor = Color.Yellow
                End If
                ' Only the channel whose radio button is checked receives the value. If none is
                ' checked, the label and lamp change but no array does.
                If Me.RB_K2.Checked = True Then
                    ' The array gets the value parsed back from the label, so it always equals the
                    ' text just written rather than a separately computed number.
                    K2_wert(index) = CInt(Me.LED(index).LB_Wert.Text)
                End If
                ' The three checks are independent, so each checked channel button's array
                ' receives the same value.
                If Me.RB_K3.Checked = True Then
                    K3_wert(index) = CInt(Me.LED(index).LB_Wert.Text)
                End If
                If Me.RB_K4.Checked = True Then
                    K4_wert(index) = CInt(Me.LED(index).LB_Wert.Text)
                End If
                ' In demo mode the label, lamp and array still change, but the step is not marked
                ' for saving and Aktiv_inaktiv is not called.
                If demo = True Then Exit For
                ' The flag is set before Aktiv_inaktiv is called, so that call already sees the
                ' step marked for saving.
                Daten_schreiben = True
                Aktiv_inaktiv()
                ' Only one step can match the sender, so the scan stops here.
                Exit For
            End If
        Next
    End Sub


    ''' <summary>
    ''' Copying changes no step, so nothing is marked for saving and demo mode does not matter.
    ''' </summary>
    Private Sub ButtonKopie8_Click(sender As System.Object, e As System.EventArgs)
        ' Scans only the 8-LED steps. A copy button that belongs to a 24-LED step is handled by
        ' ButtonKopie24_Click.
        For Index As Integer = 1 To 128
            ' Matches the BT_Kopie button of an 8-LED step by reference.
            If sender.Equals(Me.LED(Index).BT_Kopie) Then
                ' Only Kopie1 is overwritten. Kopie2 and Kopie3 keep what the last 24-LED copy
                ' stored, so a later 24-LED paste combines this byte with those older second and
                ' third bytes. CInt throws if the label is not numeric.
                Kopie1 = CInt(Me.LED(Index).LB_Wert.Text)
                Exit For
            End If
        Next Index
    End Sub

    ''' <summary>
    ''' All three labels are read; the 24-LED paste writes them back in the same order.
    ''' </summary>
    Private Sub ButtonKopie24_Click(sender As System.Object, e As System.EventArgs)
        ' Looks in LED24 only, so a copy button that belongs to an 8-LED step is not found here.
        For Index As Integer = 1 To 128
            If sender.Equals(Me.LED24(Index).BT_Kopie) Then
                ' Kopie1 is shared with the 8-LED copy and paste, so pasting into an 8-LED step
                ' after this copy uses the first byte of this 24-LED step.
                Kopie1 = CInt(Me.LED24(Index).LB_Wert1.Text)
                ' Kopie2 and Kopie3 are assigned only here, so a 24-LED paste before any 24-LED
                ' copy uses whatever those fields held.
                Kopie2 = CInt(Me.LED24(Index).LB_Wert2.Text)
                Kopie3 = CInt(Me.LED24(Index).LB_Wert3.Text)
                Exit For
            End If
        Next Index
    End Sub

    ''' <summary>
    ''' Pastes Kopie1 into the clicked 8-LED step and redraws all eight lamps from the pasted value.
    ''' </summary>
    Private Sub ButtonEinfügen8_Click(sender As System.Object, e As System.EventArgs)
        ' Same sender scan as the other handlers: if nothing matches, nothing changes.
        For Index As Integer = 1 To 128
            If sender.Equals(Me.LED(Index).BT_Einfügen) Then
                ' The label is set first and every later line reads the value back from it, so the
                ' array and the lamps match the text shown.
                Me.LED(Index).LB_Wert.Text = CStr(Kopie1)
                ' As in pb8_click, each checked channel button's array stores the pasted value,
                ' and an unchecked one keeps its old entry for this step.
                If Me.RB_K2.Checked = True Then
                    K2_wert(Index) = CInt(Me.LED(Index).LB_Wert.Text)
                End If
                If Me.RB_K3.Checked = True Then
                    K3_wert(Index) = CInt(Me.LED(Index).LB_Wert.Text)
                End If
                If Me.RB_K4.Checked = True Then
                    K4_wert(Index) = CInt(Me.LED(Index).LB_Wert.Text)
                End If
                ' Lamp n shows bit n-1: PB1 is 1, PB2 is 2, up to PB8 at 128. For a value of 5,
                ' PB1 and PB3 turn yellow and the rest gray.
                If (CByte(Me.LED(Index).LB_Wert.Text) And 1) = 1 Then
                    LED(Index).PB1.BackColor = Color.Yellow
                Else
                    LED(Index).PB1.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED(Index).LB_Wert.Text) And 2) = 2 Then
                    LED(Index).PB2.BackColor = Color.Yellow
                Else
                    LED(Index).PB2.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED(Index).LB_Wert.Text) And 4) = 4 Then
                    LED(Index).PB3.BackColor = Color.Yellow
                Else
                    LED(Index).PB3.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED(Index).LB_Wert.Text) And 8) = 8 Then
                    LED(Index).PB4.BackColor = Color.Yellow
                Else
                    LED(Index).PB4.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED(Index).LB_Wert.Text) And 16) = 16 Then
                    LED(Index).PB5.BackColor = Color.Yellow
                Else
                    LED(Index).PB5.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED(Index).LB_Wert.Text) And 32) = 32 Then
                    LED(Index).PB6.BackColor = Color.Yellow
                Else
                    LED(Index).PB6.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED(Index).LB_Wert.Text) And 64) = 64 Then
                    LED(Index).PB7.BackColor = Color.Yellow
                Else
                    LED(Index).PB7.BackColor = Color.DarkGray
                End If
                ' Both branches assign a color, so after the eight tests every lamp reflects the
                ' pasted value and no color from before the paste remains.
                If (CByte(Me.LED(Index).LB_Wert.Text) And 128) = 128 Then
                    LED(Index).PB8.BackColor = Color.Yellow
                Else
                    LED(Index).PB8.BackColor = Color.DarkGray
                End If
                ' In demo mode the pasted value is shown and stored in the array, but the step is
                ' not marked for saving and Aktiv_inaktiv is skipped.
                If demo = True Then Exit For
                ' The flag and the Aktiv_inaktiv call run only for the first matching step,
                ' because Exit For follows.
                Daten_schreiben = True
                Aktiv_inaktiv()
                Exit For
            End If
        Next Index
    End Sub

    ''' <summary>
    ''' Pastes all three copied bytes into the clicked 24-LED step and redraws its 24 lamps.
    ''' </summary>
    Private Sub ButtonEinfügen24_Click(sender As System.Object, e As System.EventArgs)
        ' Scans LED24 only and matches the paste button of a 24-LED step by reference.
        For Index As Integer = 1 To 128
            If sender.Equals(Me.LED24(Index).BT_Einfügen) Then
                ' Kopie2 and Kopie3 come only from ButtonKopie24_Click, while Kopie1 may come from
                ' either copy handler, whichever ran last.
                Me.LED24(Index).LB_Wert1.Text = CStr(Kopie1)
                Me.LED24(Index).LB_Wert2.Text = CStr(Kopie2)
                Me.LED24(Index).LB_Wert3.Text = CStr(Kopie3)
                ' Unlike the 8-LED handlers, a 24-LED step writes all three channels whatever
                ' radio button is checked.
                K2_wert(Index) = CInt(Me.LED24(Index).LB_Wert1.Text)
                ' LB_Wert2 goes to K3 and LB_Wert3 to K4. reset24_click and set24_click use the
                ' same byte-to-channel pairing.
                K3_wert(Index) = CInt(Me.LED24(Index).LB_Wert2.Text)
                K4_wert(Index) = CInt(Me.LED24(Index).LB_Wert3.Text)
                ' PB1 to PB8 show the bits of the first byte, PB9 to PB16 the second and PB17 to
                ' PB24 the third, lowest bit first. For example, a second byte of 129 lights PB9
                ' and PB16.
                If (CByte(Me.LED24(Index).LB_Wert1.Text) And 1) = 1 Then
                    LED24(Index).PB1.BackColor = Color.Yellow
                Else
                    LED24(Index).PB1.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert1.Text) And 2) = 2 Then
                    LED24(Index).PB2.BackColor = Color.Yellow
                Else
                    LED24(Index).PB2.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert1.Text) And 4) = 4 Then
                    LED24(Index).PB3.BackColor = Color.Yellow
                Else
                    LED24(Index).PB3.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert1.Text) And 8) = 8 Then
                    LED24(Index).PB4.BackColor = Color.Yellow
                Else
                    LED24(Index).PB4.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert1.Text) And 16) = 16 Then
                    LED24(Index).PB5.BackColor = Color.Yellow
                Else
                    LED24(Index).PB5.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert1.Text) And 32) = 32 Then
                    LED24(Index).PB6.BackColor = Color.Yellow
                Else
                    LED24(Index).PB6.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert1.Text) And 64) = 64 Then
                    LED24(Index).PB7.BackColor = Color.Yellow
                Else
                    LED24(Index).PB7.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert1.Text) And 128) = 128 Then
                    LED24(Index).PB8.BackColor = Color.Yellow
                Else
                    LED24(Index).PB8.BackColor = Color.DarkGray
                End If
                ' From here the same masks 1 to 128 test the second byte and light PB9 to PB16.
                ' For a second byte of 6, PB10 and PB11 turn yellow.
                If (CByte(Me.LED24(Index).LB_Wert2.Text) And 1) = 1 Then
                    LED24(Index).PB9.BackColor = Color.Yellow
                Else
                    LED24(Index).PB9.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert2.Text) And 2) = 2 Then
                    LED24(Index).PB10.BackColor = Color.Yellow
                Else
                    LED24(Index).PB10.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert2.Text) And 4) = 4 Then
                    LED24(Index).PB11.BackColor = Color.Yellow
                Else
                    LED24(Index).PB11.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert2.Text) And 8) = 8 Then
                    LED24(Index).PB12.BackColor = Color.Yellow
                Else
                    LED24(Index).PB12.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert2.Text) And 16) = 16 Then
                    LED24(Index).PB13.BackColor = Color.Yellow
                Else
                    LED24(Index).PB13.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert2.Text) And 32) = 32 Then
                    LED24(Index).PB14.BackColor = Color.Yellow
                Else
                    LED24(Index).PB14.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert2.Text) And 64) = 64 Then
                    LED24(Index).PB15.BackColor = Color.Yellow
                Else
                    LED24(Index).PB15.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert2.Text) And 128) = 128 Then
                    LED24(Index).PB16.BackColor = Color.Yellow
                Else
                    LED24(Index).PB16.BackColor = Color.DarkGray
                End If
                ' The third byte drives PB17 to PB24. A third byte of 0 leaves all eight gray, and
                ' 255 lights them all.
                If (CByte(Me.LED24(Index).LB_Wert3.Text) And 1) = 1 Then
                    LED24(Index).PB17.BackColor = Color.Yellow
                Else
                    LED24(Index).PB17.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert3.Text) And 2) = 2 Then
                    LED24(Index).PB18.BackColor = Color.Yellow
                Else
                    LED24(Index).PB18.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert3.Text) And 4) = 4 Then
                    LED24(Index).PB19.BackColor = Color.Yellow
                Else
                    LED24(Index).PB19.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert3.Text) And 8) = 8 Then
                    LED24(Index).PB20.BackColor = Color.Yellow
                Else
                    LED24(Index).PB20.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert3.Text) And 16) = 16 Then
                    LED24(Index).PB21.BackColor = Color.Yellow
                Else
                    LED24(Index).PB21.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert3.Text) And 32) = 32 Then
                    LED24(Index).PB22.BackColor = Color.Yellow
                Else
                    LED24(Index).PB22.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert3.Text) And 64) = 64 Then
                    LED24(Index).PB23.BackColor = Color.Yellow
                Else
                    LED24(Index).PB23.BackColor = Color.DarkGray
                End If
                If (CByte(Me.LED24(Index).LB_Wert3.Text) And 128) = 128 Then
                    LED24(Index).PB24.BackColor = Color.Yellow
                Else
                    LED24(Index).PB24.BackColor = Color.DarkGray
                End If
                ' Demo mode keeps the redraw and the array writes but skips marking the step and
                ' calling Aktiv_inaktiv.
                If demo = True Then Exit For
                Daten_schreiben = True
                Aktiv_inaktiv()
                Exit For
            End If
        Next Index
    End Sub

    ''' <summary>
    ''' Clears an 8-LED step to 0. It sets the lamps directly instead of deriving them from the
    ''' label, which gives the same result because 0 has no bits set.
    ''' </summary>
    Private Sub reset_click(sender As Object, e As EventArgs)
        For index As Integer = 1 To 128
            ' Matches the step's BT_reset button by reference and stops at the first match.
            If sender.Equals(Me.LED(index).BT_reset) Then
                ' Clearing sets the value to 0, so all eight lamps turn gray and the checked
                ' channel receives 0 from the label.
                Me.LED(index).LB_Wert.Text = "0"
                Me.LED(index).PB1.BackColor = Color.DarkGray
                Me.LED(index).PB2.BackColor = Color.DarkGray
                Me.LED(index).PB3.BackColor = Color.DarkGray
                Me.LED(index).PB4.BackColor = Color.DarkGray
                Me.LED(index).PB5.BackColor = Color.DarkGray
                Me.LED(index).PB6.BackColor = Color.DarkGray
                Me.LED(index).PB7.BackColor = Color.DarkGray
                Me.LED(index).PB8.BackColor = Color.DarkGray
                ' Only the checked channels are cleared, so an unchecked channel keeps its
                ' previous value for this step while the label and lamps already show 0.
                If Me.RB_K2.Checked = True Then
                    K2_wert(index) = CInt(Me.LED(index).LB_Wert.Text)
                End If
                If Me.RB_K3.Checked = True Then
                    K3_wert(index) = CInt(Me.LED(index).LB_Wert.Text)
                End If
                If Me.RB_K4.Checked = True Then
                    K4_wert(index) = CInt(Me.LED(index).LB_Wert.Text)
                End If
                ' In demo mode the cleared step stays visible and in the array, but it is not
                ' marked for saving and Aktiv_inaktiv is not called.
                If demo = True Then Exit For
                Daten_schreiben = True
                Aktiv_inaktiv()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears a 24-LED step: all three bytes become 0, each of the 24 lamps is set gray directly,
    ''' and K2, K3 and K4 each receive 0 for this index.
    ''' </summary>
    Private Sub reset24_click(sender As Object, e As EventArgs)
        For index As Integer = 1 To 128
            ' Matches BT_reset among the 24-LED steps only, so 8-LED reset buttons are handled by
            ' reset_click.
            If sender.Equals(Me.LED24(index).BT_reset) Then
                ' All three bytes are cleared and written to K2, K3 and K4, whatever radio button
                ' is checked.
                Me.LED24(index).LB_Wert1.Text = "0"
                Me.LED24(index).LB_Wert2.Text = "0"
                Me.LED24(index).LB_Wert3.Text = "0"
                ' The lamps are set by hand rather than from the labels, so these 24 lines must
                ' stay in step with the label values above; all are gray because each byte is 0.
                Me.LED24(index).PB1.BackColor = Color.DarkGray
                Me.LED24(index).PB2.BackColor = Color.DarkGray
                Me.LED24(index).PB3.BackColor = Color.DarkGray
                Me.LED24(index).PB4.BackColor = Color.DarkGray
                Me.LED24(index).PB5.BackColor = Color.DarkGray
                Me.LED24(index).PB6.BackColor = Color.DarkGray
                Me.LED24(index).PB7.BackColor = Color.DarkGray
                Me.LED24(index).PB8.BackColor = Color.DarkGray
                Me.LED24(index).PB9.BackColor = Color.DarkGray
                Me.LED24(index).PB10.BackColor = Color.DarkGray
                Me.LED24(index).PB11.BackColor = Color.DarkGray
                Me.LED24(index).PB12.BackColor = Color.DarkGray
                Me.LED24(index).PB13.BackColor = Color.DarkGray
                Me.LED24(index).PB14.BackColor = Color.DarkGray
                Me.LED24(index).PB15.BackColor = Color.DarkGray
                Me.LED24(index).PB16.BackColor = Color.DarkGray
                Me.LED24(index).PB17.BackColor = Color.DarkGray
                Me.LED24(index).PB18.BackColor = Color.DarkGray
                Me.LED24(index).PB19.BackColor = Color.DarkGray
                Me.LED24(index).PB20.BackColor = Color.DarkGray
                Me.LED24(index).PB21.BackColor = Color.DarkGray
                Me.LED24(index).PB22.BackColor = Color.DarkGray
                Me.LED24(index).PB23.BackColor = Color.DarkGray
                Me.LED24(index).PB24.BackColor = Color.DarkGray

                ' These writes are unconditional, so K2_wert, K3_wert and K4_wert all change for
                ' this index even when a channel radio button is unchecked.
                K2_wert(index) = CInt(Me.LED24(index).LB_Wert1.Text)
                K3_wert(index) = CInt(Me.LED24(index).LB_Wert2.Text)
                K4_wert(index) = CInt(Me.LED24(index).LB_Wert3.Text)
                ' In demo mode the step is cleared on screen and in the arrays but not marked for
                ' saving.
                If demo = True Then Exit For
                Daten_schreiben = True
                Aktiv_inaktiv()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills an 8-LED step with 255, the largest byte value. Only the checked channel arrays
    ''' receive it.
    ''' </summary>
    Private Sub set_click(sender As Object, e As EventArgs)
        For index As Integer = 1 To 128
            If sender.Equals(Me.LED(index).BT_set) Then
                ' 255 has all eight bits set, so every lamp goes yellow.
                Me.LED(index).LB_Wert.Text = "255"
                Me.LED(index).PB1.BackColor = Color.Yellow
                Me.LED(index).PB2.BackColor = Color.Yellow
                Me.LED(index).PB3.BackColor = Color.Yellow
                Me.LED(index).PB4.BackColor = Color.Yellow
                Me.LED(index).PB5.BackColor = Color.Yellow
                Me.LED(index).PB6.BackColor = Color.Yellow
                Me.LED(index).PB7.BackColor = Color.Yellow
                Me.LED(index).PB8.BackColor = Color.Yellow
                ' Same channel rule as the other 8-LED handlers: each checked button's array takes
                ' the value and the others keep their old entry.
                If Me.RB_K2.Checked = True Then
                    K2_wert(index) = CInt(Me.LED(index).LB_Wert.Text)
                End If
                If Me.RB_K3.Checked = True Then
                    K3_wert(index) = CInt(Me.LED(index).LB_Wert.Text)
                End If
                If Me.RB_K4.Checked = True Then
                    K4_wert(index) = CInt(Me.LED(index).LB_Wert.Text)
                End If
                ' Demo mode shows and stores 255 but skips the saving flag and the Aktiv_inaktiv
                ' call.
                If demo = True Then Exit For
                Daten_schreiben = True
                Aktiv_inaktiv()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fills a 24-LED step so that each of its three bytes is 255, and all three channel arrays
    ''' take 255 for this index.
    ''' </summary>
    Private Sub set24_click(sender As Object, e As EventArgs)

        ' Scans LED24 by BT_set reference and stops at the first match with Exit For.
        For index As Integer = 1 To 128
            If sender.Equals(Me.LED24(index).BT_set) Then

                ' Setting each of the three bytes to 255 lights all 24 lamps.
                Me.LED24(index).LB_Wert1.Text = "255"
                Me.LED24(index).LB_Wert2.Text = "255"
                Me.LED24(index).LB_Wert3.Text = "255"

                ' The lamps are set yellow directly instead of tested bit by bit. This matches the
                ' labels because 255 has all eight bits set in each byte.
                Me.LED24(index).PB1.BackColor = Color.Yellow
                Me.LED24(index).PB2.BackColor = Color.Yellow
                Me.LED24(index).PB3.BackColor = Color.Yellow
                Me.LED24(index).PB4.BackColor = Color.Yellow
                Me.LED24(index).PB5.BackColor = Color.Yellow
                Me.LED24(index).PB6.BackColor = Color.Yellow
                Me.LED24(index).PB7.BackColor = Color.Yellow
                Me.LED24(index).PB8.BackColor = Color.Yellow
                Me.LED24(index).PB9.BackColor = Color.Yellow
                Me.LED24(index).PB10.BackColor = Color.Yellow
                Me.LED24(index).PB11.BackColor = Color.Yellow
                Me.LED24(index).PB12.BackColor = Color.Yellow
                Me.LED24(index).PB13.BackColor = Color.Yellow
                Me.LED24(index).PB14.BackColor = Color.Yellow
                Me.LED24(index).PB15.BackColor = Color.Yellow
                Me.LED24(index).PB16.BackColor = Color.Yellow
                Me.LED24(index).PB17.BackColor = Color.Yellow
                Me.LED24(index).PB18.BackColor = Color.Yellow
                Me.LED24(index).PB19.BackColor = Color.Yellow
                Me.LED24(index).PB20.BackColor = Color.Yellow
                Me.LED24(index).PB21.BackColor = Color.Yellow
                Me.LED24(index).PB22.BackColor = Color.Yellow
                Me.LED24(index).PB23.BackColor = Color.Yellow
                Me.LED24(index).PB24.BackColor = Color.Yellow

                ' The three arrays each take 255, whatever channel radio button is checked.
                K2_wert(index) = CInt(Me.LED24(index).LB_Wert1.Text)
                K3_wert(index) = CInt(Me.LED24(index).LB_Wert2.Text)
                K4_wert(index) = CInt(Me.LED24(index).LB_Wert3.Text)
                ' In demo mode the step shows and stores 255 but is not marked for saving, and
                ' Aktiv_inaktiv is not called.
                If demo = True Then Exit For
                Daten_schreiben = True
                Aktiv_inaktiv()
                Exit For
            End If
        Next
    End Sub


End Class
