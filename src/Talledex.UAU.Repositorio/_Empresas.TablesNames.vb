''' <summary>
''' The table name the business components join Empresas by, and ObrUsr's company column, read
''' from queries of Empresas joined with ObrUsr.
''' </summary>
Partial Public MustInherit Class _Empresas

    <System.Runtime.InteropServices.ComVisible(False)>
    Public NotInheritable Class TablesNames
        Public Const Empresas As String = "Empresas"
    End Class

    Partial Public Class ColumnNames
        Public Const Emp_uo As String = "Emp_uo"
    End Class

End Class
