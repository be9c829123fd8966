''' <summary>
''' Table names as constants, for the joins of the business components that name a table by
''' Tabelas.X; each is the name the table class sets as its QuerySource.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class Tabelas
    Public Const Parc_Proc As String = "Parc_Proc"
End Class
