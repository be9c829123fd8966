' Builds the _Boleto entity's query one column at a time: equality filters through the
' where-clause tear-off, and aggregate parameters through AggregateClause. Each where-clause
' getter builds a WhereParameter from a column name and its matching parameter and registers it
' with the entity's Query under QuerySource, on every read. AggregateClause has a property per
' column that asks a lazily created TearOffAggregateParameter for an AggregateParameter once and
' keeps it in a per-column field. The tear-off's getters build the parameter and register it
' through AddAggregateParameter. So a filter property adds a condition on every read, while an
' aggregate property registers its column only on its first read per clause.
#Region "Using directives"
Imports System
Imports System.Data.SqlClient
imports System.Data.SqlTypes

Imports Talledex.UAU.DAL
#End Region

Partial Public MustInherit Class _Boleto
	Inherits SqlClientEntity
	
#Region "Where Clause"
    Partial Public Class WhereClause

        Partial Public Class TearOffWhereParameter

            ''' <summary>
            ''' Unlike the aggregate properties below, this getter caches nothing. Every read builds
            ''' a new condition and adds it to the query, so reading the property twice filters on
            ''' the column twice.
            ''' </summary>
            Public ReadOnly Property CedenteRemessa_bol() As WhereParameter
                Get
                    ' The column name and the parameter must name the same column. If they are
                    ' mismatched, the filter compares one column against another column's value.
                    ' Equal is the operand set when the condition is built.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CedenteRemessa_bol, Parameters.CedenteRemessa_bol, WhereParameter.Operand.Equal)
                    ' The condition is registered under the entity's QuerySource before it is
                    ' returned. It is already part of the query even if the caller ignores the
                    ' result.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller gets the same object that was passed to AddWhereParemeter.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading this property three times while building one query gives three separate
            ''' equality conditions on EnviaPorEmail_bol, all registered with the query. A caller
            ''' that wants one filter should read it once and keep the returned object.
            ''' </summary>
            Public ReadOnly Property EnviaPorEmail_bol() As WhereParameter
                Get
                    ' Same pattern as CedenteRemessa_bol: one read adds one more equality
                    ' condition on this column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EnviaPorEmail_bol, Parameters.EnviaPorEmail_bol, WhereParameter.Operand.Equal)
                    ' QuerySource is read again on every call. The condition goes under whatever
                    ' source the entity holds at the moment of the read, not the one it held when
                    ' the clause was created.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Registration happens before this return. If AddWhereParemeter throws, the
                    ' exception leaves the getter and no parameter reaches the caller.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Any code that evaluates this getter just to look at it, a debugger watch included,
            ''' runs it and adds one more condition to the query as a side effect.
            ''' </summary>
            Public ReadOnly Property DataEnvioPorEmail_bol() As WhereParameter
                Get
                    ' Same pattern: each read adds a new equality condition on this column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEnvioPorEmail_bol, Parameters.DataEnvioPorEmail_bol, WhereParameter.Operand.Equal)
                    ' The source argument is the same expression every where-clause getter here
                    ' uses. Conditions from different columns go to the same source as long as the
                    ' entity's QuerySource does not change between reads.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' This getter only builds an Equal condition. No other comparison on TipoCobranca_bol
            ''' can be obtained through it.
            ''' </summary>
            Public ReadOnly Property TipoCobranca_bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCobranca_bol, Parameters.TipoCobranca_bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' Keeping this returned object lets later code refer to the condition already
                    ' registered, instead of reading the property again and registering a
                    ' duplicate.
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build, register and return sequence. This column also gets Equal, so no range
            ''' comparison comes from this getter.
            ''' </summary>
            Public ReadOnly Property DataReenvioPorEmail_bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataReenvioPorEmail_bol, Parameters.DataReenvioPorEmail_bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Reading EmpresaPcb_bol and then NumPcb_bol passes two conditions to
            ''' AddWhereParemeter, one per column, in the order of the two reads.
            ''' </summary>
            Public ReadOnly Property EmpresaPcb_bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaPcb_bol, Parameters.EmpresaPcb_bol, WhereParameter.Operand.Equal)
                    ' The entity is reached through _clause on every read, not captured when the
                    ' tear-off was made, so the query used is the entity's Query at the time of
                    ' this call.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Like every where-clause getter here, this one takes no value. Only the column name,
            ''' the matching entry from Parameters and the operand go into the new condition.
            ''' </summary>
            Public ReadOnly Property NumPcb_bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPcb_bol, Parameters.NumPcb_bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A read of Origem_bol is independent of OrigemBoleto_bol below. The two getters pass
            ''' different ColumnNames and Parameters members, so each adds its own condition.
            ''' </summary>
            Public ReadOnly Property Origem_bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_bol, Parameters.Origem_bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' If _clause or its _entity is Nothing, this read throws NullReferenceException before
            ''' any condition is built or registered, because the dereference comes first in the
            ''' constructor call's arguments.
            ''' </summary>
            Public ReadOnly Property Agencia_bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Agencia_bol, Parameters.Agencia_bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern. A second read of Convenio_bol in one query build gives a second
            ''' condition on the same column, which the query then holds alongside the first.
            ''' </summary>
            Public ReadOnly Property Convenio_bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Convenio_bol, Parameters.Convenio_bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The order of steps (construct, register, return) matches every other getter here.
            ''' Moving the return above the registration would hand out a condition the query never
            ''' sees.
            ''' </summary>
            Public ReadOnly Property TipoInsc_bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoInsc_bol, Parameters.TipoInsc_bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Equal is fixed here for CGC_bol as for the others, so the filter matches only rows
            ''' whose stored value equals the parameter's value.
            ''' </summary>
            Public ReadOnly Property CGC_bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CGC_bol, Parameters.CGC_bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The name's capitalisation is kept in both ColumnNames.RegistroOnLine_Bol and
            ''' Parameters.RegistroOnLine_Bol. Renaming one member without the other breaks the
            ''' pairing this getter relies on.
            ''' </summary>
            Public ReadOnly Property RegistroOnLine_Bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RegistroOnLine_Bol, Parameters.RegistroOnLine_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same build, register and return sequence for OrigemBoleto_bol. Its condition is
            ''' separate from the one Origem_bol adds.
            ''' </summary>
            Public ReadOnly Property OrigemBoleto_bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.OrigemBoleto_bol, Parameters.OrigemBoleto_bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Each read of Ididc_bol creates a fresh WhereParameter, so two reads never return the
            ''' same object.
            ''' </summary>
            Public ReadOnly Property Ididc_bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Ididc_bol, Parameters.Ididc_bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Even for this column, the condition built here is a plain Equal comparison against
            ''' the parameter.
            ''' </summary>
            Public ReadOnly Property BoletoBase64_bol() As WhereParameter
                Get
                    ' Same pattern: each read adds an equality condition on this column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.BoletoBase64_bol, Parameters.BoletoBase64_bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern. Reading this getter zero times adds no condition on
            ''' IdUnicoIntermediario_bol. Filtering only happens when a caller reads it.
            ''' </summary>
            Public ReadOnly Property IdUnicoIntermediario_bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IdUnicoIntermediario_bol, Parameters.IdUnicoIntermediario_bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The capital B in CodigoDeBarras_Bol is part of both member names used below and must
            ''' stay consistent between ColumnNames and Parameters.
            ''' </summary>
            Public ReadOnly Property CodigoDeBarras_Bol() As WhereParameter
                Get
                    ' Same pattern: each read adds a new equality condition on this column.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoDeBarras_Bol, Parameters.CodigoDeBarras_Bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Last where-clause getter here. Like all the others, it registers under the entity's
            ''' current QuerySource and returns the registered condition.
            ''' </summary>
            Public ReadOnly Property IdUnicoCancelamento_bol() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IdUnicoCancelamento_bol, Parameters.IdUnicoCancelamento_bol, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

        End Class

    End Class
#End Region

#Region "Aggregate Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity this aggregate clause belongs to. The reference is stored as given,
        ''' with no check for Nothing.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Every aggregate parameter registered through this clause and its tear-off goes to
            ' this entity's Query. The entity given here therefore decides which query receives
            ' them.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is built on first use and then reused for the life of this clause.
        ''' Every aggregate property below reads through this one instance.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' A second read finds _tearOff set and skips construction, so only one
                ' TearOffAggregateParameter is ever created per clause.
                If _tearOff Is Nothing Then
                    ' Passing Me ties the tear-off to this clause.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                ' The returned tear-off holds a reference to this clause, so it always reaches the
                ' _entity stored here rather than a copy taken earlier.
                Return _tearOff
            End Get
        End Property

		''' <summary>
		''' On the first read, the value comes from the tear-off and is stored in _SeuNum_Bol_W.
		''' Later reads return the stored object without touching the tear-off, so changes made to
		''' it by one caller are seen by the next.
		''' </summary>
		Public ReadOnly Property SeuNum_Bol() As AggregateParameter 
			Get
				' If TearOff.SeuNum_Bol gives back Nothing, the field stays Nothing and the next
				' read asks the tear-off again. Caching only takes hold once a non-Nothing value
				' arrives.
				If _SeuNum_Bol_W Is Nothing Then
					' On a fresh clause, this line runs the TearOff getter, which may create the
					' tear-off first, and then registers one AggregateParameter for SeuNum_Bol.
					_SeuNum_Bol_W = TearOff.SeuNum_Bol
				End If
				' On every read after the first, this returns the cached object and makes no call
				' that adds to the query.
				Return _SeuNum_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern as SeuNum_Bol, keyed to _Banco_Bol_W.
		''' </summary>
		Public ReadOnly Property Banco_Bol() As AggregateParameter 
			Get
				If _Banco_Bol_W Is Nothing Then
					' Reading Banco_Bol three times on one clause calls AddAggregateParameter
					' once. Reads two and three find the field set and skip the tear-off.
					_Banco_Bol_W = TearOff.Banco_Bol
				End If
				' The caller receives the same reference the tear-off registered, so the query and
				' the clause refer to one parameter object.
				Return _Banco_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _DataEmis_Bol_W.
		''' </summary>
		Public ReadOnly Property DataEmis_Bol() As AggregateParameter 
			Get
				If _DataEmis_Bol_W Is Nothing Then
					' The first read of any aggregate property may also be the one that creates
					' the tear-off. Later properties reuse it.
					_DataEmis_Bol_W = TearOff.DataEmis_Bol
				End If
				Return _DataEmis_Bol_W
			End Get
		End Property

		''' <summary>
		''' Reading DataGera_Bol and then NumArq_Bol on a fresh clause creates one tear-off and
		''' registers two parameters, one per column.
		''' </summary>
		Public ReadOnly Property DataGera_Bol() As AggregateParameter 
			Get
				If _DataGera_Bol_W Is Nothing Then
					' The registration happens inside TearOff.DataGera_Bol, so caching here is
					' what keeps a repeated read from adding a duplicate aggregate.
					_DataGera_Bol_W = TearOff.DataGera_Bol
				End If
				Return _DataGera_Bol_W
			End Get
		End Property

		''' <summary>
		''' The cache is per clause. A second AggregateClause built for the same entity starts with
		''' this field at Nothing and registers NumArq_Bol again on its first read.
		''' </summary>
		Public ReadOnly Property NumArq_Bol() As AggregateParameter 
			Get
				If _NumArq_Bol_W Is Nothing Then
					_NumArq_Bol_W = TearOff.NumArq_Bol
				End If
				Return _NumArq_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _LocalPgto_Bol_W.
		''' </summary>
		Public ReadOnly Property LocalPgto_Bol() As AggregateParameter 
			Get
				If _LocalPgto_Bol_W Is Nothing Then
					_LocalPgto_Bol_W = TearOff.LocalPgto_Bol
				End If
				Return _LocalPgto_Bol_W
			End Get
		End Property

		''' <summary>
		''' Worked case: on a fresh clause, read 1 finds _NumDoc_Bol_W Nothing and calls
		''' TearOff.NumDoc_Bol, giving one AddAggregateParameter call. Reads 2 and 3 return the
		''' field, so the total stays at one.
		''' </summary>
		Public ReadOnly Property NumDoc_Bol() As AggregateParameter 
			Get
				If _NumDoc_Bol_W Is Nothing Then
					_NumDoc_Bol_W = TearOff.NumDoc_Bol
				End If
				Return _NumDoc_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _Aceite_Bol_W.
		''' </summary>
		Public ReadOnly Property Aceite_Bol() As AggregateParameter 
			Get
				If _Aceite_Bol_W Is Nothing Then
					_Aceite_Bol_W = TearOff.Aceite_Bol
				End If
				Return _Aceite_Bol_W
			End Get
		End Property

		''' <summary>
		''' Especie_Bol and EspecieDoc_Bol use separate fields and separate tear-off getters, so
		''' reading one never caches or registers the other.
		''' </summary>
		Public ReadOnly Property Especie_Bol() As AggregateParameter 
			Get
				If _Especie_Bol_W Is Nothing Then
					_Especie_Bol_W = TearOff.Especie_Bol
				End If
				Return _Especie_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _Carteira_Bol_W.
		''' </summary>
		Public ReadOnly Property Carteira_Bol() As AggregateParameter 
			Get
				If _Carteira_Bol_W Is Nothing Then
					_Carteira_Bol_W = TearOff.Carteira_Bol
				End If
				Return _Carteira_Bol_W
			End Get
		End Property

		Public ReadOnly Property EspecieDoc_Bol() As AggregateParameter 
			Get
				If _EspecieDoc_Bol_W Is Nothing Then
					_EspecieDoc_Bol_W = TearOff.EspecieDoc_Bol
				End If
				Return _EspecieDoc_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _AgCodCed_Bol_W.
		''' </summary>
		Public ReadOnly Property AgCodCed_Bol() As AggregateParameter 
			Get
				If _AgCodCed_Bol_W Is Nothing Then
					_AgCodCed_Bol_W = TearOff.AgCodCed_Bol
				End If
				Return _AgCodCed_Bol_W
			End Get
		End Property

		''' <summary>
		''' Calling TearOff.NossoNum_Bol directly instead of this property bypasses the cache. It
		''' registers another parameter each time and leaves _NossoNum_Bol_W as it was.
		''' </summary>
		Public ReadOnly Property NossoNum_Bol() As AggregateParameter 
			Get
				If _NossoNum_Bol_W Is Nothing Then
					_NossoNum_Bol_W = TearOff.NossoNum_Bol
				End If
				Return _NossoNum_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern. Each amount column has its own cached parameter, so
		''' aggregates on different amounts do not share state.
		''' </summary>
		Public ReadOnly Property ValDesconto_Bol() As AggregateParameter 
			Get
				If _ValDesconto_Bol_W Is Nothing Then
					_ValDesconto_Bol_W = TearOff.ValDesconto_Bol
				End If
				Return _ValDesconto_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _ValDeducao_Bol_W.
		''' </summary>
		Public ReadOnly Property ValDeducao_Bol() As AggregateParameter 
			Get
				If _ValDeducao_Bol_W Is Nothing Then
					_ValDeducao_Bol_W = TearOff.ValDeducao_Bol
				End If
				Return _ValDeducao_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _ValMoraMulta_Bol_W.
		''' </summary>
		Public ReadOnly Property ValMoraMulta_Bol() As AggregateParameter 
			Get
				If _ValMoraMulta_Bol_W Is Nothing Then
					_ValMoraMulta_Bol_W = TearOff.ValMoraMulta_Bol
				End If
				Return _ValMoraMulta_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _ValAcrescimo_Bol_W.
		''' </summary>
		Public ReadOnly Property ValAcrescimo_Bol() As AggregateParameter 
			Get
				If _ValAcrescimo_Bol_W Is Nothing Then
					_ValAcrescimo_Bol_W = TearOff.ValAcrescimo_Bol
				End If
				Return _ValAcrescimo_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _ValCobrado_Bol_W.
		''' </summary>
		Public ReadOnly Property ValCobrado_Bol() As AggregateParameter 
			Get
				If _ValCobrado_Bol_W Is Nothing Then
					_ValCobrado_Bol_W = TearOff.ValCobrado_Bol
				End If
				Return _ValCobrado_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _ValDoc_Bol_W.
		''' </summary>
		Public ReadOnly Property ValDoc_Bol() As AggregateParameter 
			Get
				If _ValDoc_Bol_W Is Nothing Then
					_ValDoc_Bol_W = TearOff.ValDoc_Bol
				End If
				Return _ValDoc_Bol_W
			End Get
		End Property

		''' <summary>
		''' Instrucao_Bol and InstrucaoImp_bol are cached in different fields, so each registers its
		''' own parameter on its own first read.
		''' </summary>
		Public ReadOnly Property Instrucao_Bol() As AggregateParameter 
			Get
				If _Instrucao_Bol_W Is Nothing Then
					_Instrucao_Bol_W = TearOff.Instrucao_Bol
				End If
				Return _Instrucao_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _CampoLivre_Bol_W.
		''' </summary>
		Public ReadOnly Property CampoLivre_Bol() As AggregateParameter 
			Get
				If _CampoLivre_Bol_W Is Nothing Then
					_CampoLivre_Bol_W = TearOff.CampoLivre_Bol
				End If
				Return _CampoLivre_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _DataCorrecao_Bol_W.
		''' </summary>
		Public ReadOnly Property DataCorrecao_Bol() As AggregateParameter 
			Get
				If _DataCorrecao_Bol_W Is Nothing Then
					_DataCorrecao_Bol_W = TearOff.DataCorrecao_Bol
				End If
				Return _DataCorrecao_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _UsoBanco_Bol_W.
		''' </summary>
		Public ReadOnly Property UsoBanco_Bol() As AggregateParameter 
			Get
				If _UsoBanco_Bol_W Is Nothing Then
					_UsoBanco_Bol_W = TearOff.UsoBanco_Bol
				End If
				Return _UsoBanco_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _ClienteVen_Bol_W.
		''' </summary>
		Public ReadOnly Property ClienteVen_Bol() As AggregateParameter 
			Get
				If _ClienteVen_Bol_W Is Nothing Then
					_ClienteVen_Bol_W = TearOff.ClienteVen_Bol
				End If
				Return _ClienteVen_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _DataVenc_bol_W.
		''' </summary>
		Public ReadOnly Property DataVenc_bol() As AggregateParameter 
			Get
				If _DataVenc_bol_W Is Nothing Then
					_DataVenc_bol_W = TearOff.DataVenc_bol
				End If
				Return _DataVenc_bol_W
			End Get
		End Property

		''' <summary>
		''' ValDiaAtraso_Bol and ValMultaAtraso_Bol have separate caches, so an aggregate set up on
		''' one does not appear on the other.
		''' </summary>
		Public ReadOnly Property ValDiaAtraso_Bol() As AggregateParameter 
			Get
				If _ValDiaAtraso_Bol_W Is Nothing Then
					_ValDiaAtraso_Bol_W = TearOff.ValDiaAtraso_Bol
				End If
				Return _ValDiaAtraso_Bol_W
			End Get
		End Property

		Public ReadOnly Property ValMultaAtraso_Bol() As AggregateParameter 
			Get
				If _ValMultaAtraso_Bol_W Is Nothing Then
					_ValMultaAtraso_Bol_W = TearOff.ValMultaAtraso_Bol
				End If
				Return _ValMultaAtraso_Bol_W
			End Get
		End Property

		''' <summary>
		''' Empresa_bol and EmpresaPcb_bol are distinct columns with distinct cache fields and
		''' tear-off getters.
		''' </summary>
		Public ReadOnly Property Empresa_bol() As AggregateParameter 
			Get
				If _Empresa_bol_W Is Nothing Then
					_Empresa_bol_W = TearOff.Empresa_bol
				End If
				Return _Empresa_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _ContaBanco_bol_W.
		''' </summary>
		Public ReadOnly Property ContaBanco_bol() As AggregateParameter 
			Get
				If _ContaBanco_bol_W Is Nothing Then
					_ContaBanco_bol_W = TearOff.ContaBanco_bol
				End If
				Return _ContaBanco_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _BoletoParcial_bol_W.
		''' </summary>
		Public ReadOnly Property BoletoParcial_bol() As AggregateParameter 
			Get
				If _BoletoParcial_bol_W Is Nothing Then
					_BoletoParcial_bol_W = TearOff.BoletoParcial_bol
				End If
				Return _BoletoParcial_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _InstrucaoImp_bol_W.
		''' </summary>
		Public ReadOnly Property InstrucaoImp_bol() As AggregateParameter 
			Get
				If _InstrucaoImp_bol_W Is Nothing Then
					_InstrucaoImp_bol_W = TearOff.InstrucaoImp_bol
				End If
				Return _InstrucaoImp_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _LinhaDigitavel_Bol_W.
		''' </summary>
		Public ReadOnly Property LinhaDigitavel_Bol() As AggregateParameter 
			Get
				If _LinhaDigitavel_Bol_W Is Nothing Then
					_LinhaDigitavel_Bol_W = TearOff.LinhaDigitavel_Bol
				End If
				Return _LinhaDigitavel_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _DataAlt_Bol_W.
		''' </summary>
		Public ReadOnly Property DataAlt_Bol() As AggregateParameter 
			Get
				If _DataAlt_Bol_W Is Nothing Then
					_DataAlt_Bol_W = TearOff.DataAlt_Bol
				End If
				Return _DataAlt_Bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _CedenteRemessa_bol_W. This is independent of
		''' the where-clause property of the same name, which adds a new condition on every read.
		''' </summary>
		Public ReadOnly Property CedenteRemessa_bol() As AggregateParameter 
			Get
				If _CedenteRemessa_bol_W Is Nothing Then
					' Reading the where-clause CedenteRemessa_bol twice and this property twice
					' adds two where conditions but only one aggregate parameter.
					_CedenteRemessa_bol_W = TearOff.CedenteRemessa_bol
				End If
				Return _CedenteRemessa_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _EnviaPorEmail_bol_W.
		''' </summary>
		Public ReadOnly Property EnviaPorEmail_bol() As AggregateParameter 
			Get
				If _EnviaPorEmail_bol_W Is Nothing Then
					_EnviaPorEmail_bol_W = TearOff.EnviaPorEmail_bol
				End If
				Return _EnviaPorEmail_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _DataEnvioPorEmail_bol_W.
		''' </summary>
		Public ReadOnly Property DataEnvioPorEmail_bol() As AggregateParameter 
			Get
				If _DataEnvioPorEmail_bol_W Is Nothing Then
					_DataEnvioPorEmail_bol_W = TearOff.DataEnvioPorEmail_bol
				End If
				Return _DataEnvioPorEmail_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _TipoCobranca_bol_W.
		''' </summary>
		Public ReadOnly Property TipoCobranca_bol() As AggregateParameter 
			Get
				If _TipoCobranca_bol_W Is Nothing Then
					_TipoCobranca_bol_W = TearOff.TipoCobranca_bol
				End If
				Return _TipoCobranca_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _DataReenvioPorEmail_bol_W.
		''' </summary>
		Public ReadOnly Property DataReenvioPorEmail_bol() As AggregateParameter 
			Get
				If _DataReenvioPorEmail_bol_W Is Nothing Then
					_DataReenvioPorEmail_bol_W = TearOff.DataReenvioPorEmail_bol
				End If
				Return _DataReenvioPorEmail_bol_W
			End Get
		End Property

		Public ReadOnly Property EmpresaPcb_bol() As AggregateParameter 
			Get
				If _EmpresaPcb_bol_W Is Nothing Then
					_EmpresaPcb_bol_W = TearOff.EmpresaPcb_bol
				End If
				Return _EmpresaPcb_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _NumPcb_bol_W.
		''' </summary>
		Public ReadOnly Property NumPcb_bol() As AggregateParameter 
			Get
				If _NumPcb_bol_W Is Nothing Then
					_NumPcb_bol_W = TearOff.NumPcb_bol
				End If
				Return _NumPcb_bol_W
			End Get
		End Property

		''' <summary>
		''' Origem_bol and OrigemBoleto_bol keep separate cache fields, so the first read of each
		''' registers one parameter.
		''' </summary>
		Public ReadOnly Property Origem_bol() As AggregateParameter 
			Get
				If _Origem_bol_W Is Nothing Then
					_Origem_bol_W = TearOff.Origem_bol
				End If
				Return _Origem_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _Agencia_bol_W.
		''' </summary>
		Public ReadOnly Property Agencia_bol() As AggregateParameter 
			Get
				If _Agencia_bol_W Is Nothing Then
					_Agencia_bol_W = TearOff.Agencia_bol
				End If
				Return _Agencia_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _Convenio_bol_W.
		''' </summary>
		Public ReadOnly Property Convenio_bol() As AggregateParameter 
			Get
				If _Convenio_bol_W Is Nothing Then
					_Convenio_bol_W = TearOff.Convenio_bol
				End If
				Return _Convenio_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _TipoInsc_bol_W.
		''' </summary>
		Public ReadOnly Property TipoInsc_bol() As AggregateParameter 
			Get
				If _TipoInsc_bol_W Is Nothing Then
					_TipoInsc_bol_W = TearOff.TipoInsc_bol
				End If
				Return _TipoInsc_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _CGC_bol_W.
		''' </summary>
		Public ReadOnly Property CGC_bol() As AggregateParameter 
			Get
				If _CGC_bol_W Is Nothing Then
					_CGC_bol_W = TearOff.CGC_bol
				End If
				Return _CGC_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _RegistroOnLine_Bol_W.
		''' </summary>
		Public ReadOnly Property RegistroOnLine_Bol() As AggregateParameter 
			Get
				If _RegistroOnLine_Bol_W Is Nothing Then
					_RegistroOnLine_Bol_W = TearOff.RegistroOnLine_Bol
				End If
				Return _RegistroOnLine_Bol_W
			End Get
		End Property

		Public ReadOnly Property OrigemBoleto_bol() As AggregateParameter 
			Get
				If _OrigemBoleto_bol_W Is Nothing Then
					_OrigemBoleto_bol_W = TearOff.OrigemBoleto_bol
				End If
				Return _OrigemBoleto_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _Ididc_bol_W.
		''' </summary>
		Public ReadOnly Property Ididc_bol() As AggregateParameter 
			Get
				If _Ididc_bol_W Is Nothing Then
					_Ididc_bol_W = TearOff.Ididc_bol
				End If
				Return _Ididc_bol_W
			End Get
		End Property

		''' <summary>
		''' Same cache-on-first-read pattern, kept in _BoletoBase64_bol_W.
		''' </summary>
		Public ReadOnly Property BoletoBase64_bol() As AggregateParameter 
			Get
				If _BoletoBase64_bol_W Is Nothing Then
					_BoletoBase64_bol_W = TearOff.BoletoBase64_bol
				End If
				Return _BoletoBase64_bol_W
			End Get
		End Property

		''' <summary>
		''' Last cached aggregate property on this clause. It follows the same rule: one
		''' registration on the first read, none after.
		''' </summary>
		Public ReadOnly Property IdUnicoIntermediario_bol() As AggregateParameter 
			Get
				If _IdUnicoIntermediario_bol_W Is Nothing Then
					_IdUnicoIntermediario_bol_W = TearOff.IdUnicoIntermediario_bol
				End If
				Return _IdUnicoIntermediario_bol_W
			End Get
		End Property

		''' <summary>
		''' One cache field per column. Each starts as Nothing so the first read of its property
		''' goes to the tear-off. The fields belong to this clause instance, so two clauses never
		''' share an aggregate parameter.
		''' </summary>
		Private _SeuNum_Bol_W As AggregateParameter = Nothing
		''' <summary>
		''' Its getter assigns this field only while it is Nothing, so the getter never replaces a
		''' parameter it has already cached.
		''' </summary>
		Private _Banco_Bol_W As AggregateParameter = Nothing
		Private _DataEmis_Bol_W As AggregateParameter = Nothing
		Private _DataGera_Bol_W As AggregateParameter = Nothing
		Private _NumArq_Bol_W As AggregateParameter = Nothing
		Private _LocalPgto_Bol_W As AggregateParameter = Nothing
		Private _NumDoc_Bol_W As AggregateParameter = Nothing
		Private _Aceite_Bol_W As AggregateParameter = Nothing
		Private _Especie_Bol_W As AggregateParameter = Nothing
		Private _Carteira_Bol_W As AggregateParameter = Nothing
		Private _EspecieDoc_Bol_W As AggregateParameter = Nothing
		Private _AgCodCed_Bol_W As AggregateParameter = Nothing
		Private _NossoNum_Bol_W As AggregateParameter = Nothing
		Private _ValDesconto_Bol_W As AggregateParameter = Nothing
		Private _ValDeducao_Bol_W As AggregateParameter = Nothing
		Private _ValMoraMulta_Bol_W As AggregateParameter = Nothing
		Private _ValAcrescimo_Bol_W As AggregateParameter = Nothing
		Private _ValCobrado_Bol_W As AggregateParameter = Nothing
		Private _ValDoc_Bol_W As AggregateParameter = Nothing
		Private _Instrucao_Bol_W As AggregateParameter = Nothing
		Private _CampoLivre_Bol_W As AggregateParameter = Nothing
		Private _DataCorrecao_Bol_W As AggregateParameter = Nothing
		Private _UsoBanco_Bol_W As AggregateParameter = Nothing
		Private _ClienteVen_Bol_W As AggregateParameter = Nothing
		''' <summary>
		''' The lowercase "bol" in this field's name matches the DataVenc_bol property that fills
		''' it. A rename must change the field, the property and the tear-off getter together.
		''' </summary>
		Private _DataVenc_bol_W As AggregateParameter = Nothing
		Private _ValDiaAtraso_Bol_W As AggregateParameter = Nothing
		Private _ValMultaAtraso_Bol_W As AggregateParameter = Nothing
		Private _Empresa_bol_W As AggregateParameter = Nothing
		Private _ContaBanco_bol_W As AggregateParameter = Nothing
		Private _BoletoParcial_bol_W As AggregateParameter = Nothing
		Private _InstrucaoImp_bol_W As AggregateParameter = Nothing
		Private _LinhaDigitavel_Bol_W As AggregateParameter = Nothing
		Private _DataAlt_Bol_W As AggregateParameter = Nothing
		''' <summary>
		''' This cache belongs to the aggregate property only. The where-clause property of the same
		''' name keeps no field.
		''' </summary>
		Private _CedenteRemessa_bol_W As AggregateParameter = Nothing
		Private _EnviaPorEmail_bol_W As AggregateParameter = Nothing
		Private _DataEnvioPorEmail_bol_W As AggregateParameter = Nothing
		Private _TipoCobranca_bol_W As AggregateParameter = Nothing
		Private _DataReenvioPorEmail_bol_W As AggregateParameter = Nothing
		Private _EmpresaPcb_bol_W As AggregateParameter = Nothing
		Private _NumPcb_bol_W As AggregateParameter = Nothing
		Private _Origem_bol_W As AggregateParameter = Nothing
		Private _Agencia_bol_W As AggregateParameter = Nothing
		Private _Convenio_bol_W As AggregateParameter = Nothing
		Private _TipoInsc_bol_W As AggregateParameter = Nothing
		Private _CGC_bol_W As AggregateParameter = Nothing
		Private _RegistroOnLine_Bol_W As AggregateParameter = Nothing
		Private _OrigemBoleto_bol_W As AggregateParameter = Nothing
		Private _Ididc_bol_W As AggregateParameter = Nothing
		Private _BoletoBase64_bol_W As AggregateParameter = Nothing
		Private _IdUnicoIntermediario_bol_W As AggregateParameter = Nothing
		Private _CodigoDeBarras_Bol_W As AggregateParameter = Nothing
		Private _IdUnicoCancelamento_bol_W As AggregateParameter = Nothing

		''' <summary>
		''' ComVisible(False) keeps this nested type out of COM exposure, the same as on the
		''' enclosing AggregateClause.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			''' <summary>
			''' Stores the owning clause without a Nothing check. A tear-off built with Nothing
			''' throws NullReferenceException on its first property read, because every getter
			''' dereferences _clause.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Unlike AggregateClause.SeuNum_Bol, this getter does not cache. Every read creates
			''' and registers a new AggregateParameter, so two direct reads add two parameters.
			''' </summary>
			Public ReadOnly Property SeuNum_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.SeuNum_Bol, Parameters.SeuNum_Bol)
					' AddAggregateParameter takes only the parameter. There is no QuerySource
					' argument like the one the where-clause registration passes.
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					' The object returned here is the one just registered. The clause stores this
					' same reference in its cache field.
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Banco_Bol() As AggregateParameter
				Get
					' Same create, register and return pattern, pairing ColumnNames.Banco_Bol with
					' Parameters.Banco_Bol.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Banco_Bol, Parameters.Banco_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataEmis_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataEmis_Bol, Parameters.DataEmis_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataGera_Bol() As AggregateParameter
				Get
					' The column name and the parameter member must match. A mismatch would
					' register an aggregate naming one column with another column's parameter.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataGera_Bol, Parameters.DataGera_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumArq_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumArq_Bol, Parameters.NumArq_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property LocalPgto_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.LocalPgto_Bol, Parameters.LocalPgto_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumDoc_Bol() As AggregateParameter
				Get
					' Registration comes before the return, so an exception from
					' AddAggregateParameter leaves the clause's cache field at Nothing and the
					' next read retries.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumDoc_Bol, Parameters.NumDoc_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Aceite_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Aceite_Bol, Parameters.Aceite_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Especie_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Especie_Bol, Parameters.Especie_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Carteira_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Carteira_Bol, Parameters.Carteira_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property EspecieDoc_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EspecieDoc_Bol, Parameters.EspecieDoc_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property AgCodCed_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.AgCodCed_Bol, Parameters.AgCodCed_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NossoNum_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NossoNum_Bol, Parameters.NossoNum_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValDesconto_Bol() As AggregateParameter
				Get
					' Each amount column gets its own new AggregateParameter here, so no two
					' columns ever share one.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValDesconto_Bol, Parameters.ValDesconto_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValDeducao_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValDeducao_Bol, Parameters.ValDeducao_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValMoraMulta_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValMoraMulta_Bol, Parameters.ValMoraMulta_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValAcrescimo_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValAcrescimo_Bol, Parameters.ValAcrescimo_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValCobrado_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValCobrado_Bol, Parameters.ValCobrado_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValDoc_Bol() As AggregateParameter
				Get
					' Same create, register and return pattern for ValDoc_Bol.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValDoc_Bol, Parameters.ValDoc_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Instrucao_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Instrucao_Bol, Parameters.Instrucao_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CampoLivre_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CampoLivre_Bol, Parameters.CampoLivre_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataCorrecao_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataCorrecao_Bol, Parameters.DataCorrecao_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsoBanco_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsoBanco_Bol, Parameters.UsoBanco_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ClienteVen_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ClienteVen_Bol, Parameters.ClienteVen_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataVenc_bol() As AggregateParameter
				Get
					' Same pattern. The entity is reached through _clause._entity on every read,
					' never captured when the tear-off was built.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataVenc_bol, Parameters.DataVenc_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValDiaAtraso_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValDiaAtraso_Bol, Parameters.ValDiaAtraso_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ValMultaAtraso_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValMultaAtraso_Bol, Parameters.ValMultaAtraso_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Empresa_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_bol, Parameters.Empresa_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ContaBanco_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ContaBanco_bol, Parameters.ContaBanco_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property BoletoParcial_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.BoletoParcial_bol, Parameters.BoletoParcial_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property InstrucaoImp_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.InstrucaoImp_bol, Parameters.InstrucaoImp_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property LinhaDigitavel_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.LinhaDigitavel_Bol, Parameters.LinhaDigitavel_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataAlt_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Bol, Parameters.DataAlt_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CedenteRemessa_bol() As AggregateParameter
				Get
					' This aggregate registration is independent of the where-clause getter for
					' the same column, which calls AddWhereParemeter instead.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CedenteRemessa_bol, Parameters.CedenteRemessa_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property EnviaPorEmail_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EnviaPorEmail_bol, Parameters.EnviaPorEmail_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataEnvioPorEmail_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataEnvioPorEmail_bol, Parameters.DataEnvioPorEmail_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property TipoCobranca_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoCobranca_bol, Parameters.TipoCobranca_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataReenvioPorEmail_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataReenvioPorEmail_bol, Parameters.DataReenvioPorEmail_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property EmpresaPcb_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaPcb_bol, Parameters.EmpresaPcb_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumPcb_bol() As AggregateParameter
				Get
					' Same create, register and return pattern for NumPcb_bol.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumPcb_bol, Parameters.NumPcb_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Origem_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Origem_bol, Parameters.Origem_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Agencia_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Agencia_bol, Parameters.Agencia_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Convenio_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Convenio_bol, Parameters.Convenio_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property TipoInsc_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoInsc_bol, Parameters.TipoInsc_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CGC_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CGC_bol, Parameters.CGC_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property RegistroOnLine_Bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.RegistroOnLine_Bol, Parameters.RegistroOnLine_Bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property OrigemBoleto_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.OrigemBoleto_bol, Parameters.OrigemBoleto_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Ididc_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Ididc_bol, Parameters.Ididc_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property BoletoBase64_bol() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.BoletoBase64_bol, Parameters.BoletoBase64_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property IdUnicoIntermediario_bol() As AggregateParameter
				Get
					' Last tear-off getter. Like all the others here, it registers a fresh
					' parameter on every read.
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.IdUnicoIntermediario_bol, Parameters.IdUnicoIntermediario_bol)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			''' <summary>
			''' Set only by the constructor. Every getter reaches the query through this reference
			''' at the time of the read.
			''' </summary>
			Private _clause As AggregateClause
		End Class

		''' <summary>
		''' Set only by the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Stays Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
    End Class	

#End Region	

End Class
