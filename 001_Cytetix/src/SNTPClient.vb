Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.InteropServices

''' <summary>
''' SNTP client (RFC 4330): sends one request to UDP port 123 of a time server and reads the
''' fields of its reply.
''' </summary>
Public Class SNTPClient

    ''' <summary>
    ''' Public NTP servers offered in the form's list.
    ''' </summary>
    Public Shared ReadOnly TimeServers() As String = {"pool.ntp.org", "time.nist.gov", "time.windows.com", "time.google.com"}

    Private Const NtpPort As Integer = 123
    Private Const ReplyTimeout As Integer = 5000    'Milliseconds to wait for the reply.
    ' NTP time counts seconds from 1900-01-01 UTC; 2^32 seconds make one era.
    Private Shared ReadOnly cdtEpoch As New DateTime(1900, 1, 1, 0, 0, 0, DateTimeKind.Utc)
    Private Const EraSeconds As Double = 4294967296.0

    Private csServer As String
    Private cbReply() As Byte = New Byte() {}       'The reply as received; empty until one comes.
    Private cdtDestination As DateTime              'UTC time the reply arrived.

    Public Sub New(ByVal sServer As String)
        Me.csServer = sServer
    End Sub

    ''' <summary>
    ''' Sends the 48-byte client request and waits for the reply. A server that does not answer,
    ''' or a name that does not resolve, leaves the response not valid.
    ''' </summary>
    ''' <param name="bUpdateLocalTime">True to set the computer's clock from a valid reply; this
    ''' uses the Windows API and needs the right to change the system time.</param>
    Public Sub Connect(ByVal bUpdateLocalTime As Boolean)
        Dim bRequest(47) As Byte
        ' Leap indicator 0, version 4, mode 3 (client).
        bRequest(0) = &H23
        Me.cbReply = New Byte() {}
        Try
            Using udp As New UdpClient()
                udp.Client.ReceiveTimeout = ReplyTimeout
                udp.Connect(Me.csServer, NtpPort)
                ' The server returns this transmit time as the originate time.
                WriteTimestamp(bRequest, 40, DateTime.UtcNow)
                udp.Send(bRequest, bRequest.Length)
                Dim ep As IPEndPoint = Nothing
                Me.cbReply = udp.Receive(ep)
                Me.cdtDestination = DateTime.UtcNow
            End Using
        Catch ex As SocketException
            Me.cbReply = New Byte() {}
        End Try

        If bUpdateLocalTime AndAlso IsResponseValid() Then
            Dim dt As DateTime = DateTime.UtcNow.AddMilliseconds(LocalClockOffset)
            Dim st As New SYSTEMTIME With {.wYear = CUShort(dt.Year), .wMonth = CUShort(dt.Month), _
                .wDay = CUShort(dt.Day), .wHour = CUShort(dt.Hour), .wMinute = CUShort(dt.Minute), _
                .wSecond = CUShort(dt.Second), .wMilliseconds = CUShort(dt.Millisecond)}
            SetSystemTime(st)
        End If
    End Sub

    ''' <summary>
    ''' True for a reply of at least 48 bytes, in server mode (4), with a stratum of 1 to 15;
    ''' stratum 0 is a kiss-o'-death and 16 or more an unsynchronised server.
    ''' </summary>
    Public Function IsResponseValid() As Boolean
        Return Me.cbReply.Length >= 48 AndAlso Mode = 4 AndAlso Stratum >= 1 AndAlso Stratum <= 15
    End Function

    Private ReadOnly Property LeapIndicator() As Integer
        Get
            Return Me.cbReply(0) >> 6
        End Get
    End Property

    Private ReadOnly Property Version() As Integer
        Get
            Return (Me.cbReply(0) >> 3) And 7
        End Get
    End Property

    Private ReadOnly Property Mode() As Integer
        Get
            Return Me.cbReply(0) And 7
        End Get
    End Property

    Private ReadOnly Property Stratum() As Integer
        Get
            Return Me.cbReply(1)
        End Get
    End Property

    ''' <summary>
    ''' Round-trip delay in milliseconds: (T4 - T1) - (T3 - T2).
    ''' </summary>
    Private ReadOnly Property RoundTripDelay() As Double
        Get
            Return (Me.cdtDestination - ReadTimestamp(24)).TotalMilliseconds - (ReadTimestamp(40) - ReadTimestamp(32)).TotalMilliseconds
        End Get
    End Property

    ''' <summary>
    ''' Local clock offset in milliseconds: ((T2 - T1) + (T3 - T4)) / 2.
    ''' </summary>
    Private ReadOnly Property LocalClockOffset() As Double
        Get
            Return ((ReadTimestamp(32) - ReadTimestamp(24)).TotalMilliseconds + (ReadTimestamp(40) - Me.cdtDestination).TotalMilliseconds) / 2
        End Get
    End Property

    ''' <summary>
    ''' The reply's fields, one per line; times are shown in local time.
    ''' </summary>
    Public Overrides Function ToString() As String
        If Me.cbReply.Length < 48 Then Return "No response"
        Dim sLeap() As String = {"No warning", "Last minute has 61 seconds", "Last minute has 59 seconds", "Alarm condition (clock not synchronized)"}
        Dim sMode() As String = {"Reserved", "Symmetric active", "Symmetric passive", "Client", "Server", "Broadcast", "Reserved for NTP control message", "Reserved for private use"}
        Dim sStratum As String
        Select Case Stratum
            Case 0
                sStratum = "unspecified or unavailable"
            Case 1
                sStratum = "primary reference"
            Case 2 To 15
                sStratum = "secondary reference"
            Case Else
                sStratum = "reserved"
        End Select
        ' Primary servers name their reference source in four ASCII characters; others give the
        ' IPv4 address of theirs.
        Dim sRefId As String
        If Stratum <= 1 Then
            sRefId = System.Text.Encoding.ASCII.GetString(Me.cbReply, 12, 4).TrimEnd(ChrW(0))
        Else
            sRefId = String.Format("{0}.{1}.{2}.{3}", Me.cbReply(12), Me.cbReply(13), Me.cbReply(14), Me.cbReply(15))
        End If
        ' Root delay is a signed and root dispersion an unsigned 16.16 fixed-point number of
        ' seconds.
        Dim lRootDelay As Long = ReadWord(4)
        If lRootDelay >= 2147483648L Then lRootDelay -= 4294967296L

        Dim sb As New System.Text.StringBuilder
        sb.AppendLine("Leap Indicator: " & sLeap(LeapIndicator))
        sb.AppendLine("Version Number: " & Version)
        sb.AppendLine("Mode: " & sMode(Mode))
        sb.AppendLine("Stratum: " & Stratum & " (" & sStratum & ")")
        sb.AppendLine("Poll Interval: 2^" & (Me.cbReply(2) - If(Me.cbReply(2) > 127, 256, 0)) & " s")
        sb.AppendLine("Precision: 2^" & (Me.cbReply(3) - If(Me.cbReply(3) > 127, 256, 0)) & " s")
        sb.AppendLine("Root Delay: " & (lRootDelay * 1000 / 65536).ToString("0.000") & " ms")
        sb.AppendLine("Root Dispersion: " & (ReadWord(8) * 1000 / 65536).ToString("0.000") & " ms")
        sb.AppendLine("Reference Identifier: " & sRefId)
        sb.AppendLine("Reference Timestamp: " & FormatTime(ReadTimestamp(16)))
        sb.AppendLine("Originate Timestamp: " & FormatTime(ReadTimestamp(24)))
        sb.AppendLine("Receive Timestamp: " & FormatTime(ReadTimestamp(32)))
        sb.AppendLine("Transmit Timestamp: " & FormatTime(ReadTimestamp(40)))
        sb.AppendLine("Round-trip Delay: " & RoundTripDelay.ToString("0.000") & " ms")
        sb.Append("Local Clock Offset: " & LocalClockOffset.ToString("0.000") & " ms")
        Return sb.ToString()
    End Function

    Private Shared Function FormatTime(ByVal dt As DateTime) As String
        Return dt.ToLocalTime().ToString("yyyy-MM-dd HH:mm:ss.fff")
    End Function

    ''' <summary>
    ''' Big-endian unsigned 32-bit word of the reply at iOffset.
    ''' </summary>
    Private Function ReadWord(ByVal iOffset As Integer) As Long
        Return (CLng(Me.cbReply(iOffset)) << 24) Or (CLng(Me.cbReply(iOffset + 1)) << 16) Or (CLng(Me.cbReply(iOffset + 2)) << 8) Or Me.cbReply(iOffset + 3)
    End Function

    ''' <summary>
    ''' 64-bit NTP timestamp of the reply at iOffset, as UTC. As RFC 4330 says, a clear top bit
    ''' means the era that starts in 2036.
    ''' </summary>
    Private Function ReadTimestamp(ByVal iOffset As Integer) As DateTime
        Dim dSeconds As Double = ReadWord(iOffset) + ReadWord(iOffset + 4) / EraSeconds
        If (Me.cbReply(iOffset) And &H80) = 0 Then dSeconds += EraSeconds
        Return cdtEpoch.AddTicks(CLng(dSeconds * TimeSpan.TicksPerSecond))
    End Function

    Private Shared Sub WriteTimestamp(ByVal bPacket() As Byte, ByVal iOffset As Integer, ByVal dt As DateTime)
        Dim dSeconds As Double = (dt - cdtEpoch).TotalSeconds Mod EraSeconds
        Dim lSeconds As Long = CLng(Math.Floor(dSeconds))
        Dim lFraction As Long = CLng(Math.Floor((dSeconds - lSeconds) * EraSeconds))
        For i As Integer = 0 To 3
            bPacket(iOffset + i) = CByte((lSeconds >> (24 - 8 * i)) And &HFF)
            bPacket(iOffset + 4 + i) = CByte((lFraction >> (24 - 8 * i)) And &HFF)
        Next
    End Sub

    <StructLayout(LayoutKind.Sequential)> _
    Private Structure SYSTEMTIME
        Public wYear, wMonth, wDayOfWeek, wDay, wHour, wMinute, wSecond, wMilliseconds As UShort
    End Structure

    Private Declare Function SetSystemTime Lib "kernel32.dll" (ByRef st As SYSTEMTIME) As Boolean

End Class
