Imports System.IO

''' <summary>
''' Writes the CSV file that translations are made from: a line for every control of a form, at any
''' depth, with InFolder, FoundText, the control's name, its text and its tooltip.
''' </summary>
Public Class cls_ControlCatcher

    Public Sub FindAllControls(ByVal frm As Form, ByVal tt As ToolTip, ByVal FoundText As String, ByVal FoundTextTitle As String, ByVal InFolder As String)
        Using sw As New StreamWriter(FoundTextTitle)
            WriteControls(sw, frm.Controls, tt, FoundText, InFolder)
        End Using
    End Sub

    Private Sub WriteControls(ByVal sw As StreamWriter, ByVal ctrls As Control.ControlCollection, ByVal tt As ToolTip, ByVal FoundText As String, ByVal InFolder As String)
        For Each ctrl As Control In ctrls
            sw.WriteLine(String.Join(",", Array.ConvertAll({InFolder, FoundText, ctrl.Name, ctrl.Text, tt.GetToolTip(ctrl)}, Function(s) """" & Replace(s, """", """""") & """")))
            WriteControls(sw, ctrl.Controls, tt, FoundText, InFolder)
        Next
    End Sub

End Class
