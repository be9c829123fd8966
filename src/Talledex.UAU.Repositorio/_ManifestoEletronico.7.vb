' Lets callers of this entity build filter conditions column by column, and holds one settable
' field reference per column. A nested WhereClause stores its owning entity and creates nothing
' else at construction. On the first read of any column property it builds a single
' TearOffWhereParameter, passing the clause itself as owner. Each column property then asks that
' tear-off for the member of the same name and caches the result in its own private field. No call
' order is required, since every WhereClause getter creates what it needs, and the private
' MyFields class only stores and returns references.
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices


Partial Public MustInherit Class _ManifestoEletronico
    Inherits SqlClientEntity

#Region "Where Clause"
    <ComVisible(False)> _
    Partial Public Class WhereClause

        ''' <summary>
        ''' Filter state for manifest queries, with one cached parameter per column (68 fields
        ''' here). Each field stays Nothing until its property is first read, so columns nobody
        ''' touches never get a parameter object. The class is marked ComVisible(False), so COM
        ''' clients of the entity do not see it even when the assembly is exposed to COM.
        ''' </summary>
        Private _Empresa_me_W As WhereParameter = Nothing
        ''' <summary>
        ''' Each field here is written only by the column property with the same stem, Num_me in
        ''' this case, and only when that property finds it still Nothing.
        ''' </summary>
        Private _Num_me_W As WhereParameter = Nothing
        Private _NumMDFe_me_W As WhereParameter = Nothing
        ''' <summary>
        ''' The date columns are cached as plain WhereParameter objects like the text and number
        ''' columns, and nothing in this class handles them differently.
        ''' </summary>
        Private _DataEmis_me_W As WhereParameter = Nothing
        Private _DataViagem_me_W As WhereParameter = Nothing
        Private _NumMnf_me_W As WhereParameter = Nothing
        Private _Serie_me_W As WhereParameter = Nothing
        Private _TipoEmitente_me_W As WhereParameter = Nothing
        Private _TipoTransportador_me_W As WhereParameter = Nothing
        Private _UFDescarregamento_me_W As WhereParameter = Nothing
        Private _CodNacaoDescarregamento_me_W As WhereParameter = Nothing
        Private _UFEmitente_me_W As WhereParameter = Nothing
        Private _CodNacaoEmitente_me_W As WhereParameter = Nothing
        Private _NumBrrLogBrr_me_W As WhereParameter = Nothing
        Private _NumLogrLogBrr_me_W As WhereParameter = Nothing
        Private _NumEnd_me_W As WhereParameter = Nothing
        Private _Compl_me_W As WhereParameter = Nothing
        ''' <summary>
        ''' _CNPJ_me_W sits between the address fields and the person-type fields, but its caching
        ''' is independent of theirs: setting a CNPJ condition fills only this field.
        ''' </summary>
        Private _CNPJ_me_W As WhereParameter = Nothing
        Private _TipoPes_me_W As WhereParameter = Nothing
        Private _InscrEst_me_W As WhereParameter = Nothing
        Private _RNTRC_me_W As WhereParameter = Nothing
        Private _CodAgendPorto_me_W As WhereParameter = Nothing
        Private _CodigoInternoVeiculo_me_W As WhereParameter = Nothing
        ''' <summary>
        ''' The vehicle fields from here down each hold a separate parameter, so a condition set on
        ''' the plate is never seen by the Renavan, tara or capacity parameters.
        ''' </summary>
        Private _PlacaVeiculo_me_W As WhereParameter = Nothing
        Private _RenavanVeiculo_me_W As WhereParameter = Nothing
        Private _TaraVeiculo_me_W As WhereParameter = Nothing
        Private _CapacidadeKGVeiculo_me_W As WhereParameter = Nothing
        Private _CapacidadeM3Veiculo_me_W As WhereParameter = Nothing
        Private _TipoCarroceria_me_W As WhereParameter = Nothing
        Private _TipoRodado_me_W As WhereParameter = Nothing
        Private _ProprietarioNaoEhEmitente_me_W As WhereParameter = Nothing
        Private _RNTRCProprietario_me_W As WhereParameter = Nothing
        Private _TipoProprietario_me_W As WhereParameter = Nothing
        Private _CodPesProprietario_me_W As WhereParameter = Nothing
        Private _ChaveMDFe_me_W As WhereParameter = Nothing
        Private _Situacao_me_W As WhereParameter = Nothing
        Private _TotalNFe_me_W As WhereParameter = Nothing
        Private _ValorTotalMDFe_me_W As WhereParameter = Nothing
        Private _CodigoUnidadeMedida_me_W As WhereParameter = Nothing
        Private _PesoTotalCarga_me_W As WhereParameter = Nothing
        Private _InfoAdicionaisFisco_me_W As WhereParameter = Nothing
        Private _InfoAdicionaisContribuinte_me_W As WhereParameter = Nothing
        Private _XML_me_W As WhereParameter = Nothing
        Private _DataCadastro_me_W As WhereParameter = Nothing
        Private _UsrCad_me_W As WhereParameter = Nothing
        Private _IdRegistro_me_W As WhereParameter = Nothing
        Private _CodigoOrgaoRecepcao_me_W As WhereParameter = Nothing
        Private _TipoAmbiente_me_W As WhereParameter = Nothing
        Private _TipoEvento_me_W As WhereParameter = Nothing
        Private _ReciboEntrega_me_W As WhereParameter = Nothing
        Private _ObsMDFe_me_W As WhereParameter = Nothing
        Private _NumLote_me_W As WhereParameter = Nothing
        Private _UFVeiculo_me_W As WhereParameter = Nothing
        Private _CodNacaoVeiculo_me_W As WhereParameter = Nothing
        Private _JustificativaCancelamento_me_W As WhereParameter = Nothing
        Private _ReciboEntregaEvento_me_W As WhereParameter = Nothing
        Private _UFCarregamento_me_W As WhereParameter = Nothing
        Private _CodNacaoCarregamento_me_W As WhereParameter = Nothing
        Private _ProtocoloAutorizacao_me_W As WhereParameter = Nothing
        Private _CategoriaCombVeicular_me_W As WhereParameter = Nothing
        ''' <summary>
        ''' The Reboque-suffixed fields pair one for one with the vehicle fields above: Placa,
        ''' Renavan, Tara and the two capacities. A condition on a Reboque column lands in its own
        ''' cached parameter, not in its unsuffixed counterpart.
        ''' </summary>
        Private _CodigoInternoVeiculoReboque_me_W As WhereParameter = Nothing
        Private _PlacaVeiculoReboque_me_W As WhereParameter = Nothing
        Private _RenavanVeiculoReboque_me_W As WhereParameter = Nothing
        Private _TaraVeiculoReboque_me_W As WhereParameter = Nothing
        Private _CapacidadeKGVeiculoReboque_me_W As WhereParameter = Nothing
        Private _CapacidadeM3VeiculoReboque_me_W As WhereParameter = Nothing
        Private _UFVeiculoReboque_me_W As WhereParameter = Nothing
        Private _TipoCarroceriaReboque_me_W As WhereParameter = Nothing


        ''' <summary>
        ''' Only stores the owning entity. No parameter is built here, so creating a clause is
        ''' cheap, and every column field and the tear-off start as Nothing.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Visual Basic resolves _entity to the field declared below, because a field may be
            ' used anywhere in its class regardless of where it is declared.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Set only by the constructor and not reassigned in this class.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Built on the first read of TearOff and reused for the life of this clause, so all
        ''' column parameters come from one tear-off instance.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Source of every column parameter below. It is handed this clause as its owner, and
        ''' callers normally reach it through the column properties rather than directly.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' Lazy creation means a clause whose column properties are never read never
                ' builds a tear-off.
                If _tearOff Is Nothing Then
                    ' The clause, not the stored entity, is passed as owner. Two clauses built on
                    ' the same entity therefore get two separate tear-offs and two separate sets
                    ' of cached parameters.
                    _tearOff = new TearOffWhereParameter(Me)
                End If
                ' After the first call this returns the one stored instance. Every column property
                ' that reaches TearOff, on any later read, gets that same object back.
                return _tearOff
            End Get
        End Property
#Region "WhereParameter TearOff's"
        ''' <summary>
        ''' This is the rule every column property follows. The first read fetches the parameter
        ''' from the tear-off and caches it, and every later read returns that same object. A
        ''' value or operator set on it therefore persists across reads. For example, set a
        ''' value on PlacaVeiculo_me, read PlacaVeiculo_me again, and the same parameter comes
        ''' back with the value still on it.
        ''' </summary>
        Public ReadOnly Property Empresa_me() As WhereParameter
            Get
                ' The cache is guarded only by this Nothing check. If the tear-off returned
                ' Nothing, the field would stay Nothing and the next read would ask the
                ' tear-off again.
                If _Empresa_me_W Is Nothing Then
                    ' The field, this property and the tear-off member share one name.
                    ' Renaming or adding a column means changing all three together.
                    _Empresa_me_W = TearOff.Empresa_me
                End If
                ' Once the field is set, only the Nothing test and this return run, so repeated
                ' reads make no further tear-off call.
                Return _Empresa_me_W
            End Get
        End Property
        ''' <summary>
        ''' Same cache-on-first-read rule as Empresa_me. Repeated reads return one shared
        ''' parameter, not a fresh one.
        ''' </summary>
        Public ReadOnly Property Num_me() As WhereParameter
            Get
                ' Reading Num_me fills only _Num_me_W. Parameters for NumMDFe_me and the other
                ' columns are still not created.
                If _Num_me_W Is Nothing Then
                    _Num_me_W = TearOff.Num_me
                End If
                Return _Num_me_W
            End Get
        End Property
        ''' <summary>
        ''' Same caching rule. Keep the property name equal to the tear-off member it reads.
        ''' </summary>
        Public ReadOnly Property NumMDFe_me() As WhereParameter
            Get
                If _NumMDFe_me_W Is Nothing Then
                    ' If NumMDFe_me is the first column read on a fresh clause, evaluating TearOff
                    ' here builds the tear-off before its NumMDFe_me member is read. The two lazy
                    ' steps happen in that order within one read.
                    _NumMDFe_me_W = TearOff.NumMDFe_me
                End If
                Return _NumMDFe_me_W
            End Get
        End Property
        ''' <summary>
        ''' Same caching rule. Once this parameter has been read, the clause keeps it, even if
        ''' the tear-off would hand out another object later.
        ''' </summary>
        Public ReadOnly Property DataEmis_me() As WhereParameter
            Get
                If _DataEmis_me_W Is Nothing Then
                    ' Trace for a new clause: _DataEmis_me_W is Nothing, TearOff creates the
                    ' tear-off, TearOff.DataEmis_me fills the field, and the read returns it. A
                    ' second read skips this line.
                    _DataEmis_me_W = TearOff.DataEmis_me
                End If
                Return _DataEmis_me_W
            End Get
        End Property
        Public ReadOnly Property DataViagem_me() As WhereParameter
            Get
                If _DataViagem_me_W Is Nothing Then
                    ' Two cache layers are in play here: the tear-off is cached in _tearOff and
                    ' this parameter in _DataViagem_me_W. A cached parameter stays even though the
                    ' tear-off is reused for other columns.
                    _DataViagem_me_W = TearOff.DataViagem_me
                End If
                Return _DataViagem_me_W
            End Get
        End Property
        Public ReadOnly Property NumMnf_me() As WhereParameter
            Get
                If _NumMnf_me_W Is Nothing Then
                    ' NumMnf_me and Num_me are different columns with different fields. A
                    ' condition put on one does not appear on the other.
                    _NumMnf_me_W = TearOff.NumMnf_me
                End If
                Return _NumMnf_me_W
            End Get
        End Property
        Public ReadOnly Property Serie_me() As WhereParameter
            Get
                If _Serie_me_W Is Nothing Then
                    ' Serie_me follows the same guard. The Nothing check runs on every read, but
                    ' only the first read reaches this assignment.
                    _Serie_me_W = TearOff.Serie_me
                End If
                Return _Serie_me_W
            End Get
        End Property
        Public ReadOnly Property TipoEmitente_me() As WhereParameter
            Get
                If _TipoEmitente_me_W Is Nothing Then
                    ' TipoEmitente_me and TipoTransportador_me sit side by side but cache in
                    ' separate fields. Filtering on one leaves the other untouched.
                    _TipoEmitente_me_W = TearOff.TipoEmitente_me
                End If
                Return _TipoEmitente_me_W
            End Get
        End Property
        Public ReadOnly Property TipoTransportador_me() As WhereParameter
            Get
                If _TipoTransportador_me_W Is Nothing Then
                    ' The tear-off member read here has the same name as the property. Renaming
                    ' either side without the other breaks this line at compile time.
                    _TipoTransportador_me_W = TearOff.TipoTransportador_me
                End If
                Return _TipoTransportador_me_W
            End Get
        End Property
        ''' <summary>
        ''' Same caching rule as the other column properties.
        ''' </summary>
        Public ReadOnly Property UFDescarregamento_me() As WhereParameter
            Get
                If _UFDescarregamento_me_W Is Nothing Then
                    ' Reading UFDescarregamento_me does not create the CodNacaoDescarregamento_me
                    ' parameter below it. Each of the two is fetched only when its own property is
                    ' read.
                    _UFDescarregamento_me_W = TearOff.UFDescarregamento_me
                End If
                Return _UFDescarregamento_me_W
            End Get
        End Property
        Public ReadOnly Property CodNacaoDescarregamento_me() As WhereParameter
            Get
                If _CodNacaoDescarregamento_me_W Is Nothing Then
                    ' The nation-code column for unloading has its own cached parameter, separate
                    ' from the emitter and vehicle nation codes.
                    _CodNacaoDescarregamento_me_W = TearOff.CodNacaoDescarregamento_me
                End If
                Return _CodNacaoDescarregamento_me_W
            End Get
        End Property
        Public ReadOnly Property UFEmitente_me() As WhereParameter
            Get
                If _UFEmitente_me_W Is Nothing Then
                    ' UFEmitente_me is cached independently of UFDescarregamento_me. The same kind
                    ' of column on different roles still gets separate parameters.
                    _UFEmitente_me_W = TearOff.UFEmitente_me
                End If
                Return _UFEmitente_me_W
            End Get
        End Property
        Public ReadOnly Property CodNacaoEmitente_me() As WhereParameter
            Get
                If _CodNacaoEmitente_me_W Is Nothing Then
                    ' Like the other column properties, this one writes its field at most once
                    ' while the tear-off returns a non-Nothing value.
                    _CodNacaoEmitente_me_W = TearOff.CodNacaoEmitente_me
                End If
                Return _CodNacaoEmitente_me_W
            End Get
        End Property
        Public ReadOnly Property NumBrrLogBrr_me() As WhereParameter
            Get
                If _NumBrrLogBrr_me_W Is Nothing Then
                    ' NumBrrLogBrr_me and NumLogrLogBrr_me differ by one part of their names. Each
                    ' reads the tear-off member with exactly its own name, so a typo here would
                    ' pull the wrong column's parameter.
                    _NumBrrLogBrr_me_W = TearOff.NumBrrLogBrr_me
                End If
                Return _NumBrrLogBrr_me_W
            End Get
        End Property
        Public ReadOnly Property NumLogrLogBrr_me() As WhereParameter
            Get
                If _NumLogrLogBrr_me_W Is Nothing Then
                    ' The address columns from here to Compl_me each fill their own field on first
                    ' read, in whatever order callers touch them.
                    _NumLogrLogBrr_me_W = TearOff.NumLogrLogBrr_me
                End If
                Return _NumLogrLogBrr_me_W
            End Get
        End Property
        Public ReadOnly Property NumEnd_me() As WhereParameter
            Get
                If _NumEnd_me_W Is Nothing Then
                    ' Read order has no effect on the result. NumEnd_me returns the same object
                    ' whether it is read before or after the other address columns.
                    _NumEnd_me_W = TearOff.NumEnd_me
                End If
                Return _NumEnd_me_W
            End Get
        End Property
        Public ReadOnly Property Compl_me() As WhereParameter
            Get
                If _Compl_me_W Is Nothing Then
                    ' Compl_me is cached like the rest. Reading it after other columns reuses the
                    ' tear-off they already created.
                    _Compl_me_W = TearOff.Compl_me
                End If
                Return _Compl_me_W
            End Get
        End Property
        ''' <summary>
        ''' Same caching rule. Two callers that each read CNPJ_me share the one parameter, so a
        ''' value set by one is seen by the other.
        ''' </summary>
        Public ReadOnly Property CNPJ_me() As WhereParameter
            Get
                If _CNPJ_me_W Is Nothing Then
                    ' The tear-off call happens once per clause for this column. Later readers get
                    ' the stored reference, so they share any condition already placed on it.
                    _CNPJ_me_W = TearOff.CNPJ_me
                End If
                Return _CNPJ_me_W
            End Get
        End Property
        Public ReadOnly Property TipoPes_me() As WhereParameter
            Get
                If _TipoPes_me_W Is Nothing Then
                    ' TipoPes_me is fetched on demand. A clause that never reads it keeps
                    ' _TipoPes_me_W at Nothing for its whole life.
                    _TipoPes_me_W = TearOff.TipoPes_me
                End If
                Return _TipoPes_me_W
            End Get
        End Property
        Public ReadOnly Property InscrEst_me() As WhereParameter
            Get
                If _InscrEst_me_W Is Nothing Then
                    ' InscrEst_me has the same first-read fetch. Any condition placed on the
                    ' returned object stays on this clause's cached instance.
                    _InscrEst_me_W = TearOff.InscrEst_me
                End If
                Return _InscrEst_me_W
            End Get
        End Property
        Public ReadOnly Property RNTRC_me() As WhereParameter
            Get
                If _RNTRC_me_W Is Nothing Then
                    ' RNTRC_me is a separate column from RNTRCProprietario_me. The two use
                    ' different fields and different tear-off members.
                    _RNTRC_me_W = TearOff.RNTRC_me
                End If
                Return _RNTRC_me_W
            End Get
        End Property
        Public ReadOnly Property CodAgendPorto_me() As WhereParameter
            Get
                If _CodAgendPorto_me_W Is Nothing Then
                    ' CodAgendPorto_me follows the shared pattern. Nothing in this getter
                    ' validates or changes the parameter it receives.
                    _CodAgendPorto_me_W = TearOff.CodAgendPorto_me
                End If
                Return _CodAgendPorto_me_W
            End Get
        End Property
        Public ReadOnly Property CodigoInternoVeiculo_me() As WhereParameter
            Get
                If _CodigoInternoVeiculo_me_W Is Nothing Then
                    ' CodigoInternoVeiculo_me is independent of CodigoInternoVeiculoReboque_me.
                    ' Reading this property leaves the Reboque field at Nothing.
                    _CodigoInternoVeiculo_me_W = TearOff.CodigoInternoVeiculo_me
                End If
                Return _CodigoInternoVeiculo_me_W
            End Get
        End Property
        ''' <summary>
        ''' Same caching rule. This is the shared-instance case described on Empresa_me.
        ''' </summary>
        Public ReadOnly Property PlacaVeiculo_me() As WhereParameter
            Get
                If _PlacaVeiculo_me_W Is Nothing Then
                    ' PlacaVeiculo_me reads only its own tear-off member. It does not touch
                    ' _PlacaVeiculoReboque_me_W, which keeps the two plate filters apart.
                    _PlacaVeiculo_me_W = TearOff.PlacaVeiculo_me
                End If
                Return _PlacaVeiculo_me_W
            End Get
        End Property
        Public ReadOnly Property RenavanVeiculo_me() As WhereParameter
            Get
                If _RenavanVeiculo_me_W Is Nothing Then
                    ' RenavanVeiculo_me has the same single fetch on first read. Later reads
                    ' return the stored object unchanged.
                    _RenavanVeiculo_me_W = TearOff.RenavanVeiculo_me
                End If
                Return _RenavanVeiculo_me_W
            End Get
        End Property
        Public ReadOnly Property TaraVeiculo_me() As WhereParameter
            Get
                If _TaraVeiculo_me_W Is Nothing Then
                    ' TaraVeiculo_me is cached like the rest. The getter holds no numeric logic;
                    ' any comparison lives on the returned parameter.
                    _TaraVeiculo_me_W = TearOff.TaraVeiculo_me
                End If
                Return _TaraVeiculo_me_W
            End Get
        End Property
        ''' <summary>
        ''' Same caching rule as the other column properties.
        ''' </summary>
        Public ReadOnly Property CapacidadeKGVeiculo_me() As WhereParameter
            Get
                If _CapacidadeKGVeiculo_me_W Is Nothing Then
                    ' CapacidadeKGVeiculo_me is fetched once per clause, as its neighbours are,
                    ' and then served from _CapacidadeKGVeiculo_me_W.
                    _CapacidadeKGVeiculo_me_W = TearOff.CapacidadeKGVeiculo_me
                End If
                Return _CapacidadeKGVeiculo_me_W
            End Get
        End Property
#End Region

    End Class
#End Region

    Partial Private Class MyFields
        ''' <summary>
        ''' The setter accepts Nothing, so code reading this property must allow for Nothing on
        ''' a column that was never wired.
        ''' </summary>
        Public Property PlacaVeiculo_me() As UAUADODB.Field
            Get
                ' MyFields is a private nested class, so only code inside the entity class can
                ' reach these properties. Unlike WhereClause, its getters create nothing: each
                ' returns whatever its setter last stored.
                Return _PlacaVeiculo_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' The setter only swaps the reference. It calls nothing on the old or new Field
                ' and does not compare them, so assigning the same object again is harmless.
                _PlacaVeiculo_me = value
            End Set
        End Property
        Public Property RenavanVeiculo_me() As UAUADODB.Field
            Get
                Return _RenavanVeiculo_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' RenavanVeiculo_me stores the reference as given. Replacing it does not affect
                ' PlacaVeiculo_me or any other property of this class.
                _RenavanVeiculo_me = value
            End Set
        End Property
        Public Property TaraVeiculo_me() As UAUADODB.Field
            Get
                Return _TaraVeiculo_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' There is no validation in either accessor. Whatever value is assigned here,
                ' including Nothing, is what the getter returns next.
                _TaraVeiculo_me = value
            End Set
        End Property
        Public Property CapacidadeKGVeiculo_me() As UAUADODB.Field
            Get
                Return _CapacidadeKGVeiculo_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapacidadeKGVeiculo_me = value
            End Set
        End Property
        Public Property CapacidadeM3Veiculo_me() As UAUADODB.Field
            Get
                ' The MyFields property names match the WhereClause field stems,
                ' CapacidadeM3Veiculo_me here against _CapacidadeM3Veiculo_me_W. A renamed column
                ' has to change in both classes.
                Return _CapacidadeM3Veiculo_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapacidadeM3Veiculo_me = value
            End Set
        End Property
        Public Property TipoCarroceria_me() As UAUADODB.Field
            Get
                Return _TipoCarroceria_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoCarroceria_me = value
            End Set
        End Property
        Public Property TipoRodado_me() As UAUADODB.Field
            Get
                Return _TipoRodado_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoRodado_me = value
            End Set
        End Property
        Public Property ProprietarioNaoEhEmitente_me() As UAUADODB.Field
            Get
                Return _ProprietarioNaoEhEmitente_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' A single Field reference is kept for this column. A second assignment overwrites
                ' the first with no history.
                _ProprietarioNaoEhEmitente_me = value
            End Set
        End Property
        Public Property RNTRCProprietario_me() As UAUADODB.Field
            Get
                Return _RNTRCProprietario_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _RNTRCProprietario_me = value
            End Set
        End Property
        Public Property TipoProprietario_me() As UAUADODB.Field
            Get
                Return _TipoProprietario_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoProprietario_me = value
            End Set
        End Property
        Public Property CodPesProprietario_me() As UAUADODB.Field
            Get
                Return _CodPesProprietario_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodPesProprietario_me = value
            End Set
        End Property
        Public Property ChaveMDFe_me() As UAUADODB.Field
            Get
                ' ChaveMDFe_me is a plain pass-through property. Any reading of the underlying
                ' value is left to the code that holds the returned Field.
                Return _ChaveMDFe_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ChaveMDFe_me = value
            End Set
        End Property
        Public Property Situacao_me() As UAUADODB.Field
            Get
                Return _Situacao_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' Situacao_me keeps no state beyond the one reference. Two reads without an
                ' assignment in between return the same object.
                _Situacao_me = value
            End Set
        End Property
        Public Property TotalNFe_me() As UAUADODB.Field
            Get
                Return _TotalNFe_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TotalNFe_me = value
            End Set
        End Property
        Public Property ValorTotalMDFe_me() As UAUADODB.Field
            Get
                Return _ValorTotalMDFe_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ValorTotalMDFe_me = value
            End Set
        End Property
        Public Property CodigoUnidadeMedida_me() As UAUADODB.Field
            Get
                Return _CodigoUnidadeMedida_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodigoUnidadeMedida_me = value
            End Set
        End Property
        Public Property PesoTotalCarga_me() As UAUADODB.Field
            Get
                Return _PesoTotalCarga_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _PesoTotalCarga_me = value
            End Set
        End Property
        Public Property InfoAdicionaisFisco_me() As UAUADODB.Field
            Get
                Return _InfoAdicionaisFisco_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _InfoAdicionaisFisco_me = value
            End Set
        End Property
        Public Property InfoAdicionaisContribuinte_me() As UAUADODB.Field
            Get
                Return _InfoAdicionaisContribuinte_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _InfoAdicionaisContribuinte_me = value
            End Set
        End Property
        Public Property XML_me() As UAUADODB.Field
            Get
                Return _XML_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' XML_me is handled exactly like the short columns. This class does not
                ' distinguish large text columns from small ones.
                _XML_me = value
            End Set
        End Property
        Public Property DataCadastro_me() As UAUADODB.Field
            Get
                Return _DataCadastro_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataCadastro_me = value
            End Set
        End Property
        Public Property UsrCad_me() As UAUADODB.Field
            Get
                Return _UsrCad_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsrCad_me = value
            End Set
        End Property
        Public Property IdRegistro_me() As UAUADODB.Field
            Get
                Return _IdRegistro_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' IdRegistro_me is a pass-through like the others. Nothing in this class treats it
                ' as a key or checks it for duplicates.
                _IdRegistro_me = value
            End Set
        End Property
        Public Property CodigoOrgaoRecepcao_me() As UAUADODB.Field
            Get
                Return _CodigoOrgaoRecepcao_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodigoOrgaoRecepcao_me = value
            End Set
        End Property
        Public Property TipoAmbiente_me() As UAUADODB.Field
            Get
                Return _TipoAmbiente_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoAmbiente_me = value
            End Set
        End Property
        Public Property TipoEvento_me() As UAUADODB.Field
            Get
                Return _TipoEvento_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TipoEvento_me = value
            End Set
        End Property
        Public Property ReciboEntrega_me() As UAUADODB.Field
            Get
                Return _ReciboEntrega_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ReciboEntrega_me = value
            End Set
        End Property
        Public Property ObsMDFe_me() As UAUADODB.Field
            Get
                Return _ObsMDFe_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ObsMDFe_me = value
            End Set
        End Property
        Public Property NumLote_me() As UAUADODB.Field
            Get
                Return _NumLote_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' NumLote_me follows the same store-and-return rule as every property in MyFields.
                _NumLote_me = value
            End Set
        End Property
        Public Property UFVeiculo_me() As UAUADODB.Field
            Get
                Return _UFVeiculo_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UFVeiculo_me = value
            End Set
        End Property
        Public Property CodNacaoVeiculo_me() As UAUADODB.Field
            Get
                Return _CodNacaoVeiculo_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodNacaoVeiculo_me = value
            End Set
        End Property
        Public Property JustificativaCancelamento_me() As UAUADODB.Field
            Get
                Return _JustificativaCancelamento_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' JustificativaCancelamento_me stores whatever reference it is given. This class
                ' does not check it against any other column.
                _JustificativaCancelamento_me = value
            End Set
        End Property
        Public Property ReciboEntregaEvento_me() As UAUADODB.Field
            Get
                Return _ReciboEntregaEvento_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ReciboEntregaEvento_me = value
            End Set
        End Property
        Public Property UFCarregamento_me() As UAUADODB.Field
            Get
                Return _UFCarregamento_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UFCarregamento_me = value
            End Set
        End Property
        Public Property CodNacaoCarregamento_me() As UAUADODB.Field
            Get
                Return _CodNacaoCarregamento_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodNacaoCarregamento_me = value
            End Set
        End Property
        Public Property ProtocoloAutorizacao_me() As UAUADODB.Field
            Get
                Return _ProtocoloAutorizacao_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _ProtocoloAutorizacao_me = value
            End Set
        End Property
        Public Property CategoriaCombVeicular_me() As UAUADODB.Field
            Get
                Return _CategoriaCombVeicular_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CategoriaCombVeicular_me = value
            End Set
        End Property
        Public Property CodigoInternoVeiculoReboque_me() As UAUADODB.Field
            Get
                Return _CodigoInternoVeiculoReboque_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodigoInternoVeiculoReboque_me = value
            End Set
        End Property
        Public Property PlacaVeiculoReboque_me() As UAUADODB.Field
            Get
                Return _PlacaVeiculoReboque_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' The Reboque properties pair one for one with the vehicle properties above.
                ' Assigning one does not assign its unsuffixed counterpart.
                _PlacaVeiculoReboque_me = value
            End Set
        End Property
        Public Property RenavanVeiculoReboque_me() As UAUADODB.Field
            Get
                Return _RenavanVeiculoReboque_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _RenavanVeiculoReboque_me = value
            End Set
        End Property
        Public Property TaraVeiculoReboque_me() As UAUADODB.Field
            Get
                Return _TaraVeiculoReboque_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _TaraVeiculoReboque_me = value
            End Set
        End Property
        Public Property CapacidadeKGVeiculoReboque_me() As UAUADODB.Field
            Get
                Return _CapacidadeKGVeiculoReboque_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapacidadeKGVeiculoReboque_me = value
            End Set
        End Property
        Public Property CapacidadeM3VeiculoReboque_me() As UAUADODB.Field
            Get
                Return _CapacidadeM3VeiculoReboque_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CapacidadeM3VeiculoReboque_me = value
            End Set
        End Property
        Public Property UFVeiculoReboque_me() As UAUADODB.Field
            Get
                Return _UFVeiculoReboque_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UFVeiculoReboque_me = value
            End Set
        End Property
        Public Property TipoCarroceriaReboque_me() As UAUADODB.Field
            Get
                Return _TipoCarroceriaReboque_me
            End Get
            Set(ByVal value As UAUADODB.Field)
                ' TipoCarroceriaReboque_me ends the list with the same plain assignment. A new
                ' column property added here needs its own backing field with the matching name.
                _TipoCarroceriaReboque_me = value
            End Set
        End Property
    End Class

End Class
