''' <summary>
''' The table name the business components join ObrUsr by, and the columns of the tables joined
''' with it (Orcamento, Obras, Empresas) that its queries read back.
''' </summary>
Partial Public MustInherit Class _ObrUsr

    <System.Runtime.InteropServices.ComVisible(False)>
    Public NotInheritable Class TablesNames
        Public Const ObrUsr As String = "ObrUsr"
    End Class

    Partial Public Class ColumnNames
        Public Const Cod_orc As String = "Cod_orc"
        Public Const Desc_orc As String = "Desc_orc"
        Public Const Cod_obr As String = "Cod_obr"
        Public Const Descr_obr As String = "Descr_obr"
        Public Const Codigo_emp As String = "Codigo_emp"
        Public Const Desc_emp As String = "Desc_emp"
    End Class

End Class
