Imports System.IO
Imports System.Net
Imports btLogging


''' <summary>
''' Sends debug text to a file, the Application event log or a TCP socket, and each call creates its
''' own writer or connection.
''' </summary>
Module mdl_Logging
    Dim DebugMsg As String
    Dim Log As New btLogging.SocketLogger()

    ''' <summary>
    ''' The file is written only when DebugOutputOn is set, but the socket is tried whenever
    ''' DebugTcpSocketOn is set, whatever that parameter says.
    ''' </summary>
    Public Sub Print2DebugFile(ByRef DbgMsg As String, ByVal DebugOutputOn As Boolean)
        '***************************************************
        'Purpose: Adds the Text into the Debug File
        '***************************************************

        Try
            'Switch for Debugging
            If DebugOutputOn Then
                ' A new logger is made per message, so a changed DebugOutputFile takes effect on
                ' the next call.
                Dim LogWriter As New btLogging.FileLogger(fnc_ExOLDataFiles.DebugOutputFile)
                LogWriter.LogMinCharacters = True
                LogWriter.WriteLog(DbgMsg, EventLogEntryType.SuccessAudit)
            End If

            ' SendSocket clears DebugTcpSocketOn on any failure, so socket output stops after the
            ' first failed send until the flag is set again.
            If fnc_ExOLDataFiles.DebugTcpSocketOn Then
                SendSocket(DbgMsg)
            End If
        Catch ex As Exception
            'If the debug file cannot be generated create a messagebox with the info
            DebugMsg = ex.Message & vbNewLine
            DebugMsg &= ex.StackTrace
            ' File output is switched off first, so that MsgBox2ScrnBox and StoreDebugInfoFile,
            ' which write through Print2DebugFile, do not fail on the same file again.
            fnc_ExOLDataFiles.DebugOutputOn = False
            Call MsgBox2ScrnBox(DebugMsg, MsgBoxStyle.Critical)

            'Store the Error in the Debug Info file
            Call StoreDebugInfoFile("Source: " & ex.Source, "Message: " & ex.Message, "StackTrace: " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Writes a framed block: header, then Message even when empty, then only the Info lines that
    ''' are not blank after trimming, then a footer.
    ''' </summary>
    Public Sub StoreDebugInfoFile(ByVal Message As String, Optional Info1 As String = "", Optional Info2 As String = "", Optional Info3 As String = "", Optional Info4 As String = "", Optional Info5 As String = "")
        '***************************************************
        'Purpose: Adds the Text into the Debug File
        '***************************************************
        Dim msg As String
        Try
            ' Header and footer each take their own time stamp, so the gap between them shows how
            ' long the block took.
            msg = "======================== Start Debug Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString & "=========================="
            Call Print2DebugFile(msg, fnc_ExOLDataFiles.DebugOutputOn)
            Call Print2DebugFile(Message, fnc_ExOLDataFiles.DebugOutputOn)
            If Trim(Info1) <> "" Then
                msg = "Info line 1: " & Info1
                Call Print2DebugFile(msg, fnc_ExOLDataFiles.DebugOutputOn)
            End If
            If Trim(Info2) <> "" Then
                msg = "Info line 2: " & Info2
                Call Print2DebugFile(msg, fnc_ExOLDataFiles.DebugOutputOn)
            End If
            If Trim(Info3) <> "" Then
                msg = "Info line 3: " & Info3
                Call Print2DebugFile(msg, fnc_ExOLDataFiles.DebugOutputOn)
            End If
            If Trim(Info4) <> "" Then
                msg = "Info line 4: " & Info4
                Call Print2DebugFile(msg, fnc_ExOLDataFiles.DebugOutputOn)
            End If
            If Trim(Info5) <> "" Then
                msg = "Info line 5: " & Info5
                Call Print2DebugFile(msg, fnc_ExOLDataFiles.DebugOutputOn)
            End If
            msg = "======================== End Debug Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString & "=========================="
            Call Print2DebugFile(msg, fnc_ExOLDataFiles.DebugOutputOn)


        Catch ex As Exception
            'When the debug file is not defined show a messagebox
            msg = "Debug file not defined in Module: StoreDebugInfo"
            Call MsgBox2ScrnBox(msg, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Writes to the Application event log under the source btLogging, always as a Warning entry.
    ''' </summary>
    Public Sub Print2DebugEvent(ByRef DbgMsg As String, ByVal DebugOutputOn As Boolean)
        '***************************************************
        'Purpose: Adds the Text into the Event Log 
        '***************************************************
        Try
            'Switch for Debugging
            If DebugOutputOn Then
                Dim evl As New EventLogger("btLogging")
                evl.LogMinCharacters = True
                evl.EventLogs = "Application"

                evl.WriteLog(DbgMsg, EventLogEntryType.Warning)
            End If
        Catch ex As Exception
            'If the debug file cannot be generated create a messagebox with the info
            DebugMsg = ex.Message & vbNewLine
            DebugMsg &= ex.StackTrace
            Call MsgBox2ScrnBox(DebugMsg, MsgBoxStyle.Critical)

            'Store the Error in the Debug Info file
            Call StoreDebugInfoFile("Source: " & ex.Source, "Message: " & ex.Message, "StackTrace: " & ex.StackTrace)
        End Try
    End Sub

    ''' <summary>
    ''' Same block as StoreDebugInfoFile but without the ==== framing, and each line becomes a
    ''' separate event log entry.
    ''' </summary>
    Public Sub StoreDebugInfoEvent(ByVal Message As String, Optional Info1 As String = "", Optional Info2 As String = "", Optional Info3 As String = "", Optional Info4 As String = "", Optional Info5 As String = "")
        '***************************************************
        'Purpose: Adds the Text into the Event Log 
        '***************************************************
        Dim msg As String
        Try
            msg = "Start Debug Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString
            Call Print2DebugEvent(msg, fnc_ExOLDataFiles.DebugOutputOn)
            Call Print2DebugEvent(Message, fnc_ExOLDataFiles.DebugOutputOn)
            If Trim(Info1) <> "" Then
                msg = "Info line 1: " & Info1
                Call Print2DebugEvent(msg, fnc_ExOLDataFiles.DebugOutputOn)
            End If
            If Trim(Info2) <> "" Then
                msg = "Info line 2: " & Info2
                Call Print2DebugEvent(msg, fnc_ExOLDataFiles.DebugOutputOn)
            End If
            If Trim(Info3) <> "" Then
                msg = "Info line 3: " & Info3
                Call Print2DebugEvent(msg, fnc_ExOLDataFiles.DebugOutputOn)
            End If
            If Trim(Info4) <> "" Then
                msg = "Info line 4: " & Info4
                Call Print2DebugEvent(msg, fnc_ExOLDataFiles.DebugOutputOn)
            End If
            If Trim(Info5) <> "" Then
                msg = "Info line 5: " & Info5
                Call Print2DebugEvent(msg, fnc_ExOLDataFiles.DebugOutputOn)
            End If
            msg = "End Debug Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString
            Call Print2DebugEvent(msg, fnc_ExOLDataFiles.DebugOutputOn)

        Catch ex As Exception
            'When the debug file is not defined show a messagebox
            msg = "Debug file not defined in Module: StoreDebugInfo"
            Call MsgBox2ScrnBox(msg, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Connects to the given port on this machine's own host name. A failure clears
    ''' DebugTcpSocketOn before it is logged, so the log does not try the socket again.
    ''' </summary>
    Public Function OpenSocket(portno As Integer) As Boolean
        Try
            Dim hostName As String = System.Net.Dns.GetHostName()
            Log.ActivateTcpSocket(hostName, portno)
            Return True
        Catch ex As Exception
            fnc_ExOLDataFiles.DebugTcpSocketOn = False
            Call StoreDebugInfoFile("Source: " & ex.Source, "Message: " & ex.Message, "StackTrace: " & ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the socket again on every send, then records success or failure in DebugTcpSocketOn.
    ''' </summary>
    Public Function SendSocket(t As String) As Boolean
        If OpenSocket(fnc_ExOLDataFiles.portno) = True Then
            If Log.SendSocket(t) = True Then
                fnc_ExOLDataFiles.DebugTcpSocketOn = True
                Return True
            Else
                fnc_ExOLDataFiles.DebugTcpSocketOn = False
                Return False
            End If
        Else
            fnc_ExOLDataFiles.DebugTcpSocketOn = False
            Return False
        End If
    End Function

    Public Sub Print2LogFile(ByRef Header As String, ByRef msg As String)
        '***************************************************
        'Purpose: Prints the text into the text log file 
        '***************************************************
        If fnc_ExOLDataFiles.DevEnviron Then
            'since we are in debug mode in VS do nothing
        End If

        Dim t As String

        ' Header "Err: " with msg "x" gives "Err: <long date> - <long time> >>> x".
        t = Header & Now.ToLongDateString & " - " & Now.ToLongTimeString & " >>> " & msg
        Call Print2DebugFile(t, fnc_ExOLDataFiles.DebugOutputOn)
    End Sub

    Public Sub MsgBox2ScrnBox(ByRef Message As String, ByRef Style As MsgBoxStyle)
        '***************************************************
        'Purpose: Shows the Message with the style on screen
        '***************************************************
        Dim Result As MsgBoxResult
        ' MsgBox blocks until the user closes it, so the message reaches the log only afterwards.
        Result = MsgBox(Message, Style)

        Dim msg As String = "======================== Start Message Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString & "=========================="
        Call Print2DebugFile(msg, fnc_ExOLDataFiles.DebugOutputOn)

        ' Style is joined as its number, so MsgBoxStyle.Critical is logged as 16.
        msg = "Message: " & Message & " +++ Context: " & Style
        Call Print2DebugFile(msg, fnc_ExOLDataFiles.DebugOutputOn)

        msg = "======================== End Message Output - " & Now.ToLongDateString & " - " & Now.ToLongTimeString & "=========================="
        Call Print2DebugFile(msg, fnc_ExOLDataFiles.DebugOutputOn)
    End Sub

End Module
