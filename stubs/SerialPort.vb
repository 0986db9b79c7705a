' Stand-in for the serial port and the control card behind it, compiled in where the build is
' not on Windows: no card exists on these machines and Mono's SerialPort cannot serve here.
' The card's memory is the file Path.GetTempPath() & PortName & ".bin"; Open clears it. Each
' line written is one Intel HEX record: the card checks its checksum, writes a data record's
' bytes at its address (gaps 0xFF), and answers through DataReceived, on another thread:
' ACK (Chr(6)) for a record accepted, NAK (Chr(21)) for one refused.
Imports System.ComponentModel
Imports System.Globalization
Imports System.Threading

Namespace Global.System.IO.Ports
    Public Class SerialPort
        Inherits Component

        Private _portName As String = "COM1"
        Private ReadOnly answers As New Queue(Of Byte)

        Public Property BaudRate As Integer
        Public Property Parity As Parity
        Public Property StopBits As StopBits
        Public Property DataBits As Integer
        Public Property Handshake As Handshake
        Public Property DiscardNull As Boolean
        Public Property RtsEnable As Boolean
        Public Property WriteTimeout As Integer

        Public Event DataReceived As SerialDataReceivedEventHandler

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property PortName As String
            Get
                Return _portName
            End Get
            Set(ByVal value As String)
                If value = "" Then Throw New ArgumentException("The port name is empty.", "PortName")
                _portName = value
            End Set
        End Property

        Private ReadOnly Property MemoryFile As String
            Get
                Return Path.GetTempPath() & PortName & ".bin"
            End Get
        End Property

        Public Sub Open()
            File.WriteAllBytes(MemoryFile, New Byte() {})
        End Sub

        Public Sub Close()
        End Sub

        Public Sub WriteLine(ByVal text As String)
            Dim rec(Math.Max(0, (text.Length - 1) \ 2 - 1)) As Byte
            Dim sum As Integer = 0
            Dim ok As Boolean = text.StartsWith(":") AndAlso text.Length Mod 2 = 1 AndAlso text.Length >= 11
            For i As Integer = 0 To rec.Length - 1
                ok = ok AndAlso Byte.TryParse(text.Substring(1 + 2 * i, 2), NumberStyles.HexNumber, Nothing, rec(i))
                sum += rec(i)
            Next
            ok = ok AndAlso sum Mod 256 = 0 AndAlso rec(0) = rec.Length - 5
            If ok AndAlso rec(3) = 0 Then
                Dim address As Integer = rec(1) * 256 + rec(2)
                Dim memory As List(Of Byte) = File.ReadAllBytes(MemoryFile).ToList()
                While memory.Count < address + rec(0)
                    memory.Add(&HFF)
                End While
                For i As Integer = 0 To rec(0) - 1
                    memory(address + i) = rec(4 + i)
                Next
                File.WriteAllBytes(MemoryFile, memory.ToArray())
            End If
            SyncLock answers
                answers.Enqueue(If(ok, CByte(6), CByte(21)))
            End SyncLock
            Call New Thread(Sub() RaiseEvent DataReceived(Me, Nothing)).Start()
        End Sub

        Public ReadOnly Property BytesToRead As Integer
            Get
                SyncLock answers
                    Return answers.Count
                End SyncLock
            End Get
        End Property

        Public Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
            SyncLock answers
                Dim n As Integer = Math.Min(count, answers.Count)
                For i As Integer = 0 To n - 1
                    buffer(offset + i) = answers.Dequeue()
                Next
                Return n
            End SyncLock
        End Function
    End Class
End Namespace
