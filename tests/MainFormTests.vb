' The jobs of MainForm, clicked as a user clicks them; the card is the stand-in in stubs/.
Public Class MainFormTests

    Private Shared ReadOnly Good() As String = {":10000000000102030405060708090A0B0C0D0E0F78", ":04002800AABBCCDDC6", ":00000001FF"}
    Private ReadOnly form As New MainForm()

    Public Sub New()
        form.Show()
    End Sub

    ' Writes the records to a new file and answers the next dialog with it.
    Private Shared Function HexFile(ByVal records() As String) As String
        Dim name As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".hex")
        File.WriteAllText(name, String.Join(vbCrLf, records) & vbCrLf)
        Return name
    End Function

    ' Presets the dialog's file name and clicks its Open or Save button once it shows.
    Private Shared Sub Answer(ByVal dialog As FileDialog, ByVal file_name As String)
        dialog.FileName = file_name
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.Modal AndAlso f.AcceptButton IsNot Nothing Then
                                           timer.Stop()
                                           f.AcceptButton.PerformClick()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub

    Private Sub LoadFile(ByVal file_name As String)
        Answer(form.OpenFileDialog1, file_name)
        form.bt_load.PerformClick()
    End Sub

    ' Clicks Program on the port and waits for the worker to end.
    Private Function Program(ByVal port As String) As Byte()
        form.cBxPort.Text = port
        form.bt_program.PerformClick()
        Dim until As Date = Now.AddSeconds(10)
        While form.ProgressBar1.Value < 100 AndAlso form.edtStatus.Text <> "Programming Failed" AndAlso Now < until
            Application.DoEvents()
        End While
        Return File.ReadAllBytes(Path.GetTempPath() & port & ".bin")
    End Function

    <Fact>
    Public Sub Start_OpensTheWindowAndKeepsRunning()
        ' The built program, started as the README starts it: the test runner's shadow copy has no resources' reader beside it.
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SerialProgrammer.exe")
        Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .RedirectStandardError = True})
            If p.WaitForExit(5000) Then Assert.True(False, p.StandardError.ReadToEnd())
            p.Kill()
        End Using
    End Sub

    <Fact>
    Public Sub Exit_ClosesTheWindow()
        form.bt_exit.PerformClick()
        Assert.True(form.IsDisposed)
    End Sub

    <Fact>
    Public Sub Load_ShowsTheFileAndItsDate()
        Dim name As String = HexFile(Good)
        LoadFile(name)
        Assert.Equal("Loaded " & Path.GetFileName(name), form.edtStatus.Text)
        Assert.Equal(File.GetLastWriteTime(name).ToShortDateString(), form.edtReleaseDate.Text)
    End Sub

    <Fact>
    Public Sub Program_WritesTheRecordsIntoTheCard()
        LoadFile(HexFile(Good))
        Dim memory() As Byte = Program("TestGood")
        Assert.Equal("Programming100", form.edtStatus.Text)
        Dim expected As New List(Of Byte)({0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15})
        expected.AddRange(Enumerable.Repeat(CByte(&HFF), 24))
        expected.AddRange({&HAA, &HBB, &HCC, &HDD})
        Assert.Equal(expected.ToArray(), memory)
    End Sub

    <Fact>
    Public Sub Program_StopsAtARefusedRecord()
        LoadFile(HexFile({Good(0), ":04002800AABBCCDD00", ":10001000101112131415161718191A1B1C1D1E1F68"}))
        Dim memory() As Byte = Program("TestRefused")
        Assert.Equal("Programming Failed", form.edtStatus.Text)
        Assert.Equal(0, form.ProgressBar1.Value)
        Assert.Equal(16, memory.Length)
    End Sub

    <Fact>
    Public Sub Program_FailsOnAnEmptyPortBox()
        LoadFile(HexFile(Good))
        form.cBxPort.Text = ""
        form.bt_program.PerformClick()
        Assert.Equal("Programming Failed", form.edtStatus.Text)
        Assert.Equal(0, form.ProgressBar1.Value)
    End Sub

    <Fact>
    Public Sub Clean_ForgetsTheFile()
        LoadFile(HexFile(Good))
        Program("TestClean")
        form.bt_clean.PerformClick()
        Assert.Equal("", form.edtStatus.Text)
        Assert.Equal(0, form.ProgressBar1.Value)
        Assert.Equal("", form.edtReleaseDate.Text)
        form.bt_program.PerformClick()
        Assert.Equal("Load a file first", form.edtStatus.Text)
    End Sub
End Class
