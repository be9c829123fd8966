''' <summary>
''' Table name and column names of a table class, by the names the business components give them
''' (XMetadata.TableName, XMetadata.ColumnNames.Column, XMetadata.Meta.Name). The column names are
''' those of the table class's own ColumnNames.
''' </summary>

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class BairroMetadata
    ''' <summary>
    ''' _Bairro.TableName in TableSchemaNames.vb holds the same text as a separate literal, so a
    ''' rename of the table must touch both.
    ''' </summary>
    Public Const TableName As String = "Bairro"

    ''' <summary>
    ''' Inheriting _Bairro.ColumnNames makes that class's shared constants reachable as
    ''' BairroMetadata.ColumnNames.X without copying them, so a column added there shows up here
    ''' with no change.
    ''' </summary>
    Public Class ColumnNames
        Inherits _Bairro.ColumnNames
    End Class
End Class

''' <summary>
''' ComVisible(False) keeps these metadata classes out of the COM type library, unlike the AutoDual
''' entity classes.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class BancosMetadata
    Public Const TableName As String = "Bancos"

    Public Class ColumnNames
        Inherits _Bancos.ColumnNames
    End Class

    ''' <summary>
    ''' Meta.Name is defined from TableName rather than as its own literal, so both always give
    ''' "Bancos".
    ''' </summary>
    Public NotInheritable Class Meta
        Public Const Name As String = TableName
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class CATMetadata
    Public Const TableName As String = "CAT"

    Public Class ColumnNames
        Inherits _CAT.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class CCorrenteMetadata
    Public Const TableName As String = "CCorrente"

    Public Class ColumnNames
        Inherits _CCorrente.ColumnNames
    End Class

    ''' <summary>
    ''' As in BancosMetadata, Meta.Name follows TableName; only Bancos and CCorrente carry a Meta
    ''' class in this file.
    ''' </summary>
    Public NotInheritable Class Meta
        Public Const Name As String = TableName
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class CadastroUFMetadata
    Public Const TableName As String = "CadastroUF"

    ''' <summary>CadastroUF's columns, and Nacao's that its queries read through the join on CodNacao_uf.</summary>
    Public Class ColumnNames
        Inherits _CadastroUF.ColumnNames
        ''' <summary>
        ''' Nacao's column names come from references to _Nacao.ColumnNames, so they keep the same
        ''' text as in the Nacao table class; being Const, the value is copied into callers when
        ''' they compile, and another assembly only sees a change once it is rebuilt.
        ''' </summary>
        Public Const Codigo_Nacao As String = _Nacao.ColumnNames.Codigo_Nacao
        Public Const Descr_Nacao As String = _Nacao.ColumnNames.Descr_Nacao
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class CidadesMetadata
    ''' <summary>
    ''' CidadesMetadata.TableName, _Cidades.TableName and _Cidades.Schema.Name all hold "Cidades" as
    ''' three separate literals.
    ''' </summary>
    Public Const TableName As String = "Cidades"

    Public Class ColumnNames
        Inherits _Cidades.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class ConversaoUnidEspecificaMetadata
    Public Const TableName As String = "ConversaoUnidEspecifica"

    Public Class ColumnNames
        Inherits _ConversaoUnidEspecifica.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class CotacaoMetadata
    ''' <summary>
    ''' The same text is also _Cotacao.TableName in TableSchemaNames.vb.
    ''' </summary>
    Public Const TableName As String = "Cotacao"

    Public Class ColumnNames
        Inherits _Cotacao.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class EmpresasMetadata
    ''' <summary>
    ''' Empresas also appears as _Empresas.TableName and _Empresas.Schema.Name; all three literals
    ''' must stay equal.
    ''' </summary>
    Public Const TableName As String = "Empresas"

    Public Class ColumnNames
        Inherits _Empresas.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class EntregaMetadata
    Public Const TableName As String = "Entrega"

    Public Class ColumnNames
        Inherits _Entrega.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class EventosMetadata
    Public Const TableName As String = "Eventos"

    Public Class ColumnNames
        Inherits _Eventos.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class ItemPedSIMetadata
    Public Const TableName As String = "ItemPedSI"

    Public Class ColumnNames
        Inherits _ItemPedSI.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class ItensCotacaoMetadata
    Public Const TableName As String = "ItensCotacao"

    Public Class ColumnNames
        Inherits _ItensCotacao.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class ItensCot_tempMetadata
    ''' <summary>
    ''' This name is also _ItensCot_temp.Table in TableSchemaNames.Table.vb; the two literals must
    ''' stay equal.
    ''' </summary>
    Public Const TableName As String = "ItensCot_temp"

    Public Class ColumnNames
        Inherits _ItensCot_temp.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class ItensSimuladosConfMetadata
    Public Const TableName As String = "ItensSimuladosConf"

    Public Class ColumnNames
        Inherits _ItensSimuladosConf.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class LogBairroMetadata
    Public Const TableName As String = "LogBairro"

    Public Class ColumnNames
        Inherits _LogBairro.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class LogradouroMetadata
    Public Const TableName As String = "Logradouro"

    Public Class ColumnNames
        Inherits _Logradouro.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class NacaoMetadata
    ''' <summary>
    ''' The same text is also _Nacao.Schema.TableName and _Nacao.ClassName; all three are "Nacao".
    ''' </summary>
    Public Const TableName As String = "Nacao"

    Public Class ColumnNames
        Inherits _Nacao.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class ObrasMetadata
    ''' <summary>
    ''' This name is repeated as _Obras.TableName and _Obras.Schema.Name.
    ''' </summary>
    Public Const TableName As String = "Obras"

    Public Class ColumnNames
        Inherits _Obras.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class PesBancoMetadata
    Public Const TableName As String = "PesBanco"

    Public Class ColumnNames
        Inherits _PesBanco.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class PlanTotalMetadata
    Public Const TableName As String = "PlanTotal"

    ''' <summary>
    ''' This name is repeated as _PlanTotal.Table in TableSchemaNames.Table.vb.
    ''' </summary>
    Public Class ColumnNames
        Inherits _PlanTotal.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class UnidadeDetalheMetadata
    ''' <summary>
    ''' This name is repeated as _UnidadeDetalhe.TableName.
    ''' </summary>
    Public Const TableName As String = "UnidadeDetalhe"

    Public Class ColumnNames
        Inherits _UnidadeDetalhe.ColumnNames
    End Class
End Class

<System.Runtime.InteropServices.ComVisible(False)>
Public NotInheritable Class UnidadePerMetadata
    ''' <summary>
    ''' UnidadePer is also _UnidadePer.TableName and _UnidadePer.ClassName, all three "UnidadePer".
    ''' </summary>
    Public Const TableName As String = "UnidadePer"

    Public Class ColumnNames
        Inherits _UnidadePer.ColumnNames
    End Class
End Class
