Imports System.IO

Namespace Global.System.Globalization

    ''' <summary>
    ''' The languages the program can show: its neutral language, English, and each language whose
    ''' satellite resources stand beside it.
    ''' </summary>
    Public Class cls_LanguageCollector

        Public Enum LanguageNameDisplay
            EnglishDisplayname
            NativeAndEnglishName
        End Enum

        ''' <summary>The languages as display items named as display asks; count is set to their number.</summary>
        Public Function GetLanguages(ByVal display As LanguageNameDisplay, ByRef count As Integer) As cls_CultureInfoDisplayItem()
            Dim asm As Reflection.Assembly = GetType(cls_LanguageCollector).Assembly
            Dim cultures As New List(Of CultureInfo) From {CultureInfo.GetCultureInfo("en")}

            For Each folder As String In Directory.GetDirectories(Path.GetDirectoryName(asm.Location))
                If File.Exists(Path.Combine(folder, asm.GetName().Name & ".resources.dll")) Then cultures.Add(CultureInfo.GetCultureInfo(Path.GetFileName(folder)))
            Next

            count = cultures.Count
            Return cultures.ConvertAll(Function(c) New cls_CultureInfoDisplayItem With {
                .CultureInfo = c,
                .DisplayName = If(display = LanguageNameDisplay.EnglishDisplayname, c.EnglishName, c.NativeName & " (" & c.EnglishName & ")")}).ToArray()
        End Function

    End Class

End Namespace
