' Maps the SimulacoesConf table onto an entity built on SqlClientEntity. Typed and string-form
' properties read and write the current row through per-column Field slots, and nested builder
' classes add where, aggregate and join conditions to the entity's Query. Loading runs text SQL
' through LoadFromSql, while Insert, Alter and Delete validate a SimulacoesConfInfo and then call
' the base class, which builds its commands through GetInsertCommand, GetUpdateCommand and
' GetDeleteCommand. The Parameters class holds the column names, types and sizes, and the insert
' column list, the update text and the join conditions are all built from it. The load, delete and
' primary-key list share the key order Empresa, Numcot, Numero, ObraCot, while CreateParameters
' uses its own order for insert and update. The where, aggregate, joins and COM column-name
' helpers are each created on first use and kept for the life of the entity.
#Region "Includes"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized


Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports System.Text
Imports System.Runtime.InteropServices
Imports UAUADODB
#End Region

''' <summary>
''' Base entity for SimulacoesConf. It loads all rows or one row by the four-part key Empresa_Smlc,
''' Numcot_Smlc, Numero_Smlc, ObraCot_Smlc, validates Info objects, and supplies the insert, update
''' and delete commands to the base class.
''' </summary>
Public MustInherit Class _SimulacoesConf
	Inherits SqlClientEntity

	''' <summary>
	''' Every typed property and every s_ property of this instance passes one of these slots to
	''' GetField together with the column name. The slots are auto-properties that start as Nothing,
	''' and how GetField uses them is left to the base class.
	''' </summary>
	Private fields As MyFields = New MyFields

	''' <summary>
	''' QuerySource is also read by the where tear-off when it registers a condition, and by the
	''' command builders. A derived class therefore gets a usable table name only after this
	''' constructor has run.
	''' </summary>
	Public Sub New()
		' QuerySource is the table name used in every statement built here.
		Me.QuerySource = "SimulacoesConf"
	End Sub

	''' <summary>
	''' This override only forwards to the base. The Info overload further down calls MyBase.AddNew
	''' directly. In VB that call goes to the SqlClientEntity version and skips this override and
	''' any override of it in a derived class.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row, with no parameters and no filter.
	''' </summary>
	Public Function LoadAll() As Boolean
		' Params is passed as Nothing because the statement has no placeholders. The table name is
		' used without brackets here, while LoadByPrimaryKey and the command builders wrap it in
		' square brackets. The Boolean result is whatever LoadFromSql returns.
		Dim params As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Overridable, so a derived entity can replace the key lookup. Each key in the ListDictionary
	''' is a Parameter object read from Parameters, and each value is the matching argument. The
	''' dictionary provides both the declaration text and the values for LoadFromSql, and the
	''' Boolean comes straight from that call.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_Smlc As Short, ByVal Numcot_Smlc As Integer, ByVal Numero_Smlc As Short, ByVal ObraCot_Smlc As String) As Boolean
		Dim params As ListDictionary = New ListDictionary
		Dim strWhere As String = ""

		' The key parameters are added in the order Empresa, Numcot, Numero, ObraCot. This is the
		' same order GetPrimaryKeyFields returns and GetDeleteCommand appends, so keep all three
		' in step.
		params.Add(Parameters.Empresa_Smlc, Empresa_Smlc)
		params.Add(Parameters.Numcot_Smlc, Numcot_Smlc)
		params.Add(Parameters.Numero_Smlc, Numero_Smlc)
		params.Add(Parameters.ObraCot_Smlc, ObraCot_Smlc)

		' The text built from params goes ahead of the SELECT in the same command string.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		' strWhere is still empty at this point, so the statement ends with "WHERE ". The key
		' predicate from GetWherePrimaryKey is appended in the LoadFromSql call below.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()

		' The final command text is the parameter declaration from CriaDeclaracaoParametros, then
		' SELECT * FROM [SimulacoesConf] WHERE, then the primary-key predicate. The same params
		' dictionary that produced the declaration is passed along with it.
		Return MyBase.LoadFromSql(strSQL & strWhere, params, CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
	''' <summary>
	''' Holds the per-column WhereParameter objects for one entity. Reading a column property
	''' registers an equality condition on the entity's Query under QuerySource. The condition stays
	''' registered until WhereClauseReset flushes the query's where list.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause

		''' <summary>
		''' Where passes Me, so _entity is the owning entity. The nested tear-off reaches its Query
		''' and QuerySource through this field, which it can read because a nested class may use the
		''' outer class's private members.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Each TearOff property builds a new WhereParameter and registers it with the
				' query, so reading one twice adds two conditions. The cached properties below
				' read it once per reset.
				If _tearOff Is Nothing Then
					' The tear-off is created once per WhereClause and WhereClauseReset does not
					' clear it. It has no state of its own apart from the back-reference, so
					' reusing it after a reset makes no difference.
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Every read of a property here constructs a new WhereParameter and registers it on the
		''' query. Because the cached properties of WhereClause give back one object per reset,
		''' reading these directly is the only way in this class to put more than one condition on
		''' the same column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning WhereClause so that each property can reach _clause._entity, which
			''' holds both the Query and the table name used for registration.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_Smlc() As WhereParameter
				Get
					' The column name and the parameter describe the same column, so the
					' condition's name is the parameter name without "@". Operand.Equal is the
					' operand passed at construction.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_Smlc, Parameters.Empresa_Smlc, WhereParameter.Operand.Equal)
					' Registration happens before the Return. Any read of this property adds the
					' condition, even if the caller ignores the returned object.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraCot_Smlc() As WhereParameter
				Get
					' ObraCot_Smlc is the only key column with a text parameter, VarChar of size
					' 5. The other key columns are SmallInt or Int.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraCot_Smlc, Parameters.ObraCot_Smlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Numero_Smlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Numero_Smlc, Parameters.Numero_Smlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Numcot_Smlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Numcot_Smlc, Parameters.Numcot_Smlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTot_Smlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTot_Smlc, Parameters.ValorTot_Smlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_Smlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_Smlc, Parameters.Data_Smlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usr_Smlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Usr_Smlc, Parameters.Usr_Smlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IpiTotal_Smlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.IpiTotal_Smlc, Parameters.IpiTotal_Smlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Aprovada_Smlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Aprovada_Smlc, Parameters.Aprovada_Smlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Frete_Smlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Frete_Smlc, Parameters.Frete_Smlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataConf_Smlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataConf_Smlc, Parameters.DataConf_Smlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrConf_Smlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrConf_Smlc, Parameters.UsrConf_Smlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_smlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_smlc, Parameters.Anexos_smlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FechamentoAprovado_Smlc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FechamentoAprovado_Smlc, Parameters.FechamentoAprovado_Smlc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The back-reference set by the constructor. Nothing here reassigns it.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' The parameter is created and registered on first access only. Later reads return the
		''' same object, so setting its value again does not add another condition.
		''' </summary>
		Public ReadOnly Property Empresa_Smlc() As WhereParameter 
			Get
				If _Empresa_Smlc_W Is Nothing Then
					_Empresa_Smlc_W = TearOff.Empresa_Smlc
				End If
				Return _Empresa_Smlc_W
			End Get
		End Property

		Public ReadOnly Property ObraCot_Smlc() As WhereParameter 
			Get
				If _ObraCot_Smlc_W Is Nothing Then
					_ObraCot_Smlc_W = TearOff.ObraCot_Smlc
				End If
				Return _ObraCot_Smlc_W
			End Get
		End Property

		Public ReadOnly Property Numero_Smlc() As WhereParameter 
			Get
				If _Numero_Smlc_W Is Nothing Then
					_Numero_Smlc_W = TearOff.Numero_Smlc
				End If
				Return _Numero_Smlc_W
			End Get
		End Property

		Public ReadOnly Property Numcot_Smlc() As WhereParameter 
			Get
				If _Numcot_Smlc_W Is Nothing Then
					_Numcot_Smlc_W = TearOff.Numcot_Smlc
				End If
				Return _Numcot_Smlc_W
			End Get
		End Property

		Public ReadOnly Property ValorTot_Smlc() As WhereParameter 
			Get
				If _ValorTot_Smlc_W Is Nothing Then
					_ValorTot_Smlc_W = TearOff.ValorTot_Smlc
				End If
				Return _ValorTot_Smlc_W
			End Get
		End Property

		Public ReadOnly Property Data_Smlc() As WhereParameter 
			Get
				If _Data_Smlc_W Is Nothing Then
					_Data_Smlc_W = TearOff.Data_Smlc
				End If
				Return _Data_Smlc_W
			End Get
		End Property

		Public ReadOnly Property Usr_Smlc() As WhereParameter 
			Get
				If _Usr_Smlc_W Is Nothing Then
					_Usr_Smlc_W = TearOff.Usr_Smlc
				End If
				Return _Usr_Smlc_W
			End Get
		End Property

		Public ReadOnly Property IpiTotal_Smlc() As WhereParameter 
			Get
				If _IpiTotal_Smlc_W Is Nothing Then
					_IpiTotal_Smlc_W = TearOff.IpiTotal_Smlc
				End If
				Return _IpiTotal_Smlc_W
			End Get
		End Property

		Public ReadOnly Property Aprovada_Smlc() As WhereParameter 
			Get
				If _Aprovada_Smlc_W Is Nothing Then
					_Aprovada_Smlc_W = TearOff.Aprovada_Smlc
				End If
				Return _Aprovada_Smlc_W
			End Get
		End Property

		Public ReadOnly Property Frete_Smlc() As WhereParameter 
			Get
				If _Frete_Smlc_W Is Nothing Then
					_Frete_Smlc_W = TearOff.Frete_Smlc
				End If
				Return _Frete_Smlc_W
			End Get
		End Property

		Public ReadOnly Property DataConf_Smlc() As WhereParameter 
			Get
				If _DataConf_Smlc_W Is Nothing Then
					_DataConf_Smlc_W = TearOff.DataConf_Smlc
				End If
				Return _DataConf_Smlc_W
			End Get
		End Property

		Public ReadOnly Property UsrConf_Smlc() As WhereParameter 
			Get
				If _UsrConf_Smlc_W Is Nothing Then
					_UsrConf_Smlc_W = TearOff.UsrConf_Smlc
				End If
				Return _UsrConf_Smlc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_smlc() As WhereParameter 
			Get
				If _Anexos_smlc_W Is Nothing Then
					_Anexos_smlc_W = TearOff.Anexos_smlc
				End If
				Return _Anexos_smlc_W
			End Get
		End Property

		Public ReadOnly Property FechamentoAprovado_Smlc() As WhereParameter 
			Get
				If _FechamentoAprovado_Smlc_W Is Nothing Then
					_FechamentoAprovado_Smlc_W = TearOff.FechamentoAprovado_Smlc
				End If
				Return _FechamentoAprovado_Smlc_W
			End Get
		End Property

		''' <summary>
		''' One cache per column for the parameter registered through the property above. Nothing
		''' means the column has not been read since the last reset, and the next read will register
		''' a new condition.
		''' </summary>
		Private _Empresa_Smlc_W As WhereParameter = Nothing
		Private _ObraCot_Smlc_W As WhereParameter = Nothing
		Private _Numero_Smlc_W As WhereParameter = Nothing
		Private _Numcot_Smlc_W As WhereParameter = Nothing
		Private _ValorTot_Smlc_W As WhereParameter = Nothing
		Private _Data_Smlc_W As WhereParameter = Nothing
		Private _Usr_Smlc_W As WhereParameter = Nothing
		Private _IpiTotal_Smlc_W As WhereParameter = Nothing
		Private _Aprovada_Smlc_W As WhereParameter = Nothing
		Private _Frete_Smlc_W As WhereParameter = Nothing
		Private _DataConf_Smlc_W As WhereParameter = Nothing
		Private _UsrConf_Smlc_W As WhereParameter = Nothing
		Private _Anexos_smlc_W As WhereParameter = Nothing
		Private _FechamentoAprovado_Smlc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and also flushes the query's where list. The next access of
		''' a column property then registers a fresh parameter.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_Smlc_W = Nothing
		_ObraCot_Smlc_W = Nothing
		_Numero_Smlc_W = Nothing
		_Numcot_Smlc_W = Nothing
		_ValorTot_Smlc_W = Nothing
		_Data_Smlc_W = Nothing
		_Usr_Smlc_W = Nothing
		_IpiTotal_Smlc_W = Nothing
		_Aprovada_Smlc_W = Nothing
		_Frete_Smlc_W = Nothing
		_DataConf_Smlc_W = Nothing
		_UsrConf_Smlc_W = Nothing
		_Anexos_smlc_W = Nothing
		_FechamentoAprovado_Smlc_W = Nothing
            ' The flush comes after the caches are cleared. If only the caches were cleared, the
            ' old conditions would stay in the query, and the next reads would register new ones
            ' beside them.
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
		''' <summary>
		''' _entity is the entity passed in by Where. _tearOff is created on its first read and
		''' stays in place across resets.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' One WhereClause per entity, created on first use.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The clause lives as long as the entity, so its cached parameters and the
                ' conditions they registered carry across later loads until WhereClauseReset runs.
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Works the same way as WhereClause, but for aggregates. Each column property adds an
	''' AggregateParameter to the entity's Query. Unlike where parameters, these are added without
	''' the QuerySource.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause

        ''' <summary>
        ''' The entity comes from the Aggregate property, which passes Me. The tear-off reaches the
        ''' Query through this field.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' Each TearOff property builds a new AggregateParameter and adds it to the query,
				' so reading one twice adds two aggregates. The cached properties below read it
				' once per reset.
				If _tearOff Is Nothing Then
					' Created once per AggregateClause, and AggregateClauseReset does not clear
					' it. Only the per-column caches and the query's aggregate list are reset.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Each property builds a new AggregateParameter from the column name and that column's
		''' Parameters entry, then adds it to the query. The object handed back is the one that was
		''' just added.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Empresa_Smlc() As AggregateParameter
				Get
					' AddAggregateParameter runs before the Return. Reading this property directly
					' adds one more aggregate every time, whether or not the result is used.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Smlc, Parameters.Empresa_Smlc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraCot_Smlc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraCot_Smlc, Parameters.ObraCot_Smlc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Numero_Smlc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numero_Smlc, Parameters.Numero_Smlc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Numcot_Smlc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Numcot_Smlc, Parameters.Numcot_Smlc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTot_Smlc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTot_Smlc, Parameters.ValorTot_Smlc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_Smlc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_Smlc, Parameters.Data_Smlc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Usr_Smlc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usr_Smlc, Parameters.Usr_Smlc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IpiTotal_Smlc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IpiTotal_Smlc, Parameters.IpiTotal_Smlc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Aprovada_Smlc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Aprovada_Smlc, Parameters.Aprovada_Smlc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Frete_Smlc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Frete_Smlc, Parameters.Frete_Smlc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataConf_Smlc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataConf_Smlc, Parameters.DataConf_Smlc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrConf_Smlc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrConf_Smlc, Parameters.UsrConf_Smlc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_smlc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_smlc, Parameters.Anexos_smlc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FechamentoAprovado_Smlc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FechamentoAprovado_Smlc, Parameters.FechamentoAprovado_Smlc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The back-reference to the owning AggregateClause, set once in the constructor.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' Created and added to the query on first access only. Later reads return the same object.
		''' </summary>
		Public ReadOnly Property Empresa_Smlc() As AggregateParameter 
			Get
				If _Empresa_Smlc_W Is Nothing Then
					_Empresa_Smlc_W = TearOff.Empresa_Smlc
				End If
				Return _Empresa_Smlc_W
			End Get
		End Property

		Public ReadOnly Property ObraCot_Smlc() As AggregateParameter 
			Get
				If _ObraCot_Smlc_W Is Nothing Then
					_ObraCot_Smlc_W = TearOff.ObraCot_Smlc
				End If
				Return _ObraCot_Smlc_W
			End Get
		End Property

		Public ReadOnly Property Numero_Smlc() As AggregateParameter 
			Get
				If _Numero_Smlc_W Is Nothing Then
					_Numero_Smlc_W = TearOff.Numero_Smlc
				End If
				Return _Numero_Smlc_W
			End Get
		End Property

		Public ReadOnly Property Numcot_Smlc() As AggregateParameter 
			Get
				If _Numcot_Smlc_W Is Nothing Then
					_Numcot_Smlc_W = TearOff.Numcot_Smlc
				End If
				Return _Numcot_Smlc_W
			End Get
		End Property

		Public ReadOnly Property ValorTot_Smlc() As AggregateParameter 
			Get
				If _ValorTot_Smlc_W Is Nothing Then
					_ValorTot_Smlc_W = TearOff.ValorTot_Smlc
				End If
				Return _ValorTot_Smlc_W
			End Get
		End Property

		Public ReadOnly Property Data_Smlc() As AggregateParameter 
			Get
				If _Data_Smlc_W Is Nothing Then
					_Data_Smlc_W = TearOff.Data_Smlc
				End If
				Return _Data_Smlc_W
			End Get
		End Property

		Public ReadOnly Property Usr_Smlc() As AggregateParameter 
			Get
				If _Usr_Smlc_W Is Nothing Then
					_Usr_Smlc_W = TearOff.Usr_Smlc
				End If
				Return _Usr_Smlc_W
			End Get
		End Property

		Public ReadOnly Property IpiTotal_Smlc() As AggregateParameter 
			Get
				If _IpiTotal_Smlc_W Is Nothing Then
					_IpiTotal_Smlc_W = TearOff.IpiTotal_Smlc
				End If
				Return _IpiTotal_Smlc_W
			End Get
		End Property

		Public ReadOnly Property Aprovada_Smlc() As AggregateParameter 
			Get
				If _Aprovada_Smlc_W Is Nothing Then
					_Aprovada_Smlc_W = TearOff.Aprovada_Smlc
				End If
				Return _Aprovada_Smlc_W
			End Get
		End Property

		Public ReadOnly Property Frete_Smlc() As AggregateParameter 
			Get
				If _Frete_Smlc_W Is Nothing Then
					_Frete_Smlc_W = TearOff.Frete_Smlc
				End If
				Return _Frete_Smlc_W
			End Get
		End Property

		Public ReadOnly Property DataConf_Smlc() As AggregateParameter 
			Get
				If _DataConf_Smlc_W Is Nothing Then
					_DataConf_Smlc_W = TearOff.DataConf_Smlc
				End If
				Return _DataConf_Smlc_W
			End Get
		End Property

		Public ReadOnly Property UsrConf_Smlc() As AggregateParameter 
			Get
				If _UsrConf_Smlc_W Is Nothing Then
					_UsrConf_Smlc_W = TearOff.UsrConf_Smlc
				End If
				Return _UsrConf_Smlc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_smlc() As AggregateParameter 
			Get
				If _Anexos_smlc_W Is Nothing Then
					_Anexos_smlc_W = TearOff.Anexos_smlc
				End If
				Return _Anexos_smlc_W
			End Get
		End Property

		Public ReadOnly Property FechamentoAprovado_Smlc() As AggregateParameter 
			Get
				If _FechamentoAprovado_Smlc_W Is Nothing Then
					_FechamentoAprovado_Smlc_W = TearOff.FechamentoAprovado_Smlc
				End If
				Return _FechamentoAprovado_Smlc_W
			End Get
		End Property

		''' <summary>
		''' One cache per column. Nothing means no aggregate has been added for that column since
		''' the last AggregateClauseReset.
		''' </summary>
		Private _Empresa_Smlc_W As AggregateParameter = Nothing
		Private _ObraCot_Smlc_W As AggregateParameter = Nothing
		Private _Numero_Smlc_W As AggregateParameter = Nothing
		Private _Numcot_Smlc_W As AggregateParameter = Nothing
		Private _ValorTot_Smlc_W As AggregateParameter = Nothing
		Private _Data_Smlc_W As AggregateParameter = Nothing
		Private _Usr_Smlc_W As AggregateParameter = Nothing
		Private _IpiTotal_Smlc_W As AggregateParameter = Nothing
		Private _Aprovada_Smlc_W As AggregateParameter = Nothing
		Private _Frete_Smlc_W As AggregateParameter = Nothing
		Private _DataConf_Smlc_W As AggregateParameter = Nothing
		Private _UsrConf_Smlc_W As AggregateParameter = Nothing
		Private _Anexos_smlc_W As AggregateParameter = Nothing
		Private _FechamentoAprovado_Smlc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and also flushes the query's aggregate list. The next
		''' access of a column property then adds a fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_Smlc_W = Nothing
		_ObraCot_Smlc_W = Nothing
		_Numero_Smlc_W = Nothing
		_Numcot_Smlc_W = Nothing
		_ValorTot_Smlc_W = Nothing
		_Data_Smlc_W = Nothing
		_Usr_Smlc_W = Nothing
		_IpiTotal_Smlc_W = Nothing
		_Aprovada_Smlc_W = Nothing
		_Frete_Smlc_W = Nothing
		_DataConf_Smlc_W = Nothing
		_UsrConf_Smlc_W = Nothing
		_Anexos_smlc_W = Nothing
		_FechamentoAprovado_Smlc_W = Nothing
            ' As in WhereClauseReset, the query's aggregate list is flushed after the caches are
            ' cleared. Without the flush, aggregates added earlier would remain in the query
            ' beside the new ones.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

	''' <summary>
	''' One AggregateClause per entity, created on first use.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' One clause per entity, kept across loads. Its aggregates stay in the query until
            ' AggregateClauseReset is called.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' The base class calls this when it needs an insert. All fourteen parameters come from
	''' CreateParameters, so the INSERT names every column, key and non-key alike. Any new column
	''' needs an entry in CreateParameters before it can appear here.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim sqlCmd As UAUADODB.Command = New UAUADODB.Command
		Dim strColumns As StringBuilder = New StringBuilder
		Dim strValues As StringBuilder = New StringBuilder

		' adCmdText because CommandText is built below as literal SQL with positional markers, not
		' as a stored procedure name.
		sqlCmd.CommandType = CommandTypeEnum.adCmdText

		' The parameters must be appended before the loop, because the loop reads the column names
		' from sqlCmd.Parameters. With an empty collection both builders would stay empty.
		CreateParameters(sqlCmd)

		' Column names come from the parameter names with "@" removed, and every value is a
		' positional "?". Columns and values line up only because both come from this one loop, in
		' the order CreateParameters sets.
		For Each p As UAUADODB.Parameter In sqlCmd.Parameters
			' The name is bracketed after the "@" is removed. For example, "@Usr_Smlc" becomes
			' "[Usr_Smlc],", and the trailing comma is cut off after the loop.
			strColumns.Append("[" &  p.Name.Replace("@", "") & "],")
			strValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With two parameters this gives
		' "[Empresa_Smlc],[ObraCot_Smlc]" and "?,?". CreateParameters always appends fourteen
		' parameters, so neither builder is empty here.
		sqlCmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))

	
		Return sqlCmd
	End Function

	''' <summary>
	''' Uses the same fourteen parameters as the insert, in CreateParameters order. The statement
	''' text comes entirely from GetSQLUpdate, so changing the order or the set of parameters in
	''' CreateParameters also changes the update text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim sqlCmd As UAUADODB.Command = New UAUADODB.Command

		sqlCmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(sqlCmd)
		' CreateParameters must run first. GetSQLUpdate receives sqlCmd.Parameters and would
		' otherwise get an empty collection.
		sqlCmd.CommandText = GetSQLUpdate(sqlCmd.Parameters)

		Return sqlCmd
	End Function

	''' <summary>
	''' Only the four key parameters are appended, in key order. The command text is the declaration
	''' built from those four parameters, followed by the DELETE with the primary-key predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSQL As StringBuilder = New StringBuilder
		Dim sqlCmd As UAUADODB.Command = New UAUADODB.Command

		sqlCmd.CommandType = CommandTypeEnum.adCmdText

		' Appended in the key order of GetPrimaryKeyFields.
		sqlCmd.Parameters.Append(Parameters.Empresa_Smlc)
		sqlCmd.Parameters.Append(Parameters.Numcot_Smlc)
		sqlCmd.Parameters.Append(Parameters.Numero_Smlc)
		sqlCmd.Parameters.Append(Parameters.ObraCot_Smlc)
		' CommandText starts as the text built from the four key parameters. The DELETE statement
		' is appended to it, not assigned.
		sqlCmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(sqlCmd)

		sqlCmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return sqlCmd
	End Function

	''' <summary>
	''' This order sets the INSERT column order and the parameter list GetSQLUpdate receives. It
	''' differs from the key order used by the load and delete commands: ObraCot_Smlc is second here
	''' and last there.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' Each Parameters property creates a new Parameter on every read. An insert command and an
		' update command therefore never share Parameter objects, even though both are filled from
		' this method.
		cmd.Parameters.Append(Parameters.Empresa_Smlc)
		cmd.Parameters.Append(Parameters.ObraCot_Smlc)
		cmd.Parameters.Append(Parameters.Numero_Smlc)
		cmd.Parameters.Append(Parameters.Numcot_Smlc)
		cmd.Parameters.Append(Parameters.ValorTot_Smlc)
		cmd.Parameters.Append(Parameters.Data_Smlc)
		cmd.Parameters.Append(Parameters.Usr_Smlc)
		cmd.Parameters.Append(Parameters.IpiTotal_Smlc)
		cmd.Parameters.Append(Parameters.Aprovada_Smlc)
		cmd.Parameters.Append(Parameters.Frete_Smlc)
		cmd.Parameters.Append(Parameters.DataConf_Smlc)
		cmd.Parameters.Append(Parameters.UsrConf_Smlc)
		cmd.Parameters.Append(Parameters.Anexos_smlc)
		cmd.Parameters.Append(Parameters.FechamentoAprovado_Smlc)
	End Sub

	''' <summary>
	''' The key columns in the order the load and delete commands append their parameters.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Each entry is a column name without "@" and must equal the matching ColumnNames
		' constant. Changing the order here without changing LoadByPrimaryKey and GetDeleteCommand
		' breaks the rule that they append parameters in this order.
		Return New String(){ _
			"Empresa_Smlc", _
			"Numcot_Smlc", _
			"Numero_Smlc", _
			"ObraCot_Smlc"}
	End Function

	''' <summary>
	''' Positions the cursor by rewinding and then calling MoveNext Index times. An Index at or past
	''' RowCount calls MoveNext once per row after the first, and zero or a negative Index only
	''' rewinds. With RowCount 5, Item(2) makes two moves and Item(9) makes four.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If Index >= RowCount Then
            Rewind()
            ' With RowCount 0, any Index of zero or more takes this branch. Rewind runs and the
            ' loop bound is -2, so no MoveNext is made. With RowCount 1, the bound is -1, and the
            ' cursor also stays on the first row.
            For i = 0 To RowCount - 2
                MoveNext()
            Next
            Return
        End If
        If Index <= 0 Then
            Rewind()
            Return
        End If
        Rewind()
        ' 0 To Index-1 makes exactly Index moves, so Index is a zero-based row position. Item(1)
        ' ends on the second row, and Item(RowCount - 1) ends on the last row through this branch
        ' rather than the first one.
        For i = 0 To Index-1
            MoveNext()
        Next
    End Sub
    
	''' <summary>
	''' The proxy is created and passed to Query.SetJoins once. Later reads return the same proxy.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property	

	''' <summary>
	''' Nothing until Joins is first read. After that it holds the proxy that was passed to
	''' Query.SetJoins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing

#Region "Has Valida"
	''' <summary>
	''' Called by AddNew, Insert and Alter before any change is made. An exception from the null
	''' check reaches the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objSimulacoesConfInfo As SimulacoesConfInfo)
        ' The bare Throw rethrows the original exception with its stack trace. The same Try/Catch
        ' and Throw pattern wraps the other public operations below, so they add no handling of
        ' their own.
        Try
            ValidaDadosNotNull(objSimulacoesConfInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

  
	Private Sub ValidaDELETE(ByVal Empresa_Smlc As Short, ByVal Numcot_Smlc As Integer, ByVal Numero_Smlc As Short, ByVal ObraCot_Smlc As String)
        Try
            '----------------------------------------------------------------------------------------------------
            ' validações 
            '----------------------------------------------------------------------------------------------------

        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Only ObraCot_Smlc is checked. Missing names are collected with a trailing comma, for example
	''' "ObraCot_Smlc,", and passed as the second argument of ExceptionValoresInvalidos.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objSimulacoesConfInfo As SimulacoesConfInfo)
		' strCampos gathers the names of missing fields. If it is still empty after the checks,
		' every checked field was present.
		Dim strCampos As String = ""
        Try
			' Is Nothing catches only a missing reference. An ObraCot_Smlc set to an empty string
			' passes this check.
			If objSimulacoesConfInfo.ObraCot_Smlc Is Nothing Then
				 strCampos &= "ObraCot_Smlc,"
			End If

            If strCampos <> "" Then
                ' Throwing inside the Try is deliberate: the Catch below rethrows it unchanged, so
                ' the caller gets ExceptionValoresInvalidos itself.
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region " Add New "
    ''' <summary>
    ''' Insere um novo registro a partir dos dados da classe preenchida.
    ''' Só dará AddNew se a chave primária não existir. Se não fará apenas o Update do registro para os dados passados.
    ''' Esta função não faz o CommitChanges, por isso deve ser explicito depois de chamar esta função.
    ''' </summary>
	Public Overloads Sub AddNew(ByVal objSimulacoesConfInfo As SimulacoesConfInfo)
		' The Info is validated before the cursor moves or a row is added. An Info with a Nothing
		' ObraCot_Smlc therefore leaves the loaded rows and the cursor position unchanged.
		Try
		'----------------------------------------------------------------------------------------------------
		' validações 
		'----------------------------------------------------------------------------------------------------
			ValidaDados(objSimulacoesConfInfo)
	
			'----------------------------------------------------------------------------------------------------
			' faz o Update se achar a chave primária. senão dá AddNew
			'----------------------------------------------------------------------------------------------------
            If Me.RowCount <> 0 Then
                ' With rows already loaded, a found key makes the assignments below overwrite that
                ' row, and only a miss (EOF) appends a new row. With no rows loaded, no lookup is
                ' made and a row is always appended.
                MyBase.FindByPrimaryKey(objSimulacoesConfInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

			' The four key columns and Aprovada_Smlc, Frete_Smlc and FechamentoAprovado_Smlc are
			' always copied. The other columns follow the source's null state, so a null in the
			' Info makes the row column null instead of copying a value.
			Me.Empresa_Smlc = objSimulacoesConfInfo.Empresa_Smlc
			' ValidaDados has already rejected a Nothing ObraCot_Smlc, so this assignment never
			' writes Nothing into the key column.
			Me.ObraCot_Smlc = objSimulacoesConfInfo.ObraCot_Smlc
			Me.Numero_Smlc = objSimulacoesConfInfo.Numero_Smlc
			Me.Numcot_Smlc = objSimulacoesConfInfo.Numcot_Smlc
			' IsColumnNull and ColumnNames are called on the Info, so the null test reads the
			' Info's own state. SetColumnNull acts on the current row of this entity, which is
			' either the found row or the one just appended.
			If (objSimulacoesConfInfo.IsColumnNull(objSimulacoesConfInfo.ColumnNames().ValorTot_Smlc)) Then
				Me.SetColumnNull(objSimulacoesConfInfo.ColumnNames().ValorTot_Smlc)
			Else
				Me.ValorTot_Smlc = objSimulacoesConfInfo.ValorTot_Smlc
			End If
	
			If (objSimulacoesConfInfo.IsColumnNull(objSimulacoesConfInfo.ColumnNames().Data_Smlc)) Then
				Me.SetColumnNull(objSimulacoesConfInfo.ColumnNames().Data_Smlc)
			Else
				Me.Data_Smlc = objSimulacoesConfInfo.Data_Smlc
			End If
	
			If (objSimulacoesConfInfo.IsColumnNull(objSimulacoesConfInfo.ColumnNames().Usr_Smlc)) Then
				Me.SetColumnNull(objSimulacoesConfInfo.ColumnNames().Usr_Smlc)
			Else
				Me.Usr_Smlc = objSimulacoesConfInfo.Usr_Smlc
			End If
	
			If (objSimulacoesConfInfo.IsColumnNull(objSimulacoesConfInfo.ColumnNames().IpiTotal_Smlc)) Then
				Me.SetColumnNull(objSimulacoesConfInfo.ColumnNames().IpiTotal_Smlc)
			Else
				Me.IpiTotal_Smlc = objSimulacoesConfInfo.IpiTotal_Smlc
			End If
	
			Me.Aprovada_Smlc = objSimulacoesConfInfo.Aprovada_Smlc
			Me.Frete_Smlc = objSimulacoesConfInfo.Frete_Smlc
			If (objSimulacoesConfInfo.IsColumnNull(objSimulacoesConfInfo.ColumnNames().DataConf_Smlc)) Then
				Me.SetColumnNull(objSimulacoesConfInfo.ColumnNames().DataConf_Smlc)
			Else
				Me.DataConf_Smlc = objSimulacoesConfInfo.DataConf_Smlc
			End If
	
			If (objSimulacoesConfInfo.IsColumnNull(objSimulacoesConfInfo.ColumnNames().UsrConf_Smlc)) Then
				Me.SetColumnNull(objSimulacoesConfInfo.ColumnNames().UsrConf_Smlc)
			Else
				Me.UsrConf_Smlc = objSimulacoesConfInfo.UsrConf_Smlc
			End If
	
			If (objSimulacoesConfInfo.IsColumnNull(objSimulacoesConfInfo.ColumnNames().Anexos_smlc)) Then
				Me.SetColumnNull(objSimulacoesConfInfo.ColumnNames().Anexos_smlc)
			Else
				Me.Anexos_smlc = objSimulacoesConfInfo.Anexos_smlc
			End If
	
			Me.FechamentoAprovado_Smlc = objSimulacoesConfInfo.FechamentoAprovado_Smlc
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region " Insert "
    ''' <summary>
    ''' Insere um registro no banco de dados.
    ''' </summary>
	Public Overloads Sub Insert(ByVal objSimulacoesConfInfo As SimulacoesConfInfo)
		' ValidaDados runs before the base call, so an Info that fails the null check never
		' reaches MyBase.Insert. The Info is passed to the base typed as Info, which selects the
		' base-class overload that takes an Info rather than this one.
		Try
		'----------------------------------------------------------------------------------------------------
		' validações 
		'----------------------------------------------------------------------------------------------------
			ValidaDados(objSimulacoesConfInfo)

			' ObraCot_Smlc is checked before the base insert. No other column is validated here.
			MyBase.Insert(CType(objSimulacoesConfInfo, Info))
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

#Region " Alter "

    ''' <summary>
    ''' Altera  o registro a partir dos dados da classe.
    ''' </summary>
	Public Overloads Sub Alter(ByVal objSimulacoesConfInfo As SimulacoesConfInfo)
		' Same sequence as Insert: validate, then call MyBase.Alter with the Info typed as Info.
		' Unlike Delete, this method does not touch the rows already loaded in this entity.
		Try
		'----------------------------------------------------------------------------------------------------
		' validações 
		'----------------------------------------------------------------------------------------------------
			ValidaDados(objSimulacoesConfInfo)

			' ObraCot_Smlc is checked before the base update. No other column is validated here.
			MyBase.Alter(CType(objSimulacoesConfInfo, Info))
		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region
#Region " Delete "
    ''' <summary>
    ''' Apaga um determinado objeto do banco de dados utilizando sua Primary Key
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_Smlc As Short, ByVal Numcot_Smlc As Integer, ByVal Numero_Smlc As Short, ByVal ObraCot_Smlc As String)
        ' The key values are checked here by ValidaDELETE, and again by the Info overload that
        ' this method calls below.
        Try
            '----------------------------------------------------------------------------------------------------
            ' validações 
            '----------------------------------------------------------------------------------------------------
            ValidaDELETE(Empresa_Smlc, Numcot_Smlc, Numero_Smlc, ObraCot_Smlc)

            '----------------------------------------------------------------------------------------------------
            ' cria info para usar o método abaixo
            '----------------------------------------------------------------------------------------------------
            Dim objSimulacoesConfInfo As SimulacoesConfInfo = New SimulacoesConfInfo
		' Only the key fields are set on this Info. The overload below uses nothing else from it.
		objSimulacoesConfInfo.Empresa_Smlc = Empresa_Smlc
		objSimulacoesConfInfo.Numcot_Smlc = Numcot_Smlc
		objSimulacoesConfInfo.Numero_Smlc = Numero_Smlc
		objSimulacoesConfInfo.ObraCot_Smlc = ObraCot_Smlc
            ' This resolves to the Info overload below, so the base delete and the removal of the
            ' loaded row both happen there.
            Me.Delete(objSimulacoesConfInfo)
        Catch ex As Exception

            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Apaga um determinado objeto do banco de dados
    ''' </summary>
    ''' <param name="objSimulacoesConfInfo">Objeto descendente de Info</param>
    Public Overloads Sub Delete(ByVal objSimulacoesConfInfo As SimulacoesConfInfo)
        Dim objSimulacoesConf As SimulacoesConf = New SimulacoesConf
        Try
            '----------------------------------------------------------------------------------------------------
            ' validações 
            '----------------------------------------------------------------------------------------------------
            ValidaDELETE(objSimulacoesConfInfo.Empresa_Smlc, objSimulacoesConfInfo.Numcot_Smlc, objSimulacoesConfInfo.Numero_Smlc, objSimulacoesConfInfo.ObraCot_Smlc)

            ' The base Delete runs first. The code below then removes the same key from the rows
            ' held in memory, but only when some are loaded.
            MyBase.Delete(CType(objSimulacoesConfInfo, Info))

            '----------------------------------------------------------------------------------------------------
            ' faz o find da entidade para se posicionar no registro e da um delete
            '----------------------------------------------------------------------------------------------------
            If Me.RowCount <> 0 Then
                ' The position and filter are saved before the lookup moves the cursor. They are
                ' restored afterwards whether or not the key was found.
                Me.ArmazenarPosicaoEFiltro()

				' The lookup uses a new Info that carries only the four key values.
				Dim objSimulacoesConfAux As SimulacoesConfInfo = New SimulacoesConfInfo
				objSimulacoesConfAux.Empresa_Smlc = objSimulacoesConfInfo.Empresa_Smlc
				objSimulacoesConfAux.Numcot_Smlc = objSimulacoesConfInfo.Numcot_Smlc
				objSimulacoesConfAux.Numero_Smlc = objSimulacoesConfInfo.Numero_Smlc
				objSimulacoesConfAux.ObraCot_Smlc = objSimulacoesConfInfo.ObraCot_Smlc
                ' The lookup moves the cursor to the matching row, or to EOF on a miss. The If
                ' below tests EOF to tell these two cases apart.
                MyBase.FindByPrimaryKey(objSimulacoesConfAux)
                If Not Me.DefaultView.EOF Then
                    ' The matching row is removed from the view, and AcceptChanges is applied to
                    ' that row only.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' This line is inside the Try, so it runs only when the lookup and the removal
                ' both finish without an exception. Otherwise the Catch rethrows first.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch
            ' A bare Catch rethrows any exception unchanged, just as the Catch ex As Exception
            ' blocks do elsewhere in the class.
            Throw
        End Try
    End Sub

#End Region
    '''	<summary>
    ''' Devolve um objeto SimulacoesConfInfo com os dados do registro posicionado no DataSource.
    ''' </summary>
    ''' <returns>SimulacoesConfInfo</returns>
    Public Function GetInfoData() As SimulacoesConfInfo
        ' A new Info is always returned, never Nothing. If the cursor is before the first row or
        ' past the last, the Info comes back with no fields copied from the entity.
        Dim objSimulacoesConfInfo As SimulacoesConfInfo = New SimulacoesConfInfo

        ' Fields are copied only when both EOF and BOF are False. Columns that are null in the
        ' row are not copied, so the returned Info keeps its own default for them.
        If (DefaultView.EOF = False) AndAlso (DefaultView.BOF = False) Then
 			objSimulacoesConfInfo.Empresa_Smlc = Me.Empresa_Smlc
			objSimulacoesConfInfo.ObraCot_Smlc = Me.ObraCot_Smlc
			objSimulacoesConfInfo.Numero_Smlc = Me.Numero_Smlc
			objSimulacoesConfInfo.Numcot_Smlc = Me.Numcot_Smlc
			If Not Me.IsColumnNull(ColumnNames.ValorTot_Smlc) Then
				objSimulacoesConfInfo.ValorTot_Smlc = Me.ValorTot_Smlc
			End If
			If Not Me.IsColumnNull(ColumnNames.Data_Smlc) Then
				objSimulacoesConfInfo.Data_Smlc = Me.Data_Smlc
			End If
			If Not Me.IsColumnNull(ColumnNames.Usr_Smlc) Then
				objSimulacoesConfInfo.Usr_Smlc = Me.Usr_Smlc
			End If
			If Not Me.IsColumnNull(ColumnNames.IpiTotal_Smlc) Then
				objSimulacoesConfInfo.IpiTotal_Smlc = Me.IpiTotal_Smlc
			End If
			' Aprovada_Smlc, Frete_Smlc, FechamentoAprovado_Smlc and the four key columns are
			' copied without an IsColumnNull test. AddNew likewise copies these seven columns
			' without a null test, in the other direction.
			objSimulacoesConfInfo.Aprovada_Smlc = Me.Aprovada_Smlc
			objSimulacoesConfInfo.Frete_Smlc = Me.Frete_Smlc
			If Not Me.IsColumnNull(ColumnNames.DataConf_Smlc) Then
				objSimulacoesConfInfo.DataConf_Smlc = Me.DataConf_Smlc
			End If
			If Not Me.IsColumnNull(ColumnNames.UsrConf_Smlc) Then
				objSimulacoesConfInfo.UsrConf_Smlc = Me.UsrConf_Smlc
			End If
			If Not Me.IsColumnNull(ColumnNames.Anexos_smlc) Then
				objSimulacoesConfInfo.Anexos_smlc = Me.Anexos_smlc
			End If
			objSimulacoesConfInfo.FechamentoAprovado_Smlc = Me.FechamentoAprovado_Smlc
		End If

        Return objSimulacoesConfInfo
    End Function

#Region "Parameters"
	''' <summary>
	''' Each property calls the factory on every read, and nothing is stored in this class. The
	''' names match the column names with "@" added, which GetInsertCommand and AddJoinCondition
	''' strip back off.
	''' </summary>
	<ComVisible(False)> Public Class Parameters 
		
		Public Shared ReadOnly Property Empresa_Smlc As UAUADODB.Parameter
			Get
				' SmallInt matches the Short property, so the range is -32768 to 32767.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Smlc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObraCot_Smlc As UAUADODB.Parameter
			Get
				' VarChar with size 5. LoadByPrimaryKey, GetDeleteCommand, CreateParameters and
				' the join builders all read this one property, so a change to the size or type
				' here reaches all of them.
				Return UAUADODBUtil.CriaADODBAParameter("@ObraCot_Smlc", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Numero_Smlc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Numero_Smlc", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Numcot_Smlc As UAUADODB.Parameter
			Get
				' Int, matching the Integer typed property. It is the only key parameter wider
				' than SmallInt.
				Return UAUADODBUtil.CriaADODBAParameter("@Numcot_Smlc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorTot_Smlc As UAUADODB.Parameter
			Get
				' adDouble is given as a DataTypeEnum with the values 18 and 6, so this goes
				' through a different CriaADODBAParameter overload from the SqlDbType ones. The
				' typed property is a Double.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorTot_Smlc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Data_Smlc As UAUADODB.Parameter
			Get
				' The DateTime and integer parameters pass 0 as the size. Only the VarChar
				' parameters and the two adDouble parameters pass nonzero values.
				Return UAUADODBUtil.CriaADODBAParameter("@Data_Smlc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Usr_Smlc As UAUADODB.Parameter
			Get
				' Usr_Smlc and UsrConf_Smlc share VarChar of size 8. The typed String properties
				' do not limit the length before the value reaches the parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@Usr_Smlc", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property IpiTotal_Smlc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IpiTotal_Smlc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Aprovada_Smlc As UAUADODB.Parameter
			Get
				' TinyInt matches the Byte property, so the range is 0 to 255.
				Return UAUADODBUtil.CriaADODBAParameter("@Aprovada_Smlc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Frete_Smlc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Frete_Smlc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataConf_Smlc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataConf_Smlc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrConf_Smlc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrConf_Smlc", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_smlc As UAUADODB.Parameter
			Get
				' Anexos_smlc uses a lowercase "smlc", unlike the other names. The same spelling
				' is used in ColumnNames, MyFields and the join builders, and it must stay the
				' same in all of them.
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_smlc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property FechamentoAprovado_Smlc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@FechamentoAprovado_Smlc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' COM-exposed copy of the names in ColumnNames. Change both lists together with the parameter
    ''' names.
    ''' </summary>
    <ComClass()> Public Class SimulacoesConfColumnNames

        ''' <summary>
        ''' Instance properties rather than constants, so COM clients can read them through the
        ''' object returned by ColumnNamesCOM.
        ''' </summary>
        Public ReadOnly Property Empresa_Smlc() As String
            Get
                Return "Empresa_Smlc"
            End Get
        End Property

        Public ReadOnly Property ObraCot_Smlc() As String
            Get
                Return "ObraCot_Smlc"
            End Get
        End Property

        Public ReadOnly Property Numero_Smlc() As String
            Get
                Return "Numero_Smlc"
            End Get
        End Property

        Public ReadOnly Property Numcot_Smlc() As String
            Get
                Return "Numcot_Smlc"
            End Get
        End Property

        Public ReadOnly Property ValorTot_Smlc() As String
            Get
                Return "ValorTot_Smlc"
            End Get
        End Property

        Public ReadOnly Property Data_Smlc() As String
            Get
                Return "Data_Smlc"
            End Get
        End Property

        Public ReadOnly Property Usr_Smlc() As String
            Get
                Return "Usr_Smlc"
            End Get
        End Property

        Public ReadOnly Property IpiTotal_Smlc() As String
            Get
                Return "IpiTotal_Smlc"
            End Get
        End Property

        Public ReadOnly Property Aprovada_Smlc() As String
            Get
                Return "Aprovada_Smlc"
            End Get
        End Property

        Public ReadOnly Property Frete_Smlc() As String
            Get
                Return "Frete_Smlc"
            End Get
        End Property

        Public ReadOnly Property DataConf_Smlc() As String
            Get
                Return "DataConf_Smlc"
            End Get
        End Property

        Public ReadOnly Property UsrConf_Smlc() As String
            Get
                Return "UsrConf_Smlc"
            End Get
        End Property

        Public ReadOnly Property Anexos_smlc() As String
            Get
                Return "Anexos_smlc"
            End Get
        End Property

        Public ReadOnly Property FechamentoAprovado_Smlc() As String
            Get
                Return "FechamentoAprovado_Smlc"
            End Get
        End Property

    End Class

	''' <summary>
	''' Constant names for callers that do not use COM. These must match SimulacoesConfColumnNames
	''' and the parameter names without "@".
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
		
		''' <summary>
		''' These are Const, so their values are compiled into the callers. Renaming a column here
		''' needs those callers rebuilt as well as the parameter and COM names changed.
		''' </summary>
		Public Const Empresa_Smlc As String = "Empresa_Smlc"
		Public Const ObraCot_Smlc As String = "ObraCot_Smlc"
		Public Const Numero_Smlc As String = "Numero_Smlc"
		Public Const Numcot_Smlc As String = "Numcot_Smlc"
		Public Const ValorTot_Smlc As String = "ValorTot_Smlc"
		Public Const Data_Smlc As String = "Data_Smlc"
		Public Const Usr_Smlc As String = "Usr_Smlc"
		Public Const IpiTotal_Smlc As String = "IpiTotal_Smlc"
		Public Const Aprovada_Smlc As String = "Aprovada_Smlc"
		Public Const Frete_Smlc As String = "Frete_Smlc"
		Public Const DataConf_Smlc As String = "DataConf_Smlc"
		Public Const UsrConf_Smlc As String = "UsrConf_Smlc"
		Public Const Anexos_smlc As String = "Anexos_smlc"
		Public Const FechamentoAprovado_Smlc As String = "FechamentoAprovado_Smlc"

	End Class
#End Region	

		''' <summary>
		''' Each typed property passes its Field slot and its column name to GetField. Both must
		''' refer to the same column, or reads and writes will reach a different field from the one
		''' named.
		''' </summary>
		Public Overridable Property Empresa_Smlc() As Short
			Get
				' What a null column returns is left to GetShort. s_Empresa_Smlc checks
				' IsColumnNull first and returns an empty string instead.
				Return MyBase.GetShort(MyBase.GetField(fields.Empresa_Smlc, "Empresa_Smlc"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.Empresa_Smlc, "Empresa_Smlc"), Value)
			End Set
		End Property

		''' <summary>
		''' The value is stored as given. Nothing in this setter checks it against the VarChar size
		''' of 5 used by the ObraCot_Smlc parameter.
		''' </summary>
		Public Overridable Property ObraCot_Smlc() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.ObraCot_Smlc, "ObraCot_Smlc"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.ObraCot_Smlc, "ObraCot_Smlc"), Value)
			End Set
		End Property

		Public Overridable Property Numero_Smlc() As Short
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.Numero_Smlc, "Numero_Smlc"))
			End Get
			Set(ByVal Value As Short)
				MyBase.SetShort(MyBase.GetField(fields.Numero_Smlc, "Numero_Smlc"), Value)
			End Set
		End Property

		Public Overridable Property Numcot_Smlc() As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.Numcot_Smlc, "Numcot_Smlc"))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.Numcot_Smlc, "Numcot_Smlc"), Value)
			End Set
		End Property

		''' <summary>
		''' A Double on the .NET side, paired with the adDouble parameter that carries 18 and 6. The
		''' same pairing applies to IpiTotal_Smlc.
		''' </summary>
		Public Overridable Property ValorTot_Smlc() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.ValorTot_Smlc, "ValorTot_Smlc"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.ValorTot_Smlc, "ValorTot_Smlc"), Value)
			End Set
		End Property

		Public Overridable Property Data_Smlc() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.Data_Smlc, "Data_Smlc"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.Data_Smlc, "Data_Smlc"), Value)
			End Set
		End Property

		Public Overridable Property Usr_Smlc() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.Usr_Smlc, "Usr_Smlc"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.Usr_Smlc, "Usr_Smlc"), Value)
			End Set
		End Property

		Public Overridable Property IpiTotal_Smlc() As Double
			Get
				Return MyBase.GetDouble(MyBase.GetField(fields.IpiTotal_Smlc, "IpiTotal_Smlc"))
			End Get
			Set(ByVal Value As Double)
				MyBase.SetDouble(MyBase.GetField(fields.IpiTotal_Smlc, "IpiTotal_Smlc"), Value)
			End Set
		End Property

		''' <summary>
		''' Byte limits the value to 0 through 255, the same range as the TinyInt parameter. The
		''' same is true of Frete_Smlc, Anexos_smlc and FechamentoAprovado_Smlc.
		''' </summary>
		Public Overridable Property Aprovada_Smlc() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Aprovada_Smlc, "Aprovada_Smlc"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Aprovada_Smlc, "Aprovada_Smlc"), Value)
			End Set
		End Property

		Public Overridable Property Frete_Smlc() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Frete_Smlc, "Frete_Smlc"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Frete_Smlc, "Frete_Smlc"), Value)
			End Set
		End Property

		Public Overridable Property DataConf_Smlc() As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataConf_Smlc, "DataConf_Smlc"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataConf_Smlc, "DataConf_Smlc"), Value)
			End Set
		End Property

		Public Overridable Property UsrConf_Smlc() As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrConf_Smlc, "UsrConf_Smlc"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrConf_Smlc, "UsrConf_Smlc"), Value)
			End Set
		End Property

		Public Overridable Property Anexos_smlc() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.Anexos_smlc, "Anexos_smlc"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.Anexos_smlc, "Anexos_smlc"), Value)
			End Set
		End Property

		Public Overridable Property FechamentoAprovado_Smlc() As Byte
			Get
				Return MyBase.GetByte(MyBase.GetField(fields.FechamentoAprovado_Smlc, "FechamentoAprovado_Smlc"))
			End Get
			Set(ByVal Value As Byte)
				MyBase.SetByte(MyBase.GetField(fields.FechamentoAprovado_Smlc, "FechamentoAprovado_Smlc"), Value)
			End Set
		End Property

		''' <summary>
		''' A null column reads back as an empty string, and assigning an empty string sets the
		''' column null. Through this property, empty and null are the same value.
		''' </summary>
		Public Overridable Property s_Empresa_Smlc() As String
			Get
				If Me.IsColumnNull(ColumnNames.Empresa_Smlc) Then
					Return String.Empty
				Else
					' Reads through the Field slot directly, not through the Overridable
					' Empresa_Smlc getter. An override of that getter therefore does not change
					' what this property returns.
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_Smlc, "Empresa_Smlc"))
				End If
			End Get
			Set(ByVal Value As String)
				' In VB, comparing strings with = treats Nothing as equal to String.Empty.
				' Assigning Nothing to this property therefore also sets the column null.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Empresa_Smlc)
				Else
					' Non-empty text goes through SetShortAsString and then through the
					' Overridable Empresa_Smlc setter. A derived override of that setter also sees
					' writes made through this property.
					Empresa_Smlc = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property


		''' <summary>
		''' Assigning an empty string makes ObraCot_Smlc null, not an empty code.
		''' </summary>
		Public Overridable Property s_ObraCot_Smlc() As String
			Get
				If Me.IsColumnNull(ColumnNames.ObraCot_Smlc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraCot_Smlc, "ObraCot_Smlc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ObraCot_Smlc)
				Else
					' Goes through the ObraCot_Smlc setter, so an override of that setter also
					' applies here. An empty string never gets this far, because it has already
					' been turned into a null.
					ObraCot_Smlc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property


		Public Overridable Property s_Numero_Smlc() As String
			Get
				If Me.IsColumnNull(ColumnNames.Numero_Smlc) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.Numero_Smlc, "Numero_Smlc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Numero_Smlc)
				Else
					Numero_Smlc = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property


		Public Overridable Property s_Numcot_Smlc() As String
			Get
				If Me.IsColumnNull(ColumnNames.Numcot_Smlc) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Numcot_Smlc, "Numcot_Smlc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Numcot_Smlc)
				Else
					Numcot_Smlc = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property


		Public Overridable Property s_ValorTot_Smlc() As String
			Get
				If Me.IsColumnNull(ColumnNames.ValorTot_Smlc) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTot_Smlc, "ValorTot_Smlc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ValorTot_Smlc)
				Else
					' SetDoubleAsString turns the text into a Double. How text that is not a
					' number is handled is decided in the base class, not here.
					ValorTot_Smlc = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property


		Public Overridable Property s_Data_Smlc() As String
			Get
				If Me.IsColumnNull(ColumnNames.Data_Smlc) Then
					Return String.Empty
				Else
					' The text form of the date comes from GetDateTimeAsString in the base class.
					' Writing it back through s_Data_Smlc goes through SetDateTimeAsString, which
					' is also in the base class.
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_Smlc, "Data_Smlc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Data_Smlc)
				Else
					Data_Smlc = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property


		Public Overridable Property s_Usr_Smlc() As String
			Get
				If Me.IsColumnNull(ColumnNames.Usr_Smlc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.Usr_Smlc, "Usr_Smlc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Usr_Smlc)
				Else
					Usr_Smlc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property


		Public Overridable Property s_IpiTotal_Smlc() As String
			Get
				If Me.IsColumnNull(ColumnNames.IpiTotal_Smlc) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.IpiTotal_Smlc, "IpiTotal_Smlc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.IpiTotal_Smlc)
				Else
					IpiTotal_Smlc = MyBase.SetDoubleAsString(Value)
				End If
			End Set
		End Property


		Public Overridable Property s_Aprovada_Smlc() As String
			Get
				If Me.IsColumnNull(ColumnNames.Aprovada_Smlc) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Aprovada_Smlc, "Aprovada_Smlc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Aprovada_Smlc)
				Else
					' The text is converted by SetByteAsString and then stored through the Byte
					' setter, so only values from 0 to 255 fit in the column.
					Aprovada_Smlc = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property


		Public Overridable Property s_Frete_Smlc() As String
			Get
				If Me.IsColumnNull(ColumnNames.Frete_Smlc) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Frete_Smlc, "Frete_Smlc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Frete_Smlc)
				Else
					Frete_Smlc = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property


		Public Overridable Property s_DataConf_Smlc() As String
			Get
				If Me.IsColumnNull(ColumnNames.DataConf_Smlc) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataConf_Smlc, "DataConf_Smlc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.DataConf_Smlc)
				Else
					DataConf_Smlc = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property


		Public Overridable Property s_UsrConf_Smlc() As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrConf_Smlc) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrConf_Smlc, "UsrConf_Smlc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.UsrConf_Smlc)
				Else
					UsrConf_Smlc = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property


		Public Overridable Property s_Anexos_smlc() As String
			Get
				If Me.IsColumnNull(ColumnNames.Anexos_smlc) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_smlc, "Anexos_smlc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Anexos_smlc)
				Else
					Anexos_smlc = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property


		Public Overridable Property s_FechamentoAprovado_Smlc() As String
			Get
				If Me.IsColumnNull(ColumnNames.FechamentoAprovado_Smlc) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.FechamentoAprovado_Smlc, "FechamentoAprovado_Smlc"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.FechamentoAprovado_Smlc)
				Else
					FechamentoAprovado_Smlc = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property


	''' <summary>
	''' One Field slot per column. Each typed property hands its slot to GetField together with the
	''' column name.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_Smlc As UAUADODB.Field
		Public Property ObraCot_Smlc As UAUADODB.Field
		Public Property Numero_Smlc As UAUADODB.Field
		Public Property Numcot_Smlc As UAUADODB.Field
		Public Property ValorTot_Smlc As UAUADODB.Field
		Public Property Data_Smlc As UAUADODB.Field
		Public Property Usr_Smlc As UAUADODB.Field
		Public Property IpiTotal_Smlc As UAUADODB.Field
		Public Property Aprovada_Smlc As UAUADODB.Field
		Public Property Frete_Smlc As UAUADODB.Field
		Public Property DataConf_Smlc As UAUADODB.Field
		Public Property UsrConf_Smlc As UAUADODB.Field
		Public Property Anexos_smlc As UAUADODB.Field
		Public Property FechamentoAprovado_Smlc As UAUADODB.Field
	End Class

	''' <summary>
	''' One instance per entity, created on first call.
	''' </summary>
	Public Function ColumnNamesCOM() As _SimulacoesConf.SimulacoesConfColumnNames
		' Cached, so repeated calls return the same SimulacoesConfColumnNames object for the life
		' of the entity.
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = new _SimulacoesConf.SimulacoesConfColumnNames
		End If

		Return _columnNamesCOM
	End Function

	''' <summary>
	''' Nothing until ColumnNamesCOM is first called.
	''' </summary>
	Private _columnNamesCOM As _SimulacoesConf.SimulacoesConfColumnNames

#Region "JoinClause"

	''' <summary>
	''' Wraps one JoinParameter from the joins list and exposes per-column join conditions and
	''' result columns for it.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

		''' <summary>
		''' Every change made through this wrapper goes to _joinparameter, the object handed in by
		''' JoinsProxy.Item. The wrapper itself holds only caches.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off gets the JoinParameter, not this wrapper. The conditions it
					' adds are therefore stored on the join and stay there after the wrapper is
					' discarded.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adiciona uma coluna que será retornada pelo select
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Result columns are stored on the JoinParameter. They persist even though JoinsProxy
			' returns a fresh JoinClause on every lookup.
			Me._joinparameter.AddResultColumnFromJoinedTable( ColumnName)
		End Sub

		''' <summary>
		''' Limpa a coleção de resultados
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Limpa as condicoes de junção
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The cached conditions are cleared together with the dictionary. If the caches were
			' kept, a column property could return a condition that is no longer in
			' JoinConditions. The method is Protected, so only a class that derives from
			' JoinClause can call it.
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_Smlc_J = Nothing
			Me._ObraCot_Smlc_J = Nothing
			Me._Numero_Smlc_J = Nothing
			Me._Numcot_Smlc_J = Nothing
			Me._ValorTot_Smlc_J = Nothing
			Me._Data_Smlc_J = Nothing
			Me._Usr_Smlc_J = Nothing
			Me._IpiTotal_Smlc_J = Nothing
			Me._Aprovada_Smlc_J = Nothing
			Me._Frete_Smlc_J = Nothing
			Me._DataConf_Smlc_J = Nothing
			Me._UsrConf_Smlc_J = Nothing
			Me._Anexos_smlc_J = Nothing
			Me._FechamentoAprovado_Smlc_J = Nothing
		End Sub

		''' <summary>
		''' Adiciona uma condição de junção
		''' </summary>
		''' <param name="FromJoinClause">Em join na mesma tabela cria uma especie de 'alias' das joins.
		'''  Voce passa NULL quando a coluna da condição for da tabela principal, senão passe
		'''  a propria JOIN onde a coluna esta contida.</param>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ColName As String
			' With FromJoinClause, the column is qualified by that join's alias. For example,
			' alias "S2" and "@Numero_Smlc" give "[S2].[Numero_Smlc]". With Nothing, the result is
			' the bare name "Numero_Smlc".
			If FromJoinClause Is Nothing Then
				ColName = ColumnParameter.Name.Replace("@", "")
			Else
				ColName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' A condition already stored under the same column name is returned as is, so a
			' repeated call adds nothing.
			If Me._joinparameter.JoinConditions.ContainsKey(ColName) Then
				' The key includes the alias, so the same column joined from two aliases gives two
				' keys, such as "[S2].[Numero_Smlc]" and "[S3].[Numero_Smlc]", and both are kept.
				' A repeated call with a different Operand returns the stored condition, and the
				' new Operand is not used.
				return Me._joinparameter.JoinConditions(ColName)
			End If


			' The table argument is Nothing here, while the TearOff builders pass
			' "SimulacoesConf". Conditions from this method and from the tear-off can therefore
			' differ even for the same column.
			Dim ajc As JoinCondition = New JoinCondition(ColName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(ajc)
			
			Return ajc
		End Function

		''' <summary>
		''' Looked up through TearOff on first access only. Later reads return the same condition.
		''' </summary>
		Public ReadOnly Property Empresa_Smlc() As JoinCondition 
			Get
				If _Empresa_Smlc_J Is Nothing Then
					_Empresa_Smlc_J = TearOff.Empresa_Smlc
				End If
				Return _Empresa_Smlc_J
			End Get
		End Property

		Public ReadOnly Property ObraCot_Smlc() As JoinCondition 
			Get
				If _ObraCot_Smlc_J Is Nothing Then
					_ObraCot_Smlc_J = TearOff.ObraCot_Smlc
				End If
				Return _ObraCot_Smlc_J
			End Get
		End Property

		Public ReadOnly Property Numero_Smlc() As JoinCondition 
			Get
				If _Numero_Smlc_J Is Nothing Then
					_Numero_Smlc_J = TearOff.Numero_Smlc
				End If
				Return _Numero_Smlc_J
			End Get
		End Property

		Public ReadOnly Property Numcot_Smlc() As JoinCondition 
			Get
				If _Numcot_Smlc_J Is Nothing Then
					_Numcot_Smlc_J = TearOff.Numcot_Smlc
				End If
				Return _Numcot_Smlc_J
			End Get
		End Property

		Public ReadOnly Property ValorTot_Smlc() As JoinCondition 
			Get
				If _ValorTot_Smlc_J Is Nothing Then
					_ValorTot_Smlc_J = TearOff.ValorTot_Smlc
				End If
				Return _ValorTot_Smlc_J
			End Get
		End Property

		Public ReadOnly Property Data_Smlc() As JoinCondition 
			Get
				If _Data_Smlc_J Is Nothing Then
					_Data_Smlc_J = TearOff.Data_Smlc
				End If
				Return _Data_Smlc_J
			End Get
		End Property

		Public ReadOnly Property Usr_Smlc() As JoinCondition 
			Get
				If _Usr_Smlc_J Is Nothing Then
					_Usr_Smlc_J = TearOff.Usr_Smlc
				End If
				Return _Usr_Smlc_J
			End Get
		End Property

		Public ReadOnly Property IpiTotal_Smlc() As JoinCondition 
			Get
				If _IpiTotal_Smlc_J Is Nothing Then
					_IpiTotal_Smlc_J = TearOff.IpiTotal_Smlc
				End If
				Return _IpiTotal_Smlc_J
			End Get
		End Property

		Public ReadOnly Property Aprovada_Smlc() As JoinCondition 
			Get
				If _Aprovada_Smlc_J Is Nothing Then
					_Aprovada_Smlc_J = TearOff.Aprovada_Smlc
				End If
				Return _Aprovada_Smlc_J
			End Get
		End Property

		Public ReadOnly Property Frete_Smlc() As JoinCondition 
			Get
				If _Frete_Smlc_J Is Nothing Then
					_Frete_Smlc_J = TearOff.Frete_Smlc
				End If
				Return _Frete_Smlc_J
			End Get
		End Property

		Public ReadOnly Property DataConf_Smlc() As JoinCondition 
			Get
				If _DataConf_Smlc_J Is Nothing Then
					_DataConf_Smlc_J = TearOff.DataConf_Smlc
				End If
				Return _DataConf_Smlc_J
			End Get
		End Property

		Public ReadOnly Property UsrConf_Smlc() As JoinCondition 
			Get
				If _UsrConf_Smlc_J Is Nothing Then
					_UsrConf_Smlc_J = TearOff.UsrConf_Smlc
				End If
				Return _UsrConf_Smlc_J
			End Get
		End Property

		Public ReadOnly Property Anexos_smlc() As JoinCondition 
			Get
				If _Anexos_smlc_J Is Nothing Then
					_Anexos_smlc_J = TearOff.Anexos_smlc
				End If
				Return _Anexos_smlc_J
			End Get
		End Property

		Public ReadOnly Property FechamentoAprovado_Smlc() As JoinCondition 
			Get
				If _FechamentoAprovado_Smlc_J Is Nothing Then
					_FechamentoAprovado_Smlc_J = TearOff.FechamentoAprovado_Smlc
				End If
				Return _FechamentoAprovado_Smlc_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper caches for the conditions returned by the properties above.
		''' ClearJoinConditions clears them, and they are lost when JoinsProxy hands out a new
		''' wrapper.
		''' </summary>
		Private _Empresa_Smlc_J As JoinCondition = Nothing
		Private _ObraCot_Smlc_J As JoinCondition = Nothing
		Private _Numero_Smlc_J As JoinCondition = Nothing
		Private _Numcot_Smlc_J As JoinCondition = Nothing
		Private _ValorTot_Smlc_J As JoinCondition = Nothing
		Private _Data_Smlc_J As JoinCondition = Nothing
		Private _Usr_Smlc_J As JoinCondition = Nothing
		Private _IpiTotal_Smlc_J As JoinCondition = Nothing
		Private _Aprovada_Smlc_J As JoinCondition = Nothing
		Private _Frete_Smlc_J As JoinCondition = Nothing
		Private _DataConf_Smlc_J As JoinCondition = Nothing
		Private _UsrConf_Smlc_J As JoinCondition = Nothing
		Private _Anexos_smlc_J As JoinCondition = Nothing
		Private _FechamentoAprovado_Smlc_J As JoinCondition = Nothing

		''' <summary>
		''' The join entry this wrapper acts on. AddJoinCondition, the result-column methods and the
		''' tear-off all modify this object.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Condition builders keyed by bare column name. Each one reuses a condition already in
		''' JoinConditions, or else adds a new one for this column.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_Smlc() As JoinCondition
				Get
					' The key is the bare column name, the same key AddJoinCondition uses when
					' FromJoinClause is Nothing. A condition added either way is found by the
					' other, and no second one is created.
					Dim column As String = "Empresa_Smlc"
					If Me._clause.JoinConditions.ContainsKey(column) Then
						Return Me._clause.JoinConditions(column)
					End If
					' Operand.Equal and the table name "SimulacoesConf" are fixed here. To use
					' another operand or to qualify the column by an alias, use AddJoinCondition.
					Dim jc As JoinCondition = New JoinCondition(column, _SimulacoesConf.Parameters.Empresa_Smlc, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesConf")
					Me._clause.AddJoinCondition(jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property ObraCot_Smlc() As JoinCondition
				Get
					Dim column As String = "ObraCot_Smlc"
					If Me._clause.JoinConditions.ContainsKey(column) Then
						Return Me._clause.JoinConditions(column)
					End If
					Dim jc As JoinCondition = New JoinCondition(column, _SimulacoesConf.Parameters.ObraCot_Smlc, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesConf")
					Me._clause.AddJoinCondition(jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property Numero_Smlc() As JoinCondition
				Get
					Dim column As String = "Numero_Smlc"
					If Me._clause.JoinConditions.ContainsKey(column) Then
						Return Me._clause.JoinConditions(column)
					End If
					Dim jc As JoinCondition = New JoinCondition(column, _SimulacoesConf.Parameters.Numero_Smlc, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesConf")
					Me._clause.AddJoinCondition(jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property Numcot_Smlc() As JoinCondition
				Get
					Dim column As String = "Numcot_Smlc"
					If Me._clause.JoinConditions.ContainsKey(column) Then
						Return Me._clause.JoinConditions(column)
					End If
					Dim jc As JoinCondition = New JoinCondition(column, _SimulacoesConf.Parameters.Numcot_Smlc, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesConf")
					Me._clause.AddJoinCondition(jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property ValorTot_Smlc() As JoinCondition
				Get
					Dim column As String = "ValorTot_Smlc"
					If Me._clause.JoinConditions.ContainsKey(column) Then
						Return Me._clause.JoinConditions(column)
					End If
					Dim jc As JoinCondition = New JoinCondition(column, _SimulacoesConf.Parameters.ValorTot_Smlc, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesConf")
					Me._clause.AddJoinCondition(jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property Data_Smlc() As JoinCondition
				Get
					Dim column As String = "Data_Smlc"
					If Me._clause.JoinConditions.ContainsKey(column) Then
						Return Me._clause.JoinConditions(column)
					End If
					Dim jc As JoinCondition = New JoinCondition(column, _SimulacoesConf.Parameters.Data_Smlc, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesConf")
					Me._clause.AddJoinCondition(jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property Usr_Smlc() As JoinCondition
				Get
					Dim column As String = "Usr_Smlc"
					If Me._clause.JoinConditions.ContainsKey(column) Then
						Return Me._clause.JoinConditions(column)
					End If
					Dim jc As JoinCondition = New JoinCondition(column, _SimulacoesConf.Parameters.Usr_Smlc, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesConf")
					Me._clause.AddJoinCondition(jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property IpiTotal_Smlc() As JoinCondition
				Get
					Dim column As String = "IpiTotal_Smlc"
					If Me._clause.JoinConditions.ContainsKey(column) Then
						Return Me._clause.JoinConditions(column)
					End If
					Dim jc As JoinCondition = New JoinCondition(column, _SimulacoesConf.Parameters.IpiTotal_Smlc, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesConf")
					Me._clause.AddJoinCondition(jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property Aprovada_Smlc() As JoinCondition
				Get
					Dim column As String = "Aprovada_Smlc"
					If Me._clause.JoinConditions.ContainsKey(column) Then
						Return Me._clause.JoinConditions(column)
					End If
					Dim jc As JoinCondition = New JoinCondition(column, _SimulacoesConf.Parameters.Aprovada_Smlc, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesConf")
					Me._clause.AddJoinCondition(jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property Frete_Smlc() As JoinCondition
				Get
					Dim column As String = "Frete_Smlc"
					If Me._clause.JoinConditions.ContainsKey(column) Then
						Return Me._clause.JoinConditions(column)
					End If
					Dim jc As JoinCondition = New JoinCondition(column, _SimulacoesConf.Parameters.Frete_Smlc, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesConf")
					Me._clause.AddJoinCondition(jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property DataConf_Smlc() As JoinCondition
				Get
					Dim column As String = "DataConf_Smlc"
					If Me._clause.JoinConditions.ContainsKey(column) Then
						Return Me._clause.JoinConditions(column)
					End If
					Dim jc As JoinCondition = New JoinCondition(column, _SimulacoesConf.Parameters.DataConf_Smlc, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesConf")
					Me._clause.AddJoinCondition(jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property UsrConf_Smlc() As JoinCondition
				Get
					Dim column As String = "UsrConf_Smlc"
					If Me._clause.JoinConditions.ContainsKey(column) Then
						Return Me._clause.JoinConditions(column)
					End If
					Dim jc As JoinCondition = New JoinCondition(column, _SimulacoesConf.Parameters.UsrConf_Smlc, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesConf")
					Me._clause.AddJoinCondition(jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property Anexos_smlc() As JoinCondition
				Get
					Dim column As String = "Anexos_smlc"
					If Me._clause.JoinConditions.ContainsKey(column) Then
						Return Me._clause.JoinConditions(column)
					End If
					Dim jc As JoinCondition = New JoinCondition(column, _SimulacoesConf.Parameters.Anexos_smlc, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesConf")
					Me._clause.AddJoinCondition(jc)
					Return jc
				End Get
			End Property

			Public ReadOnly Property FechamentoAprovado_Smlc() As JoinCondition
				Get
					Dim column As String = "FechamentoAprovado_Smlc"
					If Me._clause.JoinConditions.ContainsKey(column) Then
						Return Me._clause.JoinConditions(column)
					End If
					Dim jc As JoinCondition = New JoinCondition(column, _SimulacoesConf.Parameters.FechamentoAprovado_Smlc, "", WhereParameter.Operand.Equal, False, Nothing, "SimulacoesConf")
					Me._clause.AddJoinCondition(jc)
					Return jc
				End Get
			End Property


			''' <summary>
			''' The JoinParameter passed in by JoinClause. All conditions created by this tear-off
			''' are looked up and stored on it.
			''' </summary>
			Private _clause as JoinParameter

		End Class
	End Class

	''' <summary>
	''' Join list registered with the query. Entries are found by their joined alias.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter
		''' <summary>
		''' Only calls the base constructor. All storage and lookup by alias are handled by
		''' ListJoinsParameter.
		''' </summary>
		Public Sub New()
		MyBase.New()
		End Sub

		''' <summary>
		''' Returns Nothing when no join is registered under JoinedAlias. Each lookup wraps the
		''' stored JoinParameter in a new JoinClause, so the per-column caches in JoinClause last
		''' only as long as that wrapper. The TearOff properties still reuse an existing condition
		''' from JoinConditions instead of adding a duplicate.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' The lookup uses the alias passed in, through the base Contains and Item. A
				' caller that chains a column property onto the result needs an alias that was
				' registered before, or it gets Nothing back.
				If MyBase.Contains(JoinedAlias) Then
					return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property


	End Class
#End Region
End Class
