' Stand-in for a part of SerialPort that Mono lacks: Mono never raises DataReceived. While the
' program runs, this module watches the serial ports of its open forms and, when one is open
' and bytes wait, raises DataReceived through Mono's internal OnDataReceived, on a worker
' thread as the port itself would.
Imports System.IO.Ports
Imports System.Reflection

Public Module SerialDataReceived

    Public Sub Start()
        Dim watcher As New Threading.Thread(AddressOf Watch)
        watcher.IsBackground = True
        watcher.Start()
    End Sub

    Private Sub Watch()
        Dim flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public
        Dim raise As MethodInfo = GetType(SerialPort).GetMethod("OnDataReceived", flags, Nothing, New Type() {GetType(SerialDataReceivedEventArgs)}, Nothing)
        Dim args As Object = Activator.CreateInstance(GetType(SerialDataReceivedEventArgs), flags, Nothing, New Object() {SerialData.Chars}, Nothing)
        Do
            Threading.Thread.Sleep(20)
            Try
                For Each form As Form In Application.OpenForms
                    For Each field As FieldInfo In form.GetType().GetFields(flags)
                        Dim port As SerialPort = TryCast(field.GetValue(form), SerialPort)
                        If port IsNot Nothing AndAlso port.IsOpen AndAlso port.BytesToRead > 0 Then
                            raise.Invoke(port, New Object() {args})
                        End If
                    Next
                Next
            Catch ex As Exception
                ' The forms or ports changed while being read; they are read again next time.
            End Try
        Loop
    End Sub

End Module
