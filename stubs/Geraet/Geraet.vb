' Stand-in for the Lichtcomputer device, which cannot be had here. It speaks the device's side of
' the serial protocol on standard input and output (socat puts it on a pseudo-terminal), keeps the
' settings and the 3 x 128 step values in memory while it runs, and writes each command it gets,
' and in test mode the outputs of K2, K3 and K4, as a line on standard error.
Imports System.IO
Imports System.Text

Module Geraet
    Dim Ausgang As Stream = Console.OpenStandardOutput()
    Dim Modus As Integer = 2
    Dim Synchron, Invertiert As Integer
    Dim Modus_k As Integer() = {0, 0, 1, 1, 3}
    Dim Zaehler_max As Integer() = {0, 0, 38, 38, 38}
    Dim Max_schritte As Integer() = {0, 0, 129, 129, 129}
    ' Werte(k, schritt) holds the pattern of connector K2, K3 or K4; it starts with each step's number.
    Dim Werte(4, 128) As Integer
    Dim Test As Integer() = {0, 0, 0, 0, 0}
    Dim Neustart_nach_Modus As Boolean

    Sub Main()
        For k = 2 To 4
            For s = 1 To 128
                Werte(k, s) = s
            Next
        Next
        Dim Eingang As Stream = Console.OpenStandardInput()
        Dim Zeile As New StringBuilder
        Dim b As Integer = Eingang.ReadByte()
        Do Until b < 0
            If b = 0 Then
                ' The program raised DTR: the device restarts and greets, and after a "Modus:" it
                ' reports the end of the restart.
                Senden("Lichtcomputer")
                Senden("Version 1.0 (Nachbildung)")
                If Neustart_nach_Modus Then Senden("Ende")
                Neustart_nach_Modus = False
            ElseIf b = 13 Then
                Befehl(Zeile.ToString().Trim())
                Zeile.Clear()
            ElseIf b <> 10 Then
                Zeile.Append(ChrW(b))
            End If
            b = Eingang.ReadByte()
        Loop
    End Sub

    Sub Senden(ByVal Text As String)
        Dim Bytes As Byte() = Encoding.ASCII.GetBytes(Text & vbCrLf)
        Ausgang.Write(Bytes, 0, Bytes.Length)
        Ausgang.Flush()
    End Sub

    Sub Befehl(ByVal Text As String)
        If Text = "" Then Exit Sub
        Console.Error.WriteLine("empfangen: " & Text)
        Dim Teile As String() = Text.Split(":"c)
        Dim Zahl As Integer = If(Teile.Length > 1, CInt(Val(Teile(1))), 0)
        Dim k As Integer = CInt(Val(Mid(Teile(0), 2, 1)))
        If Text = "Ausgabe" Then
            Senden("Modus:" & Modus)
            For k = 2 To 4
                Senden("Modus_k" & k & ":" & Modus_k(k))
            Next
            For k = 2 To 4
                Senden("Zaehlerk" & k & "_max:" & Zaehler_max(k))
            Next
            For k = 2 To 4
                Senden("Max_schritte_k" & k & ":" & Max_schritte(k))
            Next
            Senden("Invertiert:" & Invertiert)
            Senden("Synchron:" & Synchron)
            For k = 2 To 4
                For s = 1 To 128
                    Senden("K:" & k & ":" & s & ":" & Werte(k, s))
                Next
            Next
            Senden("Ende")
            Senden("Fertig")
        ElseIf Teile(0) = "Modus" Then
            Modus = Zahl
            Neustart_nach_Modus = True
        ElseIf Teile(0) Like "Modus_k#" Then
            Modus_k(CInt(Val(Right(Teile(0), 1)))) = Zahl
        ElseIf Teile(0) Like "K#_max" Then
            Zaehler_max(k) = Zahl
        ElseIf Teile(0) Like "K#_sch" Then
            Max_schritte(k) = Zahl
        ElseIf Teile(0) = "Synchr" Then
            Synchron = Zahl
        ElseIf Teile(0) = "Invert" Then
            Invertiert = Zahl
        ElseIf Teile(0) Like "K#wert" Then
            Werte(k, Zahl) = CInt(Val(Teile(2)))
        ElseIf Teile(0) Like "K#test" AndAlso Modus = 1 Then
            If Test(k) <> Zahl Then
                Test(k) = Zahl
                Dim Lampen As String = ""
                For Bit = 0 To 7
                    Lampen &= If((Zahl And (1 << Bit)) <> 0, "*", ".")
                Next
                Console.Error.WriteLine("Ausgänge K" & k & ": " & Lampen)
            End If
        End If
    End Sub
End Module
