<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test a job, through the program's own handlers as its windows join them, then the rules and
''' error paths the jobs rest on.
''' </summary>
Public Class JobTests
    Implements IDisposable

    ''' <summary>Closes the windows, so none is left for a finalizer.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Restart()
        Form1 = Nothing
    End Sub

    Private Shared ReadOnly Listed3(,) As Integer = {{&H1FF, &H280, &H290, &H300}, {&H200, &H290, &H2A0, &H300}, {&H201, &H2A0, &H2B0, &H300}}

    <Fact>
    Public Sub Start_FirstWritesDefaults_SecondReadsThem()
        Dim sDir As String = Start()
        Assert.True(IO.File.Exists("Slip.bin"))
        Assert.Equal(15000, Data.Interval)
        Assert.Equal(3, rs232.iDevice)

        CallPrivate(Form1, "WriteFilename", IO.Path.Combine(sDir, "a.dat"))
        Restart()
        Assert.Equal(IO.Path.Combine(sDir, "a.dat"), Data.PathSlip)
        Assert.Equal(sDir, Data.PathMeas)
        Assert.StartsWith("<html><head>", Data.Header)
        Assert.Equal(587, Data.iPort)
    End Sub

    <Fact>
    Public Sub Show_ListsNewestFirstUnderDeviceHeader_AndWritesMeas()
        Dim sDir As String = Start()
        Form1.MenuSetupXBee.PerformClick()
        WriteRecords("a.dat", Listed3)
        Show("a.dat", 3, 3)

        Assert.StartsWith("Record yy/mm/dd;HH:mm 01Ar 02Ar 03Ar 01Lq 02Lq 1Sn 2Sn 3Sn 01Bt 02Bt 03Bt" & vbCrLf, Form1.txtSlip.Text)
        Dim lines = Rows()
        Assert.Equal({"000003", "000002", "000001"}, lines.Select(Function(l) l.Substring(0, 6)))
        Assert.Contains(" 25.1-50.0-50.0 27.0-50.0 060 000 000 0.90 0.00 0.00", lines(2))
        Assert.Contains(" 28.8-50.0-50.0 30.7-50.0 060 000 000 0.90 0.00 0.00", lines(0))
        Assert.Equal(Form1.txtSlip.Text, IO.File.ReadAllText(IO.Path.Combine(sDir, "Meas.txt")))

        Assert.Equal(1, Answering(Sub() Show("a.dat", 3, 4)))
        Assert.Equal(3, Rows().Length)
    End Sub

    <Fact>
    Public Sub Delete_RemovesRecordAndRelists()
        Start()
        Form1.MenuSetupXBee.PerformClick()
        WriteRecords("a.dat", Listed3)
        Show("a.dat", 3, 3)
        Answering(Sub() Form1.MenuDelete.PerformClick(), "2")

        Assert.Equal(2 * 72, New IO.FileInfo("a.dat").Length)
        Assert.Equal(3 * 72, New IO.FileInfo("dummy.bak").Length)
        Dim lines = Rows()
        Assert.Equal(2, lines.Length)
        Assert.Contains(" 28.8-50.0", lines(0))
        Assert.Contains(" 25.1-50.0", lines(1))
    End Sub
End Class
