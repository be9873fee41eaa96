Imports System.ComponentModel

Namespace Global.System.Globalization

    ''' <summary>Switches a form's texts to a language from the form's own resources.</summary>
    Public NotInheritable Class cls_FormLanguageSwitchSingleton

        Public Shared ReadOnly Property Instance As New cls_FormLanguageSwitchSingleton

        Private Sub New()
        End Sub

        ''' <summary>Applies the form's resources in culture to its controls, at any depth.</summary>
        Public Sub ChangeLanguage(ByVal frm As Form, ByVal culture As CultureInfo)
            ApplyToControls(New ComponentResourceManager(frm.GetType()), frm.Controls, culture)
        End Sub

        ''' <summary>The string id from the form's resources in culture.</summary>
        Public Function GetMessageInfo(ByVal frm As Form, ByVal id As String, ByVal culture As CultureInfo) As String
            Return New ComponentResourceManager(frm.GetType()).GetString(id, culture)
        End Function

        Private Sub ApplyToControls(ByVal resources As ComponentResourceManager, ByVal ctrls As Control.ControlCollection, ByVal culture As CultureInfo)
            For Each ctrl As Control In ctrls
                resources.ApplyResources(ctrl, ctrl.Name, culture)
                ApplyToControls(resources, ctrl.Controls, culture)
            Next
        End Sub

    End Class

End Namespace
