' Carries one row that pairs a code and description with a state (UF), an agreement value kept as
' text, and the user and date recorded; ComClass exposes it to COM clients.
Imports System.Runtime.InteropServices

<ComClass()>
Public Class DTOAcordoCorporativoInsServUF

    Property Codigo() As String

    Property Descricao() As String

    Property UF() As String

    Property EmAcordo() As String

    Property Usuario() As String

    Property Data() As DateTime

End Class
