' Replaces the maker's helper library W10MPCL, which can't be had: texts by number in the user's
' UI language, from a plain data file per language beside the program.
Imports System.Globalization
Imports DevComponents.DotNetBar.Controls

Namespace W10MPCL

    Public Module MultiLanguage
        Public Enum LanguageType
            English
        End Enum

        ''' <summary>The English name of the user's UI language; the invariant culture counts as English.</summary>
        Public ReadOnly Property CurrentLanguage As String
            Get
                Dim culture As CultureInfo = CultureInfo.CurrentUICulture
                If culture.Equals(CultureInfo.InvariantCulture) Then Return LanguageType.English.ToString
                Return New CultureInfo(culture.TwoLetterISOLanguageName).EnglishName
            End Get
        End Property

        ''' <summary>Text number id from Language\(language).txt, lines "id=text"; Nothing when not found.</summary>
        Private Function LangText(id As Integer) As String
            Dim file As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Language", CurrentLanguage & ".txt")
            If Not IO.File.Exists(file) Then Return Nothing
            Dim key As String = id & "="
            For Each line As String In IO.File.ReadLines(file)
                If line.StartsWith(key) Then Return line.Substring(key.Length)
            Next
            Return Nothing
        End Function

        ''' <summary>Sets the Text of a form, control, item or column header.</summary>
        Public Sub ComponentUpdateLangText(component As Object, id As Integer)
            Dim text As String = LangText(id)
            If text IsNot Nothing Then component.Text = text
        End Sub

        ''' <summary>appTitle with its title part in the user's language.</summary>
        Public Function AssemblyTitleUpdateLangText(id As Integer) As String
            Dim text As String = LangText(id)
            If text Is Nothing Then Return appTitle
            Return appTitle.Substring(0, appTitle.IndexOf("-") + 1) & " " & text
        End Function

        Public Sub TextBoxXWatermarkUpdateLangText(textBox As TextBoxX, id As Integer)
            Dim text As String = LangText(id)
            If text IsNot Nothing Then textBox.WatermarkText = text
        End Sub

        Public Sub StringUpdateLangText(ByRef str As String, id As Integer)
            str = If(LangText(id), str)
        End Sub
    End Module

End Namespace
