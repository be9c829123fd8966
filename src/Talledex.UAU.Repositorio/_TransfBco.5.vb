' Builds per-column filter and aggregate parameters for queries on the _TransfBco entity. In
' WhereClause, a tear-off object makes a fresh WhereParameter with the Equal operand on every
' property read and adds it at once to the entity's Query under the entity's QuerySource. The
' cached properties on WhereClause keep the first parameter per column, so repeated reads add no
' more conditions. WhereClauseReset clears those caches and then flushes the query's where
' parameters, so a new set of conditions can be built after it. AggregateClause holds its entity,
' creates its own tear-off on first use and caches one AggregateParameter per column for as long
' as the clause exists, with no reset. The entity's Query is the shared state that the where
' tear-off and the reset both change, so the order of reads and resets decides which conditions
' the query holds.
Imports System

Imports Talledex.UAU.DAL

Imports System.Data.SqlClient

Partial Public MustInherit Class _TransfBco
	Inherits Talledex.UAU.DAL.SqlClientEntity

	#Region "Where Clause"
    Partial Public Class WhereClause

		''' <summary>
		''' Builds filter parameters on demand. Every property read creates a new WhereParameter and
		''' registers it with the entity's query straight away. ComVisible(False) keeps this type
		''' out of the COM type library.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

			''' <summary>
			''' The clause gives access to the entity whose Query receives every parameter built
			''' here. Passing Nothing is accepted, but then the first property read throws a
			''' NullReferenceException.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				' No check is made here. Each property later reaches the entity through this
				' stored clause at the moment it is read, so parameters go to whatever Query and
				' QuerySource the entity exposes at that time.
				Me._clause = clause
			End Sub

			''' <summary>
			''' Registration happens on each read. Reading this property twice, even from a debugger
			''' watch, adds two Empresa_tb conditions to the WHERE clause. Use the cached property
			''' on WhereClause to get a single condition per column.
			''' </summary>
			Public ReadOnly Property Empresa_tb() As WhereParameter
				Get
					' The column name is the same string as the property and the Parameters
					' member. The operand starts as Equal until the caller picks another.
					Dim where As WhereParameter = New WhereParameter("Empresa_tb", Parameters.Empresa_tb, WhereParameter.Operand.Equal)
					' The parameter is added to the query before it is returned, so the caller
					' never has to register it.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					' The returned object is the one just registered. Changes the caller makes to
					' it, such as its operand or value, are made to that registered parameter and
					' not to a copy built here.
					Return where
				End Get
			End Property

			''' <summary>
			''' Same build-and-register pattern as Empresa_tb. The column string "NumDoc_tb" and
			''' Parameters.NumDoc_tb must stay matched; otherwise the condition names one column but
			''' takes its parameter definition from another.
			''' </summary>
			Public ReadOnly Property NumDoc_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumDoc_tb", Parameters.NumDoc_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Reading TearOff.Data_tb twice and setting only the second result leaves two Data_tb
			''' conditions on the query, and only one of them carries the caller's settings.
			''' </summary>
			Public ReadOnly Property Data_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Data_tb", Parameters.Data_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' BcoDeb_tb and ContaDeb_tb below are separate reads. Filtering on both adds two
			''' independent conditions, each with its own Equal operand until changed.
			''' </summary>
			Public ReadOnly Property BcoDeb_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BcoDeb_tb", Parameters.BcoDeb_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaDeb_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ContaDeb_tb", Parameters.ContaDeb_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BcoCred_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("BcoCred_tb", Parameters.BcoCred_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ContaCred_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ContaCred_tb", Parameters.ContaCred_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Each read of Valor_tb adds a new condition, whatever the caller later does with the
			''' result, so a read used only to inspect the parameter still changes the query.
			''' </summary>
			Public ReadOnly Property Valor_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Valor_tb", Parameters.Valor_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrAlt_tb", Parameters.UsrAlt_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Every tear-off property starts at Equal. Any other comparison has to be set on the
			''' returned parameter by the caller, because nothing here takes an operand.
			''' </summary>
			Public ReadOnly Property Obs_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Obs_tb", Parameters.Obs_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Tipo_tb", Parameters.Tipo_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Status_tb", Parameters.Status_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HistLanc_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HistLanc_tb", Parameters.HistLanc_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFin_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CategMovFin_tb", Parameters.CategMovFin_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The column string keeps the capital T of the property name, "Anexos_Tb". It is
			''' passed as it stands, unlike the lower-case "_tb" suffix of the other columns.
			''' </summary>
			Public ReadOnly Property Anexos_Tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Anexos_Tb", Parameters.Anexos_Tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("UsrCad_tb", Parameters.UsrCad_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataCad_tb", Parameters.DataCad_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataAlt_tb", Parameters.DataAlt_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' NossoNumero_tb is the first of the columns whose cached WhereClause property appears
			''' below. That property reads this one at most once between resets.
			''' </summary>
			Public ReadOnly Property NossoNumero_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NossoNumero_tb", Parameters.NossoNumero_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FormaPgto_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("FormaPgto_tb", Parameters.FormaPgto_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoPgto_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoPgto_tb", Parameters.TipoPgto_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapDebito_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapDebito_tb", Parameters.CapDebito_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CapCredito_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CapCredito_tb", Parameters.CapCredito_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaCred_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EmpresaCred_tb", Parameters.EmpresaCred_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' HistLancCred_tb and HistLanc_tb are different columns with separate parameters, and
			''' reading one never registers the other.
			''' </summary>
			Public ReadOnly Property HistLancCred_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HistLancCred_tb", Parameters.HistLancCred_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoTransf_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoTransf_tb", Parameters.TipoTransf_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Externa_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Externa_tb", Parameters.Externa_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraDeb_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObraDeb_tb", Parameters.ObraDeb_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraCred_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ObraCred_tb", Parameters.ObraCred_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConvenioConta_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("ConvenioConta_tb", Parameters.ConvenioConta_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CategMovFinDebito_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CategMovFinDebito_tb", Parameters.CategMovFinDebito_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataExtratoAud_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DataExtratoAud_tb", Parameters.DataExtratoAud_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EnviarSPEDReinf_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("EnviarSPEDReinf_tb", Parameters.EnviarSPEDReinf_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Last tear-off property. A new column needs one entry here, one cached property, one
			''' cache field and one line in WhereClauseReset, or that column will not follow the
			''' same register-once-and-reset rules.
			''' </summary>
			Public ReadOnly Property CodigoTnrr_tb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodigoTnrr_tb", Parameters.CodigoTnrr_tb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set only by the constructor and used to reach the entity's Query.
			''' </summary>
			Private _clause as WhereClause
		End Class

		''' <summary>
		''' Cached access. The first read takes a parameter from the tear-off, which registers it.
		''' Later reads return that same parameter until WhereClauseReset. So setting a value
		''' several times still gives one NossoNumero_tb condition.
		''' </summary>
		Public ReadOnly Property NossoNumero_tb() As WhereParameter 
			Get
				' The cache is filled only when it is Nothing. Any later read skips the tear-off,
				' so nothing more is registered.
				If _NossoNumero_tb_W Is Nothing Then
					' Going through TearOff here is what registers the condition. The cache only
					' remembers the parameter and never adds it to the query on its own.
					_NossoNumero_tb_W = TearOff.NossoNumero_tb
				End If
				' Example: three reads of NossoNumero_tb between resets make one tear-off call and
				' return the same parameter three times. The query then holds one NossoNumero_tb
				' condition, not three.
				Return _NossoNumero_tb_W
			End Get
		End Property

		Public ReadOnly Property FormaPgto_tb() As WhereParameter 
			Get
				If _FormaPgto_tb_W Is Nothing Then
					' The first read after construction or after WhereClauseReset registers a
					' FormaPgto_tb condition, even if the caller never sets a value on it.
					_FormaPgto_tb_W = TearOff.FormaPgto_tb
				End If
				Return _FormaPgto_tb_W
			End Get
		End Property

		Public ReadOnly Property TipoPgto_tb() As WhereParameter 
			Get
				If _TipoPgto_tb_W Is Nothing Then
					' Mixing this cached property with TearOff.TipoPgto_tb adds a second
					' TipoPgto_tb condition, because the tear-off ignores the cache.
					_TipoPgto_tb_W = TearOff.TipoPgto_tb
				End If
				Return _TipoPgto_tb_W
			End Get
		End Property

		Public ReadOnly Property CapDebito_tb() As WhereParameter 
			Get
				If _CapDebito_tb_W Is Nothing Then
					' CapDebito_tb and CapCredito_tb have separate caches, so filtering on one
					' leaves the other absent from the query.
					_CapDebito_tb_W = TearOff.CapDebito_tb
				End If
				Return _CapDebito_tb_W
			End Get
		End Property

		Public ReadOnly Property CapCredito_tb() As WhereParameter 
			Get
				If _CapCredito_tb_W Is Nothing Then
					_CapCredito_tb_W = TearOff.CapCredito_tb
				End If
				Return _CapCredito_tb_W
			End Get
		End Property

		Public ReadOnly Property EmpresaCred_tb() As WhereParameter 
			Get
				If _EmpresaCred_tb_W Is Nothing Then
					' The test is on the cache field alone. A parameter flushed from the query by
					' some other route would still be returned here until WhereClauseReset clears
					' the field.
					_EmpresaCred_tb_W = TearOff.EmpresaCred_tb
				End If
				Return _EmpresaCred_tb_W
			End Get
		End Property

		Public ReadOnly Property HistLancCred_tb() As WhereParameter 
			Get
				If _HistLancCred_tb_W Is Nothing Then
					_HistLancCred_tb_W = TearOff.HistLancCred_tb
				End If
				Return _HistLancCred_tb_W
			End Get
		End Property

		Public ReadOnly Property TipoTransf_tb() As WhereParameter 
			Get
				If _TipoTransf_tb_W Is Nothing Then
					' Between resets, every caller that reads TipoTransf_tb shares this one
					' parameter, so a value set by one caller is seen by the others.
					_TipoTransf_tb_W = TearOff.TipoTransf_tb
				End If
				Return _TipoTransf_tb_W
			End Get
		End Property

		Public ReadOnly Property Externa_tb() As WhereParameter 
			Get
				If _Externa_tb_W Is Nothing Then
					_Externa_tb_W = TearOff.Externa_tb
				End If
				Return _Externa_tb_W
			End Get
		End Property

		Public ReadOnly Property ObraDeb_tb() As WhereParameter 
			Get
				If _ObraDeb_tb_W Is Nothing Then
					' ObraDeb_tb and ObraCred_tb follow the same rule: the first read registers
					' the parameter, and later reads return it unchanged.
					_ObraDeb_tb_W = TearOff.ObraDeb_tb
				End If
				Return _ObraDeb_tb_W
			End Get
		End Property

		Public ReadOnly Property ObraCred_tb() As WhereParameter 
			Get
				If _ObraCred_tb_W Is Nothing Then
					_ObraCred_tb_W = TearOff.ObraCred_tb
				End If
				Return _ObraCred_tb_W
			End Get
		End Property

		Public ReadOnly Property ConvenioConta_tb() As WhereParameter 
			Get
				If _ConvenioConta_tb_W Is Nothing Then
					' The getter has no parameter and no lock. Whichever read first finds the
					' cache empty makes the tear-off call and registers the parameter.
					_ConvenioConta_tb_W = TearOff.ConvenioConta_tb
				End If
				Return _ConvenioConta_tb_W
			End Get
		End Property

		Public ReadOnly Property CategMovFinDebito_tb() As WhereParameter 
			Get
				If _CategMovFinDebito_tb_W Is Nothing Then
					_CategMovFinDebito_tb_W = TearOff.CategMovFinDebito_tb
				End If
				Return _CategMovFinDebito_tb_W
			End Get
		End Property

		Public ReadOnly Property DataExtratoAud_tb() As WhereParameter 
			Get
				If _DataExtratoAud_tb_W Is Nothing Then
					' After WhereClauseReset, the next read finds Nothing here and registers a new
					' DataExtratoAud_tb parameter. A parameter a caller kept from before the reset
					' is no longer returned.
					_DataExtratoAud_tb_W = TearOff.DataExtratoAud_tb
				End If
				Return _DataExtratoAud_tb_W
			End Get
		End Property

		Public ReadOnly Property EnviarSPEDReinf_tb() As WhereParameter 
			Get
				If _EnviarSPEDReinf_tb_W Is Nothing Then
					' Filled once per reset cycle. Reading EnviarSPEDReinf_tb for any reason,
					' including just to check it, adds the condition to the query.
					_EnviarSPEDReinf_tb_W = TearOff.EnviarSPEDReinf_tb
				End If
				Return _EnviarSPEDReinf_tb_W
			End Get
		End Property

		Public ReadOnly Property CodigoTnrr_tb() As WhereParameter 
			Get
				If _CodigoTnrr_tb_W Is Nothing Then
					' CodigoTnrr_tb is the last cached where property. It uses the same
					' cache-or-tear-off step as the others.
					_CodigoTnrr_tb_W = TearOff.CodigoTnrr_tb
				End If
				Return _CodigoTnrr_tb_W
			End Get
		End Property


		''' <summary>
		''' Drops every cached where parameter and then flushes the query's where parameters. The
		''' next read of any filter property builds and registers a fresh one.
		''' </summary>
		Public Sub WhereClauseReset()

		' Every column cache must be cleared here. A cache left set would keep returning a
		' parameter from before the reset, and no new one would be registered for that column.
		_Empresa_tb_W = Nothing
		' Each field is set back to Nothing, whether or not its property was ever read, so
		' clearing a cache that was never filled has no effect.
		_NumDoc_tb_W = Nothing
		_Data_tb_W = Nothing
		_BcoDeb_tb_W = Nothing
		_ContaDeb_tb_W = Nothing
		_BcoCred_tb_W = Nothing
		_ContaCred_tb_W = Nothing
		_Valor_tb_W = Nothing
		_UsrAlt_tb_W = Nothing
		_Obs_tb_W = Nothing
		_Tipo_tb_W = Nothing
		_Status_tb_W = Nothing
		_HistLanc_tb_W = Nothing
		_CategMovFin_tb_W = Nothing
		_Anexos_Tb_W = Nothing
		_UsrCad_tb_W = Nothing
		_DataCad_tb_W = Nothing
		_DataAlt_tb_W = Nothing
		' Once this is Nothing, the next NossoNumero_tb read goes through the tear-off again,
		' which is how a fresh condition gets into the flushed query.
		_NossoNumero_tb_W = Nothing
		_FormaPgto_tb_W = Nothing
		_TipoPgto_tb_W = Nothing
		_CapDebito_tb_W = Nothing
		_CapCredito_tb_W = Nothing
		_EmpresaCred_tb_W = Nothing
		_HistLancCred_tb_W = Nothing
		_TipoTransf_tb_W = Nothing
		_Externa_tb_W = Nothing
		_ObraDeb_tb_W = Nothing
		_ObraCred_tb_W = Nothing
		_ConvenioConta_tb_W = Nothing
		_CategMovFinDebito_tb_W = Nothing
		_DataExtratoAud_tb_W = Nothing
		_EnviarSPEDReinf_tb_W = Nothing
		' Last cache cleared. A column whose cache is missing from this list would keep returning
		' its parameter from before the reset, and that parameter would not be registered again
		' after the flush.
		_CodigoTnrr_tb_W = Nothing
			' Clearing the caches alone would leave the conditions already added to the query in
			' place. The flush comes after the caches are cleared, so the clause and the query
			' both start empty.
			Me._entity.Query.FlushWhereParameters()

		End Sub
    End Class

	#End Region	

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class AggregateClause

		''' <summary>
		''' The entity is stored so the aggregate tear-off can reach it through this clause.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			' No check for Nothing is made. The entity is only stored here and is used through the
			' clause by the aggregate tear-off.
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and then reused for the life of this clause. It receives Me, so it
		''' works against this clause's entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter 
			Get
				' Tested on each read, so only the first read of TearOff, made directly or through
				' any cached aggregate property, creates the tear-off object.
				If _tearOff Is Nothing Then
					' The tear-off is given this clause, not the entity, so it reaches the entity
					' through this clause.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				' Every later read returns this same instance, so all cached aggregate properties
				' draw from one tear-off.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Cached access. Only the first read goes to the tear-off. This class has no reset method,
		''' so the same parameter is returned for as long as the clause exists.
		''' </summary>
		Public ReadOnly Property Empresa_tb() As AggregateParameter 
			Get
				If _Empresa_tb_W Is Nothing Then
					' Example: the first read of Empresa_tb calls TearOff, which creates the
					' tear-off if no other property has yet, and stores the result. A second read
					' returns that stored parameter with no tear-off call.
					_Empresa_tb_W = TearOff.Empresa_tb
				End If
				Return _Empresa_tb_W
			End Get
		End Property

		Public ReadOnly Property NumDoc_tb() As AggregateParameter 
			Get
				If _NumDoc_tb_W Is Nothing Then
					' Unlike the where tear-off, nothing in this class shows the aggregate
					' tear-off adding anything to the query. This getter only caches what the
					' tear-off returns.
					_NumDoc_tb_W = TearOff.NumDoc_tb
				End If
				Return _NumDoc_tb_W
			End Get
		End Property

		Public ReadOnly Property Data_tb() As AggregateParameter 
			Get
				If _Data_tb_W Is Nothing Then
					' Data_tb has its own cache field, so reading it never fills or changes the
					' cache of any other column.
					_Data_tb_W = TearOff.Data_tb
				End If
				Return _Data_tb_W
			End Get
		End Property

		Public ReadOnly Property BcoDeb_tb() As AggregateParameter 
			Get
				If _BcoDeb_tb_W Is Nothing Then
					_BcoDeb_tb_W = TearOff.BcoDeb_tb
				End If
				Return _BcoDeb_tb_W
			End Get
		End Property

		Public ReadOnly Property ContaDeb_tb() As AggregateParameter 
			Get
				If _ContaDeb_tb_W Is Nothing Then
					_ContaDeb_tb_W = TearOff.ContaDeb_tb
				End If
				Return _ContaDeb_tb_W
			End Get
		End Property

		Public ReadOnly Property BcoCred_tb() As AggregateParameter 
			Get
				If _BcoCred_tb_W Is Nothing Then
					' The cache keeps the first parameter for the life of the clause. Settings a
					' caller puts on it stay on the object returned by every later read.
					_BcoCred_tb_W = TearOff.BcoCred_tb
				End If
				Return _BcoCred_tb_W
			End Get
		End Property

		Public ReadOnly Property ContaCred_tb() As AggregateParameter 
			Get
				If _ContaCred_tb_W Is Nothing Then
					_ContaCred_tb_W = TearOff.ContaCred_tb
				End If
				Return _ContaCred_tb_W
			End Get
		End Property

		Public ReadOnly Property Valor_tb() As AggregateParameter 
			Get
				If _Valor_tb_W Is Nothing Then
					' Valor_tb follows the same one-time lookup. The tear-off is consulted only
					' while _Valor_tb_W is still Nothing.
					_Valor_tb_W = TearOff.Valor_tb
				End If
				Return _Valor_tb_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_tb() As AggregateParameter 
			Get
				If _UsrAlt_tb_W Is Nothing Then
					_UsrAlt_tb_W = TearOff.UsrAlt_tb
				End If
				Return _UsrAlt_tb_W
			End Get
		End Property

		Public ReadOnly Property Obs_tb() As AggregateParameter 
			Get
				If _Obs_tb_W Is Nothing Then
					_Obs_tb_W = TearOff.Obs_tb
				End If
				Return _Obs_tb_W
			End Get
		End Property

		Public ReadOnly Property Tipo_tb() As AggregateParameter 
			Get
				If _Tipo_tb_W Is Nothing Then
					' Tipo_tb and TipoPgto_tb are separate columns, and each has its own cache and
					' its own tear-off property.
					_Tipo_tb_W = TearOff.Tipo_tb
				End If
				Return _Tipo_tb_W
			End Get
		End Property

		Public ReadOnly Property Status_tb() As AggregateParameter 
			Get
				If _Status_tb_W Is Nothing Then
					_Status_tb_W = TearOff.Status_tb
				End If
				Return _Status_tb_W
			End Get
		End Property

		Public ReadOnly Property HistLanc_tb() As AggregateParameter 
			Get
				If _HistLanc_tb_W Is Nothing Then
					_HistLanc_tb_W = TearOff.HistLanc_tb
				End If
				Return _HistLanc_tb_W
			End Get
		End Property

		Public ReadOnly Property CategMovFin_tb() As AggregateParameter 
			Get
				If _CategMovFin_tb_W Is Nothing Then
					_CategMovFin_tb_W = TearOff.CategMovFin_tb
				End If
				Return _CategMovFin_tb_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Tb() As AggregateParameter 
			Get
				If _Anexos_Tb_W Is Nothing Then
					' The capital T in Anexos_Tb is used in the property, the cache field and the
					' tear-off member alike.
					_Anexos_Tb_W = TearOff.Anexos_Tb
				End If
				Return _Anexos_Tb_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_tb() As AggregateParameter 
			Get
				If _UsrCad_tb_W Is Nothing Then
					' UsrCad_tb is the last cached aggregate property. It uses the same fill-once
					' step as the rest.
					_UsrCad_tb_W = TearOff.UsrCad_tb
				End If
				Return _UsrCad_tb_W
			End Get
		End Property

		''' <summary>
		''' Each cache is Nothing until its property is first read, and nothing in this class sets
		''' it back to Nothing.
		''' </summary>
		Private _Empresa_tb_W As AggregateParameter = Nothing
		''' <summary>
		''' One cache per column, each named after its column with a _W suffix. Each property reads
		''' and writes only its own field.
		''' </summary>
		Private _NumDoc_tb_W As AggregateParameter = Nothing
		Private _Data_tb_W As AggregateParameter = Nothing
		Private _BcoDeb_tb_W As AggregateParameter = Nothing
		Private _ContaDeb_tb_W As AggregateParameter = Nothing
		Private _BcoCred_tb_W As AggregateParameter = Nothing
		Private _ContaCred_tb_W As AggregateParameter = Nothing
		Private _Valor_tb_W As AggregateParameter = Nothing
		Private _UsrAlt_tb_W As AggregateParameter = Nothing
		Private _Obs_tb_W As AggregateParameter = Nothing
		Private _Tipo_tb_W As AggregateParameter = Nothing
		Private _Status_tb_W As AggregateParameter = Nothing
		Private _HistLanc_tb_W As AggregateParameter = Nothing
		Private _CategMovFin_tb_W As AggregateParameter = Nothing
		Private _Anexos_Tb_W As AggregateParameter = Nothing
		Private _UsrCad_tb_W As AggregateParameter = Nothing
		Private _DataCad_tb_W As AggregateParameter = Nothing
		Private _DataAlt_tb_W As AggregateParameter = Nothing
		Private _NossoNumero_tb_W As AggregateParameter = Nothing
		Private _FormaPgto_tb_W As AggregateParameter = Nothing
		Private _TipoPgto_tb_W As AggregateParameter = Nothing
		Private _CapDebito_tb_W As AggregateParameter = Nothing
		Private _CapCredito_tb_W As AggregateParameter = Nothing
		Private _EmpresaCred_tb_W As AggregateParameter = Nothing
		Private _HistLancCred_tb_W As AggregateParameter = Nothing
		Private _TipoTransf_tb_W As AggregateParameter = Nothing
		Private _Externa_tb_W As AggregateParameter = Nothing
		Private _ObraDeb_tb_W As AggregateParameter = Nothing
		Private _ObraCred_tb_W As AggregateParameter = Nothing
		Private _ConvenioConta_tb_W As AggregateParameter = Nothing
		Private _CategMovFinDebito_tb_W As AggregateParameter = Nothing
		Private _DataExtratoAud_tb_W As AggregateParameter = Nothing
		Private _EnviarSPEDReinf_tb_W As AggregateParameter = Nothing
		Private _CodigoTnrr_tb_W As AggregateParameter = Nothing

		''' <summary>
		''' Set only by the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Starts as Nothing and is set only by the TearOff property. After that it is shared by
		''' every cached aggregate property of this clause.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	End Class	
	#End Region	

End Class
