' Stand-in for the one SerialPort member that Mono lacks: Mono never raises SerialPort.DataReceived.
' After the program opens a port, and only where it runs on Mono, a background thread watches
' BytesToRead and raises that port's own DataReceived event through Mono's internal
' SerialPort.OnDataReceived, so handlers such as Form1's "Handles msSerialZ.DataReceived" run
' unchanged. On the .NET Framework it does nothing, since the port raises the event itself.
Module MonoSerialEvents

    Public Sub WatchDataReceived(ByVal port As System.IO.Ports.SerialPort)
        If Type.GetType("Mono.Runtime") Is Nothing Then Exit Sub
        Dim flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim raise As Reflection.MethodInfo = GetType(IO.Ports.SerialPort).GetMethod("OnDataReceived", flags, Nothing,
            New Type() {GetType(IO.Ports.SerialDataReceivedEventArgs)}, Nothing)
        Dim args As Object = Activator.CreateInstance(GetType(IO.Ports.SerialDataReceivedEventArgs), flags, Nothing,
            New Object() {IO.Ports.SerialData.Chars}, Nothing)
        Dim watcher As New Threading.Thread(
            Sub()
                Do While port.IsOpen
                    Threading.Thread.Sleep(20)
                    Try
                        If port.BytesToRead = 0 Then Continue Do
                    Catch ex As Exception When Not port.IsOpen
                        Exit Do
                    End Try
                    raise.Invoke(port, New Object() {args})
                Loop
            End Sub)
        watcher.IsBackground = True
        watcher.Start()
    End Sub
End Module
