' What the tests need around the program: the device stand-in on a pseudo-terminal, the program's
' main window as the program makes it, and an answerer for the modal windows it opens.
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports Lichtcomputer

Module Hilfen
    Public Const Port As String = "/dev/ttyUSB7"
    Public ReadOnly Basis As String = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))

    ''' <summary>Texts of the message boxes that were answered, in order.</summary>
    Public Meldungen As New List(Of String)
    ''' <summary>
    ''' What the next modal window gets: a button text for a message box ("OK" when empty), "OK" or
    ''' "Cancel" for a folder dialog, a full path or "Cancel" for a file dialog, or an action for a
    ''' window of the program.
    ''' </summary>
    Public Antworten As New Queue(Of Object)
    Private WithEvents Uhr As New Timer With {.Interval = 50}
    Private Erledigt As New HashSet(Of Form)
    Private Gesehen As New HashSet(Of Form)

    Sub Einrichten()
        Uhr.Start()
    End Sub

    Private Sub Uhr_Tick(sender As Object, e As EventArgs) Handles Uhr.Tick
        Dim Formulare(Application.OpenForms.Count - 1) As Form
        CType(Application.OpenForms, ICollection).CopyTo(Formulare, 0)
        For Each f In Formulare
            If Not f.Visible OrElse Erledigt.Contains(f) OrElse f Is Hauptfenster() Then Continue For
            ' A window is answered on the tick after it was first seen, once its Load has run.
            If Gesehen.Add(f) Then Continue For
            Dim Antwort As Object = If(Antworten.Count > 0, Antworten.Dequeue(), "OK")
            Erledigt.Add(f)
            f.BeginInvoke(New Action(Sub() Beantworten(f, Antwort)))
        Next
    End Sub

    Private Sub Beantworten(f As Form, Antwort As Object)
        Select Case f.GetType().Name
            Case "MessageBoxForm"
                Meldungen.Add(CStr(Feld(f, "msgbox_text")))
                For Each Knopf As Button In CType(Feld(f, "buttons"), Button())
                    If Knopf IsNot Nothing AndAlso Knopf.Text = CStr(Antwort) Then Knopf.PerformClick()
                Next
            Case "DialogForm"
                Dim Dialog As Object = Feld(f, "owner")
                If TypeOf Dialog Is FileDialog AndAlso CStr(Antwort) <> "Cancel" Then
                    CType(Feld(Dialog, "fileNameComboBox"), ComboBox).Text = CStr(Antwort)
                    CType(Feld(Dialog, "openSaveButton"), Button).PerformClick()
                Else
                    CType(Feld(Dialog, If(CStr(Antwort) = "OK", "okButton", "cancelButton")), Button).PerformClick()
                End If
            Case Else
                CType(Antwort, Action(Of Form))(f)
        End Select
    End Sub

    Function Feld(Objekt As Object, Name As String) As Object
        Dim t As Type = Objekt.GetType()
        Do Until t.GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public) IsNot Nothing
            t = t.BaseType
        Loop
        Return t.GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Objekt)
    End Function

    Function Hauptfenster() As Haupt
        Return Global.Lichtcomputer.My.MyProject.Forms.m_Haupt
    End Function

    ''' <summary>Opens the main window as the program does, with the given saved port.</summary>
    Function Starten(Optional GespeicherterPort As String = Port) As Haupt
        Global.Lichtcomputer.My.MySettings.Default.comportnr = GespeicherterPort
        Global.Lichtcomputer.My.MySettings.Default.ArbeitsVerzeichnis = ""
        Dim h As Haupt = Global.Lichtcomputer.My.MyProject.Forms.Haupt
        h.Show()
        Warten(200)
        Return h
    End Function

    ''' <summary>Opens the main window and connects to the stand-in, as a user does with "Öffnen".</summary>
    Function Verbinden() As Haupt
        Dim h = Starten()
        h.CBComPort.SelectedItem = Port
        h.BT_Port.PerformClick()
        Dim Beginn = Date.Now
        Do Until h.BT_Port.Enabled OrElse Date.Now.Subtract(Beginn).TotalSeconds > 20
            Warten(50)
        Loop
        Warten(100)
        Return h
    End Function

    Sub Beenden()
        Dim h = Hauptfenster()
        If h IsNot Nothing AndAlso Not h.IsDisposed Then
            If h.SerialPort1.IsOpen Then h.SerialPort1.Close()
            h.Close()
        End If
        Global.Lichtcomputer.My.MyProject.Forms.Haupt = Nothing
        Antworten.Clear()
        Meldungen.Clear()
        Erledigt.Clear()
        Gesehen.Clear()
    End Sub

    Sub Warten(Millisekunden As Integer)
        Dim Beginn = Date.Now
        Do Until Date.Now.Subtract(Beginn).TotalMilliseconds > Millisekunden
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    Sub Klicken(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks the button as a user does once the time has passed, e.g. while a transfer still waits.</summary>
    Sub SpaeterKlicken(Knopf As Button, Millisekunden As Integer)
        Dim Wecker As New Timer With {.Interval = Millisekunden}
        AddHandler Wecker.Tick, Sub()
                                    Wecker.Stop()
                                    Knopf.PerformClick()
                                End Sub
        Wecker.Start()
    End Sub

    Function Reihen(h As Haupt) As UC_LED8()
        Return CType(Feld(h, "LED"), UC_LED8())
    End Function

    Function Reihen24(h As Haupt) As UC_LED24()
        Return CType(Feld(h, "LED24"), UC_LED24())
    End Function

    ''' <summary>A device on a pseudo-terminal made with socat; its standard error is kept.</summary>
    Class Geraet
        Implements IDisposable
        Private ReadOnly Prozess As Process
        Private ReadOnly Protokoll As New Text.StringBuilder

        ''' <summary>Without a command the stand-in Lichtcomputer answers.</summary>
        Sub New(Optional Befehl As String = Nothing, Optional Name As String = Port)
            If Befehl Is Nothing Then Befehl = "mono " & Path.Combine(Basis, "stubs", "Geraet", "bin", "Debug", "net48", "Geraet.exe")
            Dim Info As New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & Name & ",ignoreeof ""EXEC:" & Befehl & """")
            Info.UseShellExecute = False
            Info.RedirectStandardError = True
            Info.EnvironmentVariables.Remove("LD_PRELOAD")
            Prozess = Process.Start(Info)
            AddHandler Prozess.ErrorDataReceived, Sub(s, e)
                                                      SyncLock Protokoll
                                                          Protokoll.AppendLine(e.Data)
                                                      End SyncLock
                                                  End Sub
            Prozess.BeginErrorReadLine()
            Do Until File.Exists(Name) OrElse Prozess.HasExited
                Threading.Thread.Sleep(20)
            Loop
            Threading.Thread.Sleep(500)
        End Sub

        ''' <summary>Everything the device wrote on standard error, one line per command received.</summary>
        Function Gelesen() As String
            SyncLock Protokoll
                Return Protokoll.ToString()
            End SyncLock
        End Function

        Sub Dispose() Implements IDisposable.Dispose
            ' socat ends its device and removes the link on SIGTERM.
            Process.Start("kill", CStr(Prozess.Id)).WaitForExit()
            Prozess.WaitForExit()
        End Sub
    End Class
End Module
