' Friend helpers. ToSecureString copies non-blank text into a new SecureString and returns Nothing
' for null, empty or whitespace input. Quotes wraps a value in single quotes as given.
Imports System.Security

Friend Module UtilSeguranca
    Public Function ToSecureString(fonte As String) As SecureString
        If String.IsNullOrWhiteSpace(fonte) Then
            Return Nothing
        Else
            Dim ss As New SecureString
            fonte.ToCharArray.ToList.ForEach(Sub(q) ss.AppendChar(q))
            Return ss
        End If
    End Function
    Public Function Quotes(value As String) As String
        Return String.Format("'{0}'", value)
    End Function
End Module
