' Stand-in for the maker's library btAbout: the about box that the main window holds hidden.

Namespace btAbout

    ''' <summary>
    ''' Labels for product, description, platforms, version, copyright, address, licence title and
    ''' licence file name, the licence text below them, and a button that hides the box again.
    ''' </summary>
    Public Class btAboutBox
        Inherits UserControl

        Public lblTitle As New Label
        Public lblJobDescr As New Label
        Public lblTitle2 As New Label
        Public lblVersion As New Label
        Public lblBT As New Label
        Public lblWWW As New Label
        Public lblRegTitle As New Label
        Public lblINIFileName As New Label
        Public txtLicence As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
        Public WithEvents btnClose As New Button With {.Text = "OK"}

        Public Sub New()
            Dim top As Integer = 8
            For Each lbl As Label In {lblTitle, lblJobDescr, lblTitle2, lblVersion, lblBT, lblWWW, lblRegTitle, lblINIFileName}
                lbl.SetBounds(8, top, 436, 18)
                Controls.Add(lbl)
                top = top + 20
            Next
            txtLicence.SetBounds(8, top, 436, 72)
            btnClose.SetBounds(372, top + 78, 72, 24)
            Controls.Add(txtLicence)
            Controls.Add(btnClose)
        End Sub

        Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
            Hide()
        End Sub

    End Class

End Namespace
