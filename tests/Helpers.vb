''' <summary>
''' What the tests share: a fresh working folder, the program's start, its private members, data
''' files, XBee frames and answers to its modal dialogs.
''' </summary>
Module Helpers

    ''' <summary>
    ''' Starts the main window afresh (Form1_Load) in a new working folder that holds the shipped
    ''' data files, as the program starts from its own folder. Returns the folder.
    ''' </summary>
    Public Function Start() As String
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "slip21-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(sDir)
        For Each sFile In {"Slip21-Device.txt", "Slip21-Limiter.txt", "Meas.txt"}
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Helpers).Assembly.Location), sFile), IO.Path.Combine(sDir, sFile))
        Next
        Environment.CurrentDirectory = sDir
        Restart()
        Return sDir
    End Function

    ''' <summary>Closes every window and starts the main window again in the same folder.</summary>
    Public Sub Restart()
        ' Mono's finalizer of a ToolStripControlHost that was not disposed fails at exit.
        If lastMain IsNot Nothing Then lastMain.ToolStripProgressBar1.Dispose()
        Form1 = Nothing : Form2 = Nothing : Form3 = Nothing : Form4 = Nothing : Form5 = Nothing
        Form6 = Nothing : Form7 = Nothing : Form8 = Nothing : Form9 = Nothing : frmMath1011 = Nothing
        Data = New SETTING
        rs232 = New RS232C
        flagAlarm = False
        OldBee = Date.MinValue
        wRecordMax = 0
        Form1.Show()
        Application.DoEvents()
        lastMain = Form1
    End Sub

    Private lastMain As Form1

    Public ReadOnly StubsDir As String = IO.Path.GetFullPath(IO.Path.Combine(
        IO.Path.GetDirectoryName(GetType(Helpers).Assembly.Location), "..", "..", "..", "..", "stubs"))

    ''' <summary>How many mails the SMTP stand-in has printed that hold the text.</summary>
    Public Function Mails(ByVal sText As String) As Integer
        Dim sLog As String = IO.File.ReadAllText(Environment.GetEnvironmentVariable("SLIP21_SMTP_LOG"))
        Return sLog.Split({"body: "}, StringSplitOptions.None).Skip(1).Count(Function(m) m.Contains(sText))
    End Function

    ''' <summary>Points the alarm mail at the SMTP stand-in.</summary>
    Public Sub MailToStandIn()
        Data.sSMTP = "localhost"
        Data.iPort = CInt(Environment.GetEnvironmentVariable("SLIP21_SMTP_PORT"))
    End Sub

    Public Function XBeeRows() As Integer()
        Dim field = GetType(Form1).GetField("XBeeMR", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Return CType(field.GetValue(Form1), Integer(,)).Cast(Of Integer)().ToArray()
    End Function

    Public Function CallPrivate(ByVal target As Object, ByVal sName As String, ByVal ParamArray args() As Object) As Object
        Dim method = target.GetType().GetMethod(sName, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        Try
            Return method.Invoke(target, args)
        Catch ex As Reflection.TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    ''' <summary>Today's yyMMddHHmm, minutes minutes ago, as MeasZ dates a record.</summary>
    Public Function DateOf(ByVal minutes As Integer) As Long
        Return CLng(Format(Now.AddMinutes(-minutes), "yyMMddHHmm"))
    End Function

    ''' <summary>
    ''' Writes a data file of SOKUTEI_R1 records, one per row of counts: the AD0-AD3 counts of
    ''' device 1, dated one minute apart up to now.
    ''' </summary>
    Public Sub WriteRecords(ByVal sPath As String, ByVal counts(,) As Integer)
        Dim MeasR1 As New SOKUTEI_R1
        ReDim MeasR1.M(3, 3)
        Dim iFile As Integer = FreeFile()
        FileOpen(iFile, sPath, OpenMode.Random, , , Len(MeasR1))
        For i = 0 To counts.GetUpperBound(0)
            MeasR1.iDate = DateOf(counts.GetUpperBound(0) - i)
            For ch = 0 To 3
                MeasR1.M(0, ch) = counts(i, ch)
            Next
            FilePut(iFile, MeasR1, i + 1)
        Next
        FileClose(iFile)
    End Sub

    ''' <summary>
    ''' Takes the data file with iMax records as File > Open leaves it, then lists it from record
    ''' iRec down through the Rec No box and Show.
    ''' </summary>
    Public Sub Show(ByVal sPath As String, ByVal iMax As Integer, ByVal iRec As Integer)
        Data.PathSlip = sPath
        wRecordMax = iMax
        Form1.txtShow.Text = iRec.ToString
        Form1.cmdShow.PerformClick()
    End Sub

    ''' <summary>The listed lines after the header.</summary>
    Public Function Rows() As String()
        Return Form1.txtSlip.Text.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Skip(1).ToArray()
    End Function

    ''' <summary>
    ''' A ZigBee IO sample frame (0x92) of end device sSerial with the four AD counts, as
    ''' msSerialZ_DataReceived hands it to AddText: two hex digits and a space a byte.
    ''' </summary>
    Public Function Frame(ByVal sSerial As String, ByVal ParamArray ad() As Integer) As String
        Dim bytes As New List(Of Integer) From {&H92, 0, &H13, &HA2, 0}
        For i = 0 To 3
            bytes.Add(Convert.ToInt32(sSerial.Substring(2 * i, 2), 16))
        Next
        bytes.AddRange({&HFF, &HFE, &H41, 1, 0, 0, &HF})
        For Each count In ad
            bytes.Add(count \ 256) : bytes.Add(count Mod 256)
        Next
        bytes.Add(255 - (bytes.Sum() And 255))
        bytes.InsertRange(0, {&H7E, 0, &H18})
        Return String.Concat(bytes.Select(Function(b) b.ToString("X2") & " "))
    End Function

    ''' <summary>Hands frames to Form1.AddText as the XBee port's DataReceived does.</summary>
    Public Sub Receive(ByVal ParamArray frames() As String)
        ' MeasZ records only below second 59.
        Do While Now.Second >= 58
            Threading.Thread.Sleep(200)
        Loop
        For Each sFrame In frames
            CallPrivate(Form1, "AddText", sFrame)
        Next
    End Sub

    ''' <summary>
    ''' Runs an action that shows modal dialogs and answers them in turn as a user would: types the
    ''' next answer into a dialog's text box, if it has one, and presses OK or Open. Returns how many
    ''' dialogs it answered.
    ''' </summary>
    Public Function Answering(ByVal action As Action, ByVal ParamArray answers() As String) As Integer
        Dim iSeen As Integer = 0, iAnswer As Integer = 0
        Dim tmr As New Timer With {.Interval = 200}
        AddHandler tmr.Tick,
            Sub()
                For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso f.Visible).ToList()
                    Dim controls = All(dialog)
                    ' The text box of InputBox, or the file name box of the open dialog.
                    Dim box = controls.FirstOrDefault(Function(c) TypeOf c Is TextBox OrElse
                        (c.GetType() Is GetType(ComboBox) AndAlso Not c.Text.Contains("(*.")))
                    If box IsNot Nothing AndAlso iAnswer < answers.Length Then
                        box.Text = answers(iAnswer)
                        iAnswer += 1
                    End If
                    iSeen += 1
                    controls.OfType(Of Button)().First(Function(b) b.Text = "OK" OrElse b.Text = "Open").PerformClick()
                Next
            End Sub
        tmr.Start()
        Try
            action()
        Finally
            tmr.Stop()
        End Try
        Return iSeen
    End Function

    Private Function All(ByVal parent As Control) As List(Of Control)
        Dim list As New List(Of Control)
        For Each child As Control In parent.Controls
            list.Add(child)
            list.AddRange(All(child))
        Next
        Return list
    End Function

    Public Function WaitFor(ByVal condition As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until condition() OrElse Now > until
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Return condition()
    End Function
End Module
