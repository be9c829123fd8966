''' <summary>
''' The table each class reads and writes, as a constant for the joins that name it
''' (X.SchemaName, X.TableName, X.Schema.Name, X.Schema.TableName, X.ClassName); the same name
''' the class sets as its QuerySource. Schema and ClassName sit on the base _X, so _X.Schema.Name works too.
''' </summary>

Partial Public Class LogBairro
    Public Const SchemaName As String = "LogBairro"
End Class

Partial Public Class Logradouro
    Public Const SchemaName As String = "Logradouro"
End Class

Partial Public Class Cidades
    Public Const SchemaName As String = "Cidades"
End Class

Partial Public Class Bairro
    Public Const SchemaName As String = "Bairro"
End Class

Partial Public Class PesEndereco
    Public Const SchemaName As String = "PesEndereco"
End Class

Partial Public Class MascaraGeralEmpresa
    Public Const TableName As String = "MascaraGeralEmpresa"
End Class

Partial Public MustInherit Class _Cidades
    Public Class Schema
        Public Const Name As String = "Cidades"
    End Class

    ''' <summary>Bairro's city column, read from queries of Cidades joined with Bairro.</summary>
    Partial Public Class ColumnNames
        Public Const NumCid_brr As String = "NumCid_brr"
    End Class
End Class

Partial Public MustInherit Class _Vendas
    ''' <summary>VendaClientes' client column, read from queries of Vendas joined with VendaClientes.</summary>
    Partial Public Class ColumnNames
        Public Const Cliente_cven As String = "Cliente_cven"
    End Class
End Class

Partial Public MustInherit Class _Empresas
    Public Class Schema
        Public Const Name As String = "Empresas"
    End Class
End Class

Partial Public MustInherit Class _ObrUsr
    Public Class Schema
        Public Const Name As String = "ObrUsr"
    End Class
End Class

Partial Public MustInherit Class _Obras
    Public Class Schema
        Public Const Name As String = "Obras"
    End Class
End Class

Partial Public MustInherit Class _OcorrenciasObra
    Public Class Schema
        Public Const Name As String = "OcorrenciasObra"
    End Class
End Class

Partial Public MustInherit Class _Orcamento
    Public Class Schema
        Public Const Name As String = "Orcamento"
    End Class
End Class

Partial Public MustInherit Class _Prospect
    Public Class Schema
        Public Const Name As String = "Prospect"
    End Class
End Class

Partial Public MustInherit Class _Usuarios
    Public Class Schema
        Public Const Name As String = "Usuarios"
    End Class
    Public Const ClassName As String = "Usuarios"
End Class

Partial Public MustInherit Class _VendaClientes
    Public Class Schema
        Public Const Name As String = "VendaClientes"
    End Class
End Class

Partial Public MustInherit Class _Dependente
    Public Class Schema
        Public Const TableName As String = "Dependente"
    End Class
End Class

Partial Public MustInherit Class _GrauInstrucao
    Public Class Schema
        Public Const TableName As String = "GrauInstrucao"
    End Class
    Public Const ClassName As String = "GrauInstrucao"
End Class

Partial Public MustInherit Class _Nacao
    Public Class Schema
        Public Const TableName As String = "Nacao"
    End Class
    Public Const ClassName As String = "Nacao"
End Class

Partial Public MustInherit Class _PesFis
    Public Class Schema
        Public Const TableName As String = "PesFis"
    End Class
    Public Const ClassName As String = "PesFis"
End Class

Partial Public MustInherit Class _Profissao
    Public Class Schema
        Public Const TableName As String = "Profissao"
    End Class
    Public Const ClassName As String = "Profissao"
End Class

Partial Public MustInherit Class _Composicoes
    Public Const ClassName As String = "Composicoes"
End Class

Partial Public MustInherit Class _Pedidos
    Public Const ClassName As String = "Pedidos"
End Class

Partial Public MustInherit Class _UnidadePer
    Public Const ClassName As String = "UnidadePer"
End Class
