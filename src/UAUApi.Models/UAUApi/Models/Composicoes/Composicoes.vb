' Defines a composition record plus a batch wrapper and an insert request built on
' ComposicoesRequest. Composicoes stores several numeric and date fields in private nullable
' backing fields behind non-nullable public properties, so callers see plain values once the
' fields are set. InserirComposicoesRequest keeps the base request shape and only adds Required
' markers to its core fields.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.Composicoes

    Public Class Composicoes
        ''' <summary>
        ''' These backing fields stay Nothing until their setter runs. Each getter reads .Value, so
        ''' reading Prod_comp, Status_comp, CivilPes_comp, DataCad_comp, DataAlt_comp, Anexos_Comp,
        ''' NumApi_comp or NumCsf_comp before it is assigned throws InvalidOperationException
        ''' instead of returning a default.
        ''' </summary>
        Private _Prod_comp As Decimal?
        Private _Status_comp As Byte?
        Private _CivilPes_comp As Byte?
        Private _DataCad_comp As DateTime?
        Private _DataAlt_comp As DateTime?
        Private _Anexos_Comp As Byte?
        Private _NumApi_comp As Short?
        Private _NumCsf_comp As Integer?

        Public Property Cod_comp As String
        Public Property Descr_comp As String
        Public Property Unid_comp As String
        Public Property Prod_comp As Decimal
            Get
                Return _Prod_comp.Value
            End Get
            Set(value As Decimal)
                _Prod_comp = value
            End Set
        End Property
        Public Property Custo_comp As String
        Public Property Status_comp As Byte
            Get
                Return _Status_comp.Value
            End Get
            Set(value As Byte)
                _Status_comp = value
            End Set
        End Property
        Public Property UsrCad_comp As String
        Public Property NomeUsuarioCadastrou As String
        Public Property CivilPes_comp As Byte
            Get
                Return _CivilPes_comp.Value
            End Get
            Set(value As Byte)
                _CivilPes_comp = value
            End Set
        End Property
        ''' <summary>
        ''' AtInat_comp is an auto-property, so unlike Status_comp and CivilPes_comp it reads as 0
        ''' when never assigned.
        ''' </summary>
        Public Property AtInat_comp As Byte
        ''' <summary>
        ''' DataCad_comp and DataAlt_comp have no fallback, so an unset date throws on read rather
        ''' than yielding DateTime.MinValue.
        ''' </summary>
        Public Property DataCad_comp As DateTime
            Get
                Return _DataCad_comp.Value
            End Get
            Set(value As DateTime)
                _DataCad_comp = value
            End Set
        End Property
        Public Property UsrAlt_comp As String
        Public Property nomeUsuarioAlterou As String
        Public Property DataAlt_comp As DateTime
            Get
                Return _DataAlt_comp.Value
            End Get
            Set(value As DateTime)
                _DataAlt_comp = value
            End Set
        End Property
        Public Property Anexos_Comp As Byte
            Get
                Return _Anexos_Comp.Value
            End Get
            Set(value As Byte)
                _Anexos_Comp = value
            End Set
        End Property
        Public Property Categ_comp As String
        Public Property DescricaoCategoriaComposicao As String
        Public Property Cap_Comp As String
        Public Property DescricaoCAP As String
        Public Property NCM_comp As String
        Public Property DescricaoNCM As String
        Public Property CapEstorno_comp As String
        Public Property DescricaoCAPEstorno As String
        Public Property NumApi_comp As Short
            Get
                Return _NumApi_comp.Value
            End Get
            Set(value As Short)
                _NumApi_comp = value
            End Set
        End Property
        Public Property DescricaoAplicacaoFiscal As String
        Public Property NumCsf_comp As Integer
            Get
                Return _NumCsf_comp.Value
            End Get
            Set(value As Integer)
                _NumCsf_comp = value
            End Set
        End Property
        Public Property DescricaoServicoFiscal As String
        Public Property CEST_comp As String
        Public Property CapTransacaoFin_comp As String
        Public Property CategMovFin_comp As String
        Public Property DescricaoCategoriaMovFinanceira As String

    End Class

    ''' <summary>
    ''' The items are typed as the base ComposicoesRequest, so the Required attributes declared on
    ''' InserirComposicoesRequest are not part of this type's contract.
    ''' </summary>
    Public Class ComposicoesAtualizacaoRequest
        Public Property listaComposicoesAtualizar As List(Of ComposicoesRequest)
    End Class

    ''' <summary>
    ''' Overrides six base properties only to attach Required, which means the base must declare
    ''' them Overridable. Required fails on Nothing and on empty or whitespace-only strings.
    ''' </summary>
    Public Class InserirComposicoesRequest
        Inherits ComposicoesRequest

        <Required>
        Public Overrides Property codigo As String
        <Required>
        Public Overrides Property descricao As String
        <Required>
        Public Overrides Property unidade As String
        ''' <summary>
        ''' prodEquipe and civilPes are nullable, so Required rejects a missing value, but an
        ''' explicit 0 still passes.
        ''' </summary>
        <Required>
        Public Overrides Property prodEquipe As Double?
        <Required>
        Public Overrides Property tipoCusto As String
        <Required>
        Public Overrides Property civilPes As Byte?

    End Class

End Namespace
