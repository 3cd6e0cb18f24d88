Imports System.Reflection

Module TestHelper
    ''' <summary>Creates and shows the main form as Sub Main does, closing the splash screen at once.</summary>
    Function StartForm(Optional keepSettings As Boolean = False) As frm_ExOLDataFiles
        If Not keepSettings Then File.Delete(Path.Combine(GetHOMEPath(), "btExtractOLDataFiles.ini"))
        CloseDialogs()
        Dim frm As New frm_ExOLDataFiles
        frm.Show()
        Return frm
    End Function

    ''' <summary>Closes the next dialog that opens over the main form, after handing it to before; returns the closed forms.</summary>
    Private watcher As Timer

    Function CloseDialogs(Optional before As Action(Of Form) = Nothing) As List(Of Form)
        Dim closed As New List(Of Form)
        watcher?.Stop()
        Dim t As New Timer With {.Interval = 50}
        watcher = t
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If Not TypeOf f Is frm_ExOLDataFiles AndAlso f.Visible Then
                                       t.Stop()
                                       closed.Add(f)
                                       before?.Invoke(f)
                                       If f.Visible Then f.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return closed
    End Function

    ''' <summary>A new folder in the temp folder.</summary>
    Function NewTempDir() As String
        Dim dir = Path.Combine(Path.GetTempPath(), "btExOL-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>A mail store for the Outlook stand-in, with OUTLOOK_STORE pointing at it.</summary>
    Function MakeStore() As String
        Dim root = NewTempDir()
        Dim items = {"Personal Folder/Inbox/offer.mail|Subject: Re: [Offer] a/b?",
                     "Personal Folder/Inbox/report.pdf|%PDF",
                     "Personal Folder/Inbox/Projects/x.mail|Subject: Project_X",
                     "Personal Folder/Calendar/meeting.appt|Subject: Meeting",
                     "Personal Folder/Sent Items/sent.mail|Subject: Sent",
                     "Personal Folder/Archive/old.mail|Subject: Old <stuff>",
                     "Mailbox - Anna/Contacts/bob.contact|FileAs: Bob"}
        For Each item In items
            Dim parts = item.Split("|"c)
            Dim file = Path.Combine(root, parts(0))
            Directory.CreateDirectory(Path.GetDirectoryName(file))
            IO.File.WriteAllText(file, "From: someone" & vbLf & parts(1) & vbLf)
        Next
        Environment.SetEnvironmentVariable("OUTLOOK_STORE", root)
        Return root
    End Function

    ''' <summary>Raises a control's protected event method, as the user's action does.</summary>
    Sub Raise(ctl As Control, method As String, e As EventArgs)
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctl, {e})
    End Sub
End Module
