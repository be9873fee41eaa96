Imports System.ComponentModel

Namespace Global.System.Globalization

    ''' <summary>Switches a form's texts to a language from the form's own resources.</summary>
    Public NotInheritable Class cls_FormLanguageSwitchSingleton

        Public Shared ReadOnly Property Instance As New cls_FormLanguageSwitchSingleton

        ' One resource manager per form type, so its loaded resources serve every later call.
        Private ReadOnly m_Resources As New Dictionary(Of Type, ComponentResourceManager)

        Private Sub New()
        End Sub

        ''' <summary>Applies the form's resources in culture to its controls, at any depth.</summary>
        Public Sub ChangeLanguage(ByVal frm As Form, ByVal culture As CultureInfo)
            ApplyToControls(ResourcesOf(frm), frm.Controls, culture)
        End Sub

        ''' <summary>The string id from the form's resources in culture.</summary>
        Public Function GetMessageInfo(ByVal frm As Form, ByVal id As String, ByVal culture As CultureInfo) As String
            Return ResourcesOf(frm).GetString(id, culture)
        End Function

        Private Function ResourcesOf(ByVal frm As Form) As ComponentResourceManager
            If Not m_Resources.ContainsKey(frm.GetType()) Then m_Resources(frm.GetType()) = New ComponentResourceManager(frm.GetType())
            Return m_Resources(frm.GetType())
        End Function

        Private Sub ApplyToControls(ByVal resources As ComponentResourceManager, ByVal ctrls As Control.ControlCollection, ByVal culture As CultureInfo)
            For Each ctrl As Control In ctrls
                resources.ApplyResources(ctrl, ctrl.Name, culture)
                ApplyToControls(resources, ctrl.Controls, culture)
            Next
        End Sub

    End Class

End Namespace
