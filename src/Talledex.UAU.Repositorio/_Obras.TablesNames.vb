''' <summary>
''' Names the business components join Obras by: its own table name (TablesNames), the tables its
''' foreign keys lead to (EMP_OBR, the key to Empresas), and the columns of joined tables that
''' queries of Obras read back (ColumnNames).
''' </summary>
Partial Public MustInherit Class _Obras

    <System.Runtime.InteropServices.ComVisible(False)>
    Public NotInheritable Class TablesNames
        Public Const Obras As String = "Obras"
    End Class

    ''' <summary>The foreign key from Empresa_obr to Empresas; Empresas is the table it joins.</summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public NotInheritable Class EMP_OBR
        Public Const Empresas As String = "Empresas"
    End Class

    ''' <summary>The tables Obras is joined with, by the name each join is added under.</summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public NotInheritable Class Relations
        Public Const Empresas As String = "Empresas"
        Public Const GruposDeObra As String = "GruposDeObra"
        Public Const ObrUsr As String = "ObrUsr"
        Public Const ObraReserva As String = "ObraReserva"
    End Class

    ''' <summary>Columns of ObrUsr, Empresas and GruposDeObra, read from queries of Obras joined with them.</summary>
    Partial Public Class ColumnNames
        Public Const Usr_uo As String = "Usr_uo"
        Public Const Obr_uo As String = "Obr_uo"
        Public Const Desc_emp As String = "Desc_emp"
        Public Const Desc_cger As String = "Desc_cger"
    End Class

End Class
