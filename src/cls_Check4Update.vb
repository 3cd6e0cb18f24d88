Public Class cls_Check4Update
    Dim ProductFile As String
    ' Just name the files you want the program check for
    Public Shared Downuri As String
    Private Client As New System.Net.WebClient
    ' Check if there is a new version to download
    Public Sub AutoUpdateCheck(Check4Updates As Boolean)
        If Check4Updates = True Then Check4Update(False)
    End Sub
    Public Sub Check4Update(NotifyOnNothing As Boolean)
        ' Use try block so if anything goes wrong the program doesn't crash
        Try
            ' Comparison of build is used to determine if the update is needed
            ' The check uses the build of the application to determine if needed
            ' Setup a new web request using web url to retrieve version text file
            Dim VerCode As String = String.Empty
            ' Setup properties for update check
            ProductFile = "btExOLDataFilesSetup.exe"
            VerCode = "http://updates.example/data/btExOLDataFiles/version.html"
            Downuri = "http://updates.example/data/btExOLDataFiles/" & ProductFile
            Dim vReq As System.Net.HttpWebRequest = DirectCast(System.Net.WebRequest.Create(VerCode), System.Net.HttpWebRequest)
            ' Read version response from website, extract to temp file then read the temp file
            Dim vRes As System.Net.HttpWebResponse = DirectCast(vReq.GetResponse(), System.Net.HttpWebResponse)
            Dim byteStream As IO.Stream = vRes.GetResponseStream()
            Dim read As Byte() = New Byte(100000) {}
            Dim size As Integer = read.Length
            Dim copied As Integer = 0
            Do While size > 0
                Dim chunk As Integer = byteStream.Read(read, copied, size)
                If chunk = 0 Then Exit Do
                copied += chunk
                size -= chunk
            Loop
            ' Save the version text to temp file and read temp file to verify build
            Dim tmpfile As String = IO.Path.GetTempPath & "version.txt"
            Dim rfile As New IO.FileStream(tmpfile, IO.FileMode.Create, IO.FileAccess.Write)
            rfile.Write(read, 0, copied)
            byteStream.Close()
            rfile.Close()
            Dim verFile As New IO.StreamReader(tmpfile)
            Dim verNum As String = verFile.ReadToEnd
            verFile.Close()
            ' Versions are compared part by part, so 1.10 is newer than 1.9
            Dim verCheck As Version = New Version(verNum.Trim)
            If verCheck > New Version(Application.ProductVersion) Then
                MessageBox.Show("A new update is available for download." & Environment.NewLine & "Application version:" & Application.ProductVersion & Environment.NewLine & _
                            "Version from download portal: " & verNum, "Download update", MessageBoxButtons.OK)
                Dim download As FolderBrowserDialog = New FolderBrowserDialog()
                Dim folderBrowserResult As DialogResult = download.ShowDialog()
                If folderBrowserResult = Windows.Forms.DialogResult.OK Then
                    Client.DownloadFile(Downuri, download.SelectedPath & IO.Path.DirectorySeparatorChar & ProductFile)
                End If
            ElseIf NotifyOnNothing Then
                MessageBox.Show("There are currently no updates available." & Environment.NewLine & "Application version:" & Application.ProductVersion & Environment.NewLine & _
                            "Version from download portal: " & verNum, "Download update", MessageBoxButtons.OK)
            End If

        Catch ex As Exception
            StoreDebugInfoFile("Sub: Check4Update - Message   : ", ex.Message, "", "", "", "")
            StoreDebugInfoFile("Sub: Check4Update - Source    : ", ex.Source, "", "", "", "")
            StoreDebugInfoFile("Sub: Check4Update - StackTrace: ", ex.StackTrace, "", "", "", "")
            ' A check that the user asked for tells that it failed
            If NotifyOnNothing Then MessageBox.Show(ex.Message, "Download update", MessageBoxButtons.OK)
        End Try

    End Sub

End Class
