<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One test a job, through the program's own handlers as its windows join them, then the rules and
''' error paths the jobs rest on.
''' </summary>
Public Class JobTests
    Implements IDisposable

    ''' <summary>Closes the windows, so none is left for a finalizer.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Restart sets each default form to Nothing, which disposes it, and then shows a fresh
        ' main window.
        Restart()
        ' Clearing Form1 afterwards disposes that last main window too.
        Form1 = Nothing
    End Sub

    ''' <summary>
    ''' These are three rows of AD0-AD3 counts for device 1. WriteRecords dates them a minute apart,
    ''' ending now, so row 3 is the newest and is listed first.
    ''' </summary>
    Private Shared ReadOnly Listed3(,) As Integer = {{&H1FF, &H280, &H290, &H300}, {&H200, &H290, &H2A0, &H300}, {&H201, &H2A0, &H2B0, &H300}}

    <Fact>
    Public Sub Start_FirstWritesDefaults_SecondReadsThem()
        ' Start copies the shipped text files into a fresh folder and loads; the test expects the
        ' load to write a Slip.bin of defaults.
        Dim sDir As String = Start()
        Assert.True(IO.File.Exists("Slip.bin"))
        Assert.Equal(15000, Data.Interval)
        Assert.Equal(3, rs232.iDevice)

        ' WriteFilename is private and is reached through reflection; the Restart that follows
        ' must read the path back from Slip.bin.
        CallPrivate(Form1, "WriteFilename", IO.Path.Combine(sDir, "a.dat"))
        Restart()
        Assert.Equal(IO.Path.Combine(sDir, "a.dat"), Data.PathSlip)
        ' PathMeas is expected to default to the folder that Start made.
        Assert.Equal(sDir, Data.PathMeas)
        Assert.StartsWith("<html><head>", Data.Header)
        Assert.Equal(587, Data.iPort)
    End Sub

    <Fact>
    Public Sub Open_ListsNewestFirstUnderDeviceHeader_WritesMeas_KeepsPath()
        Dim sDir As String = Start()
        ' XBee setup reads Slip21-Device.txt and gives the three devices whose columns the header
        ' lists.
        Form1.MenuSetupXBee.PerformClick()
        WriteRecords("a.dat", Listed3)
        ' Meas.txt is removed so the test shows that Open writes it afresh with the listing.
        IO.File.Delete("Meas.txt")
        ' Answering types the path into the open dialog and presses Open.
        Answering(Sub() Form1.MenuFileOpen.PerformClick(), IO.Path.Combine(sDir, "a.dat"))

        Assert.Equal("Slip21 " & IO.Path.Combine(sDir, "a.dat"), Form1.Text)
        ' Open leaves both the record count and the Rec No box at the last record, 3.
        Assert.Equal({3, 3}, {wRecordMax, CInt(Form1.txtShow.Text)})
        Assert.StartsWith("Record yy/mm/dd;HH:mm 01Ar 02Ar 03Ar 01Lq 02Lq 1Sn 2Sn 3Sn 01Bt 02Bt 03Bt" & vbCrLf, Form1.txtSlip.Text)
        Dim lines = Rows()
        ' Records are listed newest first, each numbered with six digits.
        Assert.Equal({"000003", "000002", "000001"}, lines.Select(Function(l) l.Substring(0, 6)))
        ' Devices 2 and 3 have all-zero counts in the file, and those are listed as -50.0.
        Assert.Contains(" 25.1-50.0-50.0 27.0-50.0 060 000 000 0.90 0.00 0.00", lines(2))
        Assert.Contains(" 28.8-50.0-50.0 30.7-50.0 060 000 000 0.90 0.00 0.00", lines(0))
        Assert.Equal(Form1.txtSlip.Text, IO.File.ReadAllText(IO.Path.Combine(sDir, "Meas.txt")))
        ' After a restart, the opened file's path must come back from Slip.bin.
        Restart()
        Assert.Equal(IO.Path.Combine(sDir, "a.dat"), Data.PathSlip)
    End Sub

    <Fact>
    Public Sub Show_ListsFromRecordN_RefusesOthers()
        Start()
        Form1.MenuSetupXBee.PerformClick()
        WriteRecords("a.dat", Listed3)
        ' The list starts at record 2, so record 3 is left out.
        Show("a.dat", 3, 2)
        Assert.Equal({"000002", "000001"}, Rows().Select(Function(l) l.Substring(0, 6)))

        ' The listing is cleared so the test can show that the refused requests write nothing.
        Form1.txtSlip.Text = ""
        ' Record 4, past the count of 3, and record 0 each raise exactly one message.
        Assert.Equal(1, Answering(Sub() Show("a.dat", 3, 4)))
        Assert.Equal(1, Answering(Sub() Show("a.dat", 3, 0)))
        Assert.Equal("", Form1.txtSlip.Text)
    End Sub

    <Fact>
    Public Sub SetupBasic_SavesSettings_RefusesZero()
        Dim sDir As String = Start()
        Form1.MenuSetup.PerformClick()
        Form1.MenuBasic.PerformClick()
        Assert.Equal("15000", frmMath1011.txtInterval.Text)
        frmMath1011.txtInterval.Text = "20000"
        ' Save must write Slip.bin and TDSrs232.bin, which the assertions after Restart check.
        frmMath1011.cmdSave.PerformClick()
        Restart()
        Assert.Equal(20000, Data.Interval)
        Assert.True(IO.File.Exists("TDSrs232.bin"))

        ' With Slip.bin gone, the test can show that a refused save does not write one.
        IO.File.Delete("Slip.bin")
        Form1.MenuBasic.PerformClick()
        frmMath1011.txtLength.Text = ""
        frmMath1011.txtInterval.Text = "30000"
        frmMath1011.txtPathDat.Text = "elsewhere"
        ' An empty length is refused with exactly one message, and nothing is written.
        Assert.Equal(1, Answering(Sub() frmMath1011.cmdSave.PerformClick()))
        Assert.False(IO.File.Exists("Slip.bin"))
        frmMath1011.cmdCancel.PerformClick()
        ' After Cancel, Length keeps 1000, Interval keeps the saved 20000 and PathMeas keeps the
        ' folder, so the refused edits never reached Data.
        Assert.Equal({"1000", "20000", sDir}, {CStr(Data.Length), CStr(Data.Interval), Data.PathMeas})
    End Sub

    <Fact>
    Public Sub AboutAndHelp_ShowTheirContent()
        Start()
        Form1.mnuAbout.PerformClick()
        Assert.True(Form6.Visible)
        ' The About window's version label starts with the assembly version.
        Assert.StartsWith("Ver. " & My.Application.Info.Version.ToString, Form6.lblVer.Text)
        Form1.MenuHelp.PerformClick()
        Assert.Contains("Slip21-Limiter.txt", Form9.txtHelp.Text)
    End Sub

    <Fact>
    Public Sub Delete_RemovesRecordAndRelists()
        Start()
        Form1.MenuSetupXBee.PerformClick()
        WriteRecords("a.dat", Listed3)
        Show("a.dat", 3, 3)
        ' The typed answer 2 is the record to delete.
        Answering(Sub() Form1.MenuDelete.PerformClick(), "2")

        ' Records are 72 bytes each, so two remain, and the whole three-record file is kept as
        ' dummy.bak.
        Assert.Equal(2 * 72, New IO.FileInfo("a.dat").Length)
        Assert.Equal(3 * 72, New IO.FileInfo("dummy.bak").Length)
        Dim lines = Rows()
        Assert.Equal(2, lines.Length)
        ' Records 3 and 1 remain, listed newest first.
        Assert.Contains(" 28.8-50.0", lines(0))
        Assert.Contains(" 25.1-50.0", lines(1))

        ' Right after a start, before any listing, Delete relists from the file's own last record.
        WriteRecords("b.dat", Listed3)
        ' wRecordMax 0 is the state right after a start.
        Data.PathSlip = "b.dat"
        wRecordMax = 0
        Answering(Sub() Form1.MenuDelete.PerformClick(), "3")
        ' Deleting record 3 of three leaves records 2 and 1 listed.
        Assert.Equal({"000002", "000001"}, Rows().Select(Function(l) l.Substring(0, 6)))
    End Sub

    <Fact>
    Public Sub FileNew_CreatesEmptyFile_RefusesTakenName_LeavesNoFileOpen()
        Start()
        Form1.MenuSetupXBee.PerformClick()
        ' Making a new file answers three dialogs; the name goes into the first one that has a
        ' name box, and the file is created empty.
        Assert.Equal(3, Answering(Sub() Form1.MenuFileNew.PerformClick(), "b.dat"))
        Assert.Equal(0, New IO.FileInfo("b.dat").Length)

        WriteRecords("a.dat", Listed3)
        Form1.txtSlip.Text = "listing"
        ' A name already taken leaves both that file and the listing as they were.
        Answering(Sub() Form1.MenuFileNew.PerformClick(), "a.dat")
        Assert.Equal(3 * 72, New IO.FileInfo("a.dat").Length)
        Assert.Equal("listing", Form1.txtSlip.Text)

        Show("a.dat", 3, 3)
        ' Delete still rewrites a.dat, so the refused New left no file open.
        Answering(Sub() Form1.MenuDelete.PerformClick(), "1")
        Assert.Equal(2 * 72, New IO.FileInfo("a.dat").Length)
    End Sub

    <Fact>
    Public Sub SetupXBee_ReadsDeviceFile_SavesChoice_StopsAtShortLine()
        Start()
        Form1.MenuSetupXBee.PerformClick()
        Assert.Equal(3, rs232.iDevice)
        ' Each device line gives a serial, read as hex, into iSDL column 0 and a three-digit code
        ' into column 1.
        Assert.Equal({&H40E12345, 111, &H40E12346, 111, &H40E12347, 110}, {rs232.iSDL(0, 0), rs232.iSDL(0, 1), rs232.iSDL(1, 0), rs232.iSDL(1, 1), rs232.iSDL(2, 0), rs232.iSDL(2, 1)})
        Assert.Equal({"1 40E12345 111", "2 40E12346 111", "3 40E12347 110"}, Form7.lstEndSNL.Items.Cast(Of String)())
        Assert.Equal("Coordinator: 40E10000", Form7.lblCoord.Text)
        ' The setup menu stays disabled while Form7 is open.
        Assert.False(Form1.MenuSetupXBee.Enabled)

        Form7.lstPacket.SelectedItem = 3
        Form7.lstSampling.SelectedItem = 5
        Form7.cmdSave.PerformClick()
        Assert.True(Form1.MenuSetupXBee.Enabled)
        Restart()
        Assert.Equal({3, 5, 3}, {rs232.iPacket, rs232.iSamplingSYNC, rs232.iDevice})

        ' A line with too few fields stops the reading with one message, keeping only the devices
        ' before it.
        IO.File.WriteAllText("Slip21-Device.txt", "E 40E12345 111" & vbCrLf & "E 40E1234" & vbCrLf & "E 40E12347 110" & vbCrLf)
        Assert.Equal(1, Answering(Sub() Form1.MenuSetupXBee.PerformClick()))
        Assert.Equal(1, rs232.iDevice)

        Form7.Close()
        ' Blank lines are skipped, which leaves two devices.
        IO.File.WriteAllText("Slip21-Device.txt", "E 40E12345 111" & vbCrLf & vbCrLf & "E 40E12346 111" & vbCrLf & vbCrLf)
        Form1.MenuSetupXBee.PerformClick()
        Assert.Equal(2, rs232.iDevice)

        Form7.Close()
        ' Five device lines raise one message, and only four devices are kept.
        IO.File.WriteAllText("Slip21-Device.txt", String.Concat(Enumerable.Range(1, 5).Select(Function(n) "E 40E1234" & n & " 111" & vbCrLf)))
        Assert.Equal(1, Answering(Sub() Form1.MenuSetupXBee.PerformClick()))
        Assert.Equal(4, rs232.iDevice)
    End Sub

    <Fact>
    Public Sub MeasureXBee_AveragesPacketsIntoRecord_ListsAndWritesMeas()
        Dim sDir As String = Start()
        Form1.MenuSetupXBee.PerformClick()
        ' With two packets a record, the two frames below are averaged into one record.
        rs232.iPacket = 2
        IO.File.Create("a.dat").Close()
        Data.PathSlip = "a.dat"
        ' AD0 counts 0x1FF and 0x201 average to 0x200, and AD1 counts 0x280 and 0x2A0 average to
        ' 0x290, which is listed as 27.0.
        Receive(Frame("40E12345", &H1FF, &H280, &H290, &H300), Frame("40E12345", &H201, &H2A0, &H2B0, &H300))

        ' Exactly one 72-byte record is written.
        Assert.Equal(72, New IO.FileInfo("a.dat").Length)
        Dim lines = Rows()
        Assert.Single(lines)
        Assert.Contains(" 27.0-50.0-50.0 28.8-50.0 060 000 000 2.76 0.00 0.00", lines(0))
        Assert.Equal(Form1.txtSlip.Text, IO.File.ReadAllText(IO.Path.Combine(sDir, "Meas.txt")))
        Assert.Contains(" SL:40E12345 AD0:0.601V, AD1:0.770V, AD2:0.788V, AD3:2.757V", Form2.txtZigR.Text)
        Assert.Equal("Received Binary E1", Form2.lblReceived.Text)
        ' Recording arms the chart's timer, which disables itself on its first tick.
        Assert.True(Form3.tmrGraph.Enabled)

        ' The data file's folder is gone when the next record is due: a message, and no record.
        OldBee = Date.MinValue
        ' This path's folder does not exist.
        Data.PathSlip = "gone/a.dat"
        ' The missing folder gives one message and is not created.
        Assert.Equal(1, Answering(Sub() Receive(Frame("40E12345", &H1FF, &H280, &H290, &H300), Frame("40E12345", &H201, &H2A0, &H2B0, &H300))))
        Assert.False(IO.Directory.Exists("gone"))
    End Sub

    <Fact>
    Public Sub MeasureXBee_UnknownSerialLeavesDeviceRows()
        Start()
        Form1.MenuSetupXBee.PerformClick()
        IO.File.Create("a.dat").Close()
        Data.PathSlip = "a.dat"
        ' The 640 read back is the frame's AD1 count, 0x280.
        Receive(Frame("40E12346", &H1FF, &H280, &H290, &H300))
        Dim before = XBeeRows()
        Assert.Equal(640, before(5))

        ' A frame from an unknown serial must leave every device row unchanged.
        Receive(Frame("40E99999", &H300, &H300, &H300, &H300))
        Assert.Equal(before, XBeeRows())
    End Sub

    <Fact>
    Public Sub Alarm_OverUpperLimitMailsOnce_ResetRearms()
        Start()
        Form1.MenuSetupXBee.PerformClick()
        Form1.MenuAlarm.PerformClick()
        ' Slip21-Limiter.txt gives an upper limit of 40 and a lower limit of -60 for each Ar and
        ' Lq.
        For i = 0 To 2
            Assert.Equal({40.0F, -60.0F, 40.0F, -60.0F}, {rs232.fAr(i, 0), rs232.fAr(i, 1), rs232.fLq(i, 0), rs232.fLq(i, 1)})
        Next
        Form5.txtSMTP.Text = "localhost"
        Form5.mtxPort.Text = Environment.GetEnvironmentVariable("SLIP21_SMTP_PORT")
        Form5.cmdSave.PerformClick()
        Restart()
        Assert.Equal("localhost", Trim(Data.sSMTP))

        Form1.MenuSetupXBee.PerformClick()
        IO.File.Create("a.dat").Close()
        Data.PathSlip = "a.dat"
        ' The count is taken first, since the log may already hold mails from earlier tests.
        Dim iMails As Integer = Mails("Alarm UL Device:1 Ar")
        ' The AD1 count 0x32A is listed as 45.0, above the upper limit of 40.
        Dim hot As String = Frame("40E12345", &H1FF, &H32A, &H290, &H300)
        Receive(hot)
        Assert.True(flagAlarm)
        Assert.Equal(Color.Red, Form1.tlbAlarm.ForeColor)
        Assert.Contains("Alarm UL Device:1 Ar 45.0", Form2.txtZigR.Text)
        ' The mail count is polled for up to ten seconds.
        Assert.True(WaitFor(Function() Mails("Alarm UL Device:1 Ar") = iMails + 1, 10))
        ' The latch is set, so a second hot frame must send no mail.
        Receive(hot)
        Threading.Thread.Sleep(1000)
        Assert.Equal(iMails + 1, Mails("Alarm UL Device:1 Ar"))

        Form1.MenuAlarm.PerformClick()
        ' Reset clears the latch, so the next hot frame mails again.
        Form5.cmdReset.PerformClick()
        Assert.False(flagAlarm)
        Receive(hot)
        Assert.True(WaitFor(Function() Mails("Alarm UL Device:1 Ar") = iMails + 2, 10))
    End Sub

    <Fact>
    Public Sub Alarm_UnderLowerLimit()
        Start()
        Form1.MenuSetupXBee.PerformClick()
        ' Device 2's Lq lower limit becomes 30, above the 26.9 its frame gives.
        IO.File.WriteAllText("Slip21-Limiter.txt", "1,40,-60,40,-60" & vbCrLf & "2,40,-60,40,30" & vbCrLf & "3,40,-60,40,-60" & vbCrLf)
        Form1.MenuAlarm.PerformClick()
        ' MailToStandIn sets the SMTP host and port directly in Data rather than through Form5.
        MailToStandIn()
        IO.File.Create("a.dat").Close()
        Data.PathSlip = "a.dat"
        Receive(Frame("40E12346", &H1FF, &H280, &H290, &H300))
        Assert.Contains("Alarm LL Device:2 Lq 26.9", Form2.txtZigR.Text)
        Assert.True(WaitFor(Function() Mails("Alarm LL Device:2 Lq") > 0, 10))

        IO.File.Delete("Slip21-Limiter.txt")
        ' Without the limiter file, the alarm menu shows one message.
        Assert.Equal(1, Answering(Sub() Form1.MenuAlarm.PerformClick()))
    End Sub

    <Fact>
    Public Sub Chart_DrawsTheListedTemperatures_EmptyFileDrawsNothing()
        Start()
        Form1.MenuSetupXBee.PerformClick()
        WriteRecords("a.dat", Listed3)
        Show("a.dat", 3, 3)
        Form1.MenuChart.PerformClick()
        Form3.cmdDraw.PerformClick()
        Form3.Refresh()

        ' Names follow ListR1's order: the Ar columns first, then the Lq columns.
        Assert.Equal({"01Ar", "02Ar", "03Ar", "01Lq", "02Lq"}, Form3.Names)
        Dim lines = Rows().Reverse().ToArray()
        ' Dates must equal the listed date texts with their separators removed, oldest first.
        Assert.Equal(lines.Select(Function(l) CLng(l.Substring(7, 14).Replace("/", "").Replace(";", "").Replace(":", ""))), Form3.Dates)
        For Each column In {0, 3}
            Dim k As Integer = column
            ' Series 0 and 3, 01Ar and 01Lq, must match the listing's five-character columns.
            Assert.Equal(lines.Select(Function(l) l.Substring(21 + 5 * k, 5).Trim()), Form3.Series(k).Select(Function(v) v.ToString("00.0;-0.0")))
        Next

        ' For an empty file, Refresh runs Paint, which must draw nothing.
        IO.File.Create("b.dat").Close()
        Data.PathSlip = "b.dat"
        Form3.cmdDraw.PerformClick()
        Form3.Refresh()
        Assert.Empty(Form3.Dates)
    End Sub

    <Fact>
    Public Sub Correct_SavedOffsetChangesListedTemperature()
        Start()
        Form1.MenuSetupXBee.PerformClick()
        WriteRecords("a.dat", Listed3)
        Form1.MenuCorrect.PerformClick()
        ' Device 1's Ar offset is lowered to 400.
        Form8.DataGridView1.Rows(0).Cells(1).Value = 400
        Form8.cmdSave.PerformClick()
        Restart()
        Show("a.dat", 3, 3)
        ' VoltToTemp divides by 10 after subtracting the offset, so lowering the offset by 100
        ' adds 10 degrees: the oldest record's 25.1 becomes 35.1.
        Assert.Contains(" 35.1-50.0", Rows()(2))
    End Sub

    <Fact>
    Public Sub Mcu_OpensPort_ReceivedTextShows_ExitClosesIt()
        Start()
        ' SLIP21_MCU_PORT names the serial device that the test's environment provides.
        rs232.sCom = Environment.GetEnvironmentVariable("SLIP21_MCU_PORT")
        Form1.MCUToolStripMenuItem.PerformClick()
        ' The MCU window shows the saved port name on its Open button.
        Assert.Equal(rs232.sCom, Form4.cmdOpen.Text)
        Form4.cmdOpen.PerformClick()
        Assert.True(Form4.msSerial.IsOpen)

        ' serial-pty.sh writes the text to the port; DataReceived, raised by the Mono watcher,
        ' passes it to the main window's listing.
        Process.Start("bash", String.Format("{0}/serial-pty.sh text {1} ""MCU 25.0""", StubsDir, rs232.sCom)).WaitForExit()
        WaitFor(Function() Form1.txtSlip.Text = "MCU 25.0" & vbCrLf, 10)
        Assert.Equal("MCU 25.0" & vbCrLf, Form1.txtSlip.Text)

        Dim main As Form1 = Form1
        ' Closing from the File menu must close the MCU port and dispose the main window.
        main.MenuFileClose.PerformClick()
        Assert.False(Form4.msSerial.IsOpen)
        Assert.True(main.IsDisposed)
    End Sub
End Class
