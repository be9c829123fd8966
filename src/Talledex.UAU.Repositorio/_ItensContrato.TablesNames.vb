''' <summary>
''' The table name the business components join ItensContrato by.
''' </summary>
Partial Public MustInherit Class _ItensContrato

    <System.Runtime.InteropServices.ComVisible(False)>
    Public NotInheritable Class TablesNames
        Public Const ItensContrato As String = "ItensContrato"
    End Class

End Class
