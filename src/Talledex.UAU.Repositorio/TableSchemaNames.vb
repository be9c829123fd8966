''' <summary>
''' The table each class reads and writes, as a constant for the joins that name it
''' (X.SchemaName, X.TableName, X.Schema.Name, X.Schema.TableName, X.ClassName); the same name
''' the class sets as its QuerySource. Schema and ClassName sit on the base _X, so _X.Schema.Name works too.
''' </summary>

Partial Public Class LogBairro
    ''' <summary>
    ''' SchemaName sits on the derived class LogBairro, not on _LogBairro, so it is reachable only
    ''' as LogBairro.SchemaName; the base's own TableName is the separate literal "LogBairro".
    ''' </summary>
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
    ''' <summary>
    ''' MascaraGeralEmpresa uses TableName on the derived class where the four classes above use
    ''' SchemaName; each caller must use the member name its class defines.
    ''' </summary>
    Public Const TableName As String = "MascaraGeralEmpresa"
End Class

Partial Public MustInherit Class _Cidades
    ''' <summary>
    ''' Schema is a nested class that holds only the Name constant, so _Cidades.Schema.Name resolves
    ''' at compile time with no instance.
    ''' </summary>
    Public Class Schema
        Public Const Name As String = "Cidades"
    End Class

    ''' <summary>Bairro's city column, read from queries of Cidades joined with Bairro.</summary>
    Partial Public Class ColumnNames
        ''' <summary>
        ''' Because this is a partial part, the constant joins the rest of _Cidades.ColumnNames, so
        ''' CidadesMetadata.ColumnNames, which inherits that class, exposes NumCid_brr too.
        ''' </summary>
        Public Const NumCid_brr As String = "NumCid_brr"
    End Class
End Class

Partial Public MustInherit Class _Vendas
    ''' <summary>VendaClientes' client column, read from queries of Vendas joined with VendaClientes.</summary>
    Partial Public Class ColumnNames
        ''' <summary>
        ''' This partial part adds Cliente_cven to _Vendas.ColumnNames, beside the Vendas columns
        ''' declared in its other parts.
        ''' </summary>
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
    ''' <summary>
    ''' ClassName is a constant on the base, so it is reachable without an instance; for _Usuarios
    ''' it holds the same text as Schema.Name.
    ''' </summary>
    Public Const ClassName As String = "Usuarios"
End Class

Partial Public MustInherit Class _VendaClientes
    Public Class Schema
        Public Const Name As String = "VendaClientes"
    End Class
End Class

Partial Public MustInherit Class _Dependente
    Public Class Schema
        ''' <summary>
        ''' Here the nested Schema names its constant TableName, not Name, so
        ''' _Dependente.Schema.Name would not compile; joins must use _Dependente.Schema.TableName.
        ''' </summary>
        Public Const TableName As String = "Dependente"
    End Class
End Class

Partial Public MustInherit Class _GrauInstrucao
    Public Class Schema
        Public Const TableName As String = "GrauInstrucao"
    End Class
    ''' <summary>
    ''' GrauInstrucao, Nacao, PesFis and Profissao each pair Schema.TableName with a ClassName of
    ''' the same text.
    ''' </summary>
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
    ''' <summary>
    ''' _Composicoes also has Table set to "Composicoes" in TableSchemaNames.Table.vb; both literals
    ''' must stay equal.
    ''' </summary>
    Public Const ClassName As String = "Composicoes"
End Class

Partial Public MustInherit Class _Pedidos
    Public Const ClassName As String = "Pedidos"
End Class

Partial Public MustInherit Class _UnidadePer
    Public Const ClassName As String = "UnidadePer"
End Class

''' <summary>The table name the business components join these classes by (X.NomeTabela).</summary>
Partial Public MustInherit Class _Boleto
    ''' <summary>
    ''' NomeTabela is the member name for this group, and each value is the class name without its
    ''' leading underscore.
    ''' </summary>
    Public Const NomeTabela As String = "Boleto"
End Class

Partial Public MustInherit Class _EntSaiEmpAplicPropostaRecebePgto
    Public Const NomeTabela As String = "EntSaiEmpAplicPropostaRecebePgto"
End Class

Partial Public MustInherit Class _PropostaParcelaRecebida
    Public Const NomeTabela As String = "PropostaParcelaRecebida"
End Class

Partial Public MustInherit Class _PropostaRecebAuto
    Public Const NomeTabela As String = "PropostaRecebAuto"
End Class

Partial Public MustInherit Class _PropostaRecebePgto
    Public Const NomeTabela As String = "PropostaRecebePgto"
End Class

Partial Public MustInherit Class _PropostaRecebePgtoDiv
    Public Const NomeTabela As String = "PropostaRecebePgtoDiv"
End Class

Partial Public MustInherit Class _PropostaVenda
    ''' <summary>
    ''' PropostaVenda inherits _PropostaVenda, so PropostaVenda.NomeTabela also gives
    ''' "PropostaVenda"; its JoinAliases hold the names of joined tables, not this one.
    ''' </summary>
    Public Const NomeTabela As String = "PropostaVenda"
