' Builds per-column query pieces for the _ContasReceberHist entity: equality filters on its
' columns and aggregate parameters for them. The where tear-off turns each property read into a
' new WhereParameter built from the column name, the matching Parameters member and the Equal
' operand. It registers that condition at once on the query of the entity reached through _clause,
' under that entity's QuerySource. The aggregate clause works the other way round: it registers
' nothing itself, but fetches each column's AggregateParameter from one TearOffAggregateParameter
' created on first use and keeps it in a per-column field of that clause. Where reads therefore
' add a condition every time, while aggregate reads after the first return the cached object and
' do not touch the tear-off.
Imports System
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _ContasReceberHist
	Inherits SqlClientEntity

#Region "Where Clause"
    Partial Public Class WhereClause

   #Region "TearOff's"
   Partial Public class TearOffWhereParameter

  
        ''' <summary>
        ''' Each property here stands for one history column and yields an equality condition on it.
        ''' The same pattern repeats for every column below.
        ''' </summary>
        Public ReadOnly Property DtJurosComJuros_Prc() As WhereParameter
            Get
                ' The column name string and the Parameters member are passed together. When a
                ' column is renamed, both must change in step or the condition pairs one column's
                ' name with another's parameter. The operand is Equal in every property of this
                ' class.
                Dim where As WhereParameter = New WhereParameter("DtJurosComJuros_Prc", Parameters.DtJurosComJuros_Prc, WhereParameter.Operand.Equal)
                ' Reading this property has a side effect: every Get builds a new WhereParameter
                ' and registers it with the entity's query through AddWhereParemeter. Reading it
                ' twice registers two separate objects for the same column, even if one of the
                ' reads is only a debugger watch or a log line.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				' The object returned is the same instance that was just passed to
				' AddWhereParemeter, not a second one.
				Return where
            End Get
        End Property

        ''' <summary>
        ''' Obs_Prc has the same shape as DtJurosComJuros_Prc: the getter is the whole filter
        ''' action, so a caller adds an Obs_Prc equality condition just by reading this property,
        ''' and whatever the caller then does with the returned reference goes through the very
        ''' object handed to AddWhereParemeter.
        ''' </summary>
        Public ReadOnly Property Obs_Prc() As WhereParameter
            Get
                ' The literal keeps the exact casing of the property name, and the suffix casing
                ' differs between columns (Obs_Prc against NumeroBanco_prc); the string is
                ' compared as text, so it has to be copied as written rather than normalised.
                Dim where As WhereParameter = New WhereParameter("Obs_Prc", Parameters.Obs_Prc, WhereParameter.Operand.Equal)
                ' The condition lives on the query owned by the entity reached through _clause,
                ' not on this tear-off, so the tear-off keeps no per-column state between reads
                ' and two reads cannot be told apart afterwards.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property

        ''' <summary>
        ''' VB identifiers ignore case, so a caller writing DataIniPeriodoAluguel_Prc still compiles
        ''' to this property; only the column name string inside the getter carries the lowercase
        ''' suffix.
        ''' </summary>
        Public ReadOnly Property DataIniPeriodoAluguel_prc() As WhereParameter
            Get
                ' Example: reading this property once in an If test and again to use the result
                ' registers two DataIniPeriodoAluguel_prc conditions; keeping the first result in
                ' a local registers only one.
                Dim where As WhereParameter = New WhereParameter("DataIniPeriodoAluguel_prc", Parameters.DataIniPeriodoAluguel_prc, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property

        ''' <summary>
        ''' CapRepasse_Prc keeps the uppercase _Prc suffix, unlike its lowercase neighbours, and the
        ''' string in the getter follows that casing.
        ''' </summary>
        Public ReadOnly Property CapRepasse_Prc() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("CapRepasse_Prc", Parameters.CapRepasse_Prc, WhereParameter.Operand.Equal)
                ' QuerySource is read from the same entity as Query on every call, so the
                ' condition is tied to whatever source that entity reports at the moment of the
                ' read, not to the source current when the clause was built.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property

        ''' <summary>
        ''' NumeroBanco_prc and ContaBanco_prc are separate conditions; filtering on both means
        ''' reading both properties, which registers two WhereParameter objects.
        ''' </summary>
        Public ReadOnly Property NumeroBanco_prc() As WhereParameter
            Get
                ' The column string and the Parameters member both read NumeroBanco_prc; a
                ' mismatch here would still compile, because the string is never checked against
                ' the member.
                Dim where As WhereParameter = New WhereParameter("NumeroBanco_prc", Parameters.NumeroBanco_prc, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property

        Public ReadOnly Property ContaBanco_prc() As WhereParameter
            Get
                ' Nothing in this getter validates a value; the condition is built from the column
                ' name, the Parameters member and the operand alone, so there is no empty or
                ' Nothing check for this file to perform.
                Dim where As WhereParameter = New WhereParameter("ContaBanco_prc", Parameters.ContaBanco_prc, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property

        ''' <summary>
        ''' NumPcb_prc follows the same register-on-read rule, so listing these properties in a loop
        ''' or through reflection registers one condition for each property read.
        ''' </summary>
        Public ReadOnly Property NumPcb_prc() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("NumPcb_prc", Parameters.NumPcb_prc, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property

        ''' <summary>
        ''' DataSegJuros_prc and PorcSegJuros_prc are independent properties; reading one never
        ''' registers the other.
        ''' </summary>
        Public ReadOnly Property DataSegJuros_prc() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("DataSegJuros_prc", Parameters.DataSegJuros_prc, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property

        ''' <summary>
        ''' The operand is fixed at Equal, so a range or inequality test on PorcSegJuros_prc cannot
        ''' be expressed through this property as written.
        ''' </summary>
        Public ReadOnly Property PorcSegJuros_prc() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("PorcSegJuros_prc", Parameters.PorcSegJuros_prc, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property

        ''' <summary>
        ''' CarenciaAtraso_prc and CarenciaAtrasoCorrecao_prc differ only by a suffix in the name;
        ''' each getter uses its own string and its own Parameters member, so a copy and paste
        ''' between them must change both.
        ''' </summary>
        Public ReadOnly Property CarenciaAtraso_prc() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("CarenciaAtraso_prc", Parameters.CarenciaAtraso_prc, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property

        Public ReadOnly Property CarenciaAtrasoCorrecao_prc() As WhereParameter
            Get
                ' The string here is the longer CarenciaAtrasoCorrecao_prc name; pairing it with
                ' Parameters.CarenciaAtraso_prc would compile and silently mix the two columns.
                Dim where As WhereParameter = New WhereParameter("CarenciaAtrasoCorrecao_prc", Parameters.CarenciaAtrasoCorrecao_prc, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property

        ''' <summary>
        ''' CobrarJurosProRata_prc and CobrarJurosProRataPrimeiroMes_prc are separate columns;
        ''' reading the shorter-named property adds no condition on the longer one.
        ''' </summary>
        Public ReadOnly Property CobrarJurosProRata_prc() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter("CobrarJurosProRata_prc", Parameters.CobrarJurosProRata_prc, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property

        Public ReadOnly Property TipoSeguro_prc() As WhereParameter
            Get
                ' TipoSeguro_prc builds its condition the same way; the getter takes no argument
                ' and leaves the compared value to whatever Parameters.TipoSeguro_prc carries.
                Dim where As WhereParameter = New WhereParameter("TipoSeguro_prc", Parameters.TipoSeguro_prc, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property

        Public ReadOnly Property CobrarJurosProRataPrimeiroMes_prc() As WhereParameter
            Get
                ' This is the longest column string in the class; it must still match
                ' Parameters.CobrarJurosProRataPrimeiroMes_prc exactly.
                Dim where As WhereParameter = New WhereParameter("CobrarJurosProRataPrimeiroMes_prc", Parameters.CobrarJurosProRataPrimeiroMes_prc, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property

        Public ReadOnly Property CapDescontoCondicional_prc() As WhereParameter
            Get
                ' CapDescontoCondicional_prc is registered under the entity's current QuerySource
                ' like every other where property here.
                Dim where As WhereParameter = New WhereParameter("CapDescontoCondicional_prc", Parameters.CapDescontoCondicional_prc, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property

        Public ReadOnly Property Renegociada_prc() As WhereParameter
            Get
                ' Renegociada_prc follows the same pattern; a debugger watch on it adds a
                ' condition just as a code read does.
                Dim where As WhereParameter = New WhereParameter("Renegociada_prc", Parameters.Renegociada_prc, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property

        Public ReadOnly Property NumMdrPreferencial_prc() As WhereParameter
            Get
                ' NumMdrPreferencial_prc is the last where property in this class; a new column
                ' added after it needs the same three parts: column string, Parameters member and
                ' the AddWhereParemeter call.
                Dim where As WhereParameter = New WhereParameter("NumMdrPreferencial_prc", Parameters.NumMdrPreferencial_prc, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
            End Get
        End Property


   End Class
   #End Region	

   End Class	 
#End Region	

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

		''' <summary>
		''' The clause keeps the entity it was created for. The tear-off and the cached aggregate
		''' parameters below are instance fields, so two clauses built over the same entity do not
		''' share them.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' The entity is kept on the clause, while the tear-off built later receives Me, so the
			' tear-off is tied to this clause object rather than directly to the entity.
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' This is created on the first read and reused afterwards. All aggregate properties of
		''' this clause therefore go through a single TearOffAggregateParameter bound to Me.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' The Nothing check makes creation lazy: a clause whose aggregate properties are
				' never read never builds a tear-off.
				If _tearOff Is Nothing Then
					' Passing Me binds the tear-off to this clause; a second clause over the same
					' entity builds its own tear-off on its own first read.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				' Every later read returns the stored reference, so all aggregate properties of
				' this clause reach the same tear-off object.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each aggregate property asks the tear-off only once. The result is kept in its _W field,
		''' and every later read returns that same instance, so anything set on it is seen by all
		''' later reads through this clause. This differs from the where tear-off above, which
		''' builds a new object on every read.
		''' </summary>
		Public ReadOnly Property NumVhist_prc() As AggregateParameter 
			Get
				' If the tear-off hands back Nothing, the field stays Nothing and the tear-off is
				' asked again on the next read. Only a non-Nothing result is cached.
				If _NumVhist_prc_W Is Nothing Then
					' The TearOff property is used here instead of the _tearOff field, so the
					' first aggregate read on a new clause also creates the tear-off; reading the
					' field directly would find Nothing.
					_NumVhist_prc_W = TearOff.NumVhist_prc
				End If
				' Example: reading NumVhist_prc twice returns the same reference both times, and
				' the second read does not call the tear-off at all.
				Return _NumVhist_prc_W
			End Get
		End Property

		Public ReadOnly Property NumParc_Prc() As AggregateParameter 
			Get
				If _NumParc_Prc_W Is Nothing Then
					' NumParc_Prc reaches the tear-off only while _NumParc_Prc_W is Nothing; after
					' that the tear-off's own NumParc_Prc is not read again through this clause.
					_NumParc_Prc_W = TearOff.NumParc_Prc
				End If
				Return _NumParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property Tipo_Prc() As AggregateParameter 
			Get
				If _Tipo_Prc_W Is Nothing Then
					_Tipo_Prc_W = TearOff.Tipo_Prc
				End If
				Return _Tipo_Prc_W
			End Get
		End Property

		Public ReadOnly Property NumParcGer_Prc() As AggregateParameter 
			Get
				If _NumParcGer_Prc_W Is Nothing Then
					' Each property checks and fills only its own field, so reading NumParcGer_Prc
					' caches nothing for NumParc_Prc or any other column.
					_NumParcGer_Prc_W = TearOff.NumParcGer_Prc
				End If
				Return _NumParcGer_Prc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_prc() As AggregateParameter 
			Get
				If _Empresa_prc_W Is Nothing Then
					_Empresa_prc_W = TearOff.Empresa_prc
				End If
				Return _Empresa_prc_W
			End Get
		End Property

		Public ReadOnly Property Obra_Prc() As AggregateParameter 
			Get
				If _Obra_Prc_W Is Nothing Then
					' The field is written before it is returned, so the first caller already gets
					' the cached instance that later callers will also get.
					_Obra_Prc_W = TearOff.Obra_Prc
				End If
				Return _Obra_Prc_W
			End Get
		End Property

		Public ReadOnly Property NumVend_prc() As AggregateParameter 
			Get
				If _NumVend_prc_W Is Nothing Then
					_NumVend_prc_W = TearOff.NumVend_prc
				End If
				Return _NumVend_prc_W
			End Get
		End Property

		Public ReadOnly Property Data_Prc() As AggregateParameter 
			Get
				If _Data_Prc_W Is Nothing Then
					_Data_Prc_W = TearOff.Data_Prc
				End If
				Return _Data_Prc_W
			End Get
		End Property

		Public ReadOnly Property Valor_Prc() As AggregateParameter 
			Get
				If _Valor_Prc_W Is Nothing Then
					' Example: one clause whose Valor_Prc is read three times calls
					' TearOff.Valor_Prc once; two clauses doing the same call their own tear-offs
					' once each, twice in total.
					_Valor_Prc_W = TearOff.Valor_Prc
				End If
				Return _Valor_Prc_W
			End Get
		End Property

		Public ReadOnly Property Status_Prc() As AggregateParameter 
			Get
				If _Status_Prc_W Is Nothing Then
					_Status_Prc_W = TearOff.Status_Prc
				End If
				Return _Status_Prc_W
			End Get
		End Property

		Public ReadOnly Property EmBanco_Prc() As AggregateParameter 
			Get
				If _EmBanco_Prc_W Is Nothing Then
					_EmBanco_Prc_W = TearOff.EmBanco_Prc
				End If
				Return _EmBanco_Prc_W
			End Get
		End Property

		Public ReadOnly Property Origem_Prc() As AggregateParameter 
			Get
				If _Origem_Prc_W Is Nothing Then
					' The cache only grows; nothing in this class sets a filled field back to
					' Nothing, so a clause keeps its first Origem_Prc result for its whole life.
					_Origem_Prc_W = TearOff.Origem_Prc
				End If
				Return _Origem_Prc_W
			End Get
		End Property

		Public ReadOnly Property Cliente_Prc() As AggregateParameter 
			Get
				If _Cliente_Prc_W Is Nothing Then
					_Cliente_Prc_W = TearOff.Cliente_Prc
				End If
				Return _Cliente_Prc_W
			End Get
		End Property

		Public ReadOnly Property DataPror_Prc() As AggregateParameter 
			Get
				If _DataPror_Prc_W Is Nothing Then
					_DataPror_Prc_W = TearOff.DataPror_Prc
				End If
				Return _DataPror_Prc_W
			End Get
		End Property

		Public ReadOnly Property JurosParc_Prc() As AggregateParameter 
			Get
				If _JurosParc_Prc_W Is Nothing Then
					' JurosParc_Prc needs no argument and no check on the entity; any failure
					' would come from the tear-off during the first read only.
					_JurosParc_Prc_W = TearOff.JurosParc_Prc
				End If
				Return _JurosParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property ComoParc_Prc() As AggregateParameter 
			Get
				If _ComoParc_Prc_W Is Nothing Then
					_ComoParc_Prc_W = TearOff.ComoParc_Prc
				End If
				Return _ComoParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property IdxReaj_Prc() As AggregateParameter 
			Get
				If _IdxReaj_Prc_W Is Nothing Then
					_IdxReaj_Prc_W = TearOff.IdxReaj_Prc
				End If
				Return _IdxReaj_Prc_W
			End Get
		End Property

		Public ReadOnly Property AmortParc_Prc() As AggregateParameter 
			Get
				If _AmortParc_Prc_W Is Nothing Then
					' AmortParc_Prc keeps the same lazy shape; the tear-off is asked at most once
					' per clause for any column whose result is not Nothing.
					_AmortParc_Prc_W = TearOff.AmortParc_Prc
				End If
				Return _AmortParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property BegEndParc_Prc() As AggregateParameter 
			Get
				If _BegEndParc_Prc_W Is Nothing Then
					_BegEndParc_Prc_W = TearOff.BegEndParc_Prc
				End If
				Return _BegEndParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property DtIdxParc_Prc() As AggregateParameter 
			Get
				If _DtIdxParc_Prc_W Is Nothing Then
					_DtIdxParc_Prc_W = TearOff.DtIdxParc_Prc
				End If
				Return _DtIdxParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property DtJurParc_Prc() As AggregateParameter 
			Get
				If _DtJurParc_Prc_W Is Nothing Then
					_DtJurParc_Prc_W = TearOff.DtJurParc_Prc
				End If
				Return _DtJurParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property Cap_Prc() As AggregateParameter 
			Get
				If _Cap_Prc_W Is Nothing Then
					' Cap_Prc is one of several Cap-prefixed columns; each has its own field and
					' its own tear-off call, so none of them shares a cached object.
					_Cap_Prc_W = TearOff.Cap_Prc
				End If
				Return _Cap_Prc_W
			End Get
		End Property

		Public ReadOnly Property TotParc_Prc() As AggregateParameter 
			Get
				If _TotParc_Prc_W Is Nothing Then
					_TotParc_Prc_W = TearOff.TotParc_Prc
				End If
				Return _TotParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property DtParc_Prc() As AggregateParameter 
			Get
				If _DtParc_Prc_W Is Nothing Then
					_DtParc_Prc_W = TearOff.DtParc_Prc
				End If
				Return _DtParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property ValorResiduo_Prc() As AggregateParameter 
			Get
				If _ValorResiduo_Prc_W Is Nothing Then
					_ValorResiduo_Prc_W = TearOff.ValorResiduo_Prc
				End If
				Return _ValorResiduo_Prc_W
			End Get
		End Property

		Public ReadOnly Property GrupoIdx_Prc() As AggregateParameter 
			Get
				If _GrupoIdx_Prc_W Is Nothing Then
					' GrupoIdx_Prc and GrupoParc_Prc look alike but are cached separately, each in
					' the field named after it.
					_GrupoIdx_Prc_W = TearOff.GrupoIdx_Prc
				End If
				Return _GrupoIdx_Prc_W
			End Get
		End Property

		Public ReadOnly Property GrupoParc_Prc() As AggregateParameter 
			Get
				If _GrupoParc_Prc_W Is Nothing Then
					_GrupoParc_Prc_W = TearOff.GrupoParc_Prc
				End If
				Return _GrupoParc_Prc_W
			End Get
		End Property

		Public ReadOnly Property StatusCbr_Prc() As AggregateParameter 
			Get
				If _StatusCbr_Prc_W Is Nothing Then
					_StatusCbr_Prc_W = TearOff.StatusCbr_Prc
				End If
				Return _StatusCbr_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecaoAtr_Prc() As AggregateParameter 
			Get
				If _CapCorrecaoAtr_Prc_W Is Nothing Then
					' The tear-off property read here must carry the same name as this property;
					' pairing it with CapCorrecao_Prc would compile and cache the wrong column's
					' parameter under this name.
					_CapCorrecaoAtr_Prc_W = TearOff.CapCorrecaoAtr_Prc
				End If
				Return _CapCorrecaoAtr_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapJuros_Prc() As AggregateParameter 
			Get
				If _CapJuros_Prc_W Is Nothing Then
					_CapJuros_Prc_W = TearOff.CapJuros_Prc
				End If
				Return _CapJuros_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapCorrecao_Prc() As AggregateParameter 
			Get
				If _CapCorrecao_Prc_W Is Nothing Then
					_CapCorrecao_Prc_W = TearOff.CapCorrecao_Prc
				End If
				Return _CapCorrecao_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapMulta_Prc() As AggregateParameter 
			Get
				If _CapMulta_Prc_W Is Nothing Then
					' CapMulta_Prc follows the same rule: the first non-Nothing result from the
					' tear-off is the only one this clause ever returns for the column.
					_CapMulta_Prc_W = TearOff.CapMulta_Prc
				End If
				Return _CapMulta_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapJurosAtr_Prc() As AggregateParameter 
			Get
				If _CapJurosAtr_Prc_W Is Nothing Then
					_CapJurosAtr_Prc_W = TearOff.CapJurosAtr_Prc
				End If
				Return _CapJurosAtr_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapAcrescimo_Prc() As AggregateParameter 
			Get
				If _CapAcrescimo_Prc_W Is Nothing Then
					_CapAcrescimo_Prc_W = TearOff.CapAcrescimo_Prc
				End If
				Return _CapAcrescimo_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapDesconto_Prc() As AggregateParameter 
			Get
				If _CapDesconto_Prc_W Is Nothing Then
					_CapDesconto_Prc_W = TearOff.CapDesconto_Prc
				End If
				Return _CapDesconto_Prc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Prc() As AggregateParameter 
			Get
				If _Anexos_Prc_W Is Nothing Then
					' Anexos_Prc keeps the same pattern, so reading it has no effect on the query
					' beyond whatever the tear-off does on the first call.
					_Anexos_Prc_W = TearOff.Anexos_Prc
				End If
				Return _Anexos_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapDescontoAntec_Prc() As AggregateParameter 
			Get
				If _CapDescontoAntec_Prc_W Is Nothing Then
					_CapDescontoAntec_Prc_W = TearOff.CapDescontoAntec_Prc
				End If
				Return _CapDescontoAntec_Prc_W
			End Get
		End Property

		Public ReadOnly Property CapTaxaBol_prc() As AggregateParameter 
			Get
				If _CapTaxaBol_prc_W Is Nothing Then
					_CapTaxaBol_prc_W = TearOff.CapTaxaBol_prc
				End If
				Return _CapTaxaBol_prc_W
			End Get
		End Property

		Public ReadOnly Property ValorTaxaBol_prc() As AggregateParameter 
			Get
				If _ValorTaxaBol_prc_W Is Nothing Then
					_ValorTaxaBol_prc_W = TearOff.ValorTaxaBol_prc
				End If
				Return _ValorTaxaBol_prc_W
			End Get
		End Property

		Public ReadOnly Property NumCtp_prc() As AggregateParameter 
			Get
				If _NumCtp_prc_W Is Nothing Then
					' NumCtp_prc keeps the lowercase suffix, both in the field name and in the
					' tear-off member it reads.
					_NumCtp_prc_W = TearOff.NumCtp_prc
				End If
				Return _NumCtp_prc_W
			End Get
		End Property

		Public ReadOnly Property OrigemCusta_prc() As AggregateParameter 
			Get
				If _OrigemCusta_prc_W Is Nothing Then
					_OrigemCusta_prc_W = TearOff.OrigemCusta_prc
				End If
				Return _OrigemCusta_prc_W
			End Get
		End Property

		Public ReadOnly Property CobrarMulta_prc() As AggregateParameter 
			Get
				If _CobrarMulta_prc_W Is Nothing Then
					_CobrarMulta_prc_W = TearOff.CobrarMulta_prc
				End If
				Return _CobrarMulta_prc_W
			End Get
		End Property

		Public ReadOnly Property CobrarJurosAtr_prc() As AggregateParameter 
			Get
				If _CobrarJurosAtr_prc_W Is Nothing Then
					_CobrarJurosAtr_prc_W = TearOff.CobrarJurosAtr_prc
				End If
				Return _CobrarJurosAtr_prc_W
			End Get
		End Property

		Public ReadOnly Property CobrarTxAdm_prc() As AggregateParameter 
			Get
				If _CobrarTxAdm_prc_W Is Nothing Then
					' CobrarTxAdm_prc is the last aggregate property in this class; each new one
					' needs a property, a matching _W field below and a matching tear-off member.
					_CobrarTxAdm_prc_W = TearOff.CobrarTxAdm_prc
				End If
				Return _CobrarTxAdm_prc_W
			End Get
		End Property

		''' <summary>
		''' These are backing fields for the cached aggregate parameters, one per column. Each
		''' starts as Nothing and is filled only when its property reads a non-Nothing result from
		''' the tear-off.
		''' </summary>
		Private _NumVhist_prc_W As AggregateParameter = Nothing
		''' <summary>
		''' Each field below follows the naming rule column name plus _W, and each property above
		''' reads and writes only the field with its own column name.
		''' </summary>
		Private _NumParc_Prc_W As AggregateParameter = Nothing
		Private _Tipo_Prc_W As AggregateParameter = Nothing
		Private _NumParcGer_Prc_W As AggregateParameter = Nothing
		Private _Empresa_prc_W As AggregateParameter = Nothing
		Private _Obra_Prc_W As AggregateParameter = Nothing
		Private _NumVend_prc_W As AggregateParameter = Nothing
		Private _Data_Prc_W As AggregateParameter = Nothing
		Private _Valor_Prc_W As AggregateParameter = Nothing
		Private _Status_Prc_W As AggregateParameter = Nothing
		Private _EmBanco_Prc_W As AggregateParameter = Nothing
		Private _Origem_Prc_W As AggregateParameter = Nothing
		Private _Cliente_Prc_W As AggregateParameter = Nothing
		Private _DataPror_Prc_W As AggregateParameter = Nothing
		Private _JurosParc_Prc_W As AggregateParameter = Nothing
		Private _ComoParc_Prc_W As AggregateParameter = Nothing
		Private _IdxReaj_Prc_W As AggregateParameter = Nothing
		Private _AmortParc_Prc_W As AggregateParameter = Nothing
		Private _BegEndParc_Prc_W As AggregateParameter = Nothing
		Private _DtIdxParc_Prc_W As AggregateParameter = Nothing
		Private _DtJurParc_Prc_W As AggregateParameter = Nothing
		Private _Cap_Prc_W As AggregateParameter = Nothing
		Private _TotParc_Prc_W As AggregateParameter = Nothing
		Private _DtParc_Prc_W As AggregateParameter = Nothing
		Private _ValorResiduo_Prc_W As AggregateParameter = Nothing
		Private _GrupoIdx_Prc_W As AggregateParameter = Nothing
		Private _GrupoParc_Prc_W As AggregateParameter = Nothing
		Private _StatusCbr_Prc_W As AggregateParameter = Nothing
		Private _CapCorrecaoAtr_Prc_W As AggregateParameter = Nothing
		Private _CapJuros_Prc_W As AggregateParameter = Nothing
		Private _CapCorrecao_Prc_W As AggregateParameter = Nothing
		Private _CapMulta_Prc_W As AggregateParameter = Nothing
		Private _CapJurosAtr_Prc_W As AggregateParameter = Nothing
		Private _CapAcrescimo_Prc_W As AggregateParameter = Nothing
		Private _CapDesconto_Prc_W As AggregateParameter = Nothing
		Private _Anexos_Prc_W As AggregateParameter = Nothing
		Private _CapDescontoAntec_Prc_W As AggregateParameter = Nothing
		Private _CapTaxaBol_prc_W As AggregateParameter = Nothing
		Private _ValorTaxaBol_prc_W As AggregateParameter = Nothing
		Private _NumCtp_prc_W As AggregateParameter = Nothing
		Private _OrigemCusta_prc_W As AggregateParameter = Nothing
		Private _CobrarMulta_prc_W As AggregateParameter = Nothing
		Private _CobrarJurosAtr_prc_W As AggregateParameter = Nothing
		Private _CobrarTxAdm_prc_W As AggregateParameter = Nothing
		''' <summary>
		''' Fields from here on follow the same Nothing-initialised pattern and hold whatever a
		''' property assigns to them, starting empty for each new clause.
		''' </summary>
		Private _CobrarImposto_prc_W As AggregateParameter = Nothing
		Private _CobrarCorrecao_prc_W As AggregateParameter = Nothing
		Private _CobrarCPMF_prc_W As AggregateParameter = Nothing
		Private _RepassarLocador_prc_W As AggregateParameter = Nothing
		Private _ValDescontoCusta_prc_W As AggregateParameter = Nothing
		Private _CapDescontoCusta_prc_W As AggregateParameter = Nothing
		Private _ValDescontoImposto_prc_W As AggregateParameter = Nothing
		Private _TotParcGrupo_prc_W As AggregateParameter = Nothing
		Private _DataCad_Prc_W As AggregateParameter = Nothing
		''' <summary>
		''' _DtJurosComJuros_Prc_W down to _NumMdrPreferencial_prc_W share their column names with
		''' the where tear-off properties above, so a renamed column shows up in both parts of this
		''' file.
		''' </summary>
		Private _DtJurosComJuros_Prc_W As AggregateParameter = Nothing
		Private _Obs_Prc_W As AggregateParameter = Nothing
		Private _DataIniPeriodoAluguel_prc_W As AggregateParameter = Nothing
		Private _CapRepasse_Prc_W As AggregateParameter = Nothing
		Private _NumeroBanco_prc_W As AggregateParameter = Nothing
		Private _ContaBanco_prc_W As AggregateParameter = Nothing
		Private _NumPcb_prc_W As AggregateParameter = Nothing
		Private _DataSegJuros_prc_W As AggregateParameter = Nothing
		Private _PorcSegJuros_prc_W As AggregateParameter = Nothing
		Private _CarenciaAtraso_prc_W As AggregateParameter = Nothing
		Private _CarenciaAtrasoCorrecao_prc_W As AggregateParameter = Nothing
		Private _CobrarJurosProRata_prc_W As AggregateParameter = Nothing
		Private _TipoSeguro_prc_W As AggregateParameter = Nothing
		Private _CobrarJurosProRataPrimeiroMes_prc_W As AggregateParameter = Nothing
		Private _CapDescontoCondicional_prc_W As AggregateParameter = Nothing
		Private _Renegociada_prc_W As AggregateParameter = Nothing
		''' <summary>
		''' This is the last cached aggregate field; _entity and _tearOff that follow hold the
		''' clause's own links, not per-column results.
		''' </summary>
		Private _NumMdrPreferencial_prc_W As AggregateParameter = Nothing

		''' <summary>
		''' This is assigned only in the constructor and is not reassigned anywhere in this file.
		''' </summary>
		Private _entity As BusinessEntity

		''' <summary>
		''' This stays Nothing until the TearOff property is first read.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter

    End Class	 
#End Region	

End Class
