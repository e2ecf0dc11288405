''' <summary>
''' Charts the newest records of the data file, one temperature line per channel. ReadRecords runs
''' from the Draw button or once from tmrGraph. It fills the public Dates, Names and Series lists in
''' step and then invalidates the form. Form3_Paint scales every series into one shared rectangle,
''' so Series(k) must stay paired with Names(k) and hold one value per date.
''' </summary>
Public Class Form3

    ''' <summary>
    ''' The drawn records, oldest first: their yyMMddHHmm, and one line of temperatures per Ar and
    ''' Lq column that ListR1 prints, named as Label names them.
    ''' </summary>
    Public Dates As New List(Of Long)
    Public Names As New List(Of String)
    Public Series As New List(Of List(Of Single))

    Private Sub cmdDraw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDraw.Click
        ReadRecords()
    End Sub

    Private Sub tmrGraph_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrGraph.Tick
        tmrGraph.Enabled = False
        ReadRecords()
    End Sub

    ''' <summary>
    ''' Reads the newest Data.Lines records of the data file and takes the temperatures that
    ''' Form1.Collect prints: Ar from channel 1 where the device code has a tens digit, Lq from
    ''' channel 2 where its units digit is 1, each with its ADC offset.
    ''' </summary>
    Private Sub ReadRecords()
        Dates.Clear()
        Names.Clear()
        Series.Clear()
        ' iId and iCh run parallel to Names: entry k gives Series(k)'s device index and its
        ' channel, 1 for Ar or 2 for Lq.
        Dim iId As New List(Of Integer), iCh As New List(Of Integer)
        For id = 0 To rs232.iDevice - 1
            ' / is floating division, so a code of 111 gives 11.1 and passes while a code of 9
            ' gives 0.9 and fails: any code of 10 or more counts.
            If rs232.iSDL(id, 1) / 10 >= 1 Then
                iId.Add(id) : iCh.Add(1) : Names.Add((id + 1).ToString("00") + "Ar")
            End If
        Next
        For id = 0 To rs232.iDevice - 1
            ' Lq columns come after all Ar columns, so codes 111, 111, 110 give 01Ar 02Ar 03Ar
            ' 01Lq 02Lq.
            If rs232.iSDL(id, 1) Mod 10 = 1 Then
                iId.Add(id) : iCh.Add(2) : Names.Add((id + 1).ToString("00") + "Lq")
            End If
        Next
        For Each sName In Names
            Series.Add(New List(Of Single))
        Next

        Dim sPath As String = Trim(Data.PathSlip)
        If System.IO.File.Exists(sPath) Then
            Dim MeasR1 As New SOKUTEI_R1
            ReDim MeasR1.M(rs232.iDevice - 1, 3)
            Dim iSize As Integer = Len(MeasR1)
            Dim iFile As Integer = FreeFile()
            FileOpen(iFile, sPath, OpenMode.Random, OpenAccess.Read, OpenShare.Shared, iSize)
            ' Only whole records are counted. An empty file gives iMax 0, so the loop below runs
            ' from 1 to 0 and reads nothing.
            Dim iMax As Integer = LOF(iFile) \ iSize
            For iRec = Math.Max(1, iMax - Data.Lines + 1) To iMax
                FileGet(iFile, MeasR1, iRec)
                Dates.Add(MeasR1.iDate)
                For k = 0 To Names.Count - 1
                    ' The count goes through Form1.ADf before VoltToTemp subtracts the offset.
                    ' ADC_Offset's column is iCh - 1 because it holds Ar at 0 and Lq at 1.
                    Dim fM As Single = Form1.ADf(MeasR1.M(iId(k), iCh(k)), 1)
                    Series(k).Add(VoltToTemp(fM, rs232.ADC_Offset(iId(k), iCh(k) - 1)))
                Next k
            Next iRec
            FileClose(iFile)
        End If
        Invalidate()
    End Sub

    Private Function DateLabel(ByVal iDate As Long) As String
        ' Integer division splits the number: 1234567890 gives 123456, shown as 12/34/56, and
        ' 7890, shown as 78:90.
        Return (iDate \ 10000).ToString("00/00/00") & ";" & (iDate Mod 10000).ToString("00:00")
    End Function

    Private Sub Form3_Paint(ByVal sender As System.Object, ByVal e As PaintEventArgs) Handles Me.Paint
        ' There is nothing to draw before the first read, or after reading an empty or missing
        ' file.
        If Dates.Count = 0 Or Names.Count = 0 Then Exit Sub
        Dim fMax As Single = Single.MinValue, fMin As Single = Single.MaxValue
        For Each line In Series
            fMax = Math.Max(fMax, line.Max())
            fMin = Math.Min(fMin, line.Min())
        Next
        ' A flat range is widened to one degree, so the vertical scale below never divides by
        ' zero.
        If fMax - fMin < 1 Then fMax = fMin + 1
        Dim plot As New Rectangle(50, 35, ClientSize.Width - 130, ClientSize.Height - 60)
        Dim g As Graphics = e.Graphics
        g.DrawRectangle(Pens.Gray, plot)
        g.DrawString(fMax.ToString("0.0"), Font, Brushes.Black, 5, plot.Top - 6)
        g.DrawString(fMin.ToString("0.0"), Font, Brushes.Black, 5, plot.Bottom - 6)
        g.DrawString(DateLabel(Dates(0)), Font, Brushes.Black, plot.Left, plot.Bottom + 3)
        Dim sLast As String = DateLabel(Dates(Dates.Count - 1))
        g.DrawString(sLast, Font, Brushes.Black, plot.Right - g.MeasureString(sLast, Font).Width, plot.Bottom + 3)
        Dim colors() As Color = {Color.Red, Color.Blue, Color.Green, Color.Orange, Color.Purple, Color.Brown, Color.Teal, Color.Black}
        For k = 0 To Series.Count - 1
            Dim pen As New Pen(colors(k Mod colors.Length), 2)
            Dim pts(Dates.Count - 1) As PointF
            For i = 0 To Dates.Count - 1
                ' Dates are spread evenly by index, not by time; a single date sits at the left
                ' edge, which also avoids dividing by zero.
                Dim x As Single = plot.Left + If(Dates.Count = 1, 0, i * plot.Width / (Dates.Count - 1))
                pts(i) = New PointF(x, plot.Bottom - (Series(k)(i) - fMin) * plot.Height / (fMax - fMin))
            Next
            ' DrawLines needs at least two points, so a single record is drawn as a small circle.
            If pts.Length > 1 Then g.DrawLines(pen, pts) Else g.DrawEllipse(pen, pts(0).X - 2, pts(0).Y - 2, 4, 4)
            g.DrawString(Names(k), Font, New SolidBrush(pen.Color), plot.Right + 5, plot.Top + 15 * k)
            pen.Dispose()
        Next
    End Sub
End Class