End Class

''' <summary>The table name the business components join these classes by (X.TableName).</summary>
Partial Public MustInherit Class _UnidadeDetalhe
    Public Const TableName As String = "UnidadeDetalhe"
End Class

Partial Public MustInherit Class _Cotacao
    Public Const TableName As String = "Cotacao"
End Class

Partial Public MustInherit Class _ItensSimuladosConfServ
    Public Const TableName As String = "ItensSimuladosConfServ"
End Class

Partial Public MustInherit Class _TipoCombustivel
    Public Const TableName As String = "TipoCombustivel"
End Class

Partial Public MustInherit Class _InsumosGeral
    ''' <summary>
    ''' _InsumosGeral has both Table and TableName set to "InsumosGeral".
    ''' </summary>
    Public Const TableName As String = "InsumosGeral"
End Class

Partial Public MustInherit Class _Equipamento
    Public Const TableName As String = "Equipamento"
End Class

Partial Public MustInherit Class _PrdSrv
    Public Const TableName As String = "PrdSrv"
End Class

Partial Public MustInherit Class _ItensVenda
    ''' <summary>
    ''' ItensVenda's name sits under _Nome, a member name that no other class here uses.
    ''' </summary>
    Public Const _Nome As String = "ItensVenda"
End Class

Partial Public MustInherit Class _ObraBlocoEtapa
    Public Const TableName As String = "ObraBlocoEtapa"
End Class

Partial Public MustInherit Class _LocalArmazenamento
    Public Const TableName As String = "LocalArmazenamento"
End Class

Partial Public MustInherit Class _Finalidade
    Public Const TableName As String = "Finalidade"
End Class

Partial Public MustInherit Class _Edificio
    Public Const TableName As String = "Edificio"
End Class

Partial Public MustInherit Class _Itens_Proc
    Public Const TableName As String = "Itens_Proc"
End Class

''' <summary>The table name of Pessoas, also as Pessoas.Pessoas for the joins that name it so.</summary>
Partial Public MustInherit Class _Pessoas
    Public Const TableName As String = "Pessoas"
    ''' <summary>
    ''' Pessoas is defined from TableName, so the two never differ; _Pessoas.Table and
    ''' _Pessoas.Schema.TABLE_NAME are separate literals with the same text.
    ''' </summary>
    Public Const Pessoas As String = TableName
End Class

''' <summary>The table name of the tables the business components join by X.TableName or X.Schema.TABLE_NAME.</summary>
Partial Public MustInherit Class _Bairro
    ''' <summary>
    ''' The same text is also BairroMetadata.TableName.
    ''' </summary>
    Public Const TableName As String = "Bairro"
End Class

Partial Public MustInherit Class _Cidades
    Public Const TableName As String = "Cidades"
End Class

Partial Public MustInherit Class _Empresas
    Public Const TableName As String = "Empresas"
End Class

Partial Public MustInherit Class _LogBairro
    Public Const TableName As String = "LogBairro"
End Class

Partial Public MustInherit Class _Logradouro
    Public Const TableName As String = "Logradouro"
End Class

Partial Public MustInherit Class _Obras
    Public Const TableName As String = "Obras"
End Class

Partial Public MustInherit Class _UnidadePer
    Public Const TableName As String = "UnidadePer"
End Class

Partial Public MustInherit Class _CapacitacaoRH
    Partial Public Class Schema
        ''' <summary>
        ''' Declared Partial, so any other part of _CapacitacaoRH.Schema merges with it; TABLE_NAME,
        ''' with its underscore, is a different identifier from Schema.TableName or Schema.Name.
        ''' </summary>
        Public Const TABLE_NAME As String = "CapacitacaoRH"
    End Class
End Class

Partial Public MustInherit Class _Pessoas
    Partial Public Class Schema
        ''' <summary>
        ''' Unlike _Cidades, whose Schema carries Name, _Pessoas's Schema carries TABLE_NAME;
        ''' callers must match the member each class defines.
        ''' </summary>
        Public Const TABLE_NAME As String = "Pessoas"
    End Class
End Class

Partial Public MustInherit Class _HistCargos
    Partial Public Class Schema
        Public Const TABLE_NAME As String = "HistCargos"
    End Class
End Class

Partial Public MustInherit Class _TipoCapacitacao
    Partial Public Class Schema
        Public Const TABLE_NAME As String = "TipoCapacitacao"
    End Class
End Class

Partial Public Class FiltroContaContabil
    ''' <summary>
    ''' Declared on FiltroContaContabil itself rather than on a _ base, so only that class name
    ''' reaches it.
    ''' </summary>
    Public Const TableName As String = "FiltroContaContabil"
End Class

Partial Public Class DadosProcParam
    ''' <summary>
    ''' EntityName is this class's only name member here, so callers must write
    ''' DadosProcParam.EntityName.
    ''' </summary>
    Public Const EntityName As String = "DadosProcParam"
End Class
