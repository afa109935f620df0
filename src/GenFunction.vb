Public Class GenFunction

    ' The date in the given pattern, whatever the machine's culture ("/" stays "/").
    Public Function GetDateString(ByVal value As Date, ByVal format As String) As String
        Return value.ToString(format, System.Globalization.CultureInfo.InvariantCulture)
    End Function

End Class
