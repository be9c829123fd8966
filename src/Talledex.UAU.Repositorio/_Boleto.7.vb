' Builds per-column equality filters for an entity's query and registers each one as soon as it is
' created. TearOffWhereParameter makes a new WhereParameter from a column-name literal, its
' Parameters entry and the Equal operand. It then adds that filter to the query of the WhereClause
' entity it was built with. WhereClause fronts those getters with backing fields, so a filter read
' through WhereClause is created and added at most once between resets. WhereClauseReset clears
' the backing fields and then flushes the query's filters, returning the cached properties to
' their unread state. Reading a tear-off property directly skips the cache and adds one more
' filter.
Imports System


Imports Talledex.UAU.DAL


Partial Public MustInherit Class _Boleto
	Inherits SqlClientEntity

	#Region "Where Clause"
	Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(false)>
		Partial Public class TearOffWhereParameter

			''' <summary>
			''' Builds filters for the given clause and adds them to that clause's entity query.
			''' Every property below reads the clause's entity, so the clause must already hold
			''' an entity before any property is read. This class is nested, so it reaches the
			''' clause's private fields directly.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				' Only the clause reference is kept. Each property read goes through it to _entity
				' and its Query at the time of the read, so a filter lands in whatever query the
				' entity holds then, not when this object was built.
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read of a property in this class creates a new filter and adds it to the
			''' query again. Reading SeuNum_Bol twice adds two equality filters on the same
			''' column. Callers go through the caching properties of WhereClause, which read
			''' each tear-off property at most once between resets.
			''' </summary>
			Public ReadOnly Property SeuNum_Bol() As WhereParameter
				Get
					' The column name is its own string literal and does not come from the
					' property name. It and the Parameters entry must name the same column.
					' Renaming the property does not change which column the query filters.
					' Every filter built here starts with the Equal operand.
					Dim where As WhereParameter = New WhereParameter("SeuNum_Bol", Parameters.SeuNum_Bol, WhereParameter.Operand.Equal)
					' The filter is added inside the getter. It is already part of the query
					' when it is returned, before the caller sets any value on it.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' A filter returned here and then ignored by the caller stays in the query.
					' Nothing in this getter removes it; only the flush in WhereClauseReset takes
					' it out.
					Return where
				End Get
			End Property

			''' <summary>
			''' Each tear-off property below repeats the SeuNum_Bol pattern: one new Equal filter
			''' per read, added to the query before it is returned. The column literal and the
			''' Parameters member are paired by hand in each one.
			''' </summary>
			Public ReadOnly Property Banco_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Banco_Bol", Parameters.Banco_Bol, WhereParameter.Operand.Equal)
					' QuerySource is read off the entity on each call, so the filter is attached
					' to the source the entity reports at the moment of the read.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEmis_Bol() As WhereParameter
				Get
					' If the literal here and Parameters.DataEmis_Bol ever named different
					' columns, the filter would carry one name and the parameter of the other.
					' Nothing in this getter checks that they agree.
					Dim where As WhereParameter = New WhereParameter("DataEmis_Bol", Parameters.DataEmis_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataGera_Bol() As WhereParameter
				Get
					' Two reads of this getter give two distinct WhereParameter objects, both
					' added to the query and both starting with Equal. The second does not replace
					' the first.
					Dim where As WhereParameter = New WhereParameter("DataGera_Bol", Parameters.DataGera_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumArq_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumArq_Bol", Parameters.NumArq_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LocalPgto_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("LocalPgto_Bol", Parameters.LocalPgto_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumDoc_Bol() As WhereParameter
				Get
					' The Parameters member is only handed to the WhereParameter constructor. This
					' getter does nothing else with it, so whatever it describes travels with the
					' filter into the query.
					Dim where As WhereParameter = New WhereParameter("NumDoc_Bol", Parameters.NumDoc_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Aceite_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Aceite_Bol", Parameters.Aceite_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Especie_Bol() As WhereParameter
				Get
					' WhereClause.Especie_Bol calls this getter on its first read after a reset.
					' Calling it again from anywhere else adds a second Especie_Bol filter beside
					' the cached one.
					Dim where As WhereParameter = New WhereParameter("Especie_Bol", Parameters.Especie_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Carteira_Bol() As WhereParameter
				Get
					' Each call builds a fresh object, so two reads here return two different
					' filters. Two reads of WhereClause.Carteira_Bol return the same one.
					Dim where As WhereParameter = New WhereParameter("Carteira_Bol", Parameters.Carteira_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EspecieDoc_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EspecieDoc_Bol", Parameters.EspecieDoc_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AgCodCed_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AgCodCed_Bol", Parameters.AgCodCed_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NossoNum_Bol() As WhereParameter
				Get
					' For example, reading WhereClause.NossoNum_Bol once and then
					' TearOff.NossoNum_Bol once leaves two NossoNum_Bol filters in the query. The
					' first read calls this getter and caches its result; the second calls it
					' directly and bypasses the cache.
					Dim where As WhereParameter = New WhereParameter("NossoNum_Bol", Parameters.NossoNum_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDesconto_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDesconto_Bol", Parameters.ValDesconto_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDeducao_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDeducao_Bol", Parameters.ValDeducao_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValMoraMulta_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValMoraMulta_Bol", Parameters.ValMoraMulta_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValAcrescimo_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValAcrescimo_Bol", Parameters.ValAcrescimo_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValCobrado_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValCobrado_Bol", Parameters.ValCobrado_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDoc_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDoc_Bol", Parameters.ValDoc_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Instrucao_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Instrucao_Bol", Parameters.Instrucao_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CampoLivre_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CampoLivre_Bol", Parameters.CampoLivre_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCorrecao_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCorrecao_Bol", Parameters.DataCorrecao_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsoBanco_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsoBanco_Bol", Parameters.UsoBanco_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ClienteVen_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ClienteVen_Bol", Parameters.ClienteVen_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Unlike the names above, this one ends in lower-case bol. The literal,
			''' Parameters.DataVenc_bol and the backing field _DataVenc_bol_W in WhereClause all use
			''' that same spelling, so a rename must touch every one of them.
			''' </summary>
			Public ReadOnly Property DataVenc_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataVenc_bol", Parameters.DataVenc_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValDiaAtraso_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValDiaAtraso_Bol", Parameters.ValDiaAtraso_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValMultaAtraso_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ValMultaAtraso_Bol", Parameters.ValMultaAtraso_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Empresa_bol", Parameters.Empresa_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaBanco_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ContaBanco_bol", Parameters.ContaBanco_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BoletoParcial_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BoletoParcial_bol", Parameters.BoletoParcial_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InstrucaoImp_bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("InstrucaoImp_bol", Parameters.InstrucaoImp_bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LinhaDigitavel_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("LinhaDigitavel_Bol", Parameters.LinhaDigitavel_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' This is the last tear-off property in this class. To keep the read-once and reset
			''' behaviour, a column added here also needs a cached property in WhereClause, a
			''' backing field and a line in WhereClauseReset.
			''' </summary>
			Public ReadOnly Property DataAlt_Bol() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataAlt_Bol", Parameters.DataAlt_Bol, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set only by the constructor. Every filter this object builds goes into this
			''' clause's entity query.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Each property in WhereClause creates its filter through TearOff on the first read.
		''' It keeps the filter in a backing field and returns that same instance afterwards, so
		''' the filter goes into the query once however often the property is read. The cached
		''' filter lasts until WhereClauseReset clears it.
		''' </summary>
		Public ReadOnly Property Especie_Bol() As WhereParameter 
			Get
				' Nothing means this property has not created its filter since the last reset.
				' The tear-off is read only in that case, because each tear-off read adds one
				' more filter to the query.
				If _Especie_Bol_W Is Nothing Then
					' This assignment is the only place the tear-off is called. The result is kept
					' even if the caller never sets a value on it, so the filter stays in the
					' query until a reset.
					_Especie_Bol_W = TearOff.Especie_Bol
				End If
				' Returning the cached instance lets separate reads share one filter, so a value
				' set through one read is seen by the next read.
				Return _Especie_Bol_W
			End Get
		End Property

		''' <summary>
		''' Worked example: three reads of Carteira_Bol between resets call TearOff.Carteira_Bol
		''' once and add one filter to the query. All three reads return that same instance.
		''' </summary>
		Public ReadOnly Property Carteira_Bol() As WhereParameter 
			Get
				If _Carteira_Bol_W Is Nothing Then
					_Carteira_Bol_W = TearOff.Carteira_Bol
				End If
				Return _Carteira_Bol_W
			End Get
		End Property

		Public ReadOnly Property EspecieDoc_Bol() As WhereParameter 
			Get
				If _EspecieDoc_Bol_W Is Nothing Then
					_EspecieDoc_Bol_W = TearOff.EspecieDoc_Bol
				End If
				Return _EspecieDoc_Bol_W
			End Get
		End Property

		''' <summary>
		''' The test looks only at the backing field, not at the query. If the query's filters are
		''' flushed by some path other than WhereClauseReset, this property keeps returning a filter
		''' that is no longer in the query.
		''' </summary>
		Public ReadOnly Property AgCodCed_Bol() As WhereParameter 
			Get
				If _AgCodCed_Bol_W Is Nothing Then
					_AgCodCed_Bol_W = TearOff.AgCodCed_Bol
				End If
				Return _AgCodCed_Bol_W
			End Get
		End Property

		''' <summary>
		''' Across a reset, the sequence read, WhereClauseReset, read gives two distinct
		''' WhereParameter instances. After the flush, only the second one is in the query.
		''' </summary>
		Public ReadOnly Property NossoNum_Bol() As WhereParameter 
			Get
				If _NossoNum_Bol_W Is Nothing Then
					_NossoNum_Bol_W = TearOff.NossoNum_Bol
				End If
				Return _NossoNum_Bol_W
			End Get
		End Property

		Public ReadOnly Property ValDesconto_Bol() As WhereParameter 
			Get
				If _ValDesconto_Bol_W Is Nothing Then
					_ValDesconto_Bol_W = TearOff.ValDesconto_Bol
				End If
				Return _ValDesconto_Bol_W
			End Get
		End Property

		Public ReadOnly Property ValDeducao_Bol() As WhereParameter 
			Get
				If _ValDeducao_Bol_W Is Nothing Then
					_ValDeducao_Bol_W = TearOff.ValDeducao_Bol
				End If
				Return _ValDeducao_Bol_W
			End Get
		End Property

		Public ReadOnly Property ValMoraMulta_Bol() As WhereParameter 
			Get
				If _ValMoraMulta_Bol_W Is Nothing Then
					_ValMoraMulta_Bol_W = TearOff.ValMoraMulta_Bol
				End If
				Return _ValMoraMulta_Bol_W
			End Get
		End Property

		Public ReadOnly Property ValAcrescimo_Bol() As WhereParameter 
			Get
				If _ValAcrescimo_Bol_W Is Nothing Then
					_ValAcrescimo_Bol_W = TearOff.ValAcrescimo_Bol
				End If
				Return _ValAcrescimo_Bol_W
			End Get
		End Property

		Public ReadOnly Property ValCobrado_Bol() As WhereParameter 
			Get
				If _ValCobrado_Bol_W Is Nothing Then
					_ValCobrado_Bol_W = TearOff.ValCobrado_Bol
				End If
				Return _ValCobrado_Bol_W
			End Get
		End Property

		''' <summary>
		''' Reading ValDoc_Bol before or after any other property yields the same single ValDoc_Bol
		''' filter. The AddWhereParemeter calls happen in the order of first reads, though, so read
		''' order decides the order in which filters are added.
		''' </summary>
		Public ReadOnly Property ValDoc_Bol() As WhereParameter 
			Get
				If _ValDoc_Bol_W Is Nothing Then
					_ValDoc_Bol_W = TearOff.ValDoc_Bol
				End If
				Return _ValDoc_Bol_W
			End Get
		End Property

		Public ReadOnly Property Instrucao_Bol() As WhereParameter 
			Get
				If _Instrucao_Bol_W Is Nothing Then
					_Instrucao_Bol_W = TearOff.Instrucao_Bol
				End If
				Return _Instrucao_Bol_W
			End Get
		End Property

		Public ReadOnly Property CampoLivre_Bol() As WhereParameter 
			Get
				If _CampoLivre_Bol_W Is Nothing Then
					_CampoLivre_Bol_W = TearOff.CampoLivre_Bol
				End If
				Return _CampoLivre_Bol_W
			End Get
		End Property

		Public ReadOnly Property DataCorrecao_Bol() As WhereParameter 
			Get
				If _DataCorrecao_Bol_W Is Nothing Then
					_DataCorrecao_Bol_W = TearOff.DataCorrecao_Bol
				End If
				Return _DataCorrecao_Bol_W
			End Get
		End Property

		Public ReadOnly Property UsoBanco_Bol() As WhereParameter 
			Get
				If _UsoBanco_Bol_W Is Nothing Then
					_UsoBanco_Bol_W = TearOff.UsoBanco_Bol
				End If
				Return _UsoBanco_Bol_W
			End Get
		End Property

		Public ReadOnly Property ClienteVen_Bol() As WhereParameter 
			Get
				If _ClienteVen_Bol_W Is Nothing Then
					_ClienteVen_Bol_W = TearOff.ClienteVen_Bol
				End If
				Return _ClienteVen_Bol_W
			End Get
		End Property

		''' <summary>
		''' The backing field keeps the property's lower-case suffix, and WhereClauseReset clears it
		''' under that same spelling.
		''' </summary>
		Public ReadOnly Property DataVenc_bol() As WhereParameter 
			Get
				If _DataVenc_bol_W Is Nothing Then
					_DataVenc_bol_W = TearOff.DataVenc_bol
				End If
				Return _DataVenc_bol_W
			End Get
		End Property

		Public ReadOnly Property ValDiaAtraso_Bol() As WhereParameter 
			Get
				If _ValDiaAtraso_Bol_W Is Nothing Then
					_ValDiaAtraso_Bol_W = TearOff.ValDiaAtraso_Bol
				End If
				Return _ValDiaAtraso_Bol_W
			End Get
		End Property

		Public ReadOnly Property ValMultaAtraso_Bol() As WhereParameter 
			Get
				If _ValMultaAtraso_Bol_W Is Nothing Then
					_ValMultaAtraso_Bol_W = TearOff.ValMultaAtraso_Bol
				End If
				Return _ValMultaAtraso_Bol_W
			End Get
		End Property

		Public ReadOnly Property Empresa_bol() As WhereParameter 
			Get
				If _Empresa_bol_W Is Nothing Then
					_Empresa_bol_W = TearOff.Empresa_bol
				End If
				Return _Empresa_bol_W
			End Get
		End Property

		Public ReadOnly Property ContaBanco_bol() As WhereParameter 
			Get
				If _ContaBanco_bol_W Is Nothing Then
					_ContaBanco_bol_W = TearOff.ContaBanco_bol
				End If
				Return _ContaBanco_bol_W
			End Get
		End Property

		Public ReadOnly Property BoletoParcial_bol() As WhereParameter 
			Get
				If _BoletoParcial_bol_W Is Nothing Then
					_BoletoParcial_bol_W = TearOff.BoletoParcial_bol
				End If
				Return _BoletoParcial_bol_W
			End Get
		End Property

		Public ReadOnly Property InstrucaoImp_bol() As WhereParameter 
			Get
				If _InstrucaoImp_bol_W Is Nothing Then
					_InstrucaoImp_bol_W = TearOff.InstrucaoImp_bol
				End If
				Return _InstrucaoImp_bol_W
			End Get
		End Property

		Public ReadOnly Property LinhaDigitavel_Bol() As WhereParameter 
			Get
				If _LinhaDigitavel_Bol_W Is Nothing Then
					_LinhaDigitavel_Bol_W = TearOff.LinhaDigitavel_Bol
				End If
				Return _LinhaDigitavel_Bol_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Bol() As WhereParameter 
			Get
				If _DataAlt_Bol_W Is Nothing Then
					_DataAlt_Bol_W = TearOff.DataAlt_Bol
				End If
				Return _DataAlt_Bol_W
			End Get
		End Property

		''' <summary>
		''' Like every property here, this one reads the tear-off member with its own name. Its
		''' backing field, that member and its reset line must all use the name exactly as written.
		''' </summary>
		Public ReadOnly Property CedenteRemessa_bol() As WhereParameter 
			Get
				If _CedenteRemessa_bol_W Is Nothing Then
					_CedenteRemessa_bol_W = TearOff.CedenteRemessa_bol
				End If
				Return _CedenteRemessa_bol_W
			End Get
		End Property

		Public ReadOnly Property EnviaPorEmail_bol() As WhereParameter 
			Get
				If _EnviaPorEmail_bol_W Is Nothing Then
					_EnviaPorEmail_bol_W = TearOff.EnviaPorEmail_bol
				End If
				Return _EnviaPorEmail_bol_W
			End Get
		End Property

		Public ReadOnly Property DataEnvioPorEmail_bol() As WhereParameter 
			Get
				If _DataEnvioPorEmail_bol_W Is Nothing Then
					_DataEnvioPorEmail_bol_W = TearOff.DataEnvioPorEmail_bol
				End If
				Return _DataEnvioPorEmail_bol_W
			End Get
		End Property

		Public ReadOnly Property TipoCobranca_bol() As WhereParameter 
			Get
				If _TipoCobranca_bol_W Is Nothing Then
					_TipoCobranca_bol_W = TearOff.TipoCobranca_bol
				End If
				Return _TipoCobranca_bol_W
			End Get
		End Property

		Public ReadOnly Property DataReenvioPorEmail_bol() As WhereParameter 
			Get
				If _DataReenvioPorEmail_bol_W Is Nothing Then
					_DataReenvioPorEmail_bol_W = TearOff.DataReenvioPorEmail_bol
				End If
				Return _DataReenvioPorEmail_bol_W
			End Get
		End Property

		Public ReadOnly Property EmpresaPcb_bol() As WhereParameter 
			Get
				If _EmpresaPcb_bol_W Is Nothing Then
					_EmpresaPcb_bol_W = TearOff.EmpresaPcb_bol
				End If
				Return _EmpresaPcb_bol_W
			End Get
		End Property

		Public ReadOnly Property NumPcb_bol() As WhereParameter 
			Get
				If _NumPcb_bol_W Is Nothing Then
					_NumPcb_bol_W = TearOff.NumPcb_bol
				End If
				Return _NumPcb_bol_W
			End Get
		End Property

		Public ReadOnly Property Origem_bol() As WhereParameter 
			Get
				If _Origem_bol_W Is Nothing Then
					_Origem_bol_W = TearOff.Origem_bol
				End If
				Return _Origem_bol_W
			End Get
		End Property

		Public ReadOnly Property Agencia_bol() As WhereParameter 
			Get
				If _Agencia_bol_W Is Nothing Then
					_Agencia_bol_W = TearOff.Agencia_bol
				End If
				Return _Agencia_bol_W
			End Get
		End Property

		Public ReadOnly Property Convenio_bol() As WhereParameter 
			Get
				If _Convenio_bol_W Is Nothing Then
					_Convenio_bol_W = TearOff.Convenio_bol
				End If
				Return _Convenio_bol_W
			End Get
		End Property

		Public ReadOnly Property TipoInsc_bol() As WhereParameter 
			Get
				If _TipoInsc_bol_W Is Nothing Then
					_TipoInsc_bol_W = TearOff.TipoInsc_bol
				End If
				Return _TipoInsc_bol_W
			End Get
		End Property

		Public ReadOnly Property CGC_bol() As WhereParameter 
			Get
				If _CGC_bol_W Is Nothing Then
					_CGC_bol_W = TearOff.CGC_bol
				End If
				Return _CGC_bol_W
			End Get
		End Property

		Public ReadOnly Property RegistroOnLine_Bol() As WhereParameter 
			Get
				If _RegistroOnLine_Bol_W Is Nothing Then
					_RegistroOnLine_Bol_W = TearOff.RegistroOnLine_Bol
				End If
				Return _RegistroOnLine_Bol_W
			End Get
		End Property

		''' <summary>
		''' Origem_bol and OrigemBoleto_bol are separate properties with separate fields and
		''' separate filters. Reading one neither creates nor caches the other.
		''' </summary>
		Public ReadOnly Property OrigemBoleto_bol() As WhereParameter 
			Get
				If _OrigemBoleto_bol_W Is Nothing Then
					_OrigemBoleto_bol_W = TearOff.OrigemBoleto_bol
				End If
				Return _OrigemBoleto_bol_W
			End Get
		End Property

		Public ReadOnly Property Ididc_bol() As WhereParameter 
			Get
				If _Ididc_bol_W Is Nothing Then
					_Ididc_bol_W = TearOff.Ididc_bol
				End If
				Return _Ididc_bol_W
			End Get
		End Property

		''' <summary>
		''' Only the filter object is cached. Any value the caller sets is held by that object, not
		''' by this property.
		''' </summary>
		Public ReadOnly Property BoletoBase64_bol() As WhereParameter 
			Get
				If _BoletoBase64_bol_W Is Nothing Then
					_BoletoBase64_bol_W = TearOff.BoletoBase64_bol
				End If
				Return _BoletoBase64_bol_W
			End Get
		End Property

		Public ReadOnly Property IdUnicoIntermediario_bol() As WhereParameter 
			Get
				If _IdUnicoIntermediario_bol_W Is Nothing Then
					_IdUnicoIntermediario_bol_W = TearOff.IdUnicoIntermediario_bol
				End If
				Return _IdUnicoIntermediario_bol_W
			End Get
		End Property

		''' <summary>
		''' This name ends in upper-case Bol, unlike its neighbours. The field and the tear-off
		''' member follow the property's spelling exactly.
		''' </summary>
		Public ReadOnly Property CodigoDeBarras_Bol() As WhereParameter 
			Get
				If _CodigoDeBarras_Bol_W Is Nothing Then
					_CodigoDeBarras_Bol_W = TearOff.CodigoDeBarras_Bol
				End If
				Return _CodigoDeBarras_Bol_W
			End Get
		End Property

		''' <summary>
		''' Once this property is read, its filter stays in the query until WhereClauseReset, even
		''' if the caller sets nothing on it. The tear-off added it before returning.
		''' </summary>
		Public ReadOnly Property IdUnicoCancelamento_bol() As WhereParameter 
			Get
				If _IdUnicoCancelamento_bol_W Is Nothing Then
					_IdUnicoCancelamento_bol_W = TearOff.IdUnicoCancelamento_bol
				End If
				Return _IdUnicoCancelamento_bol_W
			End Get
		End Property

		''' <summary>
		''' Clears every cached filter and flushes the query's filters, so the next read of any
		''' property creates and adds a fresh one. Both steps are needed. Flushing alone would
		''' leave cached filters that are still returned but no longer in the query, so values
		''' set on them would filter nothing. Clearing the fields alone would leave the old
		''' filters in the query next to the new ones.
		''' </summary>
		Public Sub WhereClauseReset()

	
			' This list needs one line for each cached filter field. A field left out keeps
			' returning its old, flushed filter after a reset.
			_SeuNum_Bol_W = Nothing
			' The order of these assignments has no effect. Each one only sets a field to Nothing
			' and touches neither the query nor the other fields.
			_Banco_Bol_W = Nothing
			_DataEmis_Bol_W = Nothing
			_DataGera_Bol_W = Nothing
			_NumArq_Bol_W = Nothing
			_LocalPgto_Bol_W = Nothing
			_NumDoc_Bol_W = Nothing
			_Aceite_Bol_W = Nothing
			' Clearing a field does not take its filter out of the query. Until the flush below,
			' the old Especie_Bol filter is still registered, even though the property no longer
			' returns it.
			_Especie_Bol_W = Nothing
			_Carteira_Bol_W = Nothing
			_EspecieDoc_Bol_W = Nothing
			_AgCodCed_Bol_W = Nothing
			_NossoNum_Bol_W = Nothing
			_ValDesconto_Bol_W = Nothing
			_ValDeducao_Bol_W = Nothing
			_ValMoraMulta_Bol_W = Nothing
			_ValAcrescimo_Bol_W = Nothing
			_ValCobrado_Bol_W = Nothing
			_ValDoc_Bol_W = Nothing
			_Instrucao_Bol_W = Nothing
			_CampoLivre_Bol_W = Nothing
			_DataCorrecao_Bol_W = Nothing
			_UsoBanco_Bol_W = Nothing
			_ClienteVen_Bol_W = Nothing
			_DataVenc_bol_W = Nothing
			_ValDiaAtraso_Bol_W = Nothing
			_ValMultaAtraso_Bol_W = Nothing
			_Empresa_bol_W = Nothing
			_ContaBanco_bol_W = Nothing
			_BoletoParcial_bol_W = Nothing
			_InstrucaoImp_bol_W = Nothing
			_LinhaDigitavel_Bol_W = Nothing
			_DataAlt_Bol_W = Nothing
			_CedenteRemessa_bol_W = Nothing
			_EnviaPorEmail_bol_W = Nothing
			_DataEnvioPorEmail_bol_W = Nothing
			_TipoCobranca_bol_W = Nothing
			_DataReenvioPorEmail_bol_W = Nothing
			_EmpresaPcb_bol_W = Nothing
			_NumPcb_bol_W = Nothing
			_Origem_bol_W = Nothing
			_Agencia_bol_W = Nothing
			_Convenio_bol_W = Nothing
			_TipoInsc_bol_W = Nothing
			_CGC_bol_W = Nothing
			_RegistroOnLine_Bol_W = Nothing
			_OrigemBoleto_bol_W = Nothing
			_Ididc_bol_W = Nothing
			_BoletoBase64_bol_W = Nothing
			_IdUnicoIntermediario_bol_W = Nothing
			_CodigoDeBarras_Bol_W = Nothing
			' If a reset runs before any property has been read, every field is already Nothing
			' and these assignments change nothing. The flush below still runs.
			_IdUnicoCancelamento_bol_W = Nothing
			' Runs after all cached fields are cleared. No property is read between the two
			' steps, so no filter is added back before the flush.
			Me._entity.Query.FlushWhereParameters()

		End Sub

	End Class	

	

#End Region	

End Class
