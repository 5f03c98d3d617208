' Stand-in for the part of Mono's SerialPort that is missing: Mono never raises
' SerialPort.DataReceived. This launcher runs Lichtcomputer.exe unchanged in an AppDomain of its
' own and, inside that domain, raises DataReceived for the open serial port of each open form
' whenever bytes are waiting, as Windows does. Call: mono Starter.exe path/to/Lichtcomputer.exe
Imports System.Collections
Imports System.IO.Ports
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms

Public Module Starter
    Function Main(ByVal args As String()) As Integer
        Dim Programm As String = IO.Path.GetFullPath(args(0))
        Dim Einrichtung As New AppDomainSetup With {
            .ApplicationBase = IO.Path.GetDirectoryName(Programm),
            .ConfigurationFile = Programm & ".config"}
        Dim Bereich As AppDomain = AppDomain.CreateDomain("Lichtcomputer", Nothing, Einrichtung)
        Dim Helfer = CType(Bereich.CreateInstanceFromAndUnwrap(GetType(Empfangshelfer).Assembly.Location, GetType(Empfangshelfer).FullName), Empfangshelfer)
        Helfer.Starten()
        Return Bereich.ExecuteAssembly(Programm)
    End Function
End Module

Public Class Empfangshelfer
    Inherits MarshalByRefObject

    Private Shared ReadOnly DatenEmpfangen As MethodInfo =
        GetType(SerialPort).GetMethod("OnDataReceived", BindingFlags.Instance Or BindingFlags.NonPublic,
            Nothing, New Type() {GetType(SerialDataReceivedEventArgs)}, Nothing)

    Public Sub Starten()
        Dim Faden As New Thread(AddressOf Beobachten)
        Faden.IsBackground = True
        Faden.Start()
    End Sub

    Private Sub Beobachten()
        Do
            Thread.Sleep(10)
            Try
                Dim Formulare(Application.OpenForms.Count - 1) As Form
                CType(Application.OpenForms, ICollection).CopyTo(Formulare, 0)
                For Each Formular In Formulare
                    For Each Feld In Formular.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
                        If Feld.FieldType Is GetType(SerialPort) Then
                            Dim Port = CType(Feld.GetValue(Formular), SerialPort)
                            If Port IsNot Nothing AndAlso Port.IsOpen AndAlso Port.BytesToRead > 0 Then
                                DatenEmpfangen.Invoke(Port, New Object() {Nothing})
                            End If
                        End If
                    Next
                Next
            Catch
                ' A form or port that closes meanwhile is looked at again on the next round.
            End Try
        Loop
    End Sub
End Class
