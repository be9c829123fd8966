''' <summary>
''' The table name the business components join Contratos by.
''' </summary>
Partial Public MustInherit Class _Contratos

    <System.Runtime.InteropServices.ComVisible(False)>
    Public NotInheritable Class TablesNames
        Public Const Contratos As String = "Contratos"
    End Class

End Class
