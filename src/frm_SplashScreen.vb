''' <summary>
''' Shown while the main window loads: product and version. It closes itself after two seconds.
''' </summary>
Public Class frm_SplashScreen
    Inherits Form

    Private WithEvents tmrClose As New Timer With {.Interval = 2000, .Enabled = True}

    Public Sub New()
        Dim ai As New AssemblyInfo

        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(320, 120)
        Controls.Add(New Label With {.Text = ai.Product & vbNewLine & ai.Version, .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font(Font.FontFamily, 16)})
    End Sub

    Private Sub tmrClose_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrClose.Tick
        Close()
    End Sub

End Class
