''' <summary>
''' The table name the business components join Pessoas by.
''' </summary>
Partial Public MustInherit Class _Pessoas

    <System.Runtime.InteropServices.ComVisible(False)>
    Public NotInheritable Class TablesNames
        Public Const Pessoas As String = "Pessoas"
    End Class

End Class
