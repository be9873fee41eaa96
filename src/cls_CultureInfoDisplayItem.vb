Namespace Global.System.Globalization

    ''' <summary>A language in a combo box: the box shows DisplayName.</summary>
    Public Class cls_CultureInfoDisplayItem

        Public Property DisplayName As String
        Public Property CultureInfo As CultureInfo

        Public Overrides Function ToString() As String
            Return DisplayName
        End Function

    End Class

End Namespace
