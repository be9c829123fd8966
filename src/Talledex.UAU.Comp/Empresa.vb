''' <summary>
''' Empresa ativa como GerEmpresas.ObterEmpresas a devolve: uma linha de Empresas com as colunas que ela consulta.
''' </summary>
Public Class Empresa

    Public Property Codigo_emp As Short
    Public Property Desc_emp As String
    Public Property CGC_emp As String
    Public Property IE_emp As String
    Public Property Endereco_emp As String
    Public Property Fone_emp As String
    Public Property InscrMunic_emp As String

End Class
