Module Module1

    ''' <summary>
    ''' The settings record, kept as record 1 of Slip.bin.
    ''' </summary>
    Public Structure SETTING
        <VBFixedString(260)> Dim PathSlip As String
        <VBFixedString(260)> Dim PathMeas As String
        <VBFixedString(260)> Dim PathLog As String
        <VBFixedString(256)> Dim Header As String
        Dim Length As Integer
        Dim Lines As Integer
        Dim Interval As Integer
        Dim Math As Boolean
        Dim MathShow As Boolean
        Dim Both As Boolean
        Dim R As Single
        <VBFixedArray(3)> Dim OffsetTemp() As Boolean
        <VBFixedArray(3)> Dim Offset() As Integer
        <VBFixedString(64)> Dim sFrom As String
        <VBFixedString(64)> Dim sTo As String
        <VBFixedString(64)> Dim sPSW As String
        <VBFixedString(64)> Dim sSub As String
        <VBFixedString(64)> Dim sSMTP As String
        Dim iPort As Integer
    End Structure

    ''' <summary>
    ''' The serial and XBee settings, kept as record 1 of TDSrs232.bin.
    ''' </summary>
    Public Structure RS232C
        <VBFixedString(32)> Dim sCom As String
        <VBFixedString(260)> Dim sPath As String
        <VBFixedString(8)> Dim sSpeed As String
        <VBFixedString(8)> Dim sDelimiter As String
        <VBFixedString(16)> Dim sFlow As String
        <VBFixedString(32)> Dim sComZ As String
        Dim iDevice As Integer
        Dim iMeasurement As Integer
        Dim iIdleTime As Integer
        Dim iSampling As Integer
        Dim iSamplingSYNC As Integer
        Dim iPacket As Integer
        Dim iBAT As Integer
        Dim Flat As Boolean
        <VBFixedArray(4, 1)> Dim ADC_Offset(,) As Integer
        <VBFixedArray(4)> Dim Gain() As Single
        <VBFixedArray(7, 1)> Dim fAr(,) As Single
        <VBFixedArray(7, 1)> Dim fLq(,) As Single
        <VBFixedArray(19, 1)> Dim iSDL(,) As Integer
    End Structure

    Public Structure SOKUTEI
        Dim iDate As Integer
        <VBFixedArray(19, 3)> Dim M(,) As Single
    End Structure

    Public Structure SOKUTEI_R
        Dim iDate As Integer
        <VBFixedArray(3, 3)> Dim M(,) As Integer
    End Structure

    ''' <summary>
    ''' The record of the data file: yyMMddHHmm and the counts of AD0-AD3 for four devices.
    ''' </summary>
    Public Structure SOKUTEI_R1
        Dim iDate As Long
        <VBFixedArray(3, 3)> Dim M(,) As Integer
    End Structure

    Public Data As SETTING
    Public rs232 As RS232C
    Public wRecordMax As Integer
    Public vStart As Date
    Public flagAlarm As Boolean
    Public OldBee As Date

    Public Function NowTime() As Date
        Return DateAndTime.Now
    End Function

    ''' <summary>
    ''' 10 mV a degree above the offset in mV: 1.173 V with offset 500 gives 67.3.
    ''' </summary>
    Public Function VoltToTemp(ByVal fVolt As Single, ByVal iOffset As Integer) As Single
        Return (1000.0 * fVolt - iOffset) / 10
    End Function

    ''' <summary>
    ''' The value of channel iCh of the first device: a temperature where Data.OffsetTemp marks it,
    ''' else the plain value.
    ''' </summary>
    Public Function Offset(ByVal Meas As SOKUTEI, ByVal iCh As Integer) As Double
        If Data.OffsetTemp(iCh) Then Return VoltToTemp(Meas.M(0, iCh), Data.Offset(iCh))
        Return Meas.M(0, iCh)
    End Function

    ''' <summary>
    ''' Writes rs232 as record 1 of TDSrs232.bin in the current folder, as frmMath1011.cmdSave does.
    ''' </summary>
    Public Sub SaveRs232()
        Dim FreeFileNo As Integer = FreeFile()
        FileOpen(FreeFileNo, "TDSrs232.bin", OpenMode.Random, , , Len(rs232))
        FilePut(FreeFileNo, rs232, 1)
        FileClose(FreeFileNo)
    End Sub

    Public Sub Mail(ByVal sText As String)
        Try
            Dim smtp As New System.Net.Mail.SmtpClient(Trim(Data.sSMTP), Data.iPort)
            smtp.EnableSsl = True
            smtp.Credentials = New System.Net.NetworkCredential(Trim(Data.sFrom), Trim(Data.sPSW))
            smtp.Send(Trim(Data.sFrom), Trim(Data.sTo), Trim(Data.sSub), sText)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

End Module
