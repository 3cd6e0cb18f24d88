' Stand-in for the maker's btLogging library, which cannot be had here: writes log lines to a
' file, to an event log through System.Diagnostics.EventLog, or over a TCP socket.
Imports System.IO
Imports System.Net.Sockets
Imports System.Text

Namespace btLogging

    Public Class FileLogger
        Private ReadOnly m_FileName As String

        ' The program always sets it; the text is written as it is.
        Public Property LogMinCharacters As Boolean

        ''' <summary>A bare file name stands for the file of that name in the user's temp folder.</summary>
        Public Sub New(ByVal FileName As String)
            If Path.GetFileName(FileName) = FileName Then FileName = Path.Combine(Path.GetTempPath(), FileName)
            m_FileName = FileName
        End Sub

        Public Sub WriteLog(ByVal Text As String, ByVal EntryType As EventLogEntryType)
            File.AppendAllText(m_FileName, Text & Environment.NewLine)
        End Sub
    End Class

    Public Class EventLogger
        Private ReadOnly m_Source As String

        Public Property LogMinCharacters As Boolean
        ''' <summary>The name of the event log written to, such as "Application".</summary>
        Public Property EventLogs As String = "Application"

        Public Sub New(ByVal Source As String)
            m_Source = Source
        End Sub

        Public Sub WriteLog(ByVal Text As String, ByVal EntryType As EventLogEntryType)
            If Not EventLog.SourceExists(m_Source) Then EventLog.CreateEventSource(m_Source, EventLogs)
            Using evl As New EventLog(EventLogs)
                evl.Source = m_Source
                evl.WriteEntry(Text, EntryType)
            End Using
        End Sub
    End Class

    Public Class SocketLogger
        Private m_Host As String
        Private m_Port As Integer

        ''' <summary>Connects to host:port once to make sure it answers; SendSocket connects again.</summary>
        Public Sub ActivateTcpSocket(ByVal Host As String, ByVal Port As Integer)
            Using client As New TcpClient(Host, Port)
            End Using
            m_Host = Host
            m_Port = Port
        End Sub

        ''' <summary>Sends the text as one line; False when it did not go through.</summary>
        Public Function SendSocket(ByVal Text As String) As Boolean
            Try
                Using client As New TcpClient(m_Host, m_Port)
                    Dim data As Byte() = Encoding.UTF8.GetBytes(Text & Environment.NewLine)
                    client.GetStream().Write(data, 0, data.Length)
                End Using
                Return True
            Catch
                Return False
            End Try
        End Function
    End Class

End Namespace
