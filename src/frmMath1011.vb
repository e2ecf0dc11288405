Public Class frmMath1011

    Private Sub MathRadio(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' The check comes before Data is changed, so a rejected save leaves the settings as they
        ' were. Val returns 0 for an empty mask, which this check catches.
        If Val(txtLength.Text) = 0 Or Data.Lines = 0 Or _
        Val(txtInterval.Text) = 0 Or Data.R = 0.0 _
         Then
            MsgBox("Illegal Zero", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Data.PathMeas = Trim(txtPathDat.Text)
        Data.PathLog = Trim(txtPathDat.Text)

        Data.Header = Trim(txtHtm.Text)
        Data.Length = Val(txtLength.Text)
        Data.Interval = Val(txtInterval.Text)

        Dim i As Integer
        For i = 0 To 3 Step 1
            If cklstTemp.GetItemChecked(i) = True Then
                Data.OffsetTemp(i) = 1
            Else
                Data.OffsetTemp(i) = 0
            End If
        Next i
        ' The limit is in characters, so 64 KB gives 65536.
        Form1.txtSlip.MaxLength = Data.Length * 1024
        'Number box char limit
        i = cklstTemp.SelectedIndex            'Array box Index
        ' SelectedIndex is -1 when no sensor is selected, and then no offset is stored.
        If i <= 4 And i >= 0 Then
            ' lblOffset holds either the stored offset of the selected sensor or the last value
            ' applied with cmdOffset.
            Data.Offset(i) = CInt(Trim(lblOffset.Text))
        End If
        '--------Writing new environment to the existing file----------
        Dim FreeFileNo As Integer = FreeFile()

        ' The path is relative, so it resolves against the current directory. Each save overwrites
        ' record 1, which is Len(Data) bytes long.
        FileOpen(FreeFileNo, "Slip.bin", OpenMode.Random, , , Len(Data))
        ' Write data to file.
        FilePut(FreeFileNo, Data, 1)
        ' Close file.
        FileClose(FreeFileNo)

        ' Close does not leave this handler, so the serial settings below are still written.
        Me.Close()
        '--------Writing new RS232C object to the existing file----------
        FreeFileNo = FreeFile()

        ' SelectedItem is Nothing when no port is selected.
        rs232.sCom = lstCOM.SelectedItem

        FileOpen(FreeFileNo, "TDSrs232.bin", OpenMode.Random, , , Len(rs232))
        ' Write data to file.
        FilePut(FreeFileNo, rs232, 1)
        ' Close file.
        FileClose(FreeFileNo)

        Me.Close()

    End Sub

    Private Sub cmdRefHtm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefHtm.Click
        Dim dlg As New FolderBrowserDialog

        'Shows the descriptive text displayed atop the dialog. 

        dlg.Description = "Assign or create a folder."
        dlg.RootFolder = Environment.SpecialFolder.Desktop   'Sets the root folder where the browsing starts from.
        dlg.SelectedPath = "C:\Windows"     'Sets the initial selected folder when the dialog is opened.
        dlg.ShowNewFolderButton = True      'Determines whether to display the New Folder button.
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Console.WriteLine(dlg.SelectedPath)
            txtPathDat.Text = dlg.SelectedPath
        End If
    End Sub

    Private Sub cmdOffset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOffset.Click
        Dim tmpOffset As Integer
        ' The up-down range is 0 to 530, so this always fits in an Integer.
        tmpOffset = System.Convert.ToInt32(NumericUpDown1.Value)
        lblOffset.Text = tmpOffset

        Select Case cklstTemp.SelectedIndex
            Case 0
                grpTemp.Text = "Offset: M1" + Str(tmpOffset)
            Case 1
                grpTemp.Text = "Offset: M2" + Str(tmpOffset)
            Case 2
                grpTemp.Text = "Offset: M3" + Str(tmpOffset)
            Case 3
                grpTemp.Text = "Offset: M4" + Str(tmpOffset)
        End Select
    End Sub


    Private Sub cklstTemp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cklstTemp.SelectedIndexChanged
        Select Case cklstTemp.SelectedIndex
            Case 0
                grpTemp.Text = "Offset: M1" + Str(Data.Offset(0))
                lblOffset.Text = Data.Offset(0)
            Case 1
                grpTemp.Text = "Offset: M2" + Str(Data.Offset(1))
                lblOffset.Text = Data.Offset(1)
            Case 2
                grpTemp.Text = "Offset: M3" + Str(Data.Offset(2))
                lblOffset.Text = Data.Offset(2)
            Case 3
                grpTemp.Text = "Offset: M4" + Str(Data.Offset(3))
                lblOffset.Text = Data.Offset(3)
        End Select
    End Sub

    Private Sub ckBoth_CheckedChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub cmdCancel_Click(sender As System.Object, e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
