' Loads a file of text records and sends them to a card over a serial port, one per line, from a
' background thread. A file ending in .fss is first decrypted with the Pin. The card's replies
' arrive on the port's DataReceived event, which sets the shared error_ctrl flag on a NAK; the
' sending loop checks that flag before each record and stops. Progress and failure reach the form
' through wait_fb, which marshals onto the UI thread. The same Pin-keyed cipher also encrypts or
' decrypts any chosen file into a new one.
Imports System.Threading
Imports System.IO.Ports
Imports System.Management

Public Class MainForm
    Inherits System.Windows.Forms.Form
    Dim program_thread As Thread
    ''' <summary>
    ''' Zero while a run is going well; set to 1 by a NAK, a write timeout or a port that will not
    ''' open, and read by both the sending thread and wait_fb.
    ''' </summary>
    Dim error_ctrl As Integer = 0
    Dim com_port As String
    Dim hex_lines() As String
    Dim pin As String = ""

    Private Sub bt_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_exit.Click

        Me.Close()


    End Sub

    Private Sub bt_clean_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_clean.Click

        ' With no records loaded, bt_program refuses to start until a file is loaded again.
        hex_lines = Nothing
        edtStatus.Text = ""
        ProgressBar1.Value = 0
        edtReleaseDate.Text = ""
        error_ctrl = 0

    End Sub

    Private Sub bt_program_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_program.Click

        If hex_lines Is Nothing Then
            edtStatus.Text = "Load a file first"
            Exit Sub
        End If
        com_port = cBxPort.Text
        ' Cleared before each run, because a NAK from an earlier run would otherwise stop the new
        ' loop at its first check.
        error_ctrl = 0
        Try
            new_Process()
        Catch ex As Exception
            ' The port cannot be opened.
            error_ctrl = 1
            wait_fb(0)
        End Try

    End Sub

    Private Sub bt_load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_load.Click

        Dim file_name As String = file_select()
        If file_name = "" Then Exit Sub
        Dim data() As Byte = File.ReadAllBytes(file_name)
        ' Only .fss files need the Pin and pass through the cipher; any other file is read as
        ' plain ASCII text.
        If Path.GetExtension(file_name).ToLower() = ".fss" Then
            If Not pin_set() Then Exit Sub
            data = fss_crypt(data, False)
            If data Is Nothing Then Exit Sub
        End If
        ' Splitting on both CR and LF with empty entries removed keeps each CRLF from leaving a
        ' blank record, and it also drops blank lines in the file.
        hex_lines = Encoding.ASCII.GetString(data).Split(vbCrLf.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
        edtReleaseDate.Text = File.GetLastWriteTime(file_name).ToShortDateString()
        edtStatus.Text = "Loaded " & Path.GetFileName(file_name)

    End Sub

    Private Sub new_Process()



        edtStatus.Text = "Programming"
        ' The previous port is disposed and replaced, so the DataReceived handler added below is
        ' attached only to the new instance.
        SerialPort1.Dispose()

        SerialPort1 = New SerialPort()

        SerialPort1.PortName = com_port
        SerialPort1.BaudRate = 9600
        SerialPort1.Parity = Parity.None
        SerialPort1.StopBits = StopBits.Two
        SerialPort1.DataBits = 8
        SerialPort1.Handshake = Handshake.XOnXOff
        SerialPort1.DiscardNull = False
        SerialPort1.RtsEnable = True

        AddHandler SerialPort1.DataReceived, New SerialDataReceivedEventHandler(AddressOf Port_DataReceived)
        SerialPort1.WriteTimeout = 500
        ' If Open throws, the thread never starts and the exception reaches bt_program_Click.
        SerialPort1.Open()
        program_thread = New Thread(AddressOf Prg_99S40)
        ' As a background thread it does not keep the process alive once the form closes.
        program_thread.IsBackground = True
        program_thread.Start()

    End Sub

    ' Writes the loaded records to the card one line at a time, until the card refuses one or a
    ' write times out.
    Private Sub Prg_99S40()

        Try
            For i As Integer = 0 To hex_lines.Length - 1
                ' A NAK that arrives during the pause makes the wait_fb call below show the
                ' failure, and the loop then stops here on the next pass.
                If error_ctrl <> 0 Then Exit For
                SerialPort1.WriteLine(hex_lines(i))
                ' The card stores the record before it takes the next; its slow clock needs longer.
                Thread.Sleep(If(chkBx6Mhz.Checked, 150, 50))
                ' The percentage uses integer division. With 4 records it goes 25, 50, 75, 100,
                ' and with 200 records the first record gives 0.
                wait_fb((i + 1) * 100 \ hex_lines.Length)
            Next
        Catch ex As TimeoutException
            error_ctrl = 1
            wait_fb(0)
        End Try
        ' The port is closed after the last record, after an early stop, and after a write
        ' timeout.
        SerialPort1.Close()

    End Sub

    ' The card answers each record with ACK (Chr(6)) when it accepts it and NAK (Chr(21)) when it
    ' refuses it.
    Private Sub Port_DataReceived(ByVal sender As Object, ByVal e As SerialDataReceivedEventArgs)

        ' The buffer is sized to what is waiting when the event fires, and Read reports how many
        ' bytes it actually filled.
        Dim answer(SerialPort1.BytesToRead - 1) As Byte
        Dim count As Integer = SerialPort1.Read(answer, 0, answer.Length)
        ' A NAK anywhere in the chunk marks the run as failed; an ACK changes nothing.
        If store_totext(answer, count).Contains(Chr(21)) Then error_ctrl = 1

    End Sub

    Private Function file_select() As String

        ' A cancelled dialog returns an empty name, which every caller treats as no file.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then Return ""
        get_curdir(OpenFileDialog1.FileName)
        Return OpenFileDialog1.FileName
    End Function

    ' progress bar for programming
    Private Sub wait_fb(ByVal k)

        If error_ctrl = 0 Then


            ' The status shows the first k characters of "Programming" followed by k. At k = 5
            ' that is "Progr", and at k = 25 it is the whole "Programming25".
            edtStatus.Invoke(New Action(Sub() edtStatus.Text = Mid("Programming" & k, 1, k)))


            ProgressBar1.Invoke(New Action(Sub() ProgressBar1.Value = k))

        Else
            edtStatus.Invoke(New Action(Sub() edtStatus.Text = "Programming Failed"))
            ProgressBar1.Invoke(New Action(Sub() ProgressBar1.Value = 0))


        End If

    End Sub

    Private Function relax_val(ByVal str As String) As String
        Return ""
    End Function

    Private Function store_totext(ByVal aByteArrayToStore() As Byte, ByVal aByteCount As Integer) As String
        Return Encoding.ASCII.GetString(aByteArrayToStore, 0, aByteCount)
    End Function

    Private Sub get_max_size(ByVal pre_size As Integer, ByVal present_size As Integer)
    End Sub
    Private Sub get_curdir(ByVal cur_path As String)

        OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(cur_path)
        SaveFileDialog1.InitialDirectory = OpenFileDialog1.InitialDirectory

    End Sub

    Private Sub PasswordToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasswordToolStripMenuItem.Click

        pin = InputBox("Enter the Pin", "Pin")

    End Sub

    Private Function pin_set() As Boolean
        If pin = "" Then edtStatus.Text = "Set the Pin first: right-click, Pin"
        Return pin <> ""
    End Function

    ' The .fss cipher: AES keyed by the SHA-256 hash of the Pin. Nothing when the Pin does not open the file.
    Private Function fss_crypt(ByVal data() As Byte, ByVal encrypt As Boolean) As Byte()
        Using cipher As Aes = Aes.Create()
            ' A SHA-256 hash is 32 bytes long, so the key is a 256-bit AES key derived only from
            ' the Pin.
            cipher.Key = SHA256.Create().ComputeHash(Encoding.UTF8.GetBytes(pin))
            ' The same fixed IV is used in both directions, so a file needs only the Pin to
            ' round-trip.
            cipher.IV = New Byte(15) {}
            Try
                ' With the default PKCS7 padding, a wrong Pin usually fails the padding check and
                ' lands in the Catch below.
                Return If(encrypt, cipher.CreateEncryptor(), cipher.CreateDecryptor()).TransformFinalBlock(data, 0, data.Length)
            Catch ex As CryptographicException
                edtStatus.Text = "Wrong Pin: the file could not be decrypted"
                Return Nothing
            End Try
        End Using
    End Function

    ' Encrypt and Decrypt: the file chosen goes through the cipher and is saved where the user says.
    Private Sub crypt_file(ByVal encrypt As Boolean)
        If Not pin_set() Then Exit Sub
        Dim file_name As String = file_select()
        If file_name = "" Then Exit Sub
        Dim data() As Byte = fss_crypt(File.ReadAllBytes(file_name), encrypt)
        ' Cancelling the save dialog discards the result without writing anything.
        If data Is Nothing OrElse SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        File.WriteAllBytes(SaveFileDialog1.FileName, data)
        edtStatus.Text = If(encrypt, "Encrypted to ", "Decrypted to ") & Path.GetFileName(SaveFileDialog1.FileName)
    End Sub

    Private Function Convert_truncate(ByVal str1 As String) As String
        Return ""
    End Function
    Private Sub update_hexedit(ByVal st1 As String, ByVal st2 As String)


    End Sub
    Private Sub str_convbin(ByVal str As String, ByVal cntr As String)


    End Sub
    Private Sub btn_encrypt_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_encrypt.Click

        crypt_file(True)

    End Sub

    Private Function store_totext1(ByVal str As String) As String
        Return ""
    End Function



    Private Sub btn_decrypt_click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_decrypt.Click

        crypt_file(False)

    End Sub
End Class
