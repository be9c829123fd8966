' Extends the _Parc_Proc entity class with two nested query-building helpers that act on shared
' query state. Under AggregateClause, each TearOffAggregateParameter property builds an
' AggregateParameter for one column from its name and its Parameters entry, registers it on the
' owning entity's Query and returns it. JoinClause wraps the single JoinParameter it is
' constructed with. AddJoinCondition finds or creates a JoinCondition keyed by the left-column
' text. The column properties lazily cache conditions obtained from a TearOffJoinParameter built
' on that same JoinParameter, and ClearJoinConditions empties the condition collection and resets
' those caches together.
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB
  
Partial Public MustInherit Class _Parc_Proc
	Inherits SqlClientEntity

#Region "AggregateClause"
	''' <summary>
	''' Creates an Aggregate Parameter based on this Aggregate Parameter name.
	''' </summary>
    ''' <returns>A <see cref="AggregateParameter"/> object.</returns>
	Partial Public Class AggregateClause

		''' <summary>
		''' Creates an Aggregate Parameter based on this Aggregate Parameter name.
		''' </summary>
        ''' <returns>A <see cref="AggregateParameter"/> object.</returns>
		Partial Public Class TearOffAggregateParameter
	
			''' <summary>
			''' Every getter in TearOffAggregateParameter follows one pattern: build an
			''' AggregateParameter from a column-name string and the matching Parameters member,
			''' hand it to the owning entity's Query through _clause._entity, and return it. Nothing
			''' is cached, so reading Conta_Proc twice constructs two AggregateParameter objects and
			''' calls AddAggregateParameter twice.
			''' </summary>
			Public ReadOnly Property Conta_Proc() As AggregateParameter
				Get
					' The string literal and the Parameters member name are the same text, here
					' "Conta_Proc"; renaming one without the other makes the registered name and
					' the parameter disagree.
					Dim where As AggregateParameter = New AggregateParameter("Conta_Proc", Parameters.Conta_Proc)
					' Registration happens inside the getter, so merely reading the property
					' changes the query held by the entity. If _clause or its _entity is Nothing,
					' this line throws NullReferenceException before anything is added.
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The caller receives a parameter that is already registered on the query; no
					' separate add step is needed.
					Return where
				End Get 
			End Property

			''' <summary>
			''' The literal keeps the lowercase "_proc" suffix exactly as written. VB resolves
			''' Parameters.TipopagParc_proc case-insensitively, but the string is passed to
			''' AggregateParameter character for character.
			''' </summary>
			Public ReadOnly Property TipopagParc_proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipopagParc_proc", Parameters.TipopagParc_proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property PrioParc_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PrioParc_Proc", Parameters.PrioParc_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property UsrConfDt_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrConfDt_Proc", Parameters.UsrConfDt_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property UsrConfVl_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrConfVl_Proc", Parameters.UsrConfVl_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property UsrConfQdade_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrConfQdade_Proc", Parameters.UsrConfQdade_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property UsrConfEmiss_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrConfEmiss_Proc", Parameters.UsrConfEmiss_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			''' <summary>
			''' Conf_Proc and ConfEmissao_Proc are distinct columns, and each read of either adds
			''' its own aggregate parameter.
			''' </summary>
			Public ReadOnly Property Conf_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Conf_Proc", Parameters.Conf_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property ConfEmissao_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ConfEmissao_Proc", Parameters.ConfEmissao_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property TipoChq_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("TipoChq_Proc", Parameters.TipoChq_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property ChqNome_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ChqNome_Proc", Parameters.ChqNome_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property AcrescParc_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AcrescParc_Proc", Parameters.AcrescParc_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property DescParc_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DescParc_Proc", Parameters.DescParc_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property DocEntreg_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DocEntreg_Proc", Parameters.DocEntreg_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property DataConfDt_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataConfDt_Proc", Parameters.DataConfDt_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property DataConfVl_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataConfVl_Proc", Parameters.DataConfVl_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property DataConfQdade_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataConfQdade_Proc", Parameters.DataConfQdade_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property CodigoBarra_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodigoBarra_Proc", Parameters.CodigoBarra_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			''' <summary>
			''' StatusBoleto_Proc behaves like the others: reading it inside a loop registers one
			''' aggregate parameter per iteration.
			''' </summary>
			Public ReadOnly Property StatusBoleto_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("StatusBoleto_Proc", Parameters.StatusBoleto_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property Grupo_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Grupo_Proc", Parameters.Grupo_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property DocFiscal_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DocFiscal_Proc", Parameters.DocFiscal_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property ObsPag_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObsPag_Proc", Parameters.ObsPag_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property ObsEntreg_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObsEntreg_Proc", Parameters.ObsEntreg_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property DtDocFisc_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtDocFisc_Proc", Parameters.DtDocFisc_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property DtEnvio_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DtEnvio_Proc", Parameters.DtEnvio_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property AgCedente_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AgCedente_Proc", Parameters.AgCedente_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property CodigoCedente_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodigoCedente_Proc", Parameters.CodigoCedente_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property NossoNumero_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NossoNumero_Proc", Parameters.NossoNumero_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property ObraFisc_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ObraFisc_Proc", Parameters.ObraFisc_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property EndEntr_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EndEntr_Proc", Parameters.EndEntr_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property EndPag_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EndPag_Proc", Parameters.EndPag_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property NumReg_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumReg_Proc", Parameters.NumReg_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property HistLanc_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HistLanc_Proc", Parameters.HistLanc_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property CategMovFin_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CategMovFin_Proc", Parameters.CategMovFin_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property HistLancPago_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("HistLancPago_Proc", Parameters.HistLancPago_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property ConvenioConta_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("ConvenioConta_Proc", Parameters.ConvenioConta_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			''' <summary>
			''' From here several names use a lowercase "_proc" suffix. A copied line with "_Proc"
			''' would still compile against the same Parameters member but would pass a differently
			''' cased string.
			''' </summary>
			Public ReadOnly Property DataAprovEmissao_proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataAprovEmissao_proc", Parameters.DataAprovEmissao_proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property UsrAprovEmissao_proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("UsrAprovEmissao_proc", Parameters.UsrAprovEmissao_proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property DataInicioCorrecao_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("DataInicioCorrecao_Proc", Parameters.DataInicioCorrecao_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property IndiceReajuste_proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("IndiceReajuste_proc", Parameters.IndiceReajuste_proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property EnviadoComoRiscoSacado_proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("EnviadoComoRiscoSacado_proc", Parameters.EnviadoComoRiscoSacado_proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property CodPesNovoBeneficiario_proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodPesNovoBeneficiario_proc", Parameters.CodPesNovoBeneficiario_proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			Public ReadOnly Property PixCopiaCola_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PixCopiaCola_Proc", Parameters.PixCopiaCola_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property

			''' <summary>
			''' A new aggregate column needs the same three lines plus a Parameters member of that
			''' name, since the getter reads Parameters.PixTxid_Proc directly and will not compile
			''' without it.
			''' </summary>
			Public ReadOnly Property PixTxid_Proc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("PixTxid_Proc", Parameters.PixTxid_Proc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get 
			End Property


		End Class

	End Class


#End Region	

#Region "JoinClause"
	''' <summary>
	''' Specifies a JOIN for a query.
	''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class JoinClause

		''' <summary>
		''' Specifies a JOIN for a query.
		''' </summary>
		''' <param name="JParameter"></param>
        Public Sub New(ByVal JParameter As JoinParameter)
			' Every other member of JoinClause reads through this field, including TearOff when it
			' is first built, so all of them share one JoinParameter. If Nothing is passed,
			' AddResultColumn, ClearResultColumn, ClearJoinConditions and AddJoinCondition fail
			' with NullReferenceException on first use.
			Me._joinparameter = JParameter
		End Sub	

		''' <summary>
		''' The name is passed through unchanged. Unlike AddJoinCondition, there is no bracketing
		''' and no "@" stripping here.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		''' <summary>
		''' Only result columns are cleared. Join conditions and the _..._J caches are left as they
		''' are; ClearJoinConditions handles those.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The JoinConditions collection is emptied and the _..._J fields are set back to Nothing;
		''' the TearOff object is kept. A property read after the clear registers a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The collection is emptied first, so the next AddJoinCondition for any key finds no
			' entry in ContainsKey and builds a fresh condition.
			Me._joinparameter.JoinConditions.Clear()
			' The caches are reset so that each column property goes back to TearOff instead of
			' returning a JoinCondition obtained before the clear. A cache field added below
			' without a matching reset line here would keep its old value across a clear.
			Me._Empresa_proc_J = Nothing
			Me._Obra_Proc_J = Nothing
			Me._Num_Proc_J = Nothing
			Me._NumParc_Proc_J = Nothing
			Me._DtVencParc_Proc_J = Nothing
			Me._DtPagParc_Proc_J = Nothing
			Me._ValorParc_Proc_J = Nothing
			Me._ProvParc_Proc_J = Nothing
			Me._VlDocFisc_Proc_J = Nothing
			Me._StatusParc_proc_J = Nothing
			Me._BanContParc_proc_J = Nothing
			Me._Conta_Proc_J = Nothing
			Me._TipopagParc_proc_J = Nothing
			Me._PrioParc_Proc_J = Nothing
			Me._UsrConfDt_Proc_J = Nothing
			Me._UsrConfVl_Proc_J = Nothing
			Me._UsrConfQdade_Proc_J = Nothing
			Me._UsrConfEmiss_Proc_J = Nothing
			Me._Conf_Proc_J = Nothing
			Me._ConfEmissao_Proc_J = Nothing
			Me._TipoChq_Proc_J = Nothing
			Me._ChqNome_Proc_J = Nothing
			Me._AcrescParc_Proc_J = Nothing
			Me._DescParc_Proc_J = Nothing
			Me._DocEntreg_Proc_J = Nothing
			Me._DataConfDt_Proc_J = Nothing
			Me._DataConfVl_Proc_J = Nothing
			Me._DataConfQdade_Proc_J = Nothing
			Me._CodigoBarra_Proc_J = Nothing
			Me._StatusBoleto_Proc_J = Nothing
			Me._Grupo_Proc_J = Nothing
			Me._DocFiscal_Proc_J = Nothing
			Me._ObsPag_Proc_J = Nothing
			Me._ObsEntreg_Proc_J = Nothing
			Me._DtDocFisc_Proc_J = Nothing
			Me._DtEnvio_Proc_J = Nothing
			Me._AgCedente_Proc_J = Nothing
			Me._CodigoCedente_Proc_J = Nothing
			Me._NossoNumero_Proc_J = Nothing
			Me._ObraFisc_Proc_J = Nothing
			Me._EndEntr_Proc_J = Nothing
			Me._EndPag_Proc_J = Nothing
			Me._NumReg_Proc_J = Nothing
			Me._HistLanc_Proc_J = Nothing
			Me._CategMovFin_Proc_J = Nothing
			Me._HistLancPago_Proc_J = Nothing
			Me._ConvenioConta_Proc_J = Nothing
			Me._DataAprovEmissao_proc_J = Nothing
			Me._UsrAprovEmissao_proc_J = Nothing
			Me._DataInicioCorrecao_Proc_J = Nothing
			Me._IndiceReajuste_proc_J = Nothing
			Me._EnviadoComoRiscoSacado_proc_J = Nothing
			Me._CodPesNovoBeneficiario_proc_J = Nothing
			Me._PixCopiaCola_Proc_J = Nothing
			' This is the last reset. The lines above pair one-to-one, in the same order, with the
			' _..._J fields declared further down.
			Me._PixTxid_Proc_J = Nothing
		End Sub

		''' <summary>
		''' Finds or creates the join condition for one column, using the left-column text as the
		''' lookup key in the shared JoinConditions collection. Repeated calls for the same column
		''' and source clause therefore return one shared condition rather than piling up
		''' duplicates.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As _Parc_Proc.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter,Optional ByVal Operand As DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			Dim joinCond As Talledex.UAU.DAL.JoinCondition
			Dim mLeftColumn As String
			
			' Without a source clause, the key is the bare column name: a parameter named
			' "@Obra_Proc" gives "Obra_Proc". Replace removes every "@" in the name, not only a
			' leading one.
			If (FromJoinClause Is Nothing) Then						
				mLeftColumn = ColumnParameter.Name.Replace("@","")					
			Else
                ' With a source clause, the key is qualified by that clause's joined alias, read
                ' at call time from its own JoinParameter. For example, alias "P1" and parameter
                ' "@Num_Proc" give "[P1].[Num_Proc]", so the same column from two different source
                ' clauses yields two separate keys.
                mLeftColumn = "[" & FromJoinClause._joinparameter.JoinedAlias() & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			' When the key already exists, the stored condition is returned as is. The Operand and
			' ColumnParameter of this call are then ignored, so a second call cannot change an
			' Equal condition into another operand.
			If (Me._joinparameter.JoinConditions.ContainsKey(mLeftColumn)) Then
				joinCond = Me._joinparameter.JoinConditions(mLeftColumn)
			Else				
				' A new condition is built from the computed left column, the caller's parameter
				' and Operand, then registered on the shared JoinParameter before being returned.
				joinCond = New Talledex.UAU.DAL.JoinCondition(mLeftColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joinCond)
			End If

            Return joinCond
		End Function

        	
		''' <summary>
		''' Each column property works as a lazy cache. The first read asks TearOff for the
		''' condition and stores it in the matching _..._J field; later reads return the stored
		''' object without touching TearOff again.
		''' </summary>
		Public ReadOnly Property Empresa_proc() As Talledex.UAU.DAL.JoinCondition
			Get
				' The test is only for Nothing, so if TearOff.Empresa_proc itself returns Nothing,
				' TearOff is asked again on every read.
				If _Empresa_proc_J Is Nothing Then
					' Reading TearOff here also creates the TearOffJoinParameter on first need,
					' bound to this clause's _joinparameter.
					_Empresa_proc_J = TearOff.Empresa_proc
				End If
				Return _Empresa_proc_J
			End Get
		End Property
	
		''' <summary>
		''' Same lazy cache as Empresa_proc. The first read decides the value this JoinClause
		''' returns until ClearJoinConditions.
		''' </summary>
		Public ReadOnly Property Obra_Proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Obra_Proc_J Is Nothing Then
					_Obra_Proc_J = TearOff.Obra_Proc
				End If
				Return _Obra_Proc_J
			End Get
		End Property
	
		Public ReadOnly Property Num_Proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Num_Proc_J Is Nothing Then
					_Num_Proc_J = TearOff.Num_Proc
				End If
				Return _Num_Proc_J
			End Get
		End Property
	
		Public ReadOnly Property NumParc_Proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumParc_Proc_J Is Nothing Then
					_NumParc_Proc_J = TearOff.NumParc_Proc
				End If
				Return _NumParc_Proc_J
			End Get
		End Property
	
		''' <summary>
		''' DtVencParc_Proc and DtPagParc_Proc have separate cache fields. Neither can be reset
		''' alone, because ClearJoinConditions resets every field together.
		''' </summary>
		Public ReadOnly Property DtVencParc_Proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DtVencParc_Proc_J Is Nothing Then
					_DtVencParc_Proc_J = TearOff.DtVencParc_Proc
				End If
				Return _DtVencParc_Proc_J
			End Get
		End Property
	
		Public ReadOnly Property DtPagParc_Proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _DtPagParc_Proc_J Is Nothing Then
					_DtPagParc_Proc_J = TearOff.DtPagParc_Proc
				End If
				Return _DtPagParc_Proc_J
			End Get
		End Property
	
		Public ReadOnly Property ValorParc_Proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _ValorParc_Proc_J Is Nothing Then
					_ValorParc_Proc_J = TearOff.ValorParc_Proc
				End If
				Return _ValorParc_Proc_J
			End Get
		End Property
	
		Public ReadOnly Property ProvParc_Proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _ProvParc_Proc_J Is Nothing Then
					_ProvParc_Proc_J = TearOff.ProvParc_Proc
				End If
				Return _ProvParc_Proc_J
			End Get
		End Property
	
		Public ReadOnly Property VlDocFisc_Proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _VlDocFisc_Proc_J Is Nothing Then
					_VlDocFisc_Proc_J = TearOff.VlDocFisc_Proc
				End If
				Return _VlDocFisc_Proc_J
			End Get
		End Property
	
		''' <summary>
		''' The field and the TearOff member both keep the lowercase "_proc" suffix. VB identifiers
		''' are case-insensitive, so this spelling affects only readability.
		''' </summary>
		Public ReadOnly Property StatusParc_proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _StatusParc_proc_J Is Nothing Then
					_StatusParc_proc_J = TearOff.StatusParc_proc
				End If
				Return _StatusParc_proc_J
			End Get
		End Property
	
		Public ReadOnly Property BanContParc_proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _BanContParc_proc_J Is Nothing Then
					_BanContParc_proc_J = TearOff.BanContParc_proc
				End If
				Return _BanContParc_proc_J
			End Get
		End Property
	
		''' <summary>
		''' This Conta_Proc returns a JoinCondition, while the AggregateClause property of the same
		''' name returns an AggregateParameter. The two share only the column name.
		''' </summary>
		Public ReadOnly Property Conta_Proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Conta_Proc_J Is Nothing Then
					_Conta_Proc_J = TearOff.Conta_Proc
				End If
				Return _Conta_Proc_J
			End Get
		End Property
	
		Public ReadOnly Property TipopagParc_proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _TipopagParc_proc_J Is Nothing Then
					_TipopagParc_proc_J = TearOff.TipopagParc_proc
				End If
				Return _TipopagParc_proc_J
			End Get
		End Property
	
		Public ReadOnly Property PrioParc_Proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _PrioParc_Proc_J Is Nothing Then
					_PrioParc_Proc_J = TearOff.PrioParc_Proc
				End If
				Return _PrioParc_Proc_J
			End Get
		End Property
	
		Public ReadOnly Property UsrConfDt_Proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrConfDt_Proc_J Is Nothing Then
					_UsrConfDt_Proc_J = TearOff.UsrConfDt_Proc
				End If
				Return _UsrConfDt_Proc_J
			End Get
		End Property
	
		Public ReadOnly Property UsrConfVl_Proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrConfVl_Proc_J Is Nothing Then
					_UsrConfVl_Proc_J = TearOff.UsrConfVl_Proc
				End If
				Return _UsrConfVl_Proc_J
			End Get
		End Property
	
		''' <summary>
		''' This is the same cache pattern, so the object returned here stays fixed until
		''' ClearJoinConditions sets _UsrConfQdade_Proc_J back to Nothing.
		''' </summary>
		Public ReadOnly Property UsrConfQdade_Proc() As Talledex.UAU.DAL.JoinCondition
			Get
				If _UsrConfQdade_Proc_J Is Nothing Then
					_UsrConfQdade_Proc_J = TearOff.UsrConfQdade_Proc
				End If
				Return _UsrConfQdade_Proc_J
			End Get
		End Property

		''' <summary>
		''' There is one cache slot per column, filled by the matching property on first read. This
		''' class resets them only in ClearJoinConditions.
		''' </summary>
		Private _Empresa_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Obra_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Num_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumParc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtVencParc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtPagParc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ValorParc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ProvParc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _VlDocFisc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _StatusParc_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _BanContParc_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Conta_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _TipopagParc_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _PrioParc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrConfDt_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrConfVl_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrConfQdade_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrConfEmiss_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Conf_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ConfEmissao_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _TipoChq_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ChqNome_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _AcrescParc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DescParc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DocEntreg_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataConfDt_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataConfVl_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataConfQdade_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CodigoBarra_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _StatusBoleto_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Grupo_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DocFiscal_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ObsPag_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ObsEntreg_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtDocFisc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DtEnvio_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _AgCedente_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CodigoCedente_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NossoNumero_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ObraFisc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _EndEntr_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _EndPag_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumReg_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _HistLanc_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CategMovFin_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _HistLancPago_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _ConvenioConta_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataAprovEmissao_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrAprovEmissao_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataInicioCorrecao_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _IndiceReajuste_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _EnviadoComoRiscoSacado_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CodPesNovoBeneficiario_proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _PixCopiaCola_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _PixTxid_Proc_J As Talledex.UAU.DAL.JoinCondition = Nothing

		''' <summary>
		''' This field is assigned only in the constructor. AddJoinCondition, the result-column
		''' methods, ClearJoinConditions and the TearOff built from it all use it, so they see the
		''' same condition collection.
		''' </summary>
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter

		''' <summary>
		''' TearOff is built on first read from the current _joinparameter and reused afterwards.
		''' Because it is public, callers can read its members directly; such reads bypass and do
		''' not fill this clause's _..._J caches.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' This field stays Nothing until TearOff is first read. Nothing in this class sets it back
		''' to Nothing.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
	End Class

#End Region	


End Class
