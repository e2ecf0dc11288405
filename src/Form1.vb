' Receives radio frames as bytes on msSerialZ, turns each byte into two-digit hex text, and parses
' that text per end device into averaged counts in XBeeMR. It appends those counts as fixed-size
' records to the random-access slip file named by Data.PathSlip, then lists the newest records in
' txtSlip and rewrites Meas.txt or Meas.csv. Settings are kept as one record each in Slip.bin
' (Data) and TDSrs232.bin (rs232); Form1_Load reads them before any other method uses them.
' Received data takes the path DataReceived, AddText on the UI thread, MeasZ, SlipBR1, ListR1 and
' MakeMeas1, and MeasZ then runs Alarm1 for each device. ListR/MakeMeas and List/MakeMeasCSV do
' the same work for the SOKUTEI_R and SOKUTEI record layouts, and the menu handlers open, convert
' and trim these files and fill in the other forms.
Imports System.IO
Imports System.IO.Ports
Imports System.Text
Imports System.Windows.Forms.DataVisualization.Charting
Imports Microsoft.VisualBasic.FileIO

Public Class Form1

    Private response As MsgBoxResult
    ''' <summary>
    ''' Scale factor applied to stored counts throughout this form; a count of 500 gives 500 ×
    ''' 1.1730206E-03 ≈ 0.587. ADf uses the same factor as the literal 0.0011730205733329058, and
    ''' Collect uses 100 times it, so changing it here alone leaves those two out of step.
    ''' </summary>
    Const KEISU As Single = 1.1730206E-03
    ''' <summary>
    ''' Holds the latest averaged counts per device row 0-3 and channel 0-3 (AD0-AD2 and battery).
    ''' MeasZ fills it, SlipBR1 stores it and Alarm1 checks it. Setup > XBee reads at most four end
    ''' devices from the device file, one a row.
    ''' </summary>
    Private XBeeMR(3, 3) As Integer '0-15
    ''' <summary>
    ''' SlipB copies the first iDevice rows of this array into Meas.M before it appends a SOKUTEI
    ''' record, which has room for 20 device rows.
    ''' </summary>
    Private XBeeM(19, 3) As Single
    ''' <summary>
    ''' Form1_Load declares a local string with the same name, so the HTML header text it builds
    ''' there never reaches this builder.
    ''' </summary>
    Private Header As New System.Text.StringBuilder
    ''' <summary>
    ''' Collects the "XX " text of received bytes across DataReceived events. AddText clears it only
    ''' once rs232.iPacket complete rows are present, so a partial packet carries over to the next
    ''' event.
    ''' </summary>
    Private textBuff As New System.Text.StringBuilder

    ''' <summary>
    ''' msSerialZ_DataReceived runs on a serial-port worker thread and uses this signature with
    ''' Me.Invoke, so that AddText touches controls only on the UI thread.
    ''' </summary>
    Public Delegate Sub dlgAddText(ByVal str As String)

    ''' <summary>
    ''' Sizes the arrays inside Data and rs232 before anything reads or fills them. It then loads
    ''' Slip.bin or creates it with defaults, and loads TDSrs232.bin or falls back to built-in
    ''' serial defaults. Every other method depends on these structures being filled here first.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Initialize

        ReDim Data.OffsetTemp(3)
        ReDim Data.Offset(3)
        ReDim rs232.fAr(7, 1)
        ReDim rs232.fLq(7, 1)
        ReDim rs232.Gain(4)
        ReDim rs232.ADC_Offset(4, 1)
        ReDim rs232.iSDL(19, 1)

        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.DesktopLocation = New System.Drawing.Point(0, 0)
        Text = "Slip21 "

        Me.ToolStripProgressBar1.Minimum = 0
        Me.ToolStripProgressBar1.Maximum = 10

        lblTime.Text = "Time"
        lblStartTime.Text = "StartTime"
        lblElapsed.Text = "0.0 [h]"
        ToolStripStatusLabel1.Text = "Used: "
        ToolStripStatusLabel3.Text = "CHRs: "

        lblLatest.Text = "Latest: "
        cmdMCU.Enabled = False

        flagAlarm = False

        ' Slip.bin holds a single record of Len(Data) bytes, always at record number 1, both when
        ' it is written and when it is read back.
        Dim iSize As Integer = Len(Data)
        Dim iFile As Integer
        iFile = FreeFile()

        ' Dir$ returns an empty string when no match exists, so a missing Slip.bin takes the
        ' first-run branch, which writes the defaults below.
        If Microsoft.VisualBasic.Len(Dir$("Slip.bin")) = 0 Then
            Dim Header As String = "<html><head><META HTTP-EQUIV=content-type CONTENT=text/html; charset=US-ASCII><title>" & vbCrLf & "Sample -Enoki Sensor" & vbCrLf & "</title></head><body><table border=1 cellspacing=0><caption>Measurement (GMT+9)"

            frmMath1011.txtHtm.Text = Header

            Data.PathSlip = CurDir()
            Data.PathMeas = CurDir()
            Data.PathLog = CurDir()
            Data.Header = Header
            Data.Length = 1000
            Data.Lines = 240
            Data.Interval = 15000
            Data.Math = False
            Data.MathShow = False
            Data.R = 1
            ' With Data.Length = 1000 the limit is 1,024,000 characters. The listing loops stop
            ' adding records once the text passes this limit. The branch for a stored Slip.bin
            ' adds another 1000 characters.
            txtSlip.MaxLength = Data.Length * 1024
            ' MakeHtm reads each OffsetTemp flag per column: True prints one decimal place (000.0)
            ' and False prints three (00.000).
            Data.OffsetTemp(0) = False
            Data.OffsetTemp(1) = True
            Data.OffsetTemp(2) = True
            Data.OffsetTemp(3) = False
            Data.Offset(0) = 0
            Data.Offset(1) = 500
            Data.Offset(2) = 500
            Data.Offset(3) = 0

            Data.sFrom = "from@gmail.com"
            Data.sTo = "to@gmail.com"
            Data.sPSW = "password"
            Data.sSub = "[Alarm]"
            Data.sSMTP = "smtp.gmail.com"
            Data.iPort = 587

            ' The first run writes the defaults at once, so later starts take the branch that
            ' reads Slip.bin.
            FileOpen(iFile, "Slip.bin", OpenMode.Random, , , iSize)
            FilePut(iFile, Data, 1)
            FileClose(iFile)
        Else
            iSize = Len(Data)
            FileOpen(iFile, "Slip.bin", OpenMode.Random, , , iSize)

            FileGet(iFile, Data, 1)
            FileClose(iFile)
            ' The paths are trimmed because they are later joined with "\Meas.txt" and opened;
            ' stray padding would make those paths differ.
            Data.PathSlip = Trim(Data.PathSlip)
            Data.PathMeas = Trim(Data.PathMeas)
            txtSlip.MaxLength = (1024 * Data.Length) + 1000
        End If

        ' **** TDSrs232.bin *****
        If Microsoft.VisualBasic.Len(Dir$("TDSrs232.bin")) <> 0 Then 'TDSrs232.bin exists
            ' File number 11 is hard-coded, so nothing else may hold number 11 while this runs.
            ' FileClose is outside the Try, so the handle is released even after a failed read.
            Try
                FileOpen(11, "TDSrs232.bin", OpenMode.Random, , , Len(rs232))
                FileGet(11, rs232, 1)
            Catch ex As Exception
                MsgBox("TDSrs232.bin is old version or broken", MsgBoxStyle.Exclamation)
            End Try
            FileClose(11)
            rs232.sCom = Trim(rs232.sCom)
            rs232.sPath = Trim(rs232.sPath)
            rs232.sSpeed = Trim(rs232.sSpeed)
            rs232.sDelimiter = Trim(rs232.sDelimiter)
            rs232.sFlow = Trim(rs232.sFlow)
            rs232.sComZ = Trim(rs232.sComZ)

        Else 'TDSrs232.bin doesn't exit
            ' These defaults stay in memory only, because this branch does not write TDSrs232.bin.
            rs232.sCom = "COM1"
            rs232.sSpeed = "9600"
            rs232.iMeasurement = 1
            rs232.sPath = CurDir()
            rs232.iIdleTime = 50
            rs232.Flat = True
            rs232.iSampling = 1 'min. SL1 device1  SL2 device2
            rs232.iSamplingSYNC = 1 'min.
            rs232.sFlow = "None"
            rs232.sDelimiter = "CRLF"
            rs232.sComZ = "unused"
            rs232.iPacket = 1

            ' Only rows 0-3 get defaults here; Gain(4), ADC_Offset row 4 and fAr/fLq rows 4-7 stay
            ' 0.
            For m = 0 To 3
                rs232.ADC_Offset(m, 0) = 500
                rs232.ADC_Offset(m, 1) = 500
                rs232.Gain(m) = 2.099 'Gain(0-3) <=> Gain(1-4) measurement
            Next m
            ' MeasZ scales the averaged battery channel by iBAT / 1000, so 3060 multiplies it by
            ' 3.06.
            rs232.iBAT = 3060
            ' iDevice sets how many device rows each listing, each ReDim of M and the alarm loop
            ' cover. MenuSetupXBee later replaces it with the number of E lines in the device
            ' file.
            rs232.iDevice = 3

            ' The limits of ±99 keep Alarm1 quiet unless a converted value goes above 99 or below
            ' -99, until MenuAlarm loads real limits.
            For n = 0 To 3
                rs232.fLq(n, 0) = 99
                rs232.fLq(n, 1) = -99
                rs232.fAr(n, 0) = 99
                rs232.fAr(n, 1) = -99
            Next n
        End If

        Dim sFileS As String = Trim(Data.PathSlip)
        Dim msg As String
        If Not File.Exists(sFileS) Then
            msg = "Not found: " + sFileS + vbCrLf + "Open another file or click File-New"
        End If
        Text = "Slip21 "
    End Sub

    ''' <summary>
    ''' Reads the newest record and then walks backward while records stay within 2400 of its iDate.
    ''' For device row 0 only, it tracks the maximum and minimum of the first three M columns. The
    ''' results are written to three labels, appended to Meas.txt and returned. Because iDate is
    ''' yyMMddHHmm, two records of the same day differ by at most 2359, and any earlier day differs
    ''' by at least 7641. The window is therefore exactly the newest record's calendar day.
    ''' </summary>
    Private Function Kyokuchi()
        Dim i As Integer, id As Integer, MeasR1 As New SOKUTEI_R1, Y As New System.Text.StringBuilder
        ReDim MeasR1.M(rs232.iDevice - 1, 3)
        Dim iSize As Integer = Len(MeasR1)
        Dim iFile As Integer = FreeFile()

        FileOpen(iFile, Data.PathSlip, OpenMode.Random, _
            OpenAccess.Read, OpenShare.Shared, iSize)
        ' Dividing gives a Double, which is rounded into the Integer. A 4000-byte file with
        ' 40-byte records gives 100 records, and the newest record is the last one.
        Dim iRecord As Integer = LOF(iFile) / iSize

        FileGet(iFile, MeasR1, iRecord)
        id = MeasR1.iDate

        ' Both extremes start from the newest record, so a day with only that record shows the
        ' same value twice.
        Dim Ar1Max As Integer = MeasR1.M(0, 0), Ar1Min As Integer = MeasR1.M(0, 0)
        Dim Lq1Max As Integer = MeasR1.M(0, 1), Lq1Min As Integer = MeasR1.M(0, 1)
        Dim Sn1Max As Integer = MeasR1.M(0, 2), Sn1Min As Integer = MeasR1.M(0, 2)
        For i = iRecord To 1 Step -1
            FileGet(iFile, MeasR1, i)
            ' Example: a newest iDate of 1701311530 keeps 1701310005 (difference 1525) and stops
            ' at 1701302350 (difference 8180).
            If id - MeasR1.iDate > 2400 Then
                Exit For
            End If
            If MeasR1.M(0, 0) > Ar1Max Then
                Ar1Max = MeasR1.M(0, 0)
            End If
            If MeasR1.M(0, 0) < Ar1Min Then
                Ar1Min = MeasR1.M(0, 0)
            End If
            If MeasR1.M(0, 1) > Lq1Max Then
                Lq1Max = MeasR1.M(0, 1)
            End If
            If MeasR1.M(0, 1) < Lq1Min Then
                Lq1Min = MeasR1.M(0, 1)
            End If
            If MeasR1.M(0, 2) > Sn1Max Then
                Sn1Max = MeasR1.M(0, 2)
            End If
            If MeasR1.M(0, 2) < Sn1Min Then
                Sn1Min = MeasR1.M(0, 2)
            End If
        Next i
        'A/D to temp
        Dim M01 As Single
        Dim M02 As Single
        ' The column is printed in volts with two decimals; a count of 1000 shows as 1.17.
        M01 = KEISU * Ar1Max
        M02 = KEISU * Ar1Min
        ' Each format has a positive and a negative section, and the positive one begins with a
        ' space so that signed values line up.
        lblM0.Text = "01Sn [V]" & vbCrLf & M01.ToString(" 0.00;-0.00") & M02.ToString("  0.00; -0.00")
        Dim M11 As Single
        Dim M12 As Single

        ' The count is converted to volts, 0.5 is subtracted and the result is multiplied by 100.
        ' A count of 639 gives 0.7496, then 0.2496, and prints as 25.0.
        M11 = (KEISU * Lq1Max - 0.5) * 100
        M12 = (KEISU * Lq1Min - 0.5) * 100
        lblM1.Text = "01Ar [C]" & vbCrLf & M11.ToString(" 0.0;-0.0") & M12.ToString("  0.0; -0.0")
        Dim M21 As Single
        Dim M22 As Single

        M21 = (KEISU * Sn1Max - 0.5) * 100
        M22 = (KEISU * Sn1Min - 0.5) * 100
        lblM2.Text = "01Lq [C]" & vbCrLf & M21.ToString(" 0.0;-0.0") & M22.ToString("  0.0; -0.0")

        FileClose(iFile)

        Y = Y.Append(lblM0.Text + vbCrLf)
        Y = Y.Append(lblM1.Text + vbCrLf)
        Y = Y.Append(lblM2.Text)

        ' The second argument True appends to Meas.txt, so each call adds a block. MakeMeas1 and
        ' MakeMeas overwrite the same file.
        Dim sw As New StreamWriter(Data.PathMeas + "\Meas.txt", True)
        sw.WriteLine(vbCrLf & Y.ToString)
        sw.Close()
        Return Y
    End Function
    ''' <summary>
    ''' Appends one text row for a record: a six-digit record number, the date from sDateTime, then
    ''' Ar columns, Lq columns, Sn columns and one battery column per device. Label must produce the
    ''' same column order for the header. Device code 110 gives Ar (110/10 ≥ 1), no Lq (110 Mod 10 =
    ''' 0) and Sn (110/100 ≥ 1).
    ''' </summary>
    Private Sub Collect(ByRef sText As StringBuilder, ByVal MeasR1 As SOKUTEI_R1, ByVal iRecord As Integer, ByVal iDevice As Short)

        sText.Append("" & Format(iRecord, "000000"))

        Dim Stemp As Single
        sText.Append(" " & sDateTime(MeasR1.iDate))

        Dim fM As Single
        For id = 0 To iDevice - 1
            ' The division test is true for any code of 10 or more, so it looks at the whole code,
            ' not at one digit alone.
            If rs232.iSDL(id, 1) / 10 >= 1 Then '10の位が0でなければ
                fM = KEISU * MeasR1.M(id, 1)
                ' Ar values use the device's first ADC_Offset column, and Lq values below use the
                ' second.
                Stemp = VoltToTemp(fM, rs232.ADC_Offset(id, 0))
                ' Each value is padded to five characters to fit under Label's five-character "
                ' 01Ar" headings.
                sText.Append(Stemp.ToString("00.0;-0.0").PadLeft(5))
            End If
        Next id
        For id = 0 To rs232.iDevice - 1
            If rs232.iSDL(id, 1) Mod 10 = 1 Then '1の位が1なら
                fM = KEISU * MeasR1.M(id, 2)
                Stemp = VoltToTemp(fM, rs232.ADC_Offset(id, 1))
                sText.Append(Stemp.ToString("00.0;-0.0").PadLeft(5))
            End If
        Next id
        For id = 0 To iDevice - 1
            If rs232.iSDL(id, 1) / 100 >= 1 Then '100の位が0でなければ
                ' The factor is 100 × KEISU. A count of 500 gives 58.65, which prints as 059 and
                ' fits under the four-character " 1Sn" heading.
                fM = (0.11730205733329058R * MeasR1.M(id, 0))
                sText.Append(" " + fM.ToString("000"))
            End If
        Next id

        For id = 0 To iDevice - 1
            ' MeasZ stored the battery count × 852.5 × KEISU × iBAT/1000, so this column shows
            ' about count × KEISU × iBAT/1000. Example: count 800 with iBAT 3060 is stored as 2448
            ' and shows 2.87.
            fM = KEISU * MeasR1.M(id, 3)
            sText.Append(fM.ToString(" 0.00"))
        Next id
        sText.Append(vbCrLf)
    End Sub

    ''' <summary>
    ''' Lists records from RecMax down toward 1, one Collect row each, until the text passes
    ''' txtSlip.MaxLength. It then updates the oldest-record and usage labels and calls MakeMeas1 on
    ''' the same open file. This method closes iFile itself, so callers must not read from that
    ''' handle afterwards.
    ''' </summary>
    Private Sub ListR1(ByVal RecMax As Integer, ByVal iFile As Integer, ByVal iDevice As Short)
        Dim lngF As Single
        Dim sBuff As New StringBuilder
        Dim iLast As Integer
        Dim id As Integer, idp As Integer
        Dim MeasR1 As New SOKUTEI_R1
        ReDim MeasR1.M(iDevice - 1, 3)

        Dim sText As New StringBuilder
        FileGet(iFile, MeasR1, RecMax)
        sBuff = Label()
        sText.Append(sBuff)
        iLast = 0
        For id = RecMax To 1 Step -1
            ' The check runs before each row is added, so the text can end one row past MaxLength.
            ' MaxLength limits only typing, so assigning the longer text still works.
            If sText.Length > txtSlip.MaxLength Then
                Exit For
            End If
            FileGet(iFile, MeasR1, id)
            iLast = id
            Collect(sText, MeasR1, id, iDevice)
            ' Progress runs 0-10. With RecMax 200 and record 150 the value is 500/200 = 2.5, which
            ' is rounded to 2; it never reaches the Maximum of 10.
            idp = ((RecMax - id) * 10) / RecMax
            ToolStripProgressBar1.Value = idp
        Next id
        txtSlip.Text = sText.ToString
        lblLast.Text = "Oldest: " & vbCrLf & iLast
        ' After the loop MeasR1 holds the last record read, so this shows the oldest listed date.
        slblIdate.Text = "Bottom date: " & sDateTime(MeasR1.iDate)
        Dim lngCHRs As Long
        lngCHRs = sText.Length
        ToolStripStatusLabel3.Text = "CHRs: " & lngCHRs

        ' The "0%" format multiplies by 100, so 512000 of 1024000 characters shows as 50%.
        lngF = lngCHRs / txtSlip.MaxLength
        ToolStripStatusLabel1.Text = "Used: " & Format(lngF, "0%")

        ' MakeMeas1 reads from iFile again, so it has to run before the FileClose below.
        MakeMeas1(RecMax, iFile, iDevice)

        sText.Clear()
        FileClose(iFile)
        ToolStripProgressBar1.Value = 0
    End Sub

    Private Function sDateTime(ByVal iDate As Long) 'for ListR1()
        ' Dividing a Long with / gives a Double, which is rounded back into the Long. HHmm
        ' is at most 2359, so the fraction stays below .5 and the result is the yyMMdd part. For
        ' example, 1701311530 gives "17/01/31;15:30".
        Dim idate2 As Integer = iDate Mod 10000  '0000-2359
        Dim sTime As String = idate2.ToString("00:00")
        iDate /= 10000 'yymmdd
        Dim sDate As String = iDate.ToString("00/00/00")
        sDate &= ";" & sTime
        Return sDate
    End Function

    ''' <summary>
    ''' Lists SOKUTEI_R records newest first into txtSlip and builds a CSV copy of the same rows at
    ''' the same time. Meas.txt gets the text rows and Meas.csv gets the CSV rows. Temperatures here
    ''' use a fixed offset of 500 rather than rs232.ADC_Offset, and the columns go Sn, Ar, Lq,
    ''' battery. iFile is closed here.
    ''' </summary>
    Private Sub ListR(ByVal RecMax As Integer, ByVal iFile As Integer, ByVal iDevice As Short)
        Dim lngF As Single
        Dim sbBuff As New StringBuilder
        Dim sbR1 As New StringBuilder
        Dim iLast As Integer
        Dim id As Integer, idp As Integer, iRec As Integer, idate As Integer
        Dim MeasR As New SOKUTEI_R
        Dim s As String
        Dim sText As New System.Text.StringBuilder
        Dim sPrint As New System.Text.StringBuilder
        Dim sPrintCSV As New System.Text.StringBuilder
        ReDim MeasR.M(iDevice - 1, 3)

        sbBuff = Label()
        sText.Append(sbBuff)
        sbR1.Append(sbBuff)
        iLast = 0

        For iRec = RecMax To 1 Step -1
            If sText.Length > txtSlip.MaxLength Then '64KB - 続く（字数制限なし）
                Exit For
            End If
            FileGet(iFile, MeasR, iRec)

            If iRec = RecMax Then
                idate = MeasR.iDate
            End If
            iLast = iRec
            sText.Append("" & Format(iRec, "000000"))
            sbR1.Append("" & Format(iRec, "000000"))

            ' The ten-digit iDate gets a space after yyMMdd, for example "170131 1530". MakeMeas
            ' relies on this layout, reading 11 characters from the ninth character of a row.
            s = MeasR.iDate.ToString.Insert(6, " ")
            sText.Append(" " & s) '日付を討ち出す
            s = MeasR.iDate.ToString
            sbR1.Append("," & s) '日付を討ち出す
            Dim Stemp As Single

            Dim wMeasR As Single
            For id = 0 To iDevice - 1
                If rs232.iSDL(id, 1) / 100 >= 1 Then '100の位が0でなければ
                    wMeasR = KEISU * MeasR.M(id, 0)
                    sText.Append(" " + wMeasR.ToString("0.00"))
                    sbR1.Append("," + wMeasR.ToString("0.00"))
                End If
            Next id

            For id = 0 To iDevice - 1
                If rs232.iSDL(id, 1) / 10 >= 1 Then '10の位が0でなければ
                    wMeasR = KEISU * MeasR.M(id, 1)
                    Stemp = VoltToTemp(wMeasR, 500)
                    sText.Append(Stemp.ToString("0.0;-0.0").PadLeft(5))
                    sbR1.Append("," & Stemp.ToString(" 00.0;-00.0")) 'CSV
                End If
            Next id
            For id = 0 To rs232.iDevice - 1
                If rs232.iSDL(id, 1) Mod 10 = 1 Then '1の位が1なら
                    wMeasR = KEISU * MeasR.M(id, 2)
                    Stemp = VoltToTemp(wMeasR, 500)
                    sText.Append(Stemp.ToString(" 0.0;-0.0").PadLeft(5))
                    sbR1.Append("," & Stemp.ToString(" 00.0;-00.0")) 'CSV
                End If
            Next id

            For id = 0 To iDevice - 1
                wMeasR = KEISU * MeasR.M(id, 3)
                sText.Append(wMeasR.ToString(" 0.00"))
                sbR1.Append("," + wMeasR.ToString("0.00"))
            Next id
            sText.Append(vbCrLf)
            sbR1.Append(vbCrLf)

            ' Assigning a StringBuilder copies the reference, not the text. The newest record
            ' always passes this test (difference 0), so from the first pass sPrint and sPrintCSV
            ' are the same builders as sText and sbR1 and keep growing with them. MakeMeas and
            ' MakeMeasCSV therefore get the full listing and do the time cut themselves.
            If idate - MeasR.iDate < 2400 Then
                sPrint = sText
                sPrintCSV = sbR1
            End If

            idp = ((RecMax - iRec) * 10) / RecMax
            ToolStripProgressBar1.Value = idp
        Next iRec

        txtSlip.Text = sText.ToString
        lblLast.Text = "Oldest: " & vbCrLf & iLast

        ' Str puts a leading space before a positive number.
        slblIdate.Text = "Old date: " & Str(MeasR.iDate)

        Dim lngCHRs As Long
        lngCHRs = sText.Length
        ToolStripStatusLabel3.Text = "CHRs: " & lngCHRs

        lngF = lngCHRs / txtSlip.MaxLength
        ToolStripStatusLabel1.Text = "Used: " & Format(lngF, "0%")
        FileClose(iFile) 'Slipファイルを閉じる

        '***書き込み***
        MakeMeas(sPrint, Data.PathMeas + "\Meas.txt")
        MakeMeasCSV(sPrintCSV, Data.PathMeas + "\Meas.csv")
        sText.Clear()
        sbR1.Clear()
        ToolStripProgressBar1.Value = 0
    End Sub
    ''' <summary>
    ''' Does the same as ListR for SOKUTEI records. Their M values are already scaled, so they are
    ''' printed or converted without KEISU.
    ''' </summary>
    Private Sub List(ByVal RecMax As Integer, ByVal iFile As Integer, ByVal iDevice As Short)
        Dim iSampling As Integer
        Dim iCount As Integer
        Dim lngF As Single
        Dim sbBuff As New StringBuilder
        Dim sbMeas As New StringBuilder
        Dim iLast As Integer
        Dim id As Integer, idp As Integer, iRec As Integer, idate As Integer
        Dim Meas As New SOKUTEI
        ' This local string hides the sDateTime function inside this method. After the loop it
        ' holds the oldest listed record's date without the space.
        Dim sDateTime As String
        Dim sText As New System.Text.StringBuilder
        Dim sPrint As New System.Text.StringBuilder
        Dim sPrintCSV As New System.Text.StringBuilder
        ReDim Meas.M(19, 3)
        sbBuff = Label()
        sText.Append(sbBuff)
        sbMeas.Append(sbBuff)
        iLast = 0
        sDateTime = "" 'For no Date Skip
        For iRec = RecMax To 1 Step -1 'The latest data is the highest number
            If sText.Length > txtSlip.MaxLength Then '64KB
                Exit For
            End If
            FileGet(iFile, Meas, iRec)

            If iRec = RecMax Then
                idate = Meas.iDate
            End If
            iLast = iRec
            sText.Append("" & Format(iRec, "000000"))
            sbMeas.Append("" & Format(iRec, "000000"))

            sDateTime = Meas.iDate.ToString
            sDateTime = sDateTime.Insert(6, " ")
            sText.Append(" " & sDateTime) '日付を討ち出す
            sDateTime = Meas.iDate.ToString
            sbMeas.Append("," & sDateTime) '日付を討ち出す
            Dim Stemp As Single

            For id = 0 To iDevice - 1
                If rs232.iSDL(id, 1) / 100 >= 1 Then '100の位が0でなければ
                    sText.Append(" " + Meas.M(id, 0).ToString("0.00"))
                    sbMeas.Append("," + Meas.M(id, 0).ToString("0.00"))
                End If
            Next id


            For id = 0 To iDevice - 1
                If rs232.iSDL(id, 1) / 10 >= 1 Then '10の位が0でなければ
                    Stemp = VoltToTemp(Meas.M(id, 1), 500)
                    sText.Append(Stemp.ToString("0.0;-0.0").PadLeft(5))
                    sbMeas.Append("," & Stemp.ToString(" 00.0;-00.0")) 'CSV
                End If
            Next id
            For id = 0 To rs232.iDevice - 1
                If rs232.iSDL(id, 1) Mod 10 = 1 Then '1の位が1なら
                    Stemp = VoltToTemp(Meas.M(id, 2), 500)
                    sText.Append(Stemp.ToString(" 0.0;-0.0").PadLeft(5))
                    sbMeas.Append("," & Stemp.ToString(" 00.0;-00.0")) 'CSV
                End If
            Next id

            For id = 0 To iDevice - 1
                sText.Append(Meas.M(id, 3).ToString(" 0.00"))
                sbMeas.Append("," + Meas.M(id, 3).ToString("0.00"))
            Next id

            If iCount < iSampling Then
                iCount += 1
            End If

            Dim bDate As Boolean = Data.Both

            sText.Append(vbCrLf)
            sbMeas.Append(vbCrLf)

            If idate - Meas.iDate < 2400 Then
                sPrint = sText
                sPrintCSV = sbMeas
            End If

            idp = ((RecMax - iRec) * 10) / RecMax
            ToolStripProgressBar1.Value = idp
        Next iRec

        txtSlip.Text = sText.ToString
        lblLast.Text = "Oldest: " & vbCrLf & iLast
        slblIdate.Text = "Old date: " & sDateTime
        Dim lngCHRs As Long
        lngCHRs = sText.Length
        ToolStripStatusLabel3.Text = "CHRs: " & lngCHRs

        lngF = lngCHRs / txtSlip.MaxLength
        ToolStripStatusLabel1.Text = "Used: " & Format(lngF, "0%")
        FileClose(iFile)

        '***書き込み***
        MakeMeas(sPrint, Data.PathMeas + "\Meas.txt")
        MakeMeasCSV(sPrintCSV, Data.PathMeas + "\Meas.csv")
        sText.Clear()
        sbMeas.Clear()

        ToolStripProgressBar1.Value = 0
    End Sub


    ''' <summary>
    ''' Overwrites sPath with the builder's full text, with no time cut. A failed write is reported
    ''' in a message box instead of being thrown.
    ''' </summary>
    Private Sub MakeMeasCSV1(ByRef s As StringBuilder, ByRef sPath As String)

        Dim sMeas As String = s.ToString '書き込み文字

        Try
            Dim sw As New System.IO.StreamWriter(sPath, False)

            sw.Write(sMeas)
            sw.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the header line and the newest CSV rows, and cuts the text at the first row that is
    ''' two or more days old, or from yesterday at or before the current HHmm. Example at 170131
    ''' 15:30: 1701301600 is kept and 1701301530 is cut. The date is read as ten digits starting
    ''' nine characters after the CRLF, just after "000123,".
    ''' </summary>
    Private Sub MakeMeasCSV(ByRef s As StringBuilder, ByRef sPath As String)
        Dim iNowMin As Integer
        Dim iNowYYMMDD As Integer
        Dim iRecYYMMDD As Integer
        Dim iRecMin As Integer
        Dim i As Integer
        Dim iNext As Integer
        Dim sRecTime As String
        Dim sMeas As String = s.ToString '書き込み文字

        iNowMin = Format(Now, "HHmm")
        iNowYYMMDD = Format(Now, "yyMMdd")
        ' The search starts at the header's CRLF. The first date read belongs to the second data
        ' row, so the newest row is never tested and is always kept.
        i = sMeas.IndexOf(vbCrLf) '改行コードまで
        Do While 0 <= i
            iNext = i + vbCrLf.Length '改行コードの次の行頭を調べる
            If iNext >= sMeas.Length Then '最後まで行った時
                Exit Do
            End If
            i = sMeas.IndexOf(vbCrLf, iNext)
            ' This stops when the CRLF found is too near the end to hold a date. The loop depends
            ' on every row ending in vbCrLf, as ListR and List write them.
            If i > sMeas.Length - 9 Then Exit Do
            sRecTime = sMeas.Substring(i + 9, 10)
            iRecMin = Integer.Parse(sRecTime) Mod 10000
            iRecYYMMDD = Integer.Parse(sRecTime) / 10000
            If iRecYYMMDD <= iNowYYMMDD - 2 Or (iRecYYMMDD = iNowYYMMDD - 1 And iRecMin <= iNowMin) Then
                ' Left(sMeas, i) drops the cut row and everything older, including the CRLF just
                ' before it.
                sMeas = Microsoft.VisualBasic.Strings.Left(sMeas, i)
                Exit Do
            End If
        Loop
        Try
            Dim sw As New System.IO.StreamWriter(sPath, False)

            sw.Write(sMeas)
            sw.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Writes a Meas.txt made of the header and the rows for roughly the last day, counted from the
    ''' newest record rather than from the clock. It keeps rows on the newest record's day of the
    ''' month, plus rows from the day before whose HHmm is later than the newest record's. Example:
    ''' with a newest record of 1701311530, rows on the 31st are kept, 1701301531 is kept and
    ''' 1701301530 ends the list. Rows are read from iFile, which the caller still holds open.
    ''' </summary>
    Private Sub MakeMeas1(ByVal RecMax As Integer, ByVal iFile As Integer, ByVal iDevice As Short)
        Dim f1 As Single

        Dim sb As New StringBuilder
        Dim iDay As Integer
        Dim MeasR1 As New SOKUTEI_R1
        Dim sText As New System.Text.StringBuilder
        ReDim MeasR1.M(iDevice - 1, 3)

        sb = Label()
        sText.Append(sb)

        FileGet(iFile, MeasR1, RecMax)
        ' Integer division by 10000 leaves yyMMdd, because HHmm/10000 is at most 0.2359 and is
        ' rounded away. Mod 10000 then gives MMdd and Mod 100 gives dd.
        Dim iY1 As Integer = MeasR1.iDate / 10000 '20170131
        Dim iMin As Integer = MeasR1.iDate Mod 10000 '時分
        Dim iMD As Integer = iY1 Mod 10000 '131'----
        Dim iDay1 As Integer = iMD Mod 100
        Dim iHM As Integer
        For i = RecMax To 1 Step -1
            If sText.Length > txtSlip.MaxLength Then '64KB
                Exit For
            End If
            FileGet(iFile, MeasR1, i)
            iY1 = MeasR1.iDate / 10000 '20170131--'
            iHM = MeasR1.iDate Mod 10000 '時分
            iMD = iY1 Mod 10000 '131'----
            iDay = iMD Mod 100
            ' On the 1st, day-minus-one would be 0, so this branch accepts the listed month-end
            ' MMdd values instead. Example: with a newest record of 1703010800, rows on 0301 are
            ' kept, and rows on 0228 or 0229 after 08:00 are kept.
            If iDay1 = 1 Then '1日
                If iDay = 1 Then '1日のデータは書き込む
                    Collect(sText, MeasR1, i, iDevice)
                ElseIf (iMD = 1231 Or iMD = 1130 Or iMD = 1031 Or iMD = 930 _
                        Or iMD = 831 Or iMD = 731 Or iMD = 630 _
                        Or iMD = 531 Or iMD = 430 Or iMD = 331 _
                        Or iMD = 229 Or iMD = 228 Or iMD = 131) _
                        And iHM > iMin Then '前の月のデータ読み込み
                    Collect(sText, MeasR1, i, iDevice)
                Else
                    Exit For
                End If

            ElseIf iDay = iDay1 Then
                Collect(sText, MeasR1, i, iDevice)
            ElseIf iDay = iDay1 - 1 And iHM > iMin Then '測定が遅れた場合,d<dの場合設定時刻を間に合うようにプログラム上修正する
                Collect(sText, MeasR1, i, iDevice)

            Else
                Exit For
            End If

        Next i
        Dim sngM0 As Single

        For id = 0 To iDevice - 1
            If rs232.iSDL(id, 1) / 10 >= 1 Then '10の位が0でなければ
                f1 = KEISU * MeasR1.M(id, 1)
                sngM0 = VoltToTemp(f1, rs232.ADC_Offset(id, 0))
            End If
        Next id
        For id = 0 To rs232.iDevice - 1
            If rs232.iSDL(id, 1) Mod 10 = 1 AndAlso id = 0 Then '1の位が1なら

            End If
        Next id

        ' Meas.txt is overwritten, not appended. Clearing the read-only flag of an existing Meas.txt
        ' lets the writer open it; a missing one is created by the writer.
        Dim finfo As New FileInfo(Data.PathMeas + "\Meas.txt")
        If finfo.Exists Then finfo.IsReadOnly = False

        ' The second argument False makes the writer replace the file's contents instead of
        ' appending.
        Using swMeas As StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(Data.PathMeas + "\Meas.txt", False)
            swMeas.Write(sText)

            sText.Clear()
            swMeas.Close()
        End Using

    End Sub

    ''' <summary>
    ''' Writes the listing to sPath after cutting it at the first row outside the window measured
    ''' back from the current clock. Every row ends at a CRLF, and the date is read from a fixed
    ''' position after it. The newest data row is never tested, as in MakeMeasCSV. A failed write is
    ''' shown in a message box.
    ''' </summary>
    Private Sub MakeMeas(ByRef s As StringBuilder, ByRef sPath As String)
        Dim iTargetStart As DateTime
        Dim iToday As DateTime = DateAndTime.Today
        Dim iTarget1 As DateTime = iToday.AddDays(-1) ' iTargetを前日に設定する 
        iTargetStart = New DateTime(iToday.Year, iToday.Month, 1) '今月0時0分
        Dim iNowMMDD As Integer
        Dim iNowMin As Integer
        Dim iNowYYMMDD As Integer
        Dim iNowDD As Integer
        Dim iRecYYMMDD As Integer
        Dim iRecMin As Integer
        Dim iDateOnly As Integer
        Dim iRecDD As Integer
        Dim i As Integer
        Dim iNext As Integer
        Dim sRecTime As String
        Dim sMeas As String = s.ToString '書き込み文字
        iNowMin = Format(Now, "HHmm")
        iNowYYMMDD = Format(Now, "yyMMdd")
        iNowDD = Format(Now, "dd")
        iNowMMDD = Format(Now, "MMdd")
        i = sMeas.IndexOf(vbCrLf) '改行コードまで
        Do While 0 <= i
            iNext = i + vbCrLf.Length '改行コードの次の行頭を調べる
            If iNext >= sMeas.Length Then '最後まで行った時
                Exit Do
            End If
            i = sMeas.IndexOf(vbCrLf, iNext)
            If i > sMeas.Length - 9 Then Exit Do
            ' A row reads "000123 170131 1530", so its date begins nine characters after the CRLF
            ' that ends the row before it. Removing the space leaves 1701311530, which splits into
            ' HHmm 1530, yyMMdd 170131, MMdd 131 and dd 31.
            sRecTime = sMeas.Substring(i + 9, 11)
            sRecTime = sRecTime.Replace(" ", "")
            iRecMin = Integer.Parse(sRecTime) Mod 10000
            iRecYYMMDD = Integer.Parse(sRecTime) / 10000
            iDateOnly = iRecYYMMDD Mod 10000 '131'----
            iRecDD = iDateOnly Mod 100

            ' iTargetStart is the first of this month at midnight. On any other day the plain rule
            ' applies. On the 1st, subtracting 1 from yyMMdd gives day 00, which no record has, so
            ' each month has its own branch naming the previous month's last day as MMdd.
            If iToday <> iTargetStart Then '今月でない＝前日
                ' Rows older than the day before yesterday are cut, and so are rows from yesterday
                ' at or before the current HHmm. On the 2nd the number 170202 − 2 = 170200 still
                ' sorts below every January date, so the plain rule works there.
                If iRecYYMMDD <= iNowYYMMDD - 2 Or (iRecYYMMDD = iNowYYMMDD - 1 And iRecMin <= iNowMin) Then
                    sMeas = Microsoft.VisualBasic.Strings.Left(sMeas, i)
                    Exit Do
                End If
            ElseIf iNowMMDD = 201 Then 'For no Data Skip
                If iRecYYMMDD = iNowYYMMDD Or (iDateOnly = 131 And iRecMin <= iNowMin) Then
                    sMeas = Microsoft.VisualBasic.Strings.Left(sMeas, i)
                    Exit Do
                End If
            ElseIf iNowMMDD = 401 Then 'For no Data Skip
                If iRecYYMMDD = iNowYYMMDD Or (iDateOnly = 331 And iRecMin <= iNowMin) Then
                    sMeas = Microsoft.VisualBasic.Strings.Left(sMeas, i)
                    Exit Do
                End If
            ElseIf iNowMMDD = 501 Then 'For no Data Skip
                If iRecYYMMDD = iNowYYMMDD Or (iDateOnly = 430 And iRecMin <= iNowMin) Then
                    sMeas = Microsoft.VisualBasic.Strings.Left(sMeas, i)
                    Exit Do
                End If
            ElseIf iNowMMDD = 601 Then 'For no Data Skip
                If iRecYYMMDD = iNowYYMMDD Or (iDateOnly = 531 And iRecMin <= iNowMin) Then
                    sMeas = Microsoft.VisualBasic.Strings.Left(sMeas, i)
                    Exit Do
                End If
            ElseIf iNowMMDD = 701 Then 'For no Data Skip
                If iRecYYMMDD = iNowYYMMDD Or (iDateOnly = 630 And iRecMin <= iNowMin) Then
                    sMeas = Microsoft.VisualBasic.Strings.Left(sMeas, i)
                    Exit Do
                End If
            ElseIf iNowMMDD = 801 Then 'For no Data Skip
                If iRecYYMMDD = iNowYYMMDD Or (iDateOnly = 731 And iRecMin <= iNowMin) Then
                    sMeas = Microsoft.VisualBasic.Strings.Left(sMeas, i)
                    Exit Do
                End If
            ElseIf iNowMMDD = 901 Then 'For no Data Skip
                If iRecYYMMDD = iNowYYMMDD Or (iDateOnly = 831 And iRecMin <= iNowMin) Then
                    sMeas = Microsoft.VisualBasic.Strings.Left(sMeas, i)
                    Exit Do
                End If
            ElseIf iNowMMDD = 1001 Then 'For no Data Skip
                If iRecYYMMDD = iNowYYMMDD Or (iDateOnly = 930 And iRecMin <= iNowMin) Then
                    sMeas = Microsoft.VisualBasic.Strings.Left(sMeas, i)
                    Exit Do
                End If
            ElseIf iNowMMDD = 1101 Then 'For no Data Skip
                If iRecYYMMDD = iNowYYMMDD Or (iDateOnly = 1031 And iRecMin <= iNowMin) Then
                    sMeas = Microsoft.VisualBasic.Strings.Left(sMeas, i)
                    Exit Do
                End If
            ElseIf iNowMMDD = 1201 Then 'For no Data Skip
                If iRecYYMMDD = iNowYYMMDD Or (iDateOnly = 1130 And iRecMin <= iNowMin) Then
                    sMeas = Microsoft.VisualBasic.Strings.Left(sMeas, i)
                    Exit Do
                End If
            ElseIf iNowMMDD = 101 Or iNowMMDD = 301 Then 'For no Data Skip
                If iRecYYMMDD = iNowYYMMDD Then
                    sMeas = Microsoft.VisualBasic.Strings.Left(sMeas, i)
                    Exit Do
                End If
            End If
        Loop
        Try
            Dim sw As New System.IO.StreamWriter(sPath, False)

            sw.Write(sMeas)
            sw.Close()

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the header row for Collect's layout: "Record yy/mm/dd;HH:mm" is 21 characters, the
    ''' same as "000123 17/01/31;15:30". Ar, Lq, Sn and Bt headings follow, using the same code
    ''' tests as Collect. The function has no declared type, so callers receive the builder as
    ''' Object.
    ''' </summary>
    Private Function Label()

        Dim sb1 As New StringBuilder
        sb1.Append("Record yy/mm/dd;HH:mm")
        For id = 0 To rs232.iDevice - 1
            If rs232.iSDL(id, 1) / 10 >= 1 Then
                sb1.Append((id + 1).ToString(" 00") + "Ar")
            End If
        Next
        For id = 0 To rs232.iDevice - 1
            If rs232.iSDL(id, 1) Mod 10 = 1 Then
                sb1.Append((id + 1).ToString(" 00") + "Lq")
            End If
        Next
        For id = 0 To rs232.iDevice - 1
            If rs232.iSDL(id, 1) / 100 >= 1 Then
                ' Sn headings use a one-digit device number (" 1Sn", four characters) to match
                ' Collect's four-character " 059" values.
                sb1.Append((id + 1).ToString(" 0") + "Sn")
            End If
        Next
        For id = 0 To rs232.iDevice - 1
            sb1.Append((id + 1).ToString(" 00") + "Bt")
        Next

        sb1.Append(vbCrLf)
        Return sb1
    End Function

    ''' <summary>
    ''' Writes Data.PathLog\Slip.htm as an HTML table of at most Data.Lines rows (240 by default),
    ''' newest record first. Each row shows four value cells. The first iMeasurement cells come from
    ''' Offset(Meas1, jd); the others show Offset(Meas1, 3) when Data.Both is set, or an empty cell
    ''' otherwise. iFile is closed before the HTML is written.
    ''' </summary>
    Private Sub MakeHtm(ByVal RecMax As Integer, ByVal iFile As Integer, ByVal iMeasurement As Short)
        Dim Meas1 As New SOKUTEI, sData As String, wM As Double
        Dim id As Integer, idp As Integer 'Ar temp
        ReDim Meas1.M(19, 3)

        Dim sb As New StringBuilder
        sb.Clear()
        sb.Append(Trim(Data.Header))
        ' Without Data.Both a space is added before the caption ends.
        If Data.Both = False Then sb.Append(" ")
        sb.Append("</caption>")
        sb.Append("<tr align=center bgcolor=#eeeeee><td>Record</td>" + _
                  "<td>mmddhhmm</td><td width=55>XM1</td>" + _
                  "<td width=55>XM2</td><td width=55>XM3</td><td width=55>M4</tr>" & vbCrLf)

        For id = RecMax To 1 Step -1 'The latest data is the highest number
            idp += 1
            If idp > Data.Lines Or sb.Length > Int32.MaxValue Then
                Exit For
            End If
            FileGet(iFile, Meas1, id)
            sData = EliminateYear(Meas1.iDate)
            sb.Append("<tr align=center><td>" & Format(id, "0000") & "</td>" & _
                      "<td>" & sData & "</td>")
            For jd = 0 To 3
                If jd <= iMeasurement - 1 Then
                    wM = Offset(Meas1, jd)
                    If Data.OffsetTemp(jd) Then
                        ' The format string has a positive and a negative section, with the cell
                        ' tags as literal text around the digits.
                        sb.Append(wM.ToString("<td>000.0;<td>-000.0</td>"))
                    Else
                        sb.Append(wM.ToString("<td>00.000;<td>-00.000</td>"))
                    End If
                Else
                    If Data.Both = True Then
                        wM = Offset(Meas1, 3)
                        sb.Append(wM.ToString("<td>000.0</td>;<td>-000.0</td>"))
                    Else
                        sb.Append("<td><br></td>")
                    End If
                End If
            Next
            sb.Append("</tr>" & vbCrLf)
        Next id
        FileClose(iFile)
        sb.Append("</table></body></html>")
        Dim iLength As Long = sb.Length

        Dim iHtm As Integer
        iHtm = FreeFile()

        ' Output mode replaces any existing Slip.htm.
        FileOpen(iHtm, Data.PathLog + "\Slip.htm", OpenMode.Output, , , -1) 'sfilehtmへ記入
        Print(iHtm, sb.ToString)
        FileClose(iHtm)

    End Sub


    ''' <summary>
    ''' Str puts a leading space before a non-negative number, so starting at the fourth character
    ''' drops that space and the two year digits. For example, 1701311530 becomes "01311530", which
    ''' matches the mmddhhmm column.
    ''' </summary>
    Private Function EliminateYear(ByVal iDate As Integer)
        Return Mid(Str(iDate), 4)
    End Function

    ''' <summary>
    ''' DisableCheck uses indexes 1-4 and RecIni1 uses indexes 0-4, so the list must hold at least
    ''' five boxes before either runs.
    ''' </summary>
    Private ckM As New Collections.Generic.List(Of CheckBox)

    Private Sub DisableCheck(ByVal iMeasurement As Short)
        For i = 1 To 4
            ckM(i).CheckState = CheckState.Unchecked
            ckM(i).Enabled = True
        Next i
    End Sub

    ''' <summary>
    ''' Lists the slip file down from the record number typed in txtShow. Val of text that is not a
    ''' number gives 0, which is rejected along with negatives, and numbers above wRecordMax are
    ''' refused. ListR1 closes the file it is given.
    ''' </summary>
    Private Sub cmdShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShow.Click
        Dim MeasR1 As New SOKUTEI_R1
        Dim Meas1 As New SOKUTEI
        Dim iFile As Integer, iSize As Integer
        Dim RecMax As Integer
        ReDim MeasR1.M(rs232.iDevice - 1, 3)
        ReDim Meas1.M(19, 3)

        RecMax = Val(Trim$(txtShow.Text))

        If RecMax <= 0 Then
            MsgBox("Illegal number : " & RecMax, MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If RecMax > wRecordMax Then
            MsgBox("Too big number : " & RecMax, MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        iFile = FreeFile()
        iSize = Len(MeasR1)
        FileOpen(iFile, Data.PathSlip, OpenMode.Random, , , iSize)
        FileGet(iFile, MeasR1, wRecordMax)
        ListR1(RecMax, iFile, rs232.iDevice)

        FileClose(iFile)

    End Sub

    Private Sub mnuSetupMath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub cmdMCU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMCU.Click

        ' The button's back color doubles as the run state: LightCoral means recording, and any
        ' other color means stopped.
        If cmdMCU.BackColor <> Color.LightCoral Then 'Red
            cmdMCU.BackColor = Color.LightCoral 'Red
            tmrClock.Enabled = True

            ' vStart is the reference that tmrClock_Tick uses for the elapsed hours.
            vStart = DateAndTime.Now
            Me.lblStartTime.Text = Format(vStart, "HH:mm MMM/dd")

            RecIni1()
            tmrComp.Enabled = True

        Else
            cmdMCU.BackColor = Color.LightCyan
            tmrComp.Enabled = False
            tmrClock.Enabled = False
            Form3.tmrGraph.Enabled = False '1 min delay
            RecIni2()
        End If

    End Sub


    ''' <summary>
    ''' Asks for a .dat slip file, counts its records as file length / Len(MeasR1), and lists them
    ''' newest first. It then stores the path in Slip.bin so the next start reopens it. An empty
    ''' file is only recorded, not listed.
    ''' </summary>
    Private Sub MenuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileOpen.Click
        Dim iFile As Integer, iSize As Integer
        Dim SokuteiRu1 As New SOKUTEI_R
        Dim MeasR1 As New SOKUTEI_R1
        ReDim SokuteiRu1.M(rs232.iDevice, 3)
        ReDim MeasR1.M(rs232.iDevice - 1, 3)

        Dlog.FileName = ""
        Dlog.Filter = "Slip Data (*.dat)|*.dat"
        Dlog.InitialDirectory = CurDir()
        Dlog.Title = "Open"
        Dlog.ShowDialog()

        If Dlog.FileName = "" Then Exit Sub
        iFile = FreeFile()

        If FileLen(Dlog.FileName) > 0 Then
            iSize = Len(MeasR1)
            FileOpen(iFile, Dlog.FileName, OpenMode.Random, _
                OpenAccess.Default, OpenShare.Default, iSize)
            ' wRecordMax becomes the upper bound that cmdShow_Click accepts.
            wRecordMax = LOF(iFile) / iSize
            FileGet(iFile, MeasR1, wRecordMax)
            txtShow.Text = wRecordMax.ToString
            lblLatest.Text = "Latest: " & vbCrLf & wRecordMax
            ListR1(wRecordMax, iFile, rs232.iDevice)
            WriteFilename(Dlog.FileName)
        Else
            WriteFilename(Dlog.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Rewrites record 1 of Slip.bin with the whole Data structure, so any other unsaved changes to
    ''' Data are stored too. Data.PathSlip is assigned before FileName shortens sPathname; in the
    ''' other order only the bare file name would be saved.
    ''' </summary>
    Private Sub WriteFilename(ByRef sPathname As String) 'Dlog.FileName
        Dim iFile As Integer
        iFile = FreeFile()
        Dim iSize As Integer = Len(Data)
        FileOpen(iFile, "Slip.bin", OpenMode.Random _
             , OpenAccess.Default, OpenShare.Default, iSize)
        Data.PathSlip = sPathname 'Dlog.FileName
        FilePut(iFile, Data, 1)

        FileClose(iFile)
        FileName(sPathname)
    End Sub

    ''' <summary>
    ''' Strips everything up to each backslash in turn, so "C:\a\b.dat" becomes "b.dat". The
    ''' argument is ByRef, so the caller's string is shortened as well, and the bare name goes into
    ''' the window title.
    ''' </summary>
    Private Sub FileName(ByRef sFileS As String)
        Do
            Dim lPos1 As Integer = InStr(1, sFileS, "\")
            If lPos1 = 0 Then
                Exit Do
            End If
            sFileS = Microsoft.VisualBasic.Mid(sFileS, lPos1 + 1)
        Loop
        Text = "Slip21 " + sFileS
    End Sub

    Private Sub MenuFileNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileNew.Click

        FileOpen(1, "test.dat", OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared)
        MsgBox("test")
        FileClose(1)
        Dim msg As String
        Dim style As MsgBoxStyle

        style = MsgBoxStyle.Exclamation
        msg = InputBox("Input a filename to creat a new file", "New", "SlipNew.dat", 200, 100)
        If msg = "" Then Exit Sub

        ' Dir returns an empty string when no such file exists. Only then is an empty file
        ' created; Data.PathSlip is not changed here.
        Dim Ldir As String = Dir(msg, FileAttribute.Normal)
        If Ldir = "" Then
            File.Create(msg).Close()
            txtSlip.Text = "" 'Memo
            MsgBox("Open " & msg)
            Me.Text = "Slip21"
        Else
            MsgBox(msg & " exists already", style)
        End If

    End Sub

    Private Sub tmrClock_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrClock.Tick
        ' The first tick switches the timer to 500 ms.
        tmrClock.Interval = 500
        Me.lblTime.Text = Format(Now, "HH:mm:ss")
        ' DateDiff counts whole minutes, so 90 minutes shows as 1.50 [h].
        Me.lblElapsed.Text = Format(DateDiff("n", vStart, Now) / 60, "0.00") + " [h]"
    End Sub

    Dim vTimeMeas As Date

    ''' <summary>
    ''' Turns on Form3.tmrGraph only when more than 54 seconds have passed since the last time it
    ''' did. vTimeMeas starts at the Date default, so the first tick always passes. Each tick also
    ''' reloads the interval from Data.Interval, which is 15000 ms by default.
    ''' </summary>
    Private Sub tmrComp_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrComp.Tick
        ' Subtracting a date from itself gives a zero TimeSpan; the real value is assigned below.
        Dim vTS As System.TimeSpan = vTimeMeas.Subtract(vTimeMeas)
        Dim vTSstandby As New System.TimeSpan(0, 0, 54)

        tmrComp.Interval = Data.Interval
        Dim vTime As DateTime = NowTime
        vTS = vTime - vTimeMeas
        If vTS > vTSstandby Then
            vTimeMeas = vTime
            Form3.tmrGraph.Enabled = True

        End If
    End Sub
    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Form6.Text = "About"
        Form6.lblFile.Text = "File name: " & My.Application.Info.AssemblyName
        Form6.lblDescription.Text = "Comment: " + vbCrLf + My.Application.Info.Description
        Form6.lblVer.Text = "Ver. " & My.Application.Info.Version.ToString
        Form6.lblCopyright.Text = My.Application.Info.Copyright.ToString
        Form6.Show() 'mutch faster than Me.

    End Sub

    ''' <summary>
    ''' Removes one record from the slip file. The whole file is first copied to dummy.bak. Every
    ''' record except the chosen one is then copied into dummy.ddd, the original is deleted, and
    ''' dummy.ddd is renamed to its path. Later records move down by one: deleting record 3 of 5
    ''' makes the new 3 and 4 from the old 4 and 5. The shortened file is then listed.
    ''' </summary>
    Private Sub MenuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuDelete.Click

        Dim msg As String
        Dim SokuteiRu1 As New SOKUTEI_R1
        ReDim SokuteiRu1.M(rs232.iDevice - 1, 3)

        Dim finfo As New FileInfo(Data.PathSlip)
        ' FileName takes its argument ByRef and cuts it to the bare file name, so it gets a copy:
        ' the copy, open, Kill and Rename below need the full path in Data.PathSlip.
        Dim sFileS As String = Data.PathSlip
        FileName(sFileS)
        Dim iSize As Integer = Len(SokuteiRu1)
        ' The record count is file length / record length; this is also offered as the default
        ' answer.
        Dim iMax As Integer = finfo.Length / iSize
        msg = InputBox("Input a Rec No to delete" & vbCrLf & CurDir, sFileS, iMax, 50, 450)
        Dim iNo As Integer = Val(msg)
        If iNo > iMax Then
            MsgBox("Too large Rec No " & iNo)
            Exit Sub
        ElseIf iNo <= 0 Then
            Exit Sub
        End If
        Dim i As Integer
        File.Copy(Data.PathSlip, "dummy.bak", True)

        FileOpen(1, Data.PathSlip, OpenMode.Random, , , iSize)
        FileOpen(2, "dummy.ddd", OpenMode.Random, , , iSize)  'O.K.

        For i = 1 To iMax - 1
            If i < iNo Then
                FileGet(1, SokuteiRu1, i)
                FilePut(2, SokuteiRu1, i)
            Else
                FileGet(1, SokuteiRu1, i + 1)
                FilePut(2, SokuteiRu1, i)
            End If
        Next i
        FileClose(1)
        FileClose(2)
        Kill(Data.PathSlip)
        Rename("dummy.ddd", Data.PathSlip)
        wRecordMax = iMax - 1
        lblLatest.Text = "Latest: " & vbCrLf & wRecordMax

        ' File number 1 is opened again only for ListR1, which closes it.
        FileOpen(1, Data.PathSlip, OpenMode.Random, , , iSize)
        ListR1(wRecordMax, 1, rs232.iDevice)
    End Sub

    Private Sub MenuChart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuChart.Click
        Form3.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Form3.DesktopLocation = New System.Drawing.Point(0, 470)
        Form3.Text = "Chart"
        Form3.AutoScrollPosition = New System.Drawing.Point(0, 0)
        Dim screenWidth As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width

        ' Only screens narrower than 1280 pixels get a resized chart: full width minus 50 and a
        ' height of 240.
        If screenWidth < 1280 Then
            Form3.Size = New Drawing.Size(screenWidth - 50, 240)
        End If
        Form3.Show()
    End Sub

    Private Sub MenuGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Disables the file, setup and delete menus and the drawing button while recording. It then
    ''' counts the checked boxes among ckM(0) to ckM(4).
    ''' </summary>
    Private Sub RecIni1()
        fraShow.Enabled = False
        Form3.cmdDraw.Enabled = False
        mnuFile.Enabled = False
        MenuSetup.Enabled = False
        MenuDelete.Enabled = False

        Dim iCkC As Integer = 0

        For i = 0 To 4
            If ckM(i).Checked Then
                iCkC += 1
            End If
        Next i
        If iCkC = 0 Then
            MsgBox("Check one Measurement at least", MsgBoxStyle.Exclamation)
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Re-enables everything that RecIni1 disabled.
    ''' </summary>
    Private Sub RecIni2()
        fraShow.Enabled = True
        Form3.cmdDraw.Enabled = True
        mnuFile.Enabled = True
        MenuSetup.Enabled = True
        MenuDelete.Enabled = True
    End Sub

    ''' <summary>
    ''' Does the same as MenuXBee_Click. The menu is disabled afterwards, so the form is set up only
    ''' once.
    ''' </summary>
    Private Sub XBeeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Form2.cmdCOM.Text = "XBee" + System.Environment.NewLine + rs232.sComZ 'Form2.Show() to cmdRun as a second line 20200703
        If Data.Both = False Then
            Form2.cmdCOM.Text = Form2.cmdCOM.Text + System.Environment.NewLine + "Rec/Stop"
        End If

        Form2.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Form2.DesktopLocation = New System.Drawing.Point(0, 500)
        Form2.Text = "XBee"
        Form2.Show()
        MenuXBee.Enabled = False
    End Sub
    ''' <summary>
    ''' Reads all bytes waiting on the port and passes each one as two uppercase hex digits and a
    ''' space, so 0x0A becomes "0A ". Me.Invoke blocks until the UI thread has run AddText for that
    ''' byte, so the bytes arrive in order.
    ''' </summary>
    Private Sub msSerialZ_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles msSerialZ.DataReceived
        Dim COMnumBytes As Integer = Me.msSerialZ.BytesToRead
        Dim COMnumTmp As Byte() = New Byte(COMnumBytes - 1) {}
        msSerialZ.Read(COMnumTmp, 0, COMnumBytes)

        For i As Integer = 0 To COMnumTmp.Length - 1
            Dim sRecvData As String = Convert.ToString(COMnumTmp(i), 16).ToUpper()
            sRecvData = sRecvData.PadLeft(2, "0"c) & " " 'Zig
            Me.Invoke(New dlgAddText(AddressOf AddText), sRecvData)
        Next
    End Sub
    ''' <summary>
    ''' Appends the byte's text, then rebuilds the whole buffer, replacing the trailing space of
    ''' every 84-character block (28 bytes) with a line break. Each call adds three characters, so
    ''' the row count rises by at most one per call. The equality test below is met exactly when the
    ''' iPacket-th row completes, and only then is the text shown and parsed.
    ''' </summary>
    Private Sub AddText(ByVal strGetText As String)
        'テキストボックスに追加した受信データを表示 (オーバーロードしたデリゲートを呼び出す）
        'Zig
        Dim rowsCount As Integer = 0
        textBuff.Append(strGetText)

        Dim textBuff2 As New StringBuilder
        For i As Integer = 0 To Me.textBuff.Length - 1
            textBuff2.Append(Me.textBuff(i))
            If i >= 83 And i Mod 84 = 83 Then
                textBuff2.Remove(textBuff2.Length - 1, 1)
                textBuff2.Append(System.Environment.NewLine)
                rowsCount += 1
            End If
        Next
        If rowsCount = rs232.iPacket Then

            Form2.txtZig.Text = textBuff2.ToString 'テキストボックスに表示
            Form2.txtZig.SelectionStart = Form2.txtZig.Text.Length '最新の位置にカーソルを移動
            Form2.txtZig.Focus() '必要無し
            Form2.txtZig.ScrollToCaret() '現在のキャレット位置までスクロール
            textBuff.Clear()
            MeasZ(rs232.iPacket, rs232.iDevice, rs232.iSamplingSYNC)
        End If
    End Sub
    ''' <summary>
    ''' Parses the rows in Form2.txtZig and adds up the four channel values found after each "41 01
    ''' 00 00" marker, for up to iPacket markers. Each sum is averaged with ADf and, when the serial
    ''' number matches a configured device, stored in that device's XBeeMR row. A record is appended
    ''' only when the minute is a multiple of iSampling, so only some packets are written. Each
    ''' configured device is then checked for alarms.
    ''' </summary>
    Private Sub MeasZ(ByVal iPacket As Integer, ByVal iDevice As Integer, ByVal iSampling As Integer)

        Dim sDate As String

        Dim XBeeMR1 As New SOKUTEI_R1
        ReDim XBeeMR1.M(rs232.iDevice - 1, 3)

        Dim ValueAD0s As Single
        Dim ValueAD1s As Single
        Dim ValueAD2s As Single
        Dim VBATs As Single

        Dim iPos As Integer = 1
        Dim iPos1 As Integer = 1
        Dim iPosAD As Integer
        Dim readSt As String
        Dim iLen As Integer
        Dim sLabel As String
        Dim iAD0 As Integer
        Dim iAD1 As Integer
        Dim iAD2 As Integer
        Dim iAD3 As Integer
        Dim iCount As Integer
        Dim i As Integer
        Dim dZigA As New System.TimeSpan(0, 1, 0) 'sampling 4 min
        Dim ZigSum0, ZigSum1, ZigSum2, ZigSum3 As Integer
        Dim iMaxAD0 As Integer, iMinAD0 As Integer, iSL As Integer
        readSt = Form2.txtZig.Text 'Zigbee
        iLen = Microsoft.VisualBasic.Len(readSt)
        sLabel = ""
        iPos = 1
        For i = 1 To iLen
            ' The twelve characters after "13 A2 00 " are four hex bytes with spaces; "40 E5 12 34
            ' " becomes 40E51234, which is then converted to an Integer. When several packets
            ' carry serial numbers, the last one found is used.
            iPos1 = InStr(iPos, readSt, "13 A2 00 ", CompareMethod.Text) 'SL 'Fix 400E
            If iPos1 > 0 Then
                sLabel = Mid(readSt, iPos1 + 9, 12)
                sLabel = Replace(sLabel, " ", "")
                iSL = Convert.ToInt32(sLabel, 16)
            End If

            iPosAD = InStr(iPos, readSt, "41 01 00 00", CompareMethod.Text) 'I41(07+8)/AD0(15)= 7 + I41(21)/AD1(11) Sample=1
            If iPosAD <= 0 Then
                Exit For
            End If
            ' The marker takes four bytes at characters 0, 3, 6 and 9 from its start. Offsets 15,
            ' 21, 27 and 33 therefore read two-byte values starting at the 6th, 8th, 10th and 12th
            ' bytes.
            iAD0 = AD(readSt, iPosAD, 15)
            If iCount = 0 Then iMinAD0 = iAD0
            If iAD0 < iMinAD0 Then iMinAD0 = iAD0
            If iAD0 > iMaxAD0 Then iMaxAD0 = iAD0
            ZigSum0 = ZigSum0 + iAD0 'AD0 3*6 = 18
            iAD1 = AD(readSt, iPosAD, 21)
            ZigSum1 = ZigSum1 + iAD1 'AD1
            iAD2 = AD(readSt, iPosAD, 27)
            ZigSum2 = ZigSum2 + iAD2 'AD2

            iAD3 = AD(readSt, iPosAD, 33)
            ZigSum3 = ZigSum3 + iAD3 'AD3
            ' Starting the next search one character past this marker moves on to the next
            ' packet's marker.
            iPos = iPosAD + 1
            iCount += 1
            If iCount = iPacket Then
                Exit For
            End If
        Next i

        ' Each average is divided by iPacket, not by the number of markers actually found.
        ValueAD0s = ADf(ZigSum0, iPacket)
        ValueAD1s = ADf(ZigSum1, iPacket)
        ValueAD2s = ADf(ZigSum2, iPacket)
        VBATs = ADf(ZigSum3, iPacket)
        ' An average battery count of 800 gives 0.9384 and, with iBAT 3060, 2.8716.
        VBATs = VBATs * rs232.iBAT / 1000 'mV  (3 <=> 3064mV)*1000
        Dim id As Integer
        For id = 0 To iDevice - 1
            ' A serial number that matches no configured device updates no row; its values are
            ' still shown, and the alarms still run on the existing rows.
            If iSL = rs232.iSDL(id, 0) Then
                ' 852.49994 × 0.0011730206 ≈ 1, so the stored Integer is about the averaged count.
                ' Example: 0.5865 × 852.5 = 500.
                XBeeMR(id, 0) = 852.49994F * ValueAD0s
                XBeeMR(id, 1) = 852.49994F * ValueAD1s
                XBeeMR(id, 2) = 852.49994F * ValueAD2s
                XBeeMR(id, 3) = 852.49994F * VBATs

                Form2.lblReceived.Text = "Received Binary E" + (id + 1).ToString("D")
                Exit For
            End If
        Next
        Dim vTime As DateTime = DateAndTime.Now
        sDate = Format(vTime, "HH:mm ss")
        Form2.txtZigR.AppendText(sDate)
        Form2.txtZigR.AppendText(" SL:" & sLabel)
        Form2.txtZigR.AppendText(" AD0:" & Format(ValueAD0s, "0.000") & "V,")
        Form2.txtZigR.AppendText(" AD1:" & Format(ValueAD1s, "0.000") & "V,")
        Form2.txtZigR.AppendText(" AD2:" & Format(ValueAD2s, "0.000") & "V,")
        Form2.txtZigR.AppendText(" AD3:" & Format(VBATs, "0.000") & "V" & System.Environment.NewLine) 'Zig
        If Data.Both = False Then
            XBeeMR1.iDate = Format(vTime, "yyMMddHHmm")
            Dim iM1 As Integer
            iM1 = vTime.Minute
            iM1 = iM1 Mod iSampling
            ' With iSampling 15, records are written only at minutes 0, 15, 30 and 45. Requiring
            ' more than one minute since OldBee keeps repeated packets within that same minute
            ' from writing a second record.
            If iM1 = 0 And vTime.Subtract(OldBee) > dZigA AndAlso vTime.Second < 59 Then

                SlipBR1(XBeeMR1, rs232.iDevice)
                OldBee = vTime 'Updata
                Form3.tmrGraph.Enabled = True
            End If
        End If
        For i = 0 To rs232.iDevice - 1
            Alarm1(XBeeMR, i)
        Next i

    End Sub
    ''' <summary>
    ''' Converts the device's Ar and Lq counts to volts and passes them through VoltToTemp with the
    ''' device's two offsets. They are then tested in a fixed order: Ar upper, Ar lower, Lq upper,
    ''' Lq lower. Only the first breach sends a message. Nothing is tested while flagAlarm is set.
    ''' </summary>
    Private Sub Alarm1(ByVal XBeeMR As Integer(,), ByVal iC As Integer)
        Dim sngAr As Single = KEISU * XBeeMR(iC, 1) 'Ar'Ac not Alarm target
        Dim sngLq As Single = KEISU * XBeeMR(iC, 2) 'Lq'Ac not Alarm target
        sngAr = VoltToTemp(sngAr, rs232.ADC_Offset(iC, 0))
        sngLq = VoltToTemp(sngLq, rs232.ADC_Offset(iC, 1))

        If Not flagAlarm Then
            Dim smessage As String
            If sngAr > rs232.fAr(iC, 0) Then
                smessage = String.Format("Alarm UL Device:{0} Ar {1} > {2}", iC + 1, sngAr, rs232.fAr(iC, 0))
                MailLimit(smessage)
            ElseIf sngAr < rs232.fAr(iC, 1) Then
                smessage = String.Format("Alarm LL Device:{0} Ar {1} < {2}", iC + 1, sngAr, rs232.fAr(iC, 1))
                MailLimit(smessage)
            ElseIf sngLq > rs232.fLq(iC, 0) Then
                smessage = String.Format("Alarm UL Device:{0} Lq {1} > {2}", iC + 1, sngLq, rs232.fLq(iC, 0))
                MailLimit(smessage)
            ElseIf sngLq < rs232.fLq(iC, 1) Then
                smessage = String.Format("Alarm LL Device:{0} Lq {1} < {2}", iC + 1, sngLq, rs232.fLq(iC, 1))
                MailLimit(smessage)
            End If
        End If
    End Sub
    Private Sub Alarm(ByVal fADC1 As Single, ByVal fADC2 As Single) 'Unused
        Dim sngAr As Single, sngLq As Single
        If Data.Both Then
            ' The value is read as millivolts, the offset is subtracted and the result is divided
            ' by 10. Example: 0.75 with an offset of 500 gives 25.
            sngAr = (1000.0 * fADC1 - Data.Offset(3)) / 10
        Else
            sngAr = (1000.0 * fADC1 - Data.Offset(1)) / 10
            sngLq = (1000.0 * fADC2 - Data.Offset(2)) / 10
        End If
        If Not flagAlarm Then
            Dim smessage As String
            If sngAr > rs232.fAr(0, 0) Then
                smessage = String.Format("Alarm Upper Limit {0} {1} > {2}", DateAndTime.Now, sngAr, rs232.fAr(0, 0))
                MailLimit(smessage)
            ElseIf sngAr < rs232.fAr(0, 1) Then
                smessage = String.Format("Alarm Lower Limit {0} {1} < {2}", DateAndTime.Now, sngAr, rs232.fAr(0, 1))
                MailLimit(smessage)
            End If
        End If
    End Sub
    ''' <summary>
    ''' flagAlarm is set before Mail, so the remaining Alarm1 calls in MeasZ's device loop skip
    ''' their checks. Only one alarm is sent until the flag is cleared.
    ''' </summary>
    Private Sub MailLimit(ByVal sSub As String)

        Form2.txtZigR.AppendText(sSub & System.Environment.NewLine) 'MailTo
        tlbAlarm.ForeColor = Color.Red
        flagAlarm = True
        Mail(sSub)

    End Sub
    ''' <summary>
    ''' Takes six characters, which are two hex bytes with spaces, starting at iPos + Offset. "01 F4
    ''' " becomes 01F4, which is 500. Text that holds no hex digits makes the conversion throw.
    ''' </summary>
    Private Function AD(ByRef sStream As String, ByVal iPos As Integer, ByVal Offset As Integer)

        Dim readST As String = Mid(sStream, iPos + Offset, 6)
        readST = Replace(readST, " ", "")

        Return Convert.ToInt32(readST, 16)
    End Function
    ''' <summary>
    ''' Averages the sum over iPacket and scales it by KEISU. A sum of 1000 over 2 packets gives 500
    ''' × 0.001173 = 0.5865.
    ''' </summary>
    Public Function ADf(ByVal iSum As Integer, ByVal iPacket As Integer)
        Dim fx As Single
        'Gain(0-3) <=> Gain(1-4) measurement
        fx = (iSum / (iPacket)) * 0.0011730205733329058R
        Return fx
    End Function
    Private Sub MenuXBeeSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    ''' <summary>
    ''' Copies XBeeMR into the record's M rows, opens the slip file shared, and appends the record
    ''' after the last one, or as record 1 when the file is empty. It then lists the file with
    ''' ListR1, which closes the handle, and updates wRecordMax and the labels.
    ''' </summary>
    Private Sub SlipBR1(ByRef MeasR1 As SOKUTEI_R1, ByVal iDevice As Integer)

        Dim iFile As Integer
        Dim iSize As Integer
        Dim id As Integer
        Dim idd As Integer
        Dim idm As Integer

        For id = 0 To iDevice - 1 '20140809
            For idd = 0 To 3
                MeasR1.M(id, idd) = XBeeMR(id, idd)
            Next idd
        Next id
        iFile = FreeFile()
        Dim Lfilen As String = Data.PathSlip

        iSize = Len(MeasR1)
        Try
            FileOpen(iFile, Lfilen, OpenMode.Random, OpenAccess.Default, OpenShare.Shared, iSize)
        Catch ex As Exception
            MsgBox(ex.Message + " SlipBR1")
            Exit Sub
        End Try
        If FileLen(Lfilen) = 0 Then
            idm = 1

            FilePut(iFile, MeasR1, idm)
        Else
            ' The file length divided by the record length is the current count, so the new record
            ' goes one past it.
            idm = LOF(iFile) / iSize
            idm = idm + 1
            FilePut(iFile, MeasR1, idm)
        End If

        ListR1(idm, iFile, iDevice)
        lblLatest.Text = "Latest: " & vbCrLf & idm
        txtShow.Text = idm
        wRecordMax = idm
    End Sub
    ''' <summary>
    ''' Appends a SOKUTEI_R record to the slip file in the same way as SlipBR1. When the file is
    ''' empty, the first record is written as passed, without XBeeMR being copied in. ListR closes
    ''' the file afterwards.
    ''' </summary>
    Private Sub SlipBR(ByRef MeasR As SOKUTEI_R, ByVal iDevice As Integer)
        'sFileSzと合併はIn-Fileのスリップ書き込み手順に無理があるため、一時ファイルを新規作成するので、合併は難しい
        Dim iFile As Integer
        Dim iSize As Integer
        Dim id As Integer
        Dim id1 As Integer
        Dim MeasR1 As New SOKUTEI_R
        ReDim MeasR1.M(3, 3) 'maximun	3

        iFile = FreeFile()

        Dim Lfilen As String = Data.PathSlip
        iSize = Len(MeasR)
        If FileLen(Lfilen) = 0 Then
            FileOpen(iFile, Lfilen, OpenMode.Random, OpenAccess.Default, OpenShare.Shared, iSize)
            id = 1
            FilePut(iFile, MeasR, id)
        Else

            For id = 0 To iDevice - 1
                For id1 = 0 To 3
                    MeasR.M(id, id1) = XBeeMR(id, id1)
                Next id1
            Next id

            Try
                FileOpen(iFile, Lfilen, OpenMode.Random, OpenAccess.Default, OpenShare.Shared, iSize)
            Catch ex As Exception
                MsgBox(ex.Message & " SlipBR")
                Exit Sub
            End Try
            id = LOF(iFile) / iSize
            FileGet(iFile, MeasR1, id)

            id = id + 1
            FilePut(iFile, MeasR, id)
        End If
        ListR(id, iFile, iDevice)
        lblLatest.Text = "Latest: " & vbCrLf & id
        txtShow.Text = id
        wRecordMax = id
    End Sub
    ''' <summary>
    ''' Appends a SOKUTEI record in the same way, filling it from XBeeM. List closes iFile.
    ''' </summary>
    Private Sub SlipB(ByRef Meas As SOKUTEI, ByVal iDevice As Integer)
        'sFileSzと合併はIn-Fileのスリップ書き込み手順に無理があるため、一時ファイルを新規作成するので、合併は難しい
        Dim iFile As Integer
        Dim iSize As Integer
        Dim id As Integer
        Dim id1 As Integer
        Dim Meas1 As New SOKUTEI
        ReDim Meas1.M(19, 3)

        iFile = FreeFile()

        Dim Lfilen As String = Data.PathSlip
        iSize = Len(Meas)
        If FileLen(Lfilen) = 0 Then
            FileOpen(iFile, Lfilen, OpenMode.Random, OpenAccess.Default, OpenShare.Shared, iSize)
            id = 1
            FilePut(iFile, Meas, id)
        Else

            For id = 0 To iDevice - 1
                For id1 = 0 To 3
                    Meas.M(id, id1) = XBeeM(id, id1)
                Next id1
            Next id

            Try
                FileOpen(iFile, Lfilen, OpenMode.Random, OpenAccess.Default, OpenShare.Shared, iSize)
            Catch ex As Exception
                MsgBox(ex.Message & " SlipB")
                Exit Sub
            End Try
            id = LOF(iFile) / iSize
            FileGet(iFile, Meas1, id)

            id = id + 1
            FilePut(iFile, Meas, id)
        End If
        List(id, iFile, iDevice)
        lblLatest.Text = "Latest: " & vbCrLf & id
        txtShow.Text = id
        wRecordMax = id
        FileClose(iFile) 'Slip.dat
    End Sub
    ''' <summary>
    ''' Copies the mail settings into Form5, shows Slip21-Limiter.txt as text, then parses the same
    ''' file as CSV into the grid. The first iDevice grid rows are copied into rs232.fAr and
    ''' rs232.fLq, which Alarm1 uses from then on.
    ''' </summary>
    Private Sub MenuAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuAlarm.Click

        Form5.txtTo.Text = Trim(Data.sTo)
        Form5.txtFrom.Text = Trim(Data.sFrom)
        Form5.txtSMTP.Text = Trim(Data.sSMTP)
        Form5.mtxPSW.Text = Trim(Data.sPSW)
        Form5.mtxPort.Text = Trim(Data.iPort)
        Dim i As Integer
        For id = 0 To 1
        Next id

        Dim sr As StreamReader
        ' The limit file is read twice: once as plain text for txtLimit, then again parsed into
        ' the grid. When the first read fails, the window is not shown.
        Try
            ' Create an instance of StreamReader to read from a file.

            sr = New StreamReader("Slip21-Limiter.txt")

            ' Read and display the lines from the file until the end 
            ' of the file is reached.

            Do While sr.Peek() > -1
                Dim line As String = sr.ReadLine()
                Form5.txtLimit.Text += line + vbCrLf
            Loop

            sr.Close()

        Catch ex As Exception
            ' Let the user know what went wrong.

            MsgBox(ex.Message, , "Alarm")
            Exit Sub
        End Try


        Dim lstRows As New ArrayList()
        Dim s As String
        s = "Slip21-Limiter.txt" 'File that is entered the limit in each row.
        ' Code page 932 is Shift_JIS. Quoted fields and trimmed whitespace let lines such as "1,
        ' 30, -5, 40, 0" parse into five fields.
        Dim parser As TextFieldParser = New TextFieldParser(s, _
                System.Text.Encoding.GetEncoding(932))

        parser.TextFieldType = FieldType.Delimited
        parser.Delimiters = New String() {","}

        '""で囲われたフィールド内の改行、区切り文字を無視
        parser.HasFieldsEnclosedInQuotes = True

        '各フィールドの先頭と最後の空白文字をカット
        parser.TrimWhiteSpace = True
        Dim row As String()
        While Not parser.EndOfData
            '1行ずつ読み込まれる
            row = parser.ReadFields()
            lstRows.Add(row)
        End While
        parser.Close()
        Dim dt As New DataTable()
        dt.Columns.Add(New DataColumn("No", GetType(Integer)))
        dt.Columns.Add(New DataColumn("ArUL", GetType(Single)))
        dt.Columns.Add(New DataColumn("ArLL", GetType(Integer)))
        dt.Columns.Add(New DataColumn("LqUL", GetType(Integer)))
        dt.Columns.Add(New DataColumn("LqLL", GetType(Integer)))

        ' CInt rounds each field, so a limit of 30.6 is stored as 31. Every row must have at least
        ' five fields.
        For Each c As String() In lstRows
            dt.Rows.Add()
            Dim rowIndex As Integer = dt.Rows.Count - 1
            dt.Rows(rowIndex).Item(0) = CInt(c(0))
            dt.Rows(rowIndex).Item(1) = CInt(c(1))
            dt.Rows(rowIndex).Item(2) = CInt(c(2))
            dt.Rows(rowIndex).Item(3) = CInt(c(3))
            dt.Rows(rowIndex).Item(4) = CInt(c(4))
        Next

        Form5.DataGridView1.DataSource = dt

        Form5.lblRs232Limit.Text = "Ref: " & vbCrLf
        ' The file must have at least rs232.iDevice rows, because the grid is indexed by device.
        For i = 0 To rs232.iDevice - 1
            rs232.fAr(i, 0) = Form5.DataGridView1.Rows(i).Cells(1).Value
            rs232.fAr(i, 1) = Form5.DataGridView1.Rows(i).Cells(2).Value
            rs232.fLq(i, 0) = Form5.DataGridView1.Rows(i).Cells(3).Value
            rs232.fLq(i, 1) = Form5.DataGridView1.Rows(i).Cells(4).Value
            Form5.lblRs232Limit.Text = Form5.lblRs232Limit.Text + Str(i + 1) + "," + rs232.fAr(i, 0).ToString + "," _
                + rs232.fAr(i, 1).ToString + "," + rs232.fLq(i, 0).ToString _
                + "," + rs232.fLq(i, 1).ToString + vbCrLf

        Next


        Form5.DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        Form5.DataGridView1.AllowUserToAddRows = False
        For Each C As System.Windows.Forms.DataGridViewColumn In Form5.DataGridView1.Columns
            C.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        Form5.Text = "Alarm"
        ' Reset is offered only while an alarm is latched.
        If flagAlarm = True Then
            Form5.cmdReset.Enabled = True
        Else
            Form5.cmdReset.Enabled = False
        End If
        Form5.Show()

    End Sub

    Private Sub MenuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuFileClose.Click

        ' Both serial ports are closed before the form closes.
        If Form4.msSerial.IsOpen Then
            Form4.msSerial.Close()
        End If
        If msSerialZ.IsOpen Then
            msSerialZ.Close()
        End If

        Close()

    End Sub
    ''' <summary>
    ''' Converts a SOKUTEI_R slip file into a new SOKUTEI_R1 file. It first lists the source with
    ''' ListR, which closes the file and rewrites Meas.txt and Meas.csv. It then asks for a new file
    ''' name and refuses one that already exists. Each record's iDate and its first rs232.iDevice
    ''' rows are copied, and the new file is listed with ListR1.
    ''' </summary>
    Private Sub TransformToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TransformToolStripMenuItem.Click
        Dim Meas11 As New SOKUTEI
        ReDim Meas11.M(3, 3)
        Dim SokuteiRu1 As New SOKUTEI_R
        ReDim SokuteiRu1.M(3, 3)		'maximun	3
        Dim iSize As Integer, iSizeR As Integer
        Dim response As MsgBoxResult = MsgBox("M(2,3)? or Date? rs232.iDevice=" & Str(rs232.iDevice) & vbCrLf & "For another number click 'Cancel', and select XBeeSetup menu", _
                                              MsgBoxStyle.OkCancel Or MsgBoxStyle.Information)
        If response = MsgBoxResult.Cancel Then
            Exit Sub
        ElseIf response = MsgBoxResult.Ok Then
        End If
        Dlog.FileName = ""
        Dlog.Filter = "Slip Data (*.dat)|*.dat"
        Dlog.InitialDirectory = CurDir()
        Dlog.Title = "Open"
        Dlog.ShowDialog()
        If Dlog.FileName = "" Then Exit Sub
        Dim iFile1 As Integer = FreeFile()
        Dim sNewFile As String
        If FileLen(Dlog.FileName) > 0 Then
            iSizeR = Len(SokuteiRu1)
            FileOpen(iFile1, Dlog.FileName, OpenMode.Random, OpenAccess.Read, OpenShare.Default, iSizeR)
            wRecordMax = LOF(iFile1) / iSizeR
            FileGet(iFile1, SokuteiRu1, wRecordMax)
            txtShow.Text = wRecordMax.ToString
            lblLatest.Text = "Latest: " & vbCrLf & wRecordMax
            ListR(wRecordMax, iFile1, rs232.iDevice)
        Else
            txtSlip.Text = ""
        End If
        ' FileName cuts its ByRef argument, so it gets a copy: Dlog.FileName is opened again below.
        Dim sFileS As String = Dlog.FileName
        FileName(sFileS)

        sNewFile = InputBox("Input new filename to create", , sFileS)
        If System.IO.File.Exists(sNewFile) = True Then
            MsgBox("The file " & sNewFile & " exists", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        Try
            ' Writing a short text here confirms the new path can be created; the record writes
            ' below then overwrite it from the start.
            Dim sw As New System.IO.StreamWriter( _
                 sNewFile, _
                 False, _
                 System.Text.Encoding.Default)
            sw.Write("test")
            sw.Flush() '書き込み
            sw.Close()

        Catch ex As Exception
            MsgBox(ex.Message + "Transform", MsgBoxStyle.Exclamation)
            Exit Sub
        End Try

        iFile1 = FreeFile()

        ' The source is opened again because ListR closed it.
        FileOpen(iFile1, Dlog.FileName, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, iSizeR)
        FileGet(iFile1, SokuteiRu1, wRecordMax)
        Dim iFile11 As Integer = FreeFile
        Dim Meas1 As New SOKUTEI_R1
        ReDim Meas1.M(rs232.iDevice - 1, 3)

        iSize = Len(Meas1)
        FileOpen(iFile11, sNewFile, OpenMode.Random, OpenAccess.ReadWrite, OpenShare.Shared, iSize)

        For id = 1 To wRecordMax
            FileGet(iFile1, SokuteiRu1, id)
            Meas1.iDate = SokuteiRu1.iDate
            For Iy = 0 To rs232.iDevice - 1
                For Ix = 0 To 3
                    Meas1.M(Iy, Ix) = SokuteiRu1.M(Iy, Ix)
                Next Ix
            Next Iy
            FilePut(iFile11, Meas1, id)
        Next id
        FileClose(iFile1)
        ListR1(wRecordMax, iFile11, rs232.iDevice)
        txtShow.Text = wRecordMax.ToString
        lblLatest.Text = "Latest: " & vbCrLf & wRecordMax
        slblIdate.Text = "Old date: " & Str(SokuteiRu1.iDate)

        Text = Text + " " + sNewFile
    End Sub

    Private Sub MenuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuHelp.Click
        Form9.Text = "Help"
        Form9.Show()
    End Sub

    ''' <summary>
    ''' Fills Form8's grid with each device's two ADC_Offset values. The No column is 1-based and
    ''' read-only.
    ''' </summary>
    Private Sub MenuCorrect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuCorrect.Click

        Dim W() As Integer = {1, 2}
        Dim lstRows As New ArrayList(W)
        Dim dt As New DataTable()
        dt.Columns.Add(New DataColumn("No", GetType(Integer)))
        dt.Columns.Add(New DataColumn("Ar", GetType(Integer)))
        dt.Columns.Add(New DataColumn("Lq", GetType(Integer)))
        For i = 0 To rs232.iDevice - 1
            dt.Rows.Add()
            Dim rowIndex As Integer = dt.Rows.Count - 1
            dt.Rows(rowIndex).Item(0) = rowIndex + 1
            dt.Rows(rowIndex).Item(1) = rs232.ADC_Offset(i, 0)
            dt.Rows(rowIndex).Item(2) = rs232.ADC_Offset(i, 1)
        Next

        Form8.DataGridView1.DataSource = dt
        Form8.DataGridView1.Columns.Item(0).ReadOnly = True
        For Each C As System.Windows.Forms.DataGridViewColumn In Form8.DataGridView1.Columns
            C.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
        Form8.DataGridView1.AllowUserToAddRows = False
        Form8.DataGridView1.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        Form8.Text = "Correct"
        Form8.Show()

    End Sub

    ''' <summary>
    ''' Sets up and shows Form2 once; the menu is disabled afterwards. Without Data.Both the button
    ''' caption also reads Rec/Stop.
    ''' </summary>
    Private Sub MenuXBee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuXBee.Click

        Form2.cmdCOM.Text = "XBee" + System.Environment.NewLine + rs232.sComZ 'Form2.Show() to cmdRun as a second line 20200703
        If Data.Both = False Then
            Form2.cmdCOM.Text = Form2.cmdCOM.Text + System.Environment.NewLine + "Rec/Stop"
        End If

        Form2.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Form2.DesktopLocation = New System.Drawing.Point(0, 500)
        Form2.Text = "XBee"
        Form2.Show()
        MenuXBee.Enabled = False
    End Sub

    Private Sub MenuBasic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuBasic.Click
        Dim i As Integer

        For i = 0 To 3 'The number of channel
            ' Each OffsetTemp(i) maps to item i of cklstTemp, so that list needs at least four
            ' items.
            If Data.OffsetTemp(i) = True Then
                frmMath1011.cklstTemp.SetItemChecked(i, True)
            Else
                frmMath1011.cklstTemp.SetItemChecked(i, False)
            End If
        Next i
        frmMath1011.txtPathDat.Text = Trim(Data.PathLog)
        frmMath1011.txtHtm.Text = Trim(Data.Header)
        frmMath1011.txtLength.Text = Data.Length
        frmMath1011.txtInterval.Text = Data.Interval
        frmMath1011.lblOffset.Text = Data.Offset(0)
        frmMath1011.Show(Me)
    End Sub

    ''' <summary>
    ''' Fills Form7 with the serial ports, sampling and packet choices and iBAT. It then rebuilds
    ''' rs232.iSDL from Slip21-Device.txt and sets rs232.iDevice to the number of E lines read. A
    ''' missing file throws before rs232 is changed.
    ''' </summary>
    Private Sub MenuSetupXBee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSetupXBee.Click

        Dim sChar As Char

        Dim ports() As String = SerialPort.GetPortNames() '関数 ShowPorts で得られた情報を表示するListBox
        Form7.lstCOMz.Items.Clear()
        Dim port As String
        For Each port In ports
            Form7.lstCOMz.Items.Add(port)
        Next
        Form7.lstCOMz.SelectedItem = rs232.sComZ
        Form7.lstSampling.Items.Add(1)
        Form7.lstSampling.Items.Add(2)
        Form7.lstSampling.Items.Add(3)
        Form7.lstSampling.Items.Add(4)
        Form7.lstSampling.Items.Add(5)
        Form7.lstSampling.Items.Add(6)
        Form7.lstSampling.Items.Add(10)
        Form7.lstSampling.Items.Add(15)
        Form7.lstSampling.Items.Add(20)
        Form7.lstSampling.Items.Add(30)
        Form7.lstSampling.Items.Add(60)
        Form7.lstSampling.SelectedItem = rs232.iSamplingSYNC

        Form7.txtATT.Text = rs232.iBAT

        Form7.lstPacket.Items.Add(1)
        Form7.lstPacket.Items.Add(2)
        Form7.lstPacket.Items.Add(3)
        Form7.lstPacket.Items.Add(4)
        Form7.lstPacket.SelectedItem = rs232.iPacket
        Form7.Text = "XBee Setup"
        Form7.Show()
        MenuSetupXBee.Enabled = False

        Dim srDevice As New StreamReader("Slip21-Device.txt")
        Dim sbDevice As New System.Text.StringBuilder
        Dim l As Integer
        Dim iCode As Integer
        Dim sSerial As String
        ' The table is cleared first, so rows past the last E line read are 0.
        rs232.iSDL = New Integer(19, 1) {}
        Dim iSDL As Integer = 0
        Dim iCoo As Integer = 0
        Do While srDevice.Peek() > -1

            Dim line As String = srDevice.ReadLine
            Form7.txtDevice.Text += line + vbCrLf
            ' Each line starts with its type. In E lines, characters 2-9 are the hex serial and
            ' 11-13 a three-digit column code. "E 12345678 110" gives serial &H12345678 and code
            ' 110, which shows Sn and Ar but not Lq. C lines need at least 10 characters. An empty
            ' line is skipped.
            If line.Length = 0 Then Continue Do
            sChar = line.Chars(0) 'sChar is the first letter ＜E,C＞
            l = line.Length 'l is the length
            Select Case sChar
                Case "E"c, "e"c
                    If l < 14 Then
                        MsgBox("End device line is short")
                        Exit Do
                    End If
                    ' A record and XBeeMR hold four devices, so reading stops at a fifth.
                    If iSDL > UBound(XBeeMR) Then
                        MsgBox("Too many end devices")
                        Exit Do
                    End If
                    iSDL += 1
                    iCode = Integer.Parse(line.Substring(11, 3))
                    sSerial = line.Substring(2, 8)
                    rs232.iSDL(iSDL - 1, 0) = Convert.ToInt32(sSerial, 16)
                    rs232.iSDL(iSDL - 1, 1) = iCode
                    Form7.lstEndSNL.Items.Add(iSDL.ToString + " " + sSerial + " " + iCode.ToString)
                Case "C"c, "c"c
                    If l < 10 Then
                        MsgBox("Coordinator line is short")
                        Exit Do
                    End If
                    iCoo += 1
                    Form7.lblCoord.Text = "Coordinator: " + line.Substring(2, 8)
            End Select
        Loop
        srDevice.Close()
        ' Every per-device loop, ReDim and alarm check follows this new count.
        rs232.iDevice = iSDL
        Form7.lblDevice.Text = "Devices: " + Str(rs232.iDevice)
    End Sub

    Private Sub MenuSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuSetup.Click
        Dim ports() As String = SerialPort.GetPortNames() '関数 ShowPorts で得られた情報を表示するListBox
        frmMath1011.lstCOM.Items.Clear()
        Dim port As String
        For Each port In ports
            frmMath1011.lstCOM.Items.Add(port)
        Next
        frmMath1011.lstCOM.SelectedItem = Trim(rs232.sCom)
    End Sub
    ''' <summary>
    ''' Reads up to 1024 bytes from whichever port raised the event, decodes them as Shift_JIS, and
    ''' replaces txtSlip's text with them.
    ''' </summary>
    Public Sub SerialPort_DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)

        Dim SerialPortDevice As SerialPort = DirectCast(sender, SerialPort)
        Dim receiveBuffer(1024) As Byte
        Dim receiveN As Integer = SerialPortDevice.Read(receiveBuffer, 0, 1024)

        Dim receiveString As String = System.Text.Encoding.GetEncoding("Shift_JIS").GetString(receiveBuffer, 0, receiveN)
        txtSlip.Text = receiveString
    End Sub
    ''' <summary>
    ''' Loads rs232 into Form4's controls and port settings, then shows it. The first character of
    ''' sSpeed picks the baud rate: "4800" gives 4, "9600" gives 9 and "19200" gives 1. Any other
    ''' value leaves the rate unchanged.
    ''' </summary>
    Private Sub MCUToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MCUToolStripMenuItem.Click
        Dim i As Integer

        For i = 0 To 3
            Form4.lstGain.Items(i) = rs232.Gain(i)
        Next i

        Form4.lstADC.SelectedIndex = 0 ' To instert necessary channel  orig iMeasurement
        Form4.lstGain.SelectedIndex = 0

        Form4.txtK.Text = rs232.Gain(0)
        Form4.txtIdle.Text = rs232.iIdleTime
        Dim iSpeed As Integer
        iSpeed = Val(Strings.Left(rs232.sSpeed, 1))
        Select Case iSpeed
            Case 4
                Form4.opt4800.Checked = True
                Form4.msSerial.BaudRate = 4800
            Case 9
                Form4.opt9600.Checked = True
                Form4.msSerial.BaudRate = 9600
            Case 1
                Form4.opt19200.Checked = True
                Form4.msSerial.BaudRate = 19200
        End Select

        Select Case rs232.sDelimiter
            Case "CRLF"
                Form4.optCRLF.Checked = True
            Case "CR"
                Form4.optCR.Checked = True
            Case "LF"
                Form4.optLF.Checked = True
        End Select

        Dim ports() As String = SerialPort.GetPortNames()
        Form4.lstCOM.Items.Clear()
        Dim port As String
        For Each port In ports
            Form4.lstCOM.Items.Add(port)
        Next
        Form4.lstCOM.SelectedItem = rs232.sCom
        Form4.cmdOpen.Text = Form4.lstCOM.SelectedItem
        Form4.lstFlow.Items.Add("Hardware")
        Form4.lstFlow.Items.Add("None")
        Form4.lstFlow.SelectedItem = rs232.sFlow
        ' Hardware flow uses RTS handshaking and enables the voltage and CQ controls. Any other
        ' setting uses no handshaking and enables the gain and H8 controls.
        If rs232.sFlow = "Hardware" Then
            Form4.lstFlow.SelectedItem = "Hardware"
            Form4.msSerial.Handshake = IO.Ports.Handshake.RequestToSend
            Form4.grpGain.Enabled = False
            Form4.lstH8.Enabled = False
            Form4.fraVolt.Enabled = True
            Form4.lstCQ.Enabled = True
        Else
            Form4.lstFlow.SelectedItem = "None"
            Form4.msSerial.Handshake = IO.Ports.Handshake.None
            Form4.grpGain.Enabled = True
            Form4.lstH8.Enabled = True
            Form4.fraVolt.Enabled = False
            Form4.lstCQ.Enabled = False
        End If
        Form4.ckFlat.Checked = rs232.Flat
        ' In Flat mode the sampling text box is disabled but still shows the stored value.
        If rs232.Flat = True Then
            Form4.txtSampling.Enabled = False
        End If
        Form4.txtSampling.Text = rs232.iSampling
        Form4.lstSampling.Items.Add(1)
        Form4.lstSampling.Items.Add(2)
        Form4.lstSampling.Items.Add(3)
        Form4.lstSampling.Items.Add(4)
        Form4.lstSampling.Items.Add(5)
        Form4.lstSampling.Items.Add(6)
        Form4.lstSampling.Items.Add(10)
        Form4.lstSampling.Items.Add(15)
        Form4.lstSampling.Items.Add(20)
        Form4.lstSampling.Items.Add(30)
        Form4.lstSampling.Items.Add(60)
        Form4.lstSampling.SelectedItem = rs232.iSamplingSYNC

        Form4.lstMeas.Items.Add(1)
        Form4.lstMeas.Items.Add(2)
        Form4.lstMeas.Items.Add(3)
        Form4.lstMeas.Items.Add(4)
        Form4.lstMeas.SelectedItem = rs232.iMeasurement

        Form4.lstCQ.Items.Add("BUSY?") 'Character-string quire/ One by one (Response-independent setup)
        Form4.lstCQ.Items.Add("CLEARM")
        Form4.lstCQ.Items.Add("CH1?") 'ADC Channel Data
        Form4.lstCQ.Items.Add("CH2?") 'ADC Channel Data
        Form4.lstCQ.Items.Add("2.5ns") '0
        Form4.lstCQ.Items.Add("5ns") '1
        Form4.lstCQ.Items.Add("10ns") '2
        Form4.lstCQ.Items.Add("25ns") '3
        Form4.lstCQ.Items.Add("50ns") '4
        Form4.lstCQ.Items.Add("100ns") '5
        Form4.lstCQ.Items.Add("250ns") '6
        Form4.lstCQ.Items.Add("500ns") '7
        Form4.lstCQ.Items.Add("1us") '8
        Form4.lstCQ.Items.Add("2.5us") '9
        Form4.lstCQ.Items.Add("5us") '10
        Form4.lstCQ.Items.Add("10us") '11
        Form4.lstCQ.Items.Add("25us") '12
        Form4.lstCQ.Items.Add("50us") '13
        Form4.lstCQ.Items.Add("100us") '2
        Form4.lstCQ.Items.Add("250us") '3
        Form4.lstCQ.Items.Add("500us") '4
        Form4.lstCQ.Items.Add("1ms") '5
        Form4.lstCQ.Items.Add("2.5ms") '6
        Form4.lstCQ.Items.Add("5ms") '7
        Form4.lstCQ.Items.Add("10ms") '8
        Form4.lstCQ.Items.Add("25ms") '9
        Form4.lstCQ.Items.Add("50ms") '0A
        Form4.lstCQ.Items.Add("100ms") '0B
        Form4.lstCQ.Items.Add("250ms") '0C
        Form4.lstCQ.Items.Add("500ms") '0D
        Form4.lstCQ.Items.Add("1s") '0E
        Form4.lstCQ.Items.Add("2.5s") '0F
        Form4.lstCQ.Items.Add("5s") '10

        Form4.lstVolt.Items.Add("2mV") '0
        Form4.lstVolt.Items.Add("5mV") '1
        Form4.lstVolt.Items.Add("10mV") '2
        Form4.lstVolt.Items.Add("20mV") '3
        Form4.lstVolt.Items.Add("50mV") '4
        Form4.lstVolt.Items.Add("100mV") '5
        Form4.lstVolt.Items.Add("200mV") '6
        Form4.lstVolt.Items.Add("500mV") '7
        Form4.lstVolt.Items.Add("1V") '8
        Form4.lstVolt.Items.Add("2V") '9
        Form4.lstVolt.Items.Add("5V") '10
        Form4.lstVolt.Items.Add("10V") '11

        Form4.lstH8.Items.Add("BUSY?")
        Form4.lstH8.Items.Add("M1?")
        Form4.lstH8.Items.Add("M2?")
        Form4.lstH8.Items.Add("M3?")
        Form4.lstH8.Items.Add("M4?")


        Form4.tmr1.Enabled = False
        Form4.tmr1.Interval = 60000
        Form4.tmrClock.Enabled = False

        Form4.Text = "MCU "
        Form4.cmdRun.Enabled = False
        Form4.cmdOut.Enabled = False
        Form4.lblStartTime.Text = "Start time"
        Form4.ToolStripStatusLabel2.Text = ""
        Form4.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Form4.DesktopLocation = New System.Drawing.Point(1010, 0)
        Form4.Show()
        MenuXBee.Enabled = False
    End Sub


End Class
