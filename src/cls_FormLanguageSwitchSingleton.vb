Imports System.ComponentModel
Imports System.Globalization

''' <summary>
''' Applies a form's resources in a chosen language, and reads its named texts.
''' </summary>
Public NotInheritable Class cls_FormLanguageSwitchSingleton
    ''' <summary>
    ''' The one shared instance; the private constructor allows no other.
    ''' </summary>
    Public Shared ReadOnly Instance As New cls_FormLanguageSwitchSingleton

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Texts come from the resources of the form's own type; only its controls, at any depth, are
    ''' changed, not the form's own caption.
    ''' </summary>
    Public Sub ChangeLanguage(ByVal frm As Form, ByVal culture As CultureInfo)
        Dim resources As New ComponentResourceManager(frm.GetType())
        ApplyToControls(frm.Controls, resources, culture)
    End Sub

    Private Sub ApplyToControls(ByVal controls As Control.ControlCollection, ByVal resources As ComponentResourceManager, ByVal culture As CultureInfo)
        For Each ctl As Control In controls
            resources.ApplyResources(ctl, ctl.Name, culture)
            ' Each control is matched by its Name; the recursion reaches controls inside panels
            ' and group boxes.
            ApplyToControls(ctl.Controls, resources, culture)
        Next
    End Sub

    Public Function GetMessageInfo(ByVal frm As Form, ByVal name As String, ByVal culture As CultureInfo) As String
        ' Builds a new manager on each call; GetString gives Nothing when the name is not found.
        Return New ComponentResourceManager(frm.GetType()).GetString(name, culture)
    End Function
End Class
