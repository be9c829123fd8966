' Carries a single Identificador_unid string and is hidden from COM.
Imports System.Runtime.InteropServices
<ComVisible(False)>
Public Class PersonalizacoesModel
    Public Property Identificador_unid As String

End Class
