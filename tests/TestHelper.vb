Module TestHelper
    ''' <summary>Creates and shows the main form as Sub Main does, closing the splash screen at once.</summary>
    Function StartForm() As frm_ExOLDataFiles
        File.Delete(Path.Combine(GetHOMEPath(), "btExtractOLDataFiles.ini"))
        CloseForms("frm_SplashScreen")
        Dim frm As New frm_ExOLDataFiles
        frm.Show()
        Return frm
    End Function

    ''' <summary>Closes each form of that type name that opens, until one was closed.</summary>
    Sub CloseForms(typeName As String, Optional before As Action(Of Form) = Nothing)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.GetType().Name = typeName Then
                                       t.Stop()
                                       before?.Invoke(f)
                                       f.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
    End Sub
End Module
