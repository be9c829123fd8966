''' <summary>
''' The table name the business components join ItensDeEstrutura by.
''' </summary>
Partial Public MustInherit Class _ItensDeEstrutura

    <System.Runtime.InteropServices.ComVisible(False)>
    Public NotInheritable Class TablesNames
        Public Const ItensDeEstrutura As String = "ItensDeEstrutura"
    End Class

End Class
