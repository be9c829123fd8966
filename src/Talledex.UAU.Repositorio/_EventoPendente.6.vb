' Builds the query pieces this entity uses for aggregates and joins over its columns. Reading a
' property of TearOffAggregateParameter makes a new AggregateParameter for that column and
' registers it with the entity's query straight away. JoinClause wraps one JoinParameter. Its
' column properties ask a TearOffJoinParameter, created on first use, for a condition once and
' keep the answer in a per-column field. The tear-off finds or creates that condition in the
' JoinConditions collection by bare column name. AddJoinCondition adds conditions by hand under
' the same keys or under alias-qualified ones, and ClearJoinConditions empties the collection and
' the fields together so that later reads rebuild them.
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _EventoPendente
	Inherits Talledex.UAU.DAL.SqlClientEntity

	#Region "Parameters"
	Partial Public Class AggregateClause

		Partial Public Class TearOffAggregateParameter

			''' <summary>
			''' Each property in this tear-off pairs a column name string with the parameter of the
			''' same name taken from Parameters. It builds a new AggregateParameter from the two and
			''' hands it to the query reached through _clause._entity before returning it. The
			''' object returned is the one that was passed to AddAggregateParameter.
			''' </summary>
			Public ReadOnly Property CodObr_evtp() As Talledex.UAU.DAL.AggregateParameter
				Get
					' The string and the Parameters member are supplied separately, and nothing
					' here checks that they name the same column. Both must change together.
					Dim where As Talledex.UAU.DAL.AggregateParameter = new Talledex.UAU.DAL.AggregateParameter("CodObr_evtp", Parameters.CodObr_evtp)
					' Registration happens on every read, not once, because nothing is cached.
					' Reading the same property twice adds two aggregate parameters, so read
					' each one only as many times as aggregates are wanted.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' Same shape as CodObr_evtp: a fresh AggregateParameter on every read, registered
			''' before it is returned. No lookup is made for an aggregate already on the query for
			''' this column.
			''' </summary>
			Public ReadOnly Property CodEmpEvtcRetif_evtp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = new Talledex.UAU.DAL.AggregateParameter("CodEmpEvtcRetif_evtp", Parameters.CodEmpEvtcRetif_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' AddAggregateParameter is called in the order callers read these properties. Reading
			''' NumSeqEvtcRetif_evtp before CodEmpEvtcRetif_evtp registers it first.
			''' </summary>
			Public ReadOnly Property NumSeqEvtcRetif_evtp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = new Talledex.UAU.DAL.AggregateParameter("NumSeqEvtcRetif_evtp", Parameters.NumSeqEvtcRetif_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property NumCapRH_evtp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = new Talledex.UAU.DAL.AggregateParameter("NumCapRH_evtp", Parameters.NumCapRH_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' Date columns go through exactly the same path as the others; nothing in the property
			''' depends on the column's type.
			''' </summary>
			Public ReadOnly Property DataFolha_evtp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = new Talledex.UAU.DAL.AggregateParameter("DataFolha_evtp", Parameters.DataFolha_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property VersaoLayout_evtp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = new Talledex.UAU.DAL.AggregateParameter("VersaoLayout_evtp", Parameters.VersaoLayout_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property CodResposta_evtp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = new Talledex.UAU.DAL.AggregateParameter("CodResposta_evtp", Parameters.CodResposta_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DataInicio_evtp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = new Talledex.UAU.DAL.AggregateParameter("DataInicio_evtp", Parameters.DataInicio_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			Public ReadOnly Property DataTermino_evtp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = new Talledex.UAU.DAL.AggregateParameter("DataTermino_evtp", Parameters.DataTermino_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
			''' <summary>
			''' A new column would need its own property here with the same three steps, and with
			''' the string and the Parameters member both naming that column.
			''' </summary>
			Public ReadOnly Property ReciboManual_evtp() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = new Talledex.UAU.DAL.AggregateParameter("ReciboManual_evtp", Parameters.ReciboManual_evtp)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
	
		End Class

	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Partial Public Class JoinClause

		''' <summary>
		''' Wraps a single JoinParameter, and every member reads or changes that object. Two
		''' clauses built over the same JoinParameter share their conditions and result columns.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			'Inicializar os joins
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Stays Nothing until TearOff is first read. ClearJoinConditions leaves it in place, which
		''' is harmless because the tear-off holds nothing but the JoinParameter reference.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				' Created on first use and then reused, so all column properties of this
				' clause reach the join parameter through one tear-off.
				If _tearOff Is Nothing Then
					' The tear-off is given the same JoinParameter this clause wraps. Conditions
					' it creates therefore land in the collection that this clause's other members
					' read and clear.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
		
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The column name is passed on unchanged. No check for Nothing or for a column already
		''' added is made at this level.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Clears only the result columns taken from the joined table; the join conditions stay
		''' as they are.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the collection in the join parameter and sets the per-column fields below
		''' back to Nothing, so a property read after this call registers a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			'limpar as condições de join
			_joinparameter.JoinConditions.Clear()
			' The fields are reset as well as the collection. If they kept their old values, a
			' property read would return a condition that is no longer in JoinConditions instead
			' of creating a new one.
			_CodEmp_evtp_J = Nothing
			_NumSeq_evtp_J = Nothing
			_NumLote_evtp_J = Nothing
			_ChaveAcesso_evtp_J = Nothing
			_CodTipo_evtp_J = Nothing
			_Situacao_evtp_J = Nothing
			_GrupoEvento_evtp_J = Nothing
			_TipoEnvio_evtp_J = Nothing
			_ReciboEntrega_evtp_J = Nothing
			_TipoAmbiente_evtp_J = Nothing
			_ProcEmissao_evtp_J = Nothing
			_VerProcEmissao_evtp_J = Nothing
			_CodResProc_evtp_J = Nothing
			_DtCadastro_evtp_J = Nothing
			_DtEntrega_evtp_J = Nothing
			_DtRetorno_evtp_J = Nothing
			_Retificacao_evtp_J = Nothing
			_AcaoEvento_evtp_J = Nothing
			_IdRegistro_evtp_J = Nothing
			_XMLEvento_evtp_J = Nothing
			_UsrAlt_evtp_J = Nothing
			_CodObr_evtp_J = Nothing
			_CodEmpEvtcRetif_evtp_J = Nothing
			_NumSeqEvtcRetif_evtp_J = Nothing
			_NumCapRH_evtp_J = Nothing
			_DataFolha_evtp_J = Nothing
			_VersaoLayout_evtp_J = Nothing
			_CodResposta_evtp_J = Nothing
			_DataInicio_evtp_J = Nothing
			_DataTermino_evtp_J = Nothing
			_ReciboManual_evtp_J = Nothing
		End Sub

		''' <summary>
		''' Operand is used only when a new condition is built. If the key already exists, the
		''' returned condition keeps the operand it had. ColumnParameter must not be Nothing,
		''' because its Name is read on both branches.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Igual) As JoinCondition
			Dim join As JoinCondition
			Dim strKey As String

			' FromJoinClause decides only the form of the key. The condition is still looked up
			' in, and added to, this clause's own join parameter, not the one inside
			' FromJoinClause.
			If FromJoinClause Is Nothing Then
				' With no source clause the key is the parameter name with every "@" removed,
				' e.g. "@NumSeq_evtp" gives "NumSeq_evtp".
				strKey = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the key is qualified by that clause's joined alias,
				' e.g. alias "EP" and "@NumSeq_evtp" give "[EP].[NumSeq_evtp]". The same
				' column joined from two aliases therefore gets two separate conditions.
				strKey = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' Lookup and insertion use the same key, so a second call for the same column and
			' alias returns the condition already registered instead of adding another. A key
			' built without an alias, such as "CodEmp_evtp", is also the key the column
			' properties use, so both routes give the same object.
			If _joinparameter.JoinConditions.ContainsKey(strKey) Then
				' An existing condition is returned as it is; the ColumnParameter passed in
				' this call does not replace the one it was built with.
				join = _joinparameter.JoinConditions.Item(strKey)
			Else
				join = New JoinCondition(strKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(join)
			End If

			Return join
		End Function

		''' <summary>
		''' The JoinParameter set by the constructor. TearOff, AddResultColumn, ClearResultColumn,
		''' ClearJoinConditions and AddJoinCondition all act on it, while AddJoinCondition also
		''' reads the alias from another clause's copy of this field.
		''' </summary>
		Private _joinparameter As JoinParameter

		''' <summary>
		''' Each field holds the condition its column property got on first read. Nothing means
		''' the property has not been read yet; it does not mean the join lacks that column.
		''' </summary>
		Private _CodEmp_evtp_J As JoinCondition = Nothing
		Private _NumSeq_evtp_J As JoinCondition = Nothing
		Private _NumLote_evtp_J As JoinCondition = Nothing
		Private _ChaveAcesso_evtp_J As JoinCondition = Nothing
		Private _CodTipo_evtp_J As JoinCondition = Nothing
		Private _Situacao_evtp_J As JoinCondition = Nothing
		Private _GrupoEvento_evtp_J As JoinCondition = Nothing
		Private _TipoEnvio_evtp_J As JoinCondition = Nothing
		Private _ReciboEntrega_evtp_J As JoinCondition = Nothing
		Private _TipoAmbiente_evtp_J As JoinCondition = Nothing
		Private _ProcEmissao_evtp_J As JoinCondition = Nothing
		Private _VerProcEmissao_evtp_J As JoinCondition = Nothing
		Private _CodResProc_evtp_J As JoinCondition = Nothing
		Private _DtCadastro_evtp_J As JoinCondition = Nothing
		Private _DtEntrega_evtp_J As JoinCondition = Nothing
		Private _DtRetorno_evtp_J As JoinCondition = Nothing
		Private _Retificacao_evtp_J As JoinCondition = Nothing
		Private _AcaoEvento_evtp_J As JoinCondition = Nothing
		Private _IdRegistro_evtp_J As JoinCondition = Nothing
		Private _XMLEvento_evtp_J As JoinCondition = Nothing
		Private _UsrAlt_evtp_J As JoinCondition = Nothing
		Private _CodObr_evtp_J As JoinCondition = Nothing
		Private _CodEmpEvtcRetif_evtp_J As JoinCondition = Nothing
		Private _NumSeqEvtcRetif_evtp_J As JoinCondition = Nothing
		Private _NumCapRH_evtp_J As JoinCondition = Nothing
		Private _DataFolha_evtp_J As JoinCondition = Nothing
		Private _VersaoLayout_evtp_J As JoinCondition = Nothing
		Private _CodResposta_evtp_J As JoinCondition = Nothing
		Private _DataInicio_evtp_J As JoinCondition = Nothing
		Private _DataTermino_evtp_J As JoinCondition = Nothing
		''' <summary>
		''' Last of the 31 fields. They match the 31 resets in ClearJoinConditions one for one and
		''' in the same order, so a new field needs a new reset line there.
		''' </summary>
		Private _ReciboManual_evtp_J As JoinCondition = Nothing

		Public ReadOnly Property CodEmp_evtp() As JoinCondition
			Get
				' The first read goes through the tear-off, which reuses a condition already
				' stored under the same key. A condition added earlier by AddJoinCondition
				' without an alias is therefore picked up rather than duplicated. Later reads
				' return the field without looking at the collection again.
				If _CodEmp_evtp_J Is Nothing Then
					_CodEmp_evtp_J = TearOff.CodEmp_evtp
				End If
				Return _CodEmp_evtp_J
			End Get
		End Property

		''' <summary>
		''' Same caching as CodEmp_evtp: the tear-off is asked once, and the result stays in the
		''' field until ClearJoinConditions sets it back to Nothing.
		''' </summary>
		Public ReadOnly Property NumSeq_evtp() As JoinCondition
			Get
				If _NumSeq_evtp_J Is Nothing Then
					' Example: if AddJoinCondition(Nothing, p, Maior) ran earlier with p named
					' "@NumSeq_evtp", the key "NumSeq_evtp" already exists. The tear-off then
					' hands back that condition with operand Maior rather than building an Igual
					' one.
					_NumSeq_evtp_J = TearOff.NumSeq_evtp
				End If
				Return _NumSeq_evtp_J
			End Get
		End Property

		''' <summary>
		''' Reading this property twice returns the same object both times and adds at most one
		''' condition to the collection.
		''' </summary>
		Public ReadOnly Property NumLote_evtp() As JoinCondition
			Get
				If _NumLote_evtp_J Is Nothing Then
					_NumLote_evtp_J = TearOff.NumLote_evtp
				End If
				Return _NumLote_evtp_J
			End Get
		End Property

		''' <summary>
		''' If another clause wrapping the same JoinParameter already created this condition, the
		''' first read here finds it in the shared collection. Each clause still keeps its own copy
		''' of the field.
		''' </summary>
		Public ReadOnly Property ChaveAcesso_evtp() As JoinCondition
			Get
				If _ChaveAcesso_evtp_J Is Nothing Then
					_ChaveAcesso_evtp_J = TearOff.ChaveAcesso_evtp
				End If
				Return _ChaveAcesso_evtp_J
			End Get
		End Property

		''' <summary>
		''' A condition added through AddJoinCondition with a FromJoinClause has a key such as
		''' "[EP].[CodTipo_evtp]", which differs from "CodTipo_evtp". This property therefore
		''' creates a second condition beside it.
		''' </summary>
		Public ReadOnly Property CodTipo_evtp() As JoinCondition
			Get
				If _CodTipo_evtp_J Is Nothing Then
					_CodTipo_evtp_J = TearOff.CodTipo_evtp
				End If
				Return _CodTipo_evtp_J
			End Get
		End Property

		Public ReadOnly Property Situacao_evtp() As JoinCondition
			Get
				If _Situacao_evtp_J Is Nothing Then
					_Situacao_evtp_J = TearOff.Situacao_evtp
				End If
				Return _Situacao_evtp_J
			End Get
		End Property

		Public ReadOnly Property GrupoEvento_evtp() As JoinCondition
			Get
				If _GrupoEvento_evtp_J Is Nothing Then
					_GrupoEvento_evtp_J = TearOff.GrupoEvento_evtp
				End If
				Return _GrupoEvento_evtp_J
			End Get
		End Property

		''' <summary>
		''' Clearing JoinConditions by any route other than ClearJoinConditions leaves this field
		''' holding the old condition. ClearJoinConditions resets the collection and the field
		''' together.
		''' </summary>
		Public ReadOnly Property TipoEnvio_evtp() As JoinCondition
			Get
				If _TipoEnvio_evtp_J Is Nothing Then
					_TipoEnvio_evtp_J = TearOff.TipoEnvio_evtp
				End If
				Return _TipoEnvio_evtp_J
			End Get
		End Property

		Public ReadOnly Property ReciboEntrega_evtp() As JoinCondition
			Get
				If _ReciboEntrega_evtp_J Is Nothing Then
					_ReciboEntrega_evtp_J = TearOff.ReciboEntrega_evtp
				End If
				Return _ReciboEntrega_evtp_J
			End Get
		End Property

		Public ReadOnly Property TipoAmbiente_evtp() As JoinCondition
			Get
				If _TipoAmbiente_evtp_J Is Nothing Then
					_TipoAmbiente_evtp_J = TearOff.TipoAmbiente_evtp
				End If
				Return _TipoAmbiente_evtp_J
			End Get
		End Property

		Public ReadOnly Property ProcEmissao_evtp() As JoinCondition
			Get
				If _ProcEmissao_evtp_J Is Nothing Then
					_ProcEmissao_evtp_J = TearOff.ProcEmissao_evtp
				End If
				Return _ProcEmissao_evtp_J
			End Get
		End Property

		Public ReadOnly Property VerProcEmissao_evtp() As JoinCondition
			Get
				If _VerProcEmissao_evtp_J Is Nothing Then
					_VerProcEmissao_evtp_J = TearOff.VerProcEmissao_evtp
				End If
				Return _VerProcEmissao_evtp_J
			End Get
		End Property

		Public ReadOnly Property CodResProc_evtp() As JoinCondition
			Get
				If _CodResProc_evtp_J Is Nothing Then
					_CodResProc_evtp_J = TearOff.CodResProc_evtp
				End If
				Return _CodResProc_evtp_J
			End Get
		End Property

		Public ReadOnly Property DtCadastro_evtp() As JoinCondition
			Get
				If _DtCadastro_evtp_J Is Nothing Then
					_DtCadastro_evtp_J = TearOff.DtCadastro_evtp
				End If
				Return _DtCadastro_evtp_J
			End Get
		End Property

		Public ReadOnly Property DtEntrega_evtp() As JoinCondition
			Get
				If _DtEntrega_evtp_J Is Nothing Then
					_DtEntrega_evtp_J = TearOff.DtEntrega_evtp
				End If
				Return _DtEntrega_evtp_J
			End Get
		End Property

		Public ReadOnly Property DtRetorno_evtp() As JoinCondition
			Get
				If _DtRetorno_evtp_J Is Nothing Then
					_DtRetorno_evtp_J = TearOff.DtRetorno_evtp
				End If
				Return _DtRetorno_evtp_J
			End Get
		End Property

		''' <summary>
		''' The field and the tear-off use the same key, so JoinClause.Retificacao_evtp and
		''' TearOff.Retificacao_evtp return one object. That holds unless ClearJoinConditions runs
		''' between the two reads, in which case the later read gets a newly created condition.
		''' </summary>
		Public ReadOnly Property Retificacao_evtp() As JoinCondition
			Get
				If _Retificacao_evtp_J Is Nothing Then
					_Retificacao_evtp_J = TearOff.Retificacao_evtp
				End If
				Return _Retificacao_evtp_J
			End Get
		End Property

		Public ReadOnly Property AcaoEvento_evtp() As JoinCondition
			Get
				If _AcaoEvento_evtp_J Is Nothing Then
					_AcaoEvento_evtp_J = TearOff.AcaoEvento_evtp
				End If
				Return _AcaoEvento_evtp_J
			End Get
		End Property

		Public ReadOnly Property IdRegistro_evtp() As JoinCondition
			Get
				If _IdRegistro_evtp_J Is Nothing Then
					_IdRegistro_evtp_J = TearOff.IdRegistro_evtp
				End If
				Return _IdRegistro_evtp_J
			End Get
		End Property

		Public ReadOnly Property XMLEvento_evtp() As JoinCondition
			Get
				If _XMLEvento_evtp_J Is Nothing Then
					_XMLEvento_evtp_J = TearOff.XMLEvento_evtp
				End If
				Return _XMLEvento_evtp_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_evtp() As JoinCondition
			Get
				If _UsrAlt_evtp_J Is Nothing Then
					_UsrAlt_evtp_J = TearOff.UsrAlt_evtp
				End If
				Return _UsrAlt_evtp_J
			End Get
		End Property

		''' <summary>
		''' The aggregate tear-off also has a CodObr_evtp, but it builds an AggregateParameter for
		''' the query. This one yields a JoinCondition in the join parameter, and the two are
		''' unrelated objects.
		''' </summary>
		Public ReadOnly Property CodObr_evtp() As JoinCondition
			Get
				If _CodObr_evtp_J Is Nothing Then
					_CodObr_evtp_J = TearOff.CodObr_evtp
				End If
				Return _CodObr_evtp_J
			End Get
		End Property

		Public ReadOnly Property CodEmpEvtcRetif_evtp() As JoinCondition
			Get
				If _CodEmpEvtcRetif_evtp_J Is Nothing Then
					_CodEmpEvtcRetif_evtp_J = TearOff.CodEmpEvtcRetif_evtp
				End If
				Return _CodEmpEvtcRetif_evtp_J
			End Get
		End Property

		Public ReadOnly Property NumSeqEvtcRetif_evtp() As JoinCondition
			Get
				If _NumSeqEvtcRetif_evtp_J Is Nothing Then
					_NumSeqEvtcRetif_evtp_J = TearOff.NumSeqEvtcRetif_evtp
				End If
				Return _NumSeqEvtcRetif_evtp_J
			End Get
		End Property

		Public ReadOnly Property NumCapRH_evtp() As JoinCondition
			Get
				If _NumCapRH_evtp_J Is Nothing Then
					_NumCapRH_evtp_J = TearOff.NumCapRH_evtp
				End If
				Return _NumCapRH_evtp_J
			End Get
		End Property

		Public ReadOnly Property DataFolha_evtp() As JoinCondition
			Get
				If _DataFolha_evtp_J Is Nothing Then
					_DataFolha_evtp_J = TearOff.DataFolha_evtp
				End If
				Return _DataFolha_evtp_J
			End Get
		End Property

		Public ReadOnly Property VersaoLayout_evtp() As JoinCondition
			Get
				If _VersaoLayout_evtp_J Is Nothing Then
					_VersaoLayout_evtp_J = TearOff.VersaoLayout_evtp
				End If
				Return _VersaoLayout_evtp_J
			End Get
		End Property

		Public ReadOnly Property CodResposta_evtp() As JoinCondition
			Get
				If _CodResposta_evtp_J Is Nothing Then
					_CodResposta_evtp_J = TearOff.CodResposta_evtp
				End If
				Return _CodResposta_evtp_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_evtp() As JoinCondition
			Get
				If _DataInicio_evtp_J Is Nothing Then
					_DataInicio_evtp_J = TearOff.DataInicio_evtp
				End If
				Return _DataInicio_evtp_J
			End Get
		End Property

		Public ReadOnly Property DataTermino_evtp() As JoinCondition
			Get
				If _DataTermino_evtp_J Is Nothing Then
					_DataTermino_evtp_J = TearOff.DataTermino_evtp
				End If
				Return _DataTermino_evtp_J
			End Get
		End Property

		''' <summary>
		''' To add a column to this clause, add a field, a reset line in ClearJoinConditions and a
		''' property following this pattern.
		''' </summary>
		Public ReadOnly Property ReciboManual_evtp() As JoinCondition
			Get
				If _ReciboManual_evtp_J Is Nothing Then
					_ReciboManual_evtp_J = TearOff.ReciboManual_evtp
				End If
				Return _ReciboManual_evtp_J
			End Get
		End Property


		<System.Runtime.InteropServices.ComVisible(False)>
		Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Get-or-create access to the join conditions of one JoinParameter, keyed by the
			''' bare column name. Unlike the JoinClause properties it keeps no fields, so every
			''' read looks the key up again.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				' The tear-off keeps no other state. Any number of tear-offs built over the same
				' JoinParameter see and create the same conditions.
				Me._clause = clause
			End Sub

		Private _clause as JoinParameter

			Public ReadOnly Property CodEmp_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				' AddJoinCondition without an alias finds this condition only when this key
				' equals the parameter name with "@" removed. If they differ, the same column
				' ends up with two conditions under different keys.
				If Me._clause.JoinConditions.ContainsKey("CodEmp_evtp") then
					' A stored condition is returned untouched, keeping the operand, parameter and
					' table-name argument it was built with, whichever route created it.
					where = _clause.JoinConditions("CodEmp_evtp")
				Else
					' Conditions created here pass the table name "EventoPendente", while
					' those created by AddJoinCondition pass Nothing in that position. Which
					' route creates a condition therefore decides the value it carries.
					where = New JoinCondition("CodEmp_evtp", Parameters.CodEmp_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			''' <summary>
			''' Same get-or-create as CodEmp_evtp, with the key "NumSeq_evtp". No field is set here,
			''' so caching the result is left to JoinClause.NumSeq_evtp.
			''' </summary>
			Public ReadOnly Property NumSeq_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumSeq_evtp") then
					where = _clause.JoinConditions("NumSeq_evtp")
				Else
					' The operand is fixed at Igual on this route. To get another operand, create
					' the condition first through JoinClause.AddJoinCondition with FromJoinClause
					' Nothing and a parameter named "@NumSeq_evtp", whose key matches this one.
					where = New JoinCondition("NumSeq_evtp", Parameters.NumSeq_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumLote_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("NumLote_evtp") then
					where = _clause.JoinConditions("NumLote_evtp")
				Else
					' The column parameter always comes from Parameters.NumLote_evtp here, unlike
					' AddJoinCondition, where the caller supplies it.
					where = New JoinCondition("NumLote_evtp", Parameters.NumLote_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ChaveAcesso_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("ChaveAcesso_evtp") then
					where = _clause.JoinConditions("ChaveAcesso_evtp")
				Else
					where = New JoinCondition("ChaveAcesso_evtp", Parameters.ChaveAcesso_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTipo_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("CodTipo_evtp") then
					where = _clause.JoinConditions("CodTipo_evtp")
				Else
					where = New JoinCondition("CodTipo_evtp", Parameters.CodTipo_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Situacao_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				' The key string appears three times: in ContainsKey, in the indexer and as the
				' new condition's key. All three must change together, or a read will fail to find
				' what it created.
				If Me._clause.JoinConditions.ContainsKey("Situacao_evtp") then
					where = _clause.JoinConditions("Situacao_evtp")
				Else
					where = New JoinCondition("Situacao_evtp", Parameters.Situacao_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property GrupoEvento_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("GrupoEvento_evtp") then
					where = _clause.JoinConditions("GrupoEvento_evtp")
				Else
					where = New JoinCondition("GrupoEvento_evtp", Parameters.GrupoEvento_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEnvio_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("TipoEnvio_evtp") then
					where = _clause.JoinConditions("TipoEnvio_evtp")
				Else
					' Each read repeats the lookup, so reading TipoEnvio_evtp through the tear-off
					' many times still leaves only one condition under this key.
					where = New JoinCondition("TipoEnvio_evtp", Parameters.TipoEnvio_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ReciboEntrega_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("ReciboEntrega_evtp") then
					where = _clause.JoinConditions("ReciboEntrega_evtp")
				Else
					where = New JoinCondition("ReciboEntrega_evtp", Parameters.ReciboEntrega_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoAmbiente_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("TipoAmbiente_evtp") then
					where = _clause.JoinConditions("TipoAmbiente_evtp")
				Else
					where = New JoinCondition("TipoAmbiente_evtp", Parameters.TipoAmbiente_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property ProcEmissao_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("ProcEmissao_evtp") then
					where = _clause.JoinConditions("ProcEmissao_evtp")
				Else
					where = New JoinCondition("ProcEmissao_evtp", Parameters.ProcEmissao_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property VerProcEmissao_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("VerProcEmissao_evtp") then
					where = _clause.JoinConditions("VerProcEmissao_evtp")
				Else
					where = New JoinCondition("VerProcEmissao_evtp", Parameters.VerProcEmissao_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodResProc_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("CodResProc_evtp") then
					where = _clause.JoinConditions("CodResProc_evtp")
				Else
					where = New JoinCondition("CodResProc_evtp", Parameters.CodResProc_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCadastro_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DtCadastro_evtp") then
					where = _clause.JoinConditions("DtCadastro_evtp")
				Else
					where = New JoinCondition("DtCadastro_evtp", Parameters.DtCadastro_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtEntrega_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DtEntrega_evtp") then
					where = _clause.JoinConditions("DtEntrega_evtp")
				Else
					where = New JoinCondition("DtEntrega_evtp", Parameters.DtEntrega_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtRetorno_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("DtRetorno_evtp") then
					where = _clause.JoinConditions("DtRetorno_evtp")
				Else
					where = New JoinCondition("DtRetorno_evtp", Parameters.DtRetorno_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Retificacao_evtp() As JoinCondition
				Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey("Retificacao_evtp") then
					where = _clause.JoinConditions("Retificacao_evtp")
				Else
					' Like the other tear-off properties, this one never consults JoinClause's
					' fields. A condition created here is cached on a clause only when read
					' through JoinClause.Retificacao_evtp.
					where = New JoinCondition("Retificacao_evtp", Parameters.Retificacao_evtp, "", WhereParameter.Operand.Igual, False, Nothing, "EventoPendente")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		End Class

	End Class

	
	#End Region	
	
End Class
