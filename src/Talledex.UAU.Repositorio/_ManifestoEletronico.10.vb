' Builds and caches aggregate parameters for the manifest entity's query, one for each column.
' Each AggregateClause property returns a parameter held in its own private field. It fetches that
' parameter from TearOff under the same name only while the field is Nothing.
' TearOffAggregateParameter is the uncached side: each of its getters creates a new
' AggregateParameter from a column name and the matching Parameters entry, adds it to the owning
' entity's Query and returns it. AggregateClauseReset sets the cache fields to Nothing and then
' flushes the query's aggregate parameters, so the next read of a property fetches again.
Imports System
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ManifestoEletronico
    Inherits SqlClientEntity

#Region "Aggregate Clause"
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Lazy getter. The first read pulls the parameter from TearOff and stores it in
        ''' _UFEmitente_me_W. Later reads return that same object until AggregateClauseReset sets
        ''' the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property UFEmitente_me() As AggregateParameter
            Get
                ' The Is Nothing test is the only guard. If TearOff.UFEmitente_me itself yields
                ' Nothing, nothing is cached and every later read fetches again.
                If Me._UFEmitente_me_W Is Nothing Then
                    ' Each TearOffAggregateParameter getter adds a new parameter to the query on
                    ' every read. Going through this cache limits the TearOff fetch to one per
                    ' column between resets.
                    Me._UFEmitente_me_W = TearOff.UFEmitente_me
                End If
                ' The cached object is returned by reference, since AggregateParameter is tested
                ' with Is Nothing and so is a reference type. Any change a caller makes to it is
                ' seen by every later reader of this property.
                Return Me._UFEmitente_me_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern, keyed on _CodNacaoEmitente_me_W. Each column has its own field, so
        ''' fetching one column never fills or clears another. Only AggregateClauseReset clears them
        ''' together.
        ''' </summary>
        Public ReadOnly Property CodNacaoEmitente_me() As AggregateParameter
            Get
                If Me._CodNacaoEmitente_me_W Is Nothing Then
                    Me._CodNacaoEmitente_me_W = TearOff.CodNacaoEmitente_me
                End If
                Return Me._CodNacaoEmitente_me_W
            End Get
        End Property

        ''' <summary>
        ''' Trace: while _NumBrrLogBrr_me_W is Nothing, a first read stores TearOff.NumBrrLogBrr_me
        ''' and returns it. A second read skips the If block and returns the very same instance.
        ''' After a reset, the third read fetches anew.
        ''' </summary>
        Public ReadOnly Property NumBrrLogBrr_me() As AggregateParameter
            Get
                If Me._NumBrrLogBrr_me_W Is Nothing Then
                    Me._NumBrrLogBrr_me_W = TearOff.NumBrrLogBrr_me
                End If
                Return Me._NumBrrLogBrr_me_W
            End Get
        End Property

        ''' <summary>
        ''' Where this getter sits in the class does not decide when its parameter is fetched. The
        ''' caller's first read does, so the order of first reads across properties is the order of
        ''' TearOff fetches.
        ''' </summary>
        Public ReadOnly Property NumLogrLogBrr_me() As AggregateParameter
            Get
                If Me._NumLogrLogBrr_me_W Is Nothing Then
                    Me._NumLogrLogBrr_me_W = TearOff.NumLogrLogBrr_me
                End If
                Return Me._NumLogrLogBrr_me_W
            End Get
        End Property

        ''' <summary>
        ''' Reading this property is not free of side effects. The first read performs the TearOff
        ''' fetch, even when the caller only wants to look at the parameter.
        ''' </summary>
        Public ReadOnly Property NumEnd_me() As AggregateParameter
            Get
                If Me._NumEnd_me_W Is Nothing Then
                    Me._NumEnd_me_W = TearOff.NumEnd_me
                End If
                Return Me._NumEnd_me_W
            End Get
        End Property

        ''' <summary>
        ''' No argument or column name is passed here. The column is chosen only by which TearOff
        ''' member the getter reads.
        ''' </summary>
        Public ReadOnly Property Compl_me() As AggregateParameter
            Get
                If Me._Compl_me_W Is Nothing Then
                    Me._Compl_me_W = TearOff.Compl_me
                End If
                Return Me._Compl_me_W
            End Get
        End Property

        ''' <summary>
        ''' The cache field, the property name and the TearOff member must stay in step. A getter
        ''' that pairs this property with another column's field would return a parameter for the
        ''' wrong column without any error.
        ''' </summary>
        Public ReadOnly Property CNPJ_me() As AggregateParameter
            Get
                If Me._CNPJ_me_W Is Nothing Then
                    Me._CNPJ_me_W = TearOff.CNPJ_me
                End If
                Return Me._CNPJ_me_W
            End Get
        End Property

        ''' <summary>
        ''' After AggregateClauseReset, the next read here takes the fetch branch again and can
        ''' return a different object from the one returned before the reset. A caller holding the
        ''' old reference keeps an object the clause no longer returns.
        ''' </summary>
        Public ReadOnly Property TipoPes_me() As AggregateParameter
            Get
                If Me._TipoPes_me_W Is Nothing Then
                    Me._TipoPes_me_W = TearOff.TipoPes_me
                End If
                Return Me._TipoPes_me_W
            End Get
        End Property

        Public ReadOnly Property InscrEst_me() As AggregateParameter
            Get
                If Me._InscrEst_me_W Is Nothing Then
                    Me._InscrEst_me_W = TearOff.InscrEst_me
                End If
                Return Me._InscrEst_me_W
            End Get
        End Property

        ''' <summary>
        ''' Like the getters around it, this one never writes to the parameter it returns. The
        ''' object is cached and returned exactly as TearOff supplies it.
        ''' </summary>
        Public ReadOnly Property RNTRC_me() As AggregateParameter
            Get
                If Me._RNTRC_me_W Is Nothing Then
                    Me._RNTRC_me_W = TearOff.RNTRC_me
                End If
                Return Me._RNTRC_me_W
            End Get
        End Property

        Public ReadOnly Property CodAgendPorto_me() As AggregateParameter
            Get
                If Me._CodAgendPorto_me_W Is Nothing Then
                    Me._CodAgendPorto_me_W = TearOff.CodAgendPorto_me
                End If
                Return Me._CodAgendPorto_me_W
            End Get
        End Property

        ''' <summary>
        ''' The cache only skips repeat fetches. It does not copy or wrap the parameter, so this
        ''' property and TearOff hand out the same instance on the first read.
        ''' </summary>
        Public ReadOnly Property CodigoInternoVeiculo_me() As AggregateParameter
            Get
                If Me._CodigoInternoVeiculo_me_W Is Nothing Then
                    Me._CodigoInternoVeiculo_me_W = TearOff.CodigoInternoVeiculo_me
                End If
                Return Me._CodigoInternoVeiculo_me_W
            End Get
        End Property

        Public ReadOnly Property PlacaVeiculo_me() As AggregateParameter
            Get
                If Me._PlacaVeiculo_me_W Is Nothing Then
                    Me._PlacaVeiculo_me_W = TearOff.PlacaVeiculo_me
                End If
                Return Me._PlacaVeiculo_me_W
            End Get
        End Property

        Public ReadOnly Property RenavanVeiculo_me() As AggregateParameter
            Get
                If Me._RenavanVeiculo_me_W Is Nothing Then
                    Me._RenavanVeiculo_me_W = TearOff.RenavanVeiculo_me
                End If
                Return Me._RenavanVeiculo_me_W
            End Get
        End Property

        ''' <summary>
        ''' TaraVeiculo_me is one of the columns that TearOffAggregateParameter also builds further
        ''' down. If TearOff is that class, this cache lets its add-to-query step run once per reset
        ''' cycle instead of on every read.
        ''' </summary>
        Public ReadOnly Property TaraVeiculo_me() As AggregateParameter
            Get
                If Me._TaraVeiculo_me_W Is Nothing Then
                    Me._TaraVeiculo_me_W = TearOff.TaraVeiculo_me
                End If
                Return Me._TaraVeiculo_me_W
            End Get
        End Property

        Public ReadOnly Property CapacidadeKGVeiculo_me() As AggregateParameter
            Get
                If Me._CapacidadeKGVeiculo_me_W Is Nothing Then
                    Me._CapacidadeKGVeiculo_me_W = TearOff.CapacidadeKGVeiculo_me
                End If
                Return Me._CapacidadeKGVeiculo_me_W
            End Get
        End Property

        Public ReadOnly Property CapacidadeM3Veiculo_me() As AggregateParameter
            Get
                If Me._CapacidadeM3Veiculo_me_W Is Nothing Then
                    Me._CapacidadeM3Veiculo_me_W = TearOff.CapacidadeM3Veiculo_me
                End If
                Return Me._CapacidadeM3Veiculo_me_W
            End Get
        End Property

        Public ReadOnly Property TipoCarroceria_me() As AggregateParameter
            Get
                If Me._TipoCarroceria_me_W Is Nothing Then
                    Me._TipoCarroceria_me_W = TearOff.TipoCarroceria_me
                End If
                Return Me._TipoCarroceria_me_W
            End Get
        End Property

        Public ReadOnly Property TipoRodado_me() As AggregateParameter
            Get
                If Me._TipoRodado_me_W Is Nothing Then
                    Me._TipoRodado_me_W = TearOff.TipoRodado_me
                End If
                Return Me._TipoRodado_me_W
            End Get
        End Property

        ''' <summary>
        ''' The cache field name is the property name with a leading underscore and a _W suffix.
        ''' AggregateClauseReset uses the same names, so a renamed field has to be renamed in both
        ''' places.
        ''' </summary>
        Public ReadOnly Property ProprietarioNaoEhEmitente_me() As AggregateParameter
            Get
                If Me._ProprietarioNaoEhEmitente_me_W Is Nothing Then
                    Me._ProprietarioNaoEhEmitente_me_W = TearOff.ProprietarioNaoEhEmitente_me
                End If
                Return Me._ProprietarioNaoEhEmitente_me_W
            End Get
        End Property

        Public ReadOnly Property RNTRCProprietario_me() As AggregateParameter
            Get
                If Me._RNTRCProprietario_me_W Is Nothing Then
                    Me._RNTRCProprietario_me_W = TearOff.RNTRCProprietario_me
                End If
                Return Me._RNTRCProprietario_me_W
            End Get
        End Property

        Public ReadOnly Property TipoProprietario_me() As AggregateParameter
            Get
                If Me._TipoProprietario_me_W Is Nothing Then
                    Me._TipoProprietario_me_W = TearOff.TipoProprietario_me
                End If
                Return Me._TipoProprietario_me_W
            End Get
        End Property

        Public ReadOnly Property CodPesProprietario_me() As AggregateParameter
            Get
                If Me._CodPesProprietario_me_W Is Nothing Then
                    Me._CodPesProprietario_me_W = TearOff.CodPesProprietario_me
                End If
                Return Me._CodPesProprietario_me_W
            End Get
        End Property

        ''' <summary>
        ''' A new column in this clause needs three matching pieces: a cache field, a getter in this
        ''' pattern, and a line in AggregateClauseReset. Without the reset line, this cache would
        ''' keep returning its object after the query's aggregate parameters are flushed.
        ''' </summary>
        Public ReadOnly Property ChaveMDFe_me() As AggregateParameter
            Get
                If Me._ChaveMDFe_me_W Is Nothing Then
                    Me._ChaveMDFe_me_W = TearOff.ChaveMDFe_me
                End If
                Return Me._ChaveMDFe_me_W
            End Get
        End Property

        Public ReadOnly Property Situacao_me() As AggregateParameter
            Get
                If Me._Situacao_me_W Is Nothing Then
                    Me._Situacao_me_W = TearOff.Situacao_me
                End If
                Return Me._Situacao_me_W
            End Get
        End Property

        Public ReadOnly Property TotalNFe_me() As AggregateParameter
            Get
                If Me._TotalNFe_me_W Is Nothing Then
                    Me._TotalNFe_me_W = TearOff.TotalNFe_me
                End If
                Return Me._TotalNFe_me_W
            End Get
        End Property

        Public ReadOnly Property ValorTotalMDFe_me() As AggregateParameter
            Get
                If Me._ValorTotalMDFe_me_W Is Nothing Then
                    Me._ValorTotalMDFe_me_W = TearOff.ValorTotalMDFe_me
                End If
                Return Me._ValorTotalMDFe_me_W
            End Get
        End Property

        Public ReadOnly Property CodigoUnidadeMedida_me() As AggregateParameter
            Get
                If Me._CodigoUnidadeMedida_me_W Is Nothing Then
                    Me._CodigoUnidadeMedida_me_W = TearOff.CodigoUnidadeMedida_me
                End If
                Return Me._CodigoUnidadeMedida_me_W
            End Get
        End Property

        ''' <summary>
        ''' Caching here holds regardless of the column's data type. The getter deals only in
        ''' AggregateParameter objects, whatever kind of value the column stores.
        ''' </summary>
        Public ReadOnly Property PesoTotalCarga_me() As AggregateParameter
            Get
                If Me._PesoTotalCarga_me_W Is Nothing Then
                    Me._PesoTotalCarga_me_W = TearOff.PesoTotalCarga_me
                End If
                Return Me._PesoTotalCarga_me_W
            End Get
        End Property

        Public ReadOnly Property InfoAdicionaisFisco_me() As AggregateParameter
            Get
                If Me._InfoAdicionaisFisco_me_W Is Nothing Then
                    Me._InfoAdicionaisFisco_me_W = TearOff.InfoAdicionaisFisco_me
                End If
                Return Me._InfoAdicionaisFisco_me_W
            End Get
        End Property

        Public ReadOnly Property InfoAdicionaisContribuinte_me() As AggregateParameter
            Get
                If Me._InfoAdicionaisContribuinte_me_W Is Nothing Then
                    Me._InfoAdicionaisContribuinte_me_W = TearOff.InfoAdicionaisContribuinte_me
                End If
                Return Me._InfoAdicionaisContribuinte_me_W
            End Get
        End Property

        Public ReadOnly Property XML_me() As AggregateParameter
            Get
                If Me._XML_me_W Is Nothing Then
                    Me._XML_me_W = TearOff.XML_me
                End If
                Return Me._XML_me_W
            End Get
        End Property

        Public ReadOnly Property DataCadastro_me() As AggregateParameter
            Get
                If Me._DataCadastro_me_W Is Nothing Then
                    Me._DataCadastro_me_W = TearOff.DataCadastro_me
                End If
                Return Me._DataCadastro_me_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_me() As AggregateParameter
            Get
                If Me._UsrCad_me_W Is Nothing Then
                    Me._UsrCad_me_W = TearOff.UsrCad_me
                End If
                Return Me._UsrCad_me_W
            End Get
        End Property

        ''' <summary>
        ''' Same lazy pattern keyed on _IdRegistro_me_W. Reading it before the entity's query exists
        ''' fails inside the TearOff fetch on the first read only, because nothing is cached until
        ''' that fetch succeeds.
        ''' </summary>
        Public ReadOnly Property IdRegistro_me() As AggregateParameter
            Get
                If Me._IdRegistro_me_W Is Nothing Then
                    Me._IdRegistro_me_W = TearOff.IdRegistro_me
                End If
                Return Me._IdRegistro_me_W
            End Get
        End Property

        Public ReadOnly Property CodigoOrgaoRecepcao_me() As AggregateParameter
            Get
                If Me._CodigoOrgaoRecepcao_me_W Is Nothing Then
                    Me._CodigoOrgaoRecepcao_me_W = TearOff.CodigoOrgaoRecepcao_me
                End If
                Return Me._CodigoOrgaoRecepcao_me_W
            End Get
        End Property

        Public ReadOnly Property TipoAmbiente_me() As AggregateParameter
            Get
                If Me._TipoAmbiente_me_W Is Nothing Then
                    Me._TipoAmbiente_me_W = TearOff.TipoAmbiente_me
                End If
                Return Me._TipoAmbiente_me_W
            End Get
        End Property

        Public ReadOnly Property TipoEvento_me() As AggregateParameter
            Get
                If Me._TipoEvento_me_W Is Nothing Then
                    Me._TipoEvento_me_W = TearOff.TipoEvento_me
                End If
                Return Me._TipoEvento_me_W
            End Get
        End Property

        Public ReadOnly Property ReciboEntrega_me() As AggregateParameter
            Get
                If Me._ReciboEntrega_me_W Is Nothing Then
                    Me._ReciboEntrega_me_W = TearOff.ReciboEntrega_me
                End If
                Return Me._ReciboEntrega_me_W
            End Get
        End Property

        Public ReadOnly Property ObsMDFe_me() As AggregateParameter
            Get
                If Me._ObsMDFe_me_W Is Nothing Then
                    Me._ObsMDFe_me_W = TearOff.ObsMDFe_me
                End If
                Return Me._ObsMDFe_me_W
            End Get
        End Property

        Public ReadOnly Property NumLote_me() As AggregateParameter
            Get
                If Me._NumLote_me_W Is Nothing Then
                    Me._NumLote_me_W = TearOff.NumLote_me
                End If
                Return Me._NumLote_me_W
            End Get
        End Property

        Public ReadOnly Property UFVeiculo_me() As AggregateParameter
            Get
                If Me._UFVeiculo_me_W Is Nothing Then
                    Me._UFVeiculo_me_W = TearOff.UFVeiculo_me
                End If
                Return Me._UFVeiculo_me_W
            End Get
        End Property

        Public ReadOnly Property CodNacaoVeiculo_me() As AggregateParameter
            Get
                If Me._CodNacaoVeiculo_me_W Is Nothing Then
                    Me._CodNacaoVeiculo_me_W = TearOff.CodNacaoVeiculo_me
                End If
                Return Me._CodNacaoVeiculo_me_W
            End Get
        End Property

        ''' <summary>
        ''' The fetch and store happen in one unguarded step. If the TearOff member throws, the
        ''' field stays Nothing and the next read tries the fetch again.
        ''' </summary>
        Public ReadOnly Property JustificativaCancelamento_me() As AggregateParameter
            Get
                If Me._JustificativaCancelamento_me_W Is Nothing Then
                    Me._JustificativaCancelamento_me_W = TearOff.JustificativaCancelamento_me
                End If
                Return Me._JustificativaCancelamento_me_W
            End Get
        End Property

        Public ReadOnly Property ReciboEntregaEvento_me() As AggregateParameter
            Get
                If Me._ReciboEntregaEvento_me_W Is Nothing Then
                    Me._ReciboEntregaEvento_me_W = TearOff.ReciboEntregaEvento_me
                End If
                Return Me._ReciboEntregaEvento_me_W
            End Get
        End Property

        Public ReadOnly Property UFCarregamento_me() As AggregateParameter
            Get
                If Me._UFCarregamento_me_W Is Nothing Then
                    Me._UFCarregamento_me_W = TearOff.UFCarregamento_me
                End If
                Return Me._UFCarregamento_me_W
            End Get
        End Property

        Public ReadOnly Property CodNacaoCarregamento_me() As AggregateParameter
            Get
                If Me._CodNacaoCarregamento_me_W Is Nothing Then
                    Me._CodNacaoCarregamento_me_W = TearOff.CodNacaoCarregamento_me
                End If
                Return Me._CodNacaoCarregamento_me_W
            End Get
        End Property

        Public ReadOnly Property ProtocoloAutorizacao_me() As AggregateParameter
            Get
                If Me._ProtocoloAutorizacao_me_W Is Nothing Then
                    Me._ProtocoloAutorizacao_me_W = TearOff.ProtocoloAutorizacao_me
                End If
                Return Me._ProtocoloAutorizacao_me_W
            End Get
        End Property

        Public ReadOnly Property CategoriaCombVeicular_me() As AggregateParameter
            Get
                If Me._CategoriaCombVeicular_me_W Is Nothing Then
                    Me._CategoriaCombVeicular_me_W = TearOff.CategoriaCombVeicular_me
                End If
                Return Me._CategoriaCombVeicular_me_W
            End Get
        End Property

        ''' <summary>
        ''' The Reboque columns follow the same pattern with their own fields. A vehicle column and
        ''' its Reboque counterpart, such as PlacaVeiculo_me and PlacaVeiculoReboque_me, are cached
        ''' and fetched independently.
        ''' </summary>
        Public ReadOnly Property CodigoInternoVeiculoReboque_me() As AggregateParameter
            Get
                If Me._CodigoInternoVeiculoReboque_me_W Is Nothing Then
                    Me._CodigoInternoVeiculoReboque_me_W = TearOff.CodigoInternoVeiculoReboque_me
                End If
                Return Me._CodigoInternoVeiculoReboque_me_W
            End Get
        End Property

        Public ReadOnly Property PlacaVeiculoReboque_me() As AggregateParameter
            Get
                If Me._PlacaVeiculoReboque_me_W Is Nothing Then
                    Me._PlacaVeiculoReboque_me_W = TearOff.PlacaVeiculoReboque_me
                End If
                Return Me._PlacaVeiculoReboque_me_W
            End Get
        End Property

        Public ReadOnly Property RenavanVeiculoReboque_me() As AggregateParameter
            Get
                If Me._RenavanVeiculoReboque_me_W Is Nothing Then
                    Me._RenavanVeiculoReboque_me_W = TearOff.RenavanVeiculoReboque_me
                End If
                Return Me._RenavanVeiculoReboque_me_W
            End Get
        End Property

        Public ReadOnly Property TaraVeiculoReboque_me() As AggregateParameter
            Get
                If Me._TaraVeiculoReboque_me_W Is Nothing Then
                    Me._TaraVeiculoReboque_me_W = TearOff.TaraVeiculoReboque_me
                End If
                Return Me._TaraVeiculoReboque_me_W
            End Get
        End Property

        Public ReadOnly Property CapacidadeKGVeiculoReboque_me() As AggregateParameter
            Get
                If Me._CapacidadeKGVeiculoReboque_me_W Is Nothing Then
                    Me._CapacidadeKGVeiculoReboque_me_W = TearOff.CapacidadeKGVeiculoReboque_me
                End If
                Return Me._CapacidadeKGVeiculoReboque_me_W
            End Get
        End Property

        Public ReadOnly Property CapacidadeM3VeiculoReboque_me() As AggregateParameter
            Get
                If Me._CapacidadeM3VeiculoReboque_me_W Is Nothing Then
                    Me._CapacidadeM3VeiculoReboque_me_W = TearOff.CapacidadeM3VeiculoReboque_me
                End If
                Return Me._CapacidadeM3VeiculoReboque_me_W
            End Get
        End Property

        Public ReadOnly Property UFVeiculoReboque_me() As AggregateParameter
            Get
                If Me._UFVeiculoReboque_me_W Is Nothing Then
                    Me._UFVeiculoReboque_me_W = TearOff.UFVeiculoReboque_me
                End If
                Return Me._UFVeiculoReboque_me_W
            End Get
        End Property

        ''' <summary>
        ''' Last getter of the clause. Its field is also the last one cleared in
        ''' AggregateClauseReset, just before the query flush.
        ''' </summary>
        Public ReadOnly Property TipoCarroceriaReboque_me() As AggregateParameter
            Get
                If Me._TipoCarroceriaReboque_me_W Is Nothing Then
                    Me._TipoCarroceriaReboque_me_W = TearOff.TipoCarroceriaReboque_me
                End If
                Return Me._TipoCarroceriaReboque_me_W
            End Get
        End Property

        ''' <summary>
        ''' Returns the clause to its unread state. It clears 68 cache fields in one pass, then
        ''' tells the entity's query to flush its aggregate parameters, so every getter fetches
        ''' again on its next read.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Clearing starts with the eleven fields from _Empresa_me_W to
            ' _CodNacaoDescarregamento_me_W, which have no getter in this clause. They are reset
            ' together with the fields the getters below fill.
            Me._Empresa_me_W = Nothing
            Me._Num_me_W = Nothing
            Me._NumMDFe_me_W = Nothing
            Me._DataEmis_me_W = Nothing
            Me._DataViagem_me_W = Nothing
            Me._NumMnf_me_W = Nothing
            Me._Serie_me_W = Nothing
            Me._TipoEmitente_me_W = Nothing
            Me._TipoTransportador_me_W = Nothing
            Me._UFDescarregamento_me_W = Nothing
            Me._CodNacaoDescarregamento_me_W = Nothing
            ' From here on, each cleared field matches a getter in this clause, in the same order
            ' the getters appear. A column left out of this list would keep its cached parameter
            ' across a reset.
            Me._UFEmitente_me_W = Nothing
            Me._CodNacaoEmitente_me_W = Nothing
            Me._NumBrrLogBrr_me_W = Nothing
            Me._NumLogrLogBrr_me_W = Nothing
            Me._NumEnd_me_W = Nothing
            Me._Compl_me_W = Nothing
            Me._CNPJ_me_W = Nothing
            Me._TipoPes_me_W = Nothing
            Me._InscrEst_me_W = Nothing
            Me._RNTRC_me_W = Nothing
            Me._CodAgendPorto_me_W = Nothing
            Me._CodigoInternoVeiculo_me_W = Nothing
            Me._PlacaVeiculo_me_W = Nothing
            Me._RenavanVeiculo_me_W = Nothing
            Me._TaraVeiculo_me_W = Nothing
            Me._CapacidadeKGVeiculo_me_W = Nothing
            Me._CapacidadeM3Veiculo_me_W = Nothing
            Me._TipoCarroceria_me_W = Nothing
            Me._TipoRodado_me_W = Nothing
            Me._ProprietarioNaoEhEmitente_me_W = Nothing
            Me._RNTRCProprietario_me_W = Nothing
            Me._TipoProprietario_me_W = Nothing
            Me._CodPesProprietario_me_W = Nothing
            Me._ChaveMDFe_me_W = Nothing
            Me._Situacao_me_W = Nothing
            Me._TotalNFe_me_W = Nothing
            Me._ValorTotalMDFe_me_W = Nothing
            Me._CodigoUnidadeMedida_me_W = Nothing
            Me._PesoTotalCarga_me_W = Nothing
            Me._InfoAdicionaisFisco_me_W = Nothing
            Me._InfoAdicionaisContribuinte_me_W = Nothing
            Me._XML_me_W = Nothing
            Me._DataCadastro_me_W = Nothing
            Me._UsrCad_me_W = Nothing
            Me._IdRegistro_me_W = Nothing
            Me._CodigoOrgaoRecepcao_me_W = Nothing
            Me._TipoAmbiente_me_W = Nothing
            Me._TipoEvento_me_W = Nothing
            Me._ReciboEntrega_me_W = Nothing
            Me._ObsMDFe_me_W = Nothing
            Me._NumLote_me_W = Nothing
            Me._UFVeiculo_me_W = Nothing
            Me._CodNacaoVeiculo_me_W = Nothing
            Me._JustificativaCancelamento_me_W = Nothing
            Me._ReciboEntregaEvento_me_W = Nothing
            Me._UFCarregamento_me_W = Nothing
            Me._CodNacaoCarregamento_me_W = Nothing
            Me._ProtocoloAutorizacao_me_W = Nothing
            Me._CategoriaCombVeicular_me_W = Nothing
            Me._CodigoInternoVeiculoReboque_me_W = Nothing
            Me._PlacaVeiculoReboque_me_W = Nothing
            Me._RenavanVeiculoReboque_me_W = Nothing
            Me._TaraVeiculoReboque_me_W = Nothing
            Me._CapacidadeKGVeiculoReboque_me_W = Nothing
            Me._CapacidadeM3VeiculoReboque_me_W = Nothing
            Me._UFVeiculoReboque_me_W = Nothing
            Me._TipoCarroceriaReboque_me_W = Nothing
            ' The flush comes after the fields are cleared, and the two steps are paired. With
            ' only the clearing, the next read would fetch and hand over another parameter while
            ' the query still held whatever was added before. With only the flush, cached getters
            ' would keep returning their old objects and never fetch again.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        <System.Runtime.InteropServices.ComVisible(False)> _
        Partial Public Class TearOffAggregateParameter
            ''' <summary>
            ''' Back-reference to the owning clause. Every getter below reaches the query only
            ''' through _clause._entity.Query, so this field must be set before any getter runs.
            ''' </summary>
            Private _clause As AggregateClause
            ''' <summary>
            ''' Stores the clause exactly as given, with no check. Passing Nothing makes the first
            ''' getter throw a NullReferenceException when it reaches for _clause._entity.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Uncached factory. Every read builds a new AggregateParameter and adds it to the
            ''' query, so reading Empresa_me twice adds two parameters for the same column.
            ''' </summary>
            Public ReadOnly Property Empresa_me() As AggregateParameter
                Get
                    ' The string is the column name paired with Parameters.Empresa_me. Nothing
                    ' here checks that the two belong together, so the literal must match the
                    ' property it sits in.
                    Dim where As AggregateParameter = New AggregateParameter("Empresa_me", Parameters.Empresa_me)
                    ' The add happens before the return. By the time the caller receives the
                    ' parameter, it has already been passed to AddAggregateParameter.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The instance returned is the same one passed to the query, not a copy made
                    ' here.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Unlike the AggregateClause getters, this class keeps no field for Num_me. Its only
            ''' state is _clause, so repeat reads are never deduplicated here.
            ''' </summary>
            Public ReadOnly Property Num_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Num_me", Parameters.Num_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The literal NumMDFe_me and Parameters.NumMDFe_me are taken together for this column.
            ''' Changing one without the other would pair a name with another column's parameter
            ''' data.
            ''' </summary>
            Public ReadOnly Property NumMDFe_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumMDFe_me", Parameters.NumMDFe_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The local is named where, but it is used only as the aggregate parameter that is
            ''' built, added and returned in that order.
            ''' </summary>
            Public ReadOnly Property DataEmis_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataEmis_me", Parameters.DataEmis_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataViagem_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("DataViagem_me", Parameters.DataViagem_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Every getter in this class has the same three steps and the same order. Each read
            ''' changes the query's aggregate list by one AddAggregateParameter call.
            ''' </summary>
            Public ReadOnly Property NumMnf_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumMnf_me", Parameters.NumMnf_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serie_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Serie_me", Parameters.Serie_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoEmitente_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoEmitente_me", Parameters.TipoEmitente_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' If the query refuses or throws in AddAggregateParameter, the exception reaches the
            ''' caller and no parameter is returned. The AggregateClause cache then stays empty for
            ''' this column.
            ''' </summary>
            Public ReadOnly Property TipoTransportador_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoTransportador_me", Parameters.TipoTransportador_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UFDescarregamento_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UFDescarregamento_me", Parameters.UFDescarregamento_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodNacaoDescarregamento_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodNacaoDescarregamento_me", Parameters.CodNacaoDescarregamento_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The AggregateClause UFEmitente_me getter above reads TearOff.UFEmitente_me. If
            ''' TearOff is this class, that cache makes this getter run once per reset cycle, while
            ''' a direct read here adds another parameter each time.
            ''' </summary>
            Public ReadOnly Property UFEmitente_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("UFEmitente_me", Parameters.UFEmitente_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodNacaoEmitente_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodNacaoEmitente_me", Parameters.CodNacaoEmitente_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumBrrLogBrr_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumBrrLogBrr_me", Parameters.NumBrrLogBrr_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumLogrLogBrr_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumLogrLogBrr_me", Parameters.NumLogrLogBrr_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEnd_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("NumEnd_me", Parameters.NumEnd_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Compl_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("Compl_me", Parameters.Compl_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' For CNPJ_me, as for the rest, the column name is a literal typed next to its
            ''' Parameters entry. Renaming the property does not update the literal.
            ''' </summary>
            Public ReadOnly Property CNPJ_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CNPJ_me", Parameters.CNPJ_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoPes_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TipoPes_me", Parameters.TipoPes_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InscrEst_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("InscrEst_me", Parameters.InscrEst_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RNTRC_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("RNTRC_me", Parameters.RNTRC_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAgendPorto_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodAgendPorto_me", Parameters.CodAgendPorto_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Two reads here in one cycle, for example one by the clause cache and one direct,
            ''' leave two CodigoInternoVeiculo_me parameters queued until the next flush.
            ''' </summary>
            Public ReadOnly Property CodigoInternoVeiculo_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("CodigoInternoVeiculo_me", Parameters.CodigoInternoVeiculo_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PlacaVeiculo_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("PlacaVeiculo_me", Parameters.PlacaVeiculo_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RenavanVeiculo_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("RenavanVeiculo_me", Parameters.RenavanVeiculo_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last getter in this class. Like the others, it creates, adds and returns in that
            ''' order. In this class only AggregateClauseReset's flush call on the query undoes what
            ''' these getters add.
            ''' </summary>
            Public ReadOnly Property TaraVeiculo_me() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter("TaraVeiculo_me", Parameters.TaraVeiculo_me)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

        End Class

    End Class
#End Region

End Class
