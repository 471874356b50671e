Public Class ResourceHandler

    'Purpose: To retrieve the language strings based on the user's system language
    Public Function GetTranslatedString(value As String) As String

        'Getting the current Culture info for the execution
        Dim culture As Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentUICulture

        'Connecting to the resource file
        Dim resources As New Resources.ResourceManager(GetType(GenericResource))

        'Getting the value from the resource file
        Dim translated As String = resources.GetString(value, culture)

        ' GetString returns Nothing when neither the UI culture nor its fallback cultures hold
        ' this key. The key itself is then shown, so keys should read as display text.
        If translated Is Nothing Then
            translated = value
        End If

        'returning the translated word or by default the original word
        Return translated
    End Function
End Class
