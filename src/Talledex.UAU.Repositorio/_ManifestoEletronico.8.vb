' Builds equality conditions on the columns of _ManifestoEletronico and adds them to the entity's
' query, in two layers inside the nested WhereClause. TearOffWhereParameter holds a WhereClause.
' On each property read it creates a WhereParameter from the column name, the matching Parameters
' member and the Equal operand, then adds it through _clause._entity.Query.AddWhereParemeter
' together with the entity's QuerySource. The WhereClause properties keep the first object
' returned by the matching TearOff member in a per-column field and return that field on later
' reads. WhereClauseReset sets every field back to Nothing and flushes the query's where
' parameters. A new filter should therefore start with a reset rather than by reading properties
' on top of an old one.
Imports System

Imports System.Data.SqlClient

Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ManifestoEletronico
	Inherits SqlClientEntity

#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class TearOffWhereParameter

		''' <summary>
		''' Wraps a WhereClause so that each column property below builds an equality condition
		''' and adds it to the clause's entity query. The clause is stored without a check, so a
		''' Nothing clause fails only when a property later reads _clause._entity.
		''' </summary>
		Public Sub New(ByVal clause As WhereClause)
			' Only the clause reference is kept. The entity, its Query and its QuerySource are
			' looked up again on every property read, so each condition goes to whatever query the
			' entity holds at the moment of that read.
			Me._clause = clause
		End Sub
	

		''' <summary>
		''' Every read of a property in this class creates a new WhereParameter and adds it to
		''' the query. Reading Empresa_me twice therefore adds two conditions on the same
		''' column, which the cached properties on WhereClause avoid.
		''' </summary>
		Public ReadOnly Property Empresa_me() As WhereParameter
			Get
				' The column name string has to match the column exactly, since the condition
				' is built on it. The operand starts as Equal, and the caller can change it on
				' the returned object.
				Dim where As WhereParameter = New WhereParameter("Empresa_me", Parameters.Empresa_me, WhereParameter.Operand.Equal)
				' The condition is added before the object is returned, so it is part of the
				' query even if the caller never sets its value.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' The property sets no compared value. A caller that only reads it leaves the
				' condition with just what the constructor gave it: the column name, the
				' Parameters member and the Equal operand.
				Return where
			End Get
		End Property

		''' <summary>
		''' Same pattern as Empresa_me: each read adds another Equal condition on Num_me.
		''' </summary>
		Public ReadOnly Property Num_me() As WhereParameter
			Get
				' Three names must agree here: the column string, the Parameters member and the
				' property name. When a column is renamed, all three have to change together,
				' because the column string alone decides which column the condition names.
				Dim where As WhereParameter = New WhereParameter("Num_me", Parameters.Num_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMDFe_me() As WhereParameter
			Get
				' NumMDFe_me is declared after Num_me. The order of conditions in the query still
				' follows the order in which the caller reads the properties, not the order of
				' declaration.
				Dim where As WhereParameter = New WhereParameter("NumMDFe_me", Parameters.NumMDFe_me, WhereParameter.Operand.Equal)
				' Me._clause._entity is read twice on this line, once for Query and once for
				' QuerySource. Both values come from the same entity object at the same moment.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataEmis_me() As WhereParameter
			Get
				' The condition starts as Equal even on this date column. A range on DataEmis_me
				' needs two separate conditions, and this class gives them by reading the property
				' twice and setting each returned object. The cached WhereClause property cannot
				' do this, because it returns one object.
				Dim where As WhereParameter = New WhereParameter("DataEmis_me", Parameters.DataEmis_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataViagem_me() As WhereParameter
			Get
				' As with DataEmis_me, reading this property again is the way to get a further
				' condition on DataViagem_me, since this class keeps no cache of its own.
				Dim where As WhereParameter = New WhereParameter("DataViagem_me", Parameters.DataViagem_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumMnf_me() As WhereParameter
			Get
				' Nothing here looks for an earlier condition on NumMnf_me in the query. Reads
				' that come from different code paths therefore add up instead of replacing each
				' other.
				Dim where As WhereParameter = New WhereParameter("NumMnf_me", Parameters.NumMnf_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Serie_me() As WhereParameter
			Get
				' The condition object stays in the query after this getter returns. Only a flush
				' of the query's where parameters, as WhereClauseReset does, removes it.
				Dim where As WhereParameter = New WhereParameter("Serie_me", Parameters.Serie_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoEmitente_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("TipoEmitente_me", Parameters.TipoEmitente_me, WhereParameter.Operand.Equal)
				' No check is made on the entity's state. If _clause._entity or its Query is
				' Nothing, this line is where the read fails.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoTransportador_me() As WhereParameter
			Get
				' Every property here follows the same three steps: build, add, return. A new
				' column added to this class should copy them unchanged, keeping the add before
				' the return so the condition is registered whether or not the caller uses it.
				Dim where As WhereParameter = New WhereParameter("TipoTransportador_me", Parameters.TipoTransportador_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UFDescarregamento_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("UFDescarregamento_me", Parameters.UFDescarregamento_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodNacaoDescarregamento_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodNacaoDescarregamento_me", Parameters.CodNacaoDescarregamento_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UFEmitente_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("UFEmitente_me", Parameters.UFEmitente_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodNacaoEmitente_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodNacaoEmitente_me", Parameters.CodNacaoEmitente_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumBrrLogBrr_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumBrrLogBrr_me", Parameters.NumBrrLogBrr_me, WhereParameter.Operand.Equal)
				' The Query and QuerySource passed together must belong to one entity. Both are
				' taken through the same _clause field, so they cannot come from different
				' entities.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumLogrLogBrr_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumLogrLogBrr_me", Parameters.NumLogrLogBrr_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumEnd_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("NumEnd_me", Parameters.NumEnd_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Compl_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("Compl_me", Parameters.Compl_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Same pattern: each read adds another Equal condition on CNPJ_me.
		''' </summary>
		Public ReadOnly Property CNPJ_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CNPJ_me", Parameters.CNPJ_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoPes_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("TipoPes_me", Parameters.TipoPes_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property InscrEst_me() As WhereParameter
			Get
				' Text columns such as InscrEst_me get the same Equal operand as numeric ones. The
				' property itself does no trimming or formatting of any value.
				Dim where As WhereParameter = New WhereParameter("InscrEst_me", Parameters.InscrEst_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RNTRC_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("RNTRC_me", Parameters.RNTRC_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodAgendPorto_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodAgendPorto_me", Parameters.CodAgendPorto_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoInternoVeiculo_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CodigoInternoVeiculo_me", Parameters.CodigoInternoVeiculo_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property PlacaVeiculo_me() As WhereParameter
			Get
				' Reading PlacaVeiculo_me and then TaraVeiculo_me once each adds two conditions to
				' the query, one per column, in that order.
				Dim where As WhereParameter = New WhereParameter("PlacaVeiculo_me", Parameters.PlacaVeiculo_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property RenavanVeiculo_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("RenavanVeiculo_me", Parameters.RenavanVeiculo_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TaraVeiculo_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("TaraVeiculo_me", Parameters.TaraVeiculo_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapacidadeKGVeiculo_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("CapacidadeKGVeiculo_me", Parameters.CapacidadeKGVeiculo_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CapacidadeM3Veiculo_me() As WhereParameter
			Get
				' This column also has a cached property on WhereClause below, which reads
				' TearOff.CapacidadeM3Veiculo_me only while its field is Nothing.
				Dim where As WhereParameter = New WhereParameter("CapacidadeM3Veiculo_me", Parameters.CapacidadeM3Veiculo_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCarroceria_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("TipoCarroceria_me", Parameters.TipoCarroceria_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoRodado_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("TipoRodado_me", Parameters.TipoRodado_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Same pattern: each read adds another Equal condition on
		''' ProprietarioNaoEhEmitente_me.
		''' </summary>
		Public ReadOnly Property ProprietarioNaoEhEmitente_me() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter("ProprietarioNaoEhEmitente_me", Parameters.ProprietarioNaoEhEmitente_me, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		''' <summary>
		''' Set only in the constructor. Every property reaches the entity, its Query and its
		''' QuerySource through this field.
		''' </summary>
		Private _clause as WhereClause
	End Class
	#End Region	

	''' <summary>
	''' The cached field is filled only while it is Nothing, so TearOff is read at most once per
	''' column until WhereClauseReset clears the field. Every later read returns that same
	''' condition object.
	''' </summary>
	Public ReadOnly Property CapacidadeM3Veiculo_me() As WhereParameter 
		Get
			' Nothing means the property was never read or was cleared by WhereClauseReset.
			' Either way a new condition is fetched.
			If _CapacidadeM3Veiculo_me_W Is Nothing Then
				' TearOff is read only on this branch. Five reads of CapacidadeM3Veiculo_me
				' between resets call TearOff.CapacidadeM3Veiculo_me once and return that one
				' object five times.
				_CapacidadeM3Veiculo_me_W = TearOff.CapacidadeM3Veiculo_me
			End If
			' All later reads hand back this one instance, so changes to its value or operand
			' affect the same condition.
			Return _CapacidadeM3Veiculo_me_W
		End Get
	End Property

	Public ReadOnly Property TipoCarroceria_me() As WhereParameter 
		Get
			If _TipoCarroceria_me_W Is Nothing Then
				' Nothing serves as the empty marker and there is no separate flag, so the field
				' alone decides whether TearOff is read again.
				_TipoCarroceria_me_W = TearOff.TipoCarroceria_me
			End If
			Return _TipoCarroceria_me_W
		End Get
	End Property

	Public ReadOnly Property TipoRodado_me() As WhereParameter 
		Get
			If _TipoRodado_me_W Is Nothing Then
				_TipoRodado_me_W = TearOff.TipoRodado_me
			End If
			Return _TipoRodado_me_W
		End Get
	End Property

	Public ReadOnly Property ProprietarioNaoEhEmitente_me() As WhereParameter 
		Get
			If _ProprietarioNaoEhEmitente_me_W Is Nothing Then
				_ProprietarioNaoEhEmitente_me_W = TearOff.ProprietarioNaoEhEmitente_me
			End If
			Return _ProprietarioNaoEhEmitente_me_W
		End Get
	End Property

	''' <summary>
	''' Same caching as CapacidadeM3Veiculo_me. Its field must also be cleared in
	''' WhereClauseReset, or it outlives a reset.
	''' </summary>
	Public ReadOnly Property RNTRCProprietario_me() As WhereParameter 
		Get
			If _RNTRCProprietario_me_W Is Nothing Then
				_RNTRCProprietario_me_W = TearOff.RNTRCProprietario_me
			End If
			Return _RNTRCProprietario_me_W
		End Get
	End Property

	Public ReadOnly Property TipoProprietario_me() As WhereParameter 
		Get
			If _TipoProprietario_me_W Is Nothing Then
				' When this block is copied for a new column, the field must be changed in all
				' three places: the test, the assignment and the return. Otherwise two properties
				' would share one cached condition.
				_TipoProprietario_me_W = TearOff.TipoProprietario_me
			End If
			Return _TipoProprietario_me_W
		End Get
	End Property

	Public ReadOnly Property CodPesProprietario_me() As WhereParameter 
		Get
			If _CodPesProprietario_me_W Is Nothing Then
				_CodPesProprietario_me_W = TearOff.CodPesProprietario_me
			End If
			Return _CodPesProprietario_me_W
		End Get
	End Property

	Public ReadOnly Property ChaveMDFe_me() As WhereParameter 
		Get
			If _ChaveMDFe_me_W Is Nothing Then
				' Worked cycle: reading ChaveMDFe_me fills the field, then the caller sets a value
				' on it. WhereClauseReset puts the field back to Nothing and flushes the query.
				' The next read consults TearOff again and caches a fresh object.
				_ChaveMDFe_me_W = TearOff.ChaveMDFe_me
			End If
			Return _ChaveMDFe_me_W
		End Get
	End Property

	''' <summary>
	''' Same caching. Callers that read Situacao_me repeatedly get one condition, not one per
	''' read.
	''' </summary>
	Public ReadOnly Property Situacao_me() As WhereParameter 
		Get
			If _Situacao_me_W Is Nothing Then
				_Situacao_me_W = TearOff.Situacao_me
			End If
			Return _Situacao_me_W
		End Get
	End Property

	Public ReadOnly Property TotalNFe_me() As WhereParameter 
		Get
			If _TotalNFe_me_W Is Nothing Then
				' TotalNFe_me and ValorTotalMDFe_me each have their own field. Filtering on both
				' gives two distinct objects, even when the same value is set on each.
				_TotalNFe_me_W = TearOff.TotalNFe_me
			End If
			Return _TotalNFe_me_W
		End Get
	End Property

	Public ReadOnly Property ValorTotalMDFe_me() As WhereParameter 
		Get
			If _ValorTotalMDFe_me_W Is Nothing Then
				_ValorTotalMDFe_me_W = TearOff.ValorTotalMDFe_me
			End If
			Return _ValorTotalMDFe_me_W
		End Get
	End Property

	Public ReadOnly Property CodigoUnidadeMedida_me() As WhereParameter 
		Get
			If _CodigoUnidadeMedida_me_W Is Nothing Then
				_CodigoUnidadeMedida_me_W = TearOff.CodigoUnidadeMedida_me
			End If
			Return _CodigoUnidadeMedida_me_W
		End Get
	End Property

	Public ReadOnly Property PesoTotalCarga_me() As WhereParameter 
		Get
			If _PesoTotalCarga_me_W Is Nothing Then
				_PesoTotalCarga_me_W = TearOff.PesoTotalCarga_me
			End If
			Return _PesoTotalCarga_me_W
		End Get
	End Property

	Public ReadOnly Property InfoAdicionaisFisco_me() As WhereParameter 
		Get
			If _InfoAdicionaisFisco_me_W Is Nothing Then
				' Large text columns such as InfoAdicionaisFisco_me and XML_me go through the same
				' Equal setup as short key columns. Nothing here limits which columns may be
				' filtered.
				_InfoAdicionaisFisco_me_W = TearOff.InfoAdicionaisFisco_me
			End If
			Return _InfoAdicionaisFisco_me_W
		End Get
	End Property

	Public ReadOnly Property InfoAdicionaisContribuinte_me() As WhereParameter 
		Get
			If _InfoAdicionaisContribuinte_me_W Is Nothing Then
				_InfoAdicionaisContribuinte_me_W = TearOff.InfoAdicionaisContribuinte_me
			End If
			Return _InfoAdicionaisContribuinte_me_W
		End Get
	End Property

	Public ReadOnly Property XML_me() As WhereParameter 
		Get
			If _XML_me_W Is Nothing Then
				_XML_me_W = TearOff.XML_me
			End If
			Return _XML_me_W
		End Get
	End Property

	Public ReadOnly Property DataCadastro_me() As WhereParameter 
		Get
			If _DataCadastro_me_W Is Nothing Then
				' Because the cached object is reused, this property cannot give two conditions on
				' DataCadastro_me, such as both ends of a date range. Every read before a reset
				' hands back the same single object.
				_DataCadastro_me_W = TearOff.DataCadastro_me
			End If
			Return _DataCadastro_me_W
		End Get
	End Property

	Public ReadOnly Property UsrCad_me() As WhereParameter 
		Get
			If _UsrCad_me_W Is Nothing Then
				_UsrCad_me_W = TearOff.UsrCad_me
			End If
			Return _UsrCad_me_W
		End Get
	End Property

	''' <summary>
	''' Same caching. A condition on IdRegistro_me stays in effect until WhereClauseReset runs.
	''' </summary>
	Public ReadOnly Property IdRegistro_me() As WhereParameter 
		Get
			If _IdRegistro_me_W Is Nothing Then
				_IdRegistro_me_W = TearOff.IdRegistro_me
			End If
			Return _IdRegistro_me_W
		End Get
	End Property

	Public ReadOnly Property CodigoOrgaoRecepcao_me() As WhereParameter 
		Get
			If _CodigoOrgaoRecepcao_me_W Is Nothing Then
				_CodigoOrgaoRecepcao_me_W = TearOff.CodigoOrgaoRecepcao_me
			End If
			Return _CodigoOrgaoRecepcao_me_W
		End Get
	End Property

	Public ReadOnly Property TipoAmbiente_me() As WhereParameter 
		Get
			If _TipoAmbiente_me_W Is Nothing Then
				' The getter never looks at the cached object's contents, only at whether the
				' field is Nothing. A condition left without a value therefore still counts as
				' filled.
				_TipoAmbiente_me_W = TearOff.TipoAmbiente_me
			End If
			Return _TipoAmbiente_me_W
		End Get
	End Property

	Public ReadOnly Property TipoEvento_me() As WhereParameter 
		Get
			If _TipoEvento_me_W Is Nothing Then
				_TipoEvento_me_W = TearOff.TipoEvento_me
			End If
			Return _TipoEvento_me_W
		End Get
	End Property

	Public ReadOnly Property ReciboEntrega_me() As WhereParameter 
		Get
			If _ReciboEntrega_me_W Is Nothing Then
				_ReciboEntrega_me_W = TearOff.ReciboEntrega_me
			End If
			Return _ReciboEntrega_me_W
		End Get
	End Property

	Public ReadOnly Property ObsMDFe_me() As WhereParameter 
		Get
			If _ObsMDFe_me_W Is Nothing Then
				_ObsMDFe_me_W = TearOff.ObsMDFe_me
			End If
			Return _ObsMDFe_me_W
		End Get
	End Property

	Public ReadOnly Property NumLote_me() As WhereParameter 
		Get
			If _NumLote_me_W Is Nothing Then
				_NumLote_me_W = TearOff.NumLote_me
			End If
			Return _NumLote_me_W
		End Get
	End Property

	Public ReadOnly Property UFVeiculo_me() As WhereParameter 
		Get
			If _UFVeiculo_me_W Is Nothing Then
				' UFVeiculo_me here and UFVeiculoReboque_me further down use separate fields and
				' hold separate conditions. Setting one never affects the other.
				_UFVeiculo_me_W = TearOff.UFVeiculo_me
			End If
			Return _UFVeiculo_me_W
		End Get
	End Property

	Public ReadOnly Property CodNacaoVeiculo_me() As WhereParameter 
		Get
			If _CodNacaoVeiculo_me_W Is Nothing Then
				_CodNacaoVeiculo_me_W = TearOff.CodNacaoVeiculo_me
			End If
			Return _CodNacaoVeiculo_me_W
		End Get
	End Property

	Public ReadOnly Property JustificativaCancelamento_me() As WhereParameter 
		Get
			If _JustificativaCancelamento_me_W Is Nothing Then
				_JustificativaCancelamento_me_W = TearOff.JustificativaCancelamento_me
			End If
			Return _JustificativaCancelamento_me_W
		End Get
	End Property

	Public ReadOnly Property ReciboEntregaEvento_me() As WhereParameter 
		Get
			If _ReciboEntregaEvento_me_W Is Nothing Then
				_ReciboEntregaEvento_me_W = TearOff.ReciboEntregaEvento_me
			End If
			Return _ReciboEntregaEvento_me_W
		End Get
	End Property

	Public ReadOnly Property UFCarregamento_me() As WhereParameter 
		Get
			If _UFCarregamento_me_W Is Nothing Then
				_UFCarregamento_me_W = TearOff.UFCarregamento_me
			End If
			Return _UFCarregamento_me_W
		End Get
	End Property

	Public ReadOnly Property CodNacaoCarregamento_me() As WhereParameter 
		Get
			If _CodNacaoCarregamento_me_W Is Nothing Then
				_CodNacaoCarregamento_me_W = TearOff.CodNacaoCarregamento_me
			End If
			Return _CodNacaoCarregamento_me_W
		End Get
	End Property

	Public ReadOnly Property ProtocoloAutorizacao_me() As WhereParameter 
		Get
			If _ProtocoloAutorizacao_me_W Is Nothing Then
				' A read that finds the field already filled never touches TearOff, so it adds
				' nothing further to the query.
				_ProtocoloAutorizacao_me_W = TearOff.ProtocoloAutorizacao_me
			End If
			Return _ProtocoloAutorizacao_me_W
		End Get
	End Property

	Public ReadOnly Property CategoriaCombVeicular_me() As WhereParameter 
		Get
			If _CategoriaCombVeicular_me_W Is Nothing Then
				_CategoriaCombVeicular_me_W = TearOff.CategoriaCombVeicular_me
			End If
			Return _CategoriaCombVeicular_me_W
		End Get
	End Property

	Public ReadOnly Property CodigoInternoVeiculoReboque_me() As WhereParameter 
		Get
			If _CodigoInternoVeiculoReboque_me_W Is Nothing Then
				_CodigoInternoVeiculoReboque_me_W = TearOff.CodigoInternoVeiculoReboque_me
			End If
			Return _CodigoInternoVeiculoReboque_me_W
		End Get
	End Property

	Public ReadOnly Property PlacaVeiculoReboque_me() As WhereParameter 
		Get
			If _PlacaVeiculoReboque_me_W Is Nothing Then
				_PlacaVeiculoReboque_me_W = TearOff.PlacaVeiculoReboque_me
			End If
			Return _PlacaVeiculoReboque_me_W
		End Get
	End Property

	Public ReadOnly Property RenavanVeiculoReboque_me() As WhereParameter 
		Get
			If _RenavanVeiculoReboque_me_W Is Nothing Then
				_RenavanVeiculoReboque_me_W = TearOff.RenavanVeiculoReboque_me
			End If
			Return _RenavanVeiculoReboque_me_W
		End Get
	End Property

	Public ReadOnly Property TaraVeiculoReboque_me() As WhereParameter 
		Get
			If _TaraVeiculoReboque_me_W Is Nothing Then
				_TaraVeiculoReboque_me_W = TearOff.TaraVeiculoReboque_me
			End If
			Return _TaraVeiculoReboque_me_W
		End Get
	End Property

	Public ReadOnly Property CapacidadeKGVeiculoReboque_me() As WhereParameter 
		Get
			If _CapacidadeKGVeiculoReboque_me_W Is Nothing Then
				_CapacidadeKGVeiculoReboque_me_W = TearOff.CapacidadeKGVeiculoReboque_me
			End If
			Return _CapacidadeKGVeiculoReboque_me_W
		End Get
	End Property

	Public ReadOnly Property CapacidadeM3VeiculoReboque_me() As WhereParameter 
		Get
			If _CapacidadeM3VeiculoReboque_me_W Is Nothing Then
				' The Reboque columns repeat the vehicle block with their own fields.
				' CapacidadeM3VeiculoReboque_me and CapacidadeM3Veiculo_me never share a cached
				' object.
				_CapacidadeM3VeiculoReboque_me_W = TearOff.CapacidadeM3VeiculoReboque_me
			End If
			Return _CapacidadeM3VeiculoReboque_me_W
		End Get
	End Property

	Public ReadOnly Property UFVeiculoReboque_me() As WhereParameter 
		Get
			If _UFVeiculoReboque_me_W Is Nothing Then
				_UFVeiculoReboque_me_W = TearOff.UFVeiculoReboque_me
			End If
			Return _UFVeiculoReboque_me_W
		End Get
	End Property

	Public ReadOnly Property TipoCarroceriaReboque_me() As WhereParameter 
		Get
			If _TipoCarroceriaReboque_me_W Is Nothing Then
				' TipoCarroceriaReboque_me is the last cached property in this block. Its field is
				' also the last one cleared in WhereClauseReset.
				_TipoCarroceriaReboque_me_W = TearOff.TipoCarroceriaReboque_me
			End If
			Return _TipoCarroceriaReboque_me_W
		End Get
	End Property

	''' <summary>
	''' Clears every cached condition field, then flushes the query's where parameters. Both
	''' halves are needed. If only the fields were cleared, the old conditions would stay in the
	''' query. If only the query were flushed, the properties would keep returning condition
	''' objects the query no longer holds.
	''' </summary>
	Public Sub WhereClauseReset()

	' When a column is added, its cache field must be added to this list. A field left out
	' would survive the reset and keep returning its old condition after the flush.
	_Empresa_me_W = Nothing
	' Each line only sets its own field to Nothing and touches nothing else, so the order of these
	' lines does not change the outcome.
	_Num_me_W = Nothing
	_NumMDFe_me_W = Nothing
	_DataEmis_me_W = Nothing
	_DataViagem_me_W = Nothing
	_NumMnf_me_W = Nothing
	_Serie_me_W = Nothing
	_TipoEmitente_me_W = Nothing
	_TipoTransportador_me_W = Nothing
	_UFDescarregamento_me_W = Nothing
	_CodNacaoDescarregamento_me_W = Nothing
	_UFEmitente_me_W = Nothing
	_CodNacaoEmitente_me_W = Nothing
	_NumBrrLogBrr_me_W = Nothing
	_NumLogrLogBrr_me_W = Nothing
	_NumEnd_me_W = Nothing
	_Compl_me_W = Nothing
	_CNPJ_me_W = Nothing
	_TipoPes_me_W = Nothing
	_InscrEst_me_W = Nothing
	_RNTRC_me_W = Nothing
	_CodAgendPorto_me_W = Nothing
	_CodigoInternoVeiculo_me_W = Nothing
	_PlacaVeiculo_me_W = Nothing
	_RenavanVeiculo_me_W = Nothing
	_TaraVeiculo_me_W = Nothing
	_CapacidadeKGVeiculo_me_W = Nothing
	' After this line, the next read of CapacidadeM3Veiculo_me finds Nothing and calls
	' TearOff.CapacidadeM3Veiculo_me again, as traced in its getter above.
	_CapacidadeM3Veiculo_me_W = Nothing
	_TipoCarroceria_me_W = Nothing
	_TipoRodado_me_W = Nothing
	_ProprietarioNaoEhEmitente_me_W = Nothing
	_RNTRCProprietario_me_W = Nothing
	_TipoProprietario_me_W = Nothing
	_CodPesProprietario_me_W = Nothing
	_ChaveMDFe_me_W = Nothing
	_Situacao_me_W = Nothing
	_TotalNFe_me_W = Nothing
	_ValorTotalMDFe_me_W = Nothing
	_CodigoUnidadeMedida_me_W = Nothing
	_PesoTotalCarga_me_W = Nothing
	_InfoAdicionaisFisco_me_W = Nothing
	_InfoAdicionaisContribuinte_me_W = Nothing
	_XML_me_W = Nothing
	_DataCadastro_me_W = Nothing
	_UsrCad_me_W = Nothing
	_IdRegistro_me_W = Nothing
	_CodigoOrgaoRecepcao_me_W = Nothing
	_TipoAmbiente_me_W = Nothing
	_TipoEvento_me_W = Nothing
	_ReciboEntrega_me_W = Nothing
	_ObsMDFe_me_W = Nothing
	_NumLote_me_W = Nothing
	_UFVeiculo_me_W = Nothing
	_CodNacaoVeiculo_me_W = Nothing
	_JustificativaCancelamento_me_W = Nothing
	_ReciboEntregaEvento_me_W = Nothing
	_UFCarregamento_me_W = Nothing
	_CodNacaoCarregamento_me_W = Nothing
	_ProtocoloAutorizacao_me_W = Nothing
	_CategoriaCombVeicular_me_W = Nothing
	_CodigoInternoVeiculoReboque_me_W = Nothing
	_PlacaVeiculoReboque_me_W = Nothing
	_RenavanVeiculoReboque_me_W = Nothing
	_TaraVeiculoReboque_me_W = Nothing
	_CapacidadeKGVeiculoReboque_me_W = Nothing
	_CapacidadeM3VeiculoReboque_me_W = Nothing
	_UFVeiculoReboque_me_W = Nothing
	' On a clause whose properties were never read, each of these lines assigns Nothing to a field
	' that already holds Nothing, so the clearing leaves the fields unchanged.
	_TipoCarroceriaReboque_me_W = Nothing
		' Runs after all fields are cleared. Conditions added directly through TearOff were
		' never cached in these fields, so this flush is the only step here that reaches them.
		Me._entity.Query.FlushWhereParameters()
  
	End Sub

	End Class

#End Region	

End Class
