' The jobs of MainForm, clicked as a user clicks them; the card is the stand-in in stubs/.
Public Class MainFormTests

    ''' <summary>
    ''' Memory after these three records: the first puts bytes 0 to 15 at address 0, the second puts
    ''' AA BB CC DD at 0x0014 (20), so 16 to 19 stay 0xFF, 24 bytes in all; the end record (type 01)
    ''' is acknowledged but writes nothing.
    ''' </summary>
    Private Shared ReadOnly Good() As String = {":10000000000102030405060708090A0B0C0D0E0F78", ":04001400AABBCCDDDA", ":00000001FF"}
    ' The card's memory after Good: its bytes at their addresses, the gap between them 0xFF.
    Private Shared ReadOnly GoodMemory() As Byte = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, &HFF, &HFF, &HFF, &HFF, &HAA, &HBB, &HCC, &HDD}
    ''' <summary>
    ''' xUnit builds a new instance for every Fact, so each test works on a fresh form.
    ''' </summary>
    Private ReadOnly form As New MainForm()

    Public Sub New()
        ' PerformClick does nothing on a control that cannot be selected, and a control is
        ' selectable only once its form is visible.
        form.Show()
    End Sub

    Private Shared Function HexFile(ByVal records() As String) As String
        ' A Guid name keeps tests from sharing files; the tests append .fss or .back to it for
        ' outputs.
        Dim name As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".hex")
        ' Every record ends in CRLF, the last one too, and the decrypt round trip compares these
        ' bytes exactly.
        File.WriteAllText(name, String.Join(vbCrLf, records) & vbCrLf)
        Return name
    End Function

    ' Clicks OK, Open or Save on each of the next count dialogs as it shows: a file dialog takes its
    ' preset FileName, the InputBox the text.
    Private Shared Function Answer(ByVal count As Integer, Optional ByVal text As String = Nothing) As Timer
        ' The Tick runs on the UI thread, inside the modal dialog's own message loop, while
        ' PerformClick is still blocked in ShowDialog.
        Dim timer As New Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If f.Visible AndAlso f.Modal AndAlso f.AcceptButton IsNot Nothing Then
                                           If text IsNot Nothing Then f.Controls.OfType(Of TextBox)().First().Text = text
                                           count -= 1
                                           ' The timer stops before the last click, because that
                                           ' click ends the modal loop and control returns to the
                                           ' caller.
                                           If count = 0 Then timer.Stop()
                                           f.AcceptButton.PerformClick()
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Return timer
    End Function

    Private Sub SetPin(ByVal pin As String)
        ' Disposing the timer when the click returns stops it even if fewer dialogs showed than
        ' counted.
        Using Answer(1, pin)
            form.PasswordToolStripMenuItem.PerformClick()
        End Using
    End Sub

    Private Sub LoadFile(ByVal file_name As String)
        form.OpenFileDialog1.FileName = file_name
        Using Answer(1)
            form.bt_load.PerformClick()
        End Using
    End Sub

    ' Encrypt or Decrypt from_name into to_name.
    Private Function Crypt(ByVal button As Button, ByVal from_name As String, ByVal to_name As String) As String
        form.OpenFileDialog1.FileName = from_name
        form.SaveFileDialog1.FileName = to_name
        ' Two dialogs: the open dialog for the source, then the save dialog for the target.
        Using Answer(2)
            button.PerformClick()
        End Using
        Return to_name
    End Function

    ' A .fss of Good, written by Encrypt with Pin 1234.
    Private Function EncryptedGood() As String
        SetPin("1234")
        Dim hex As String = HexFile(Good)
        Return Crypt(form.bt_encrypt, hex, hex & ".fss")
    End Function

    ' Clicks Program on the port and waits for the worker's last status and bar.
    Private Function Program(ByVal port As String) As Byte()
        form.cBxPort.Text = port
        form.bt_program.PerformClick()
        ' The worker reports back through the UI thread, so DoEvents must pump messages. The loop
        ' ends at a full bar, at the failed status with an empty bar, or after 10 seconds.
        Dim until As Date = Now.AddSeconds(10)
        While form.ProgressBar1.Value < 100 AndAlso Not (form.edtStatus.Text = "Programming Failed" AndAlso form.ProgressBar1.Value = 0) AndAlso Now < until
            Application.DoEvents()
        End While
        Return File.ReadAllBytes(Path.GetTempPath() & port & ".bin")
    End Function

    <Fact>
    Public Sub Start_OpensTheWindowAndKeepsRunning()
        ' The built program, started as the README starts it: the test runner's shadow copy has no resources' reader beside it.
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SerialProgrammer.exe")
        ' No shell, so that standard error can be read if the program dies.
        Using p As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .RedirectStandardError = True})
            ' An exit within 5 seconds counts as a crash, and its error output becomes the failure
            ' message.
            If p.WaitForExit(5000) Then Assert.True(False, p.StandardError.ReadToEnd())
            ' Still running after 5 seconds is the pass, so the process is ended here.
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
        Assert.Equal(GoodMemory, Program("TestGood"))
        Assert.Equal("Programming100", form.edtStatus.Text)
    End Sub

    <Fact>
    Public Sub Program_StopsAtARefusedRecord()
        ' The second record's checksum byte is wrong, so the card answers NAK. The third record,
        ' which would fill addresses 16 to 31, must never be sent.
        LoadFile(HexFile({Good(0), ":04001400AABBCCDD00", ":10001000101112131415161718191A1B1C1D1E1F68"}))
        Dim memory() As Byte = Program("TestRefused")
        Assert.Equal("Programming Failed", form.edtStatus.Text)
        Assert.Equal(0, form.ProgressBar1.Value)
        ' Only the first record's 16 bytes reached memory: no gap fill, no 0xAA block, no third
        ' record.
        Assert.Equal(16, memory.Length)
    End Sub

    <Fact>
    Public Sub Program_FailsOnAnEmptyPortBox()
        LoadFile(HexFile(Good))
        form.cBxPort.Text = ""
        form.bt_program.PerformClick()
        ' No waiting loop here: the failure is expected to show as soon as the click returns.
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
        ' After Clean, Program must report that no file is loaded instead of reusing the last one.
        form.bt_program.PerformClick()
        Assert.Equal("Load a file first", form.edtStatus.Text)
    End Sub

    <Fact>
    Public Sub Encrypt_ThenDecryptWithThePin_GivesTheHexBack()
        SetPin("1234")
        Dim hex As String = HexFile(Good)
        Dim fss As String = Crypt(form.bt_encrypt, hex, hex & ".fss")
        ' If the first record appeared as plain text, the .fss would not be encrypted.
        Assert.DoesNotContain(Good(0), File.ReadAllText(fss))
        ' Byte equality covers the line endings too, not only the records.
        Assert.Equal(File.ReadAllBytes(hex), File.ReadAllBytes(Crypt(form.bt_decrypt, fss, hex & ".back")))
    End Sub

    <Fact>
    Public Sub Decrypt_WithAWrongPin_WritesNoFile()
        Dim fss As String = EncryptedGood()
        SetPin("9999")
        Crypt(form.bt_decrypt, fss, fss & ".back")
        Assert.Equal("Wrong Pin: the file could not be decrypted", form.edtStatus.Text)
        ' A wrong Pin must leave no partial output file behind.
        Assert.False(File.Exists(fss & ".back"))
    End Sub

    <Fact>
    Public Sub Encrypt_WithAnEmptyPin_OpensNoDialog()
        SetPin("")
        Dim hex As String = HexFile(Good)
        Crypt(form.bt_encrypt, hex, hex & ".fss")
        Assert.Equal("Set the Pin first: right-click, Pin", form.edtStatus.Text)
        Assert.False(File.Exists(hex & ".fss"))
    End Sub

    <Fact>
    Public Sub Load_OfAnFss_ProgramsTheCardAsItsHex()
        ' Loading an .fss decrypts it with the current Pin (1234), so the card gets Good's 24
        ' bytes.
        LoadFile(EncryptedGood())
        Assert.Equal(GoodMemory, Program("TestFss"))
    End Sub

    <Fact>
    Public Sub Load_OfAnFssWithNoPinOrAWrongOne_LoadsNothing()
        Dim fss As String = EncryptedGood()
        SetPin("")
        LoadFile(fss)
        Assert.Equal("Set the Pin first: right-click, Pin", form.edtStatus.Text)
        SetPin("9999")
        LoadFile(fss)
        Assert.Equal("Wrong Pin: the file could not be decrypted", form.edtStatus.Text)
        ' Neither failed load may leave a file loaded.
        form.bt_program.PerformClick()
        Assert.Equal("Load a file first", form.edtStatus.Text)
    End Sub
End Class
