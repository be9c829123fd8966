' Reads and writes rows of the HistoricoEmpresaEstabelecimento table through the SqlClientEntity
' base, with one typed property and one string (s_) property per column, each reaching its value
' through GetField with a Field slot from MyFields and the column name. Where, Aggregate and Joins
' build query conditions that are registered on the entity's shared Query object. Cached accessors
' add one condition per column, and TearOff accessors add one on every read. Insert, update and
' delete commands are built from one ordered parameter list, with the identity key appended last.
' The info-object methods (AddNew, Insert, Alter, Delete, GetInfoData) validate an info object and
' copy values between it and the row the view is on.
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports UAUADODB
''' <summary>
''' Base data-access entity for the HistoricoEmpresaEstabelecimento table. It is MustInherit and
''' is used through HistoricoEmpresaEstabelecimento.
''' </summary>
Public MustInherit Class _HistoricoEmpresaEstabelecimento
	Inherits SqlClientEntity

	''' <summary>
	''' One MyFields instance per entity. Every typed and s_ property of a column hands the same
	''' slot, together with the column name, to GetField. Reads and writes of one column therefore
	''' always name the same slot and the same ColumnNames constant.
	''' </summary>
	Private fields As MyFields = New MyFields()

	''' <summary>
	''' Only the table name is set here. The field slots, the where, aggregate and join objects, and
	''' the COM column-name object all start empty and are created on first use.
	''' </summary>
	Public Sub New()
		' QuerySource is the table name used by all generated SQL. LoadAll uses it without
		' brackets, the other statements wrap it in [ ].
		Me.QuerySource = "HistoricoEmpresaEstabelecimento"
	End Sub

	''' <summary>
	''' This override only delegates. It adds a blank row without the required-field check and the
	''' copying that the info overload of AddNew performs.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' No parameters are passed, so every row of the table is loaded.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		' The SELECT list is "*", so the columns loaded follow the table's own definition and not
		' the order of CreateParameters. adCmdText tells ADODB that the string is SQL text and not
		' the name of a stored procedure.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Overridable, so a subclass can replace the key lookup. The Long key is the only value bound.
	''' The Boolean from LoadFromSql is returned unchanged.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_HistEmpEst As Long) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		' The dictionary key is the Parameter object that Parameters.Num_HistEmpEst builds on this
		' read, and the value is the Long passed in. The same dictionary supplies both the
		' declaration text and the bound value below.
		parametros.Add(Parameters.Num_HistEmpEst, Num_HistEmpEst)
		' The declaration text returned for the single key parameter goes ahead of the SELECT.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' At this point wherePrimaryKey is still empty, so the statement ends in "WHERE ". The
		' key condition is appended only at the Return. Filling it before this line would put
		' the condition in twice.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		' The declaration text, the SELECT and the key condition all travel in one adCmdText
		' string, executed with the one-entry parameter dictionary.
		Return MyBase.LoadFromSql(sql & wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)
	End Function

       #Region "Where Clause"
   ''' <summary>
   ''' Each column property registers an Equal where parameter with the entity's query on its first
   ''' read and returns that same object afterwards. Setting a value twice therefore changes one
   ''' condition instead of adding another.
   ''' </summary>
   <ComVisible(False)> _
   Public Class WhereClause

	''' <summary>
	''' The entity is kept so that every tear-off read can reach both entity.Query, where conditions
	''' are registered, and entity.QuerySource, the table name they are registered under.
	''' </summary>
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
       
	''' <summary>
	''' The tear-off is created once per clause and then reused.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffWhereParameter


   ''' <summary>
   ''' Worked example: reading Where.Num_HistEmpEst twice returns the same WhereParameter and leaves
   ''' one condition on the query. Reading Where.TearOff.Num_HistEmpEst twice leaves two.
   ''' </summary>
   Public ReadOnly Property Num_HistEmpEst() As WhereParameter
       Get
           If _Num_HistEmpEst_W Is Nothing Then
               ' The TearOff read is what registers the condition with the query. This cache only
               ' remembers the object, so later reads skip registration until WhereClauseReset
               ' clears the slot.
               _Num_HistEmpEst_W = TearOff.Num_HistEmpEst
           End If
           Return _Num_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property CodEmp_HistEmpEst() As WhereParameter
       Get
           ' Same pattern as the key column. CodEmp_HistEmpEst is bound through the SmallInt
           ' parameter that Parameters builds for it.
           If _CodEmp_HistEmpEst_W Is Nothing Then
               _CodEmp_HistEmpEst_W = TearOff.CodEmp_HistEmpEst
           End If
           Return _CodEmp_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property CodObr_HistEmpEst() As WhereParameter
       Get
           If _CodObr_HistEmpEst_W Is Nothing Then
               _CodObr_HistEmpEst_W = TearOff.CodObr_HistEmpEst
           End If
           Return _CodObr_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property DataInicio_HistEmpEst() As WhereParameter
       Get
           If _DataInicio_HistEmpEst_W Is Nothing Then
               _DataInicio_HistEmpEst_W = TearOff.DataInicio_HistEmpEst
           End If
           Return _DataInicio_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property DataTermino_HistEmpEst() As WhereParameter
       Get
           If _DataTermino_HistEmpEst_W Is Nothing Then
               _DataTermino_HistEmpEst_W = TearOff.DataTermino_HistEmpEst
           End If
           Return _DataTermino_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property Acao_HistEmpEst() As WhereParameter
       Get
           If _Acao_HistEmpEst_W Is Nothing Then
               _Acao_HistEmpEst_W = TearOff.Acao_HistEmpEst
           End If
           Return _Acao_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property Historico_HistEmpEst() As WhereParameter
       Get
           ' Historico_HistEmpEst is bound through the Text parameter, whose size is
           ' Int32.MaxValue. An Equal condition on it is created just as for the short columns.
           If _Historico_HistEmpEst_W Is Nothing Then
               _Historico_HistEmpEst_W = TearOff.Historico_HistEmpEst
           End If
           Return _Historico_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property CodEvento_HistEmpEst() As WhereParameter
       Get
           If _CodEvento_HistEmpEst_W Is Nothing Then
               _CodEvento_HistEmpEst_W = TearOff.CodEvento_HistEmpEst
           End If
           Return _CodEvento_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property TipoEvento_HistEmpEst() As WhereParameter
       Get
           If _TipoEvento_HistEmpEst_W Is Nothing Then
               _TipoEvento_HistEmpEst_W = TearOff.TipoEvento_HistEmpEst
           End If
           Return _TipoEvento_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property Origem_HistEmpEst() As WhereParameter
       Get
           If _Origem_HistEmpEst_W Is Nothing Then
               _Origem_HistEmpEst_W = TearOff.Origem_HistEmpEst
           End If
           Return _Origem_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property DataAlt_HistEmpEst() As WhereParameter
       Get
           If _DataAlt_HistEmpEst_W Is Nothing Then
               _DataAlt_HistEmpEst_W = TearOff.DataAlt_HistEmpEst
           End If
           Return _DataAlt_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property UsrAlt_HistEmpEst() As WhereParameter
       Get
           If _UsrAlt_HistEmpEst_W Is Nothing Then
               _UsrAlt_HistEmpEst_W = TearOff.UsrAlt_HistEmpEst
           End If
           Return _UsrAlt_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property IdRegistro_HistEmpEst() As WhereParameter
       Get
           If _IdRegistro_HistEmpEst_W Is Nothing Then
               _IdRegistro_HistEmpEst_W = TearOff.IdRegistro_HistEmpEst
           End If
           Return _IdRegistro_HistEmpEst_W
       End Get
   End Property

''' <summary>
''' One cache slot per column. Nothing means that no cached Equal condition for that column has been
''' registered since the clause was created or last reset.
''' </summary>
Private _Num_HistEmpEst_W As WhereParameter = Nothing
   Private _CodEmp_HistEmpEst_W As WhereParameter = Nothing
   Private _CodObr_HistEmpEst_W As WhereParameter = Nothing
   Private _DataInicio_HistEmpEst_W As WhereParameter = Nothing
   Private _DataTermino_HistEmpEst_W As WhereParameter = Nothing
   Private _Acao_HistEmpEst_W As WhereParameter = Nothing
   Private _Historico_HistEmpEst_W As WhereParameter = Nothing
   Private _CodEvento_HistEmpEst_W As WhereParameter = Nothing
   Private _TipoEvento_HistEmpEst_W As WhereParameter = Nothing
   Private _Origem_HistEmpEst_W As WhereParameter = Nothing
   Private _DataAlt_HistEmpEst_W As WhereParameter = Nothing
   Private _UsrAlt_HistEmpEst_W As WhereParameter = Nothing
   Private _IdRegistro_HistEmpEst_W As WhereParameter = Nothing

		''' <summary>
		''' The cached parameters and the query's where list are cleared together. Clearing only
		''' one side would leave a cached parameter the query no longer holds, or a query
		''' condition with no cached handle.
		''' </summary>
		Public Sub WhereClauseReset()

	' The cache slots are cleared before the query is flushed, and no step can be skipped. After
	' the call, the next cached read of any column registers a fresh condition.
	_Num_HistEmpEst_W = Nothing
	_CodEmp_HistEmpEst_W = Nothing
	_CodObr_HistEmpEst_W = Nothing
	_DataInicio_HistEmpEst_W = Nothing
	_DataTermino_HistEmpEst_W = Nothing
	_Acao_HistEmpEst_W = Nothing
	_Historico_HistEmpEst_W = Nothing
	_CodEvento_HistEmpEst_W = Nothing
	_TipoEvento_HistEmpEst_W = Nothing
	_Origem_HistEmpEst_W = Nothing
	_DataAlt_HistEmpEst_W = Nothing
	_UsrAlt_HistEmpEst_W = Nothing
	_IdRegistro_HistEmpEst_W = Nothing
			' The flush acts on the entity's Query, the same object that every TearOff read
			' registers with, so it is not limited to conditions reached through this clause's
			' caches.
			Me._entity.Query.FlushWhereParameters()

		End Sub

	''' <summary>
	''' Set once in the constructor and never replaced. The nested TearOffWhereParameter reads it
	''' through _clause._entity, which a nested class may do with a Private member of its container.
	''' </summary>
	Private _entity As BusinessEntity

	<ComVisible(False)> _
	Public Class TearOffWhereParameter
	
		''' <summary>
		''' The tear-off holds the clause, not the entity, so it always registers with whatever
		''' entity the clause was built for.
		''' </summary>
		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	

	''' <summary>
	''' Every read creates and registers a new parameter. Reading it twice adds two conditions
	''' on the column, such as a lower and an upper bound.
	''' </summary>
	Public ReadOnly Property Num_HistEmpEst() As WhereParameter
		Get
			' The operand is fixed at Equal when the parameter is created. ColumnNames supplies
			' the column name, and Parameters supplies a newly built, typed ADODB parameter for
			' it.
			Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_HistEmpEst, Parameters.Num_HistEmpEst, WhereParameter.Operand.Equal)
			' The parameter is registered under QuerySource as its table.
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			' The caller receives the very object the query now holds, not a copy made by this
			' property.
			Return where
		End Get
	End Property

	Public ReadOnly Property CodEmp_HistEmpEst() As WhereParameter
		Get
			' As for every column here, the condition is registered the moment the property is
			' read. The order in which properties are read, not the order they are declared,
			' decides the order in which conditions are added.
			Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEmp_HistEmpEst, Parameters.CodEmp_HistEmpEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodObr_HistEmpEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.CodObr_HistEmpEst, Parameters.CodObr_HistEmpEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataInicio_HistEmpEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_HistEmpEst, Parameters.DataInicio_HistEmpEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataTermino_HistEmpEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_HistEmpEst, Parameters.DataTermino_HistEmpEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Acao_HistEmpEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.Acao_HistEmpEst, Parameters.Acao_HistEmpEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Historico_HistEmpEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.Historico_HistEmpEst, Parameters.Historico_HistEmpEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodEvento_HistEmpEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.CodEvento_HistEmpEst, Parameters.CodEvento_HistEmpEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property TipoEvento_HistEmpEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoEvento_HistEmpEst, Parameters.TipoEvento_HistEmpEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Origem_HistEmpEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_HistEmpEst, Parameters.Origem_HistEmpEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAlt_HistEmpEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_HistEmpEst, Parameters.DataAlt_HistEmpEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrAlt_HistEmpEst() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_HistEmpEst, Parameters.UsrAlt_HistEmpEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property IdRegistro_HistEmpEst() As WhereParameter
		Get
			' IdRegistro_HistEmpEst is bound through the VarChar parameter of size 40, the widest
			' VarChar among the Parameters of this table.
			Dim where As WhereParameter = New WhereParameter(ColumnNames.IdRegistro_HistEmpEst, Parameters.IdRegistro_HistEmpEst, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


		''' <summary>
		''' Back-reference to the owning WhereClause. It is used only to reach that clause's
		''' _entity.
		''' </summary>
		Private _clause as WhereClause
	End Class
	
End Class
	#End Region	

   #Region "Aggregate Clause"
''' <summary>
''' This follows the same pattern as WhereClause. The first read of a column registers one
''' aggregate parameter and later reads return it, while TearOff adds another on every read.
''' </summary>
<ComVisible(False)> _
Public Class AggregateClause

       ''' <summary>
       ''' The entity is kept so that aggregate tear-offs can reach entity.Query. Unlike the where
       ''' clause, QuerySource is never needed here.
       ''' </summary>
       Public Sub New(ByVal entity As BusinessEntity)
           Me._entity = entity
       End Sub
	
	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffAggregateParameter


   ''' <summary>
   ''' Worked example: reading Aggregate.Num_HistEmpEst three times adds one AggregateParameter to
   ''' the query, while reading Aggregate.TearOff.Num_HistEmpEst three times adds three.
   ''' </summary>
   Public ReadOnly Property Num_HistEmpEst() As AggregateParameter
       Get
           If _Num_HistEmpEst_W Is Nothing Then
               ' Registration happens inside the TearOff read. This line only stores the result
               ' for later reads.
               _Num_HistEmpEst_W = TearOff.Num_HistEmpEst
           End If
           Return _Num_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property CodEmp_HistEmpEst() As AggregateParameter
       Get
           If _CodEmp_HistEmpEst_W Is Nothing Then
               _CodEmp_HistEmpEst_W = TearOff.CodEmp_HistEmpEst
           End If
           Return _CodEmp_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property CodObr_HistEmpEst() As AggregateParameter
       Get
           If _CodObr_HistEmpEst_W Is Nothing Then
               _CodObr_HistEmpEst_W = TearOff.CodObr_HistEmpEst
           End If
           Return _CodObr_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property DataInicio_HistEmpEst() As AggregateParameter
       Get
           If _DataInicio_HistEmpEst_W Is Nothing Then
               _DataInicio_HistEmpEst_W = TearOff.DataInicio_HistEmpEst
           End If
           Return _DataInicio_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property DataTermino_HistEmpEst() As AggregateParameter
       Get
           If _DataTermino_HistEmpEst_W Is Nothing Then
               _DataTermino_HistEmpEst_W = TearOff.DataTermino_HistEmpEst
           End If
           Return _DataTermino_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property Acao_HistEmpEst() As AggregateParameter
       Get
           If _Acao_HistEmpEst_W Is Nothing Then
               _Acao_HistEmpEst_W = TearOff.Acao_HistEmpEst
           End If
           Return _Acao_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property Historico_HistEmpEst() As AggregateParameter
       Get
           If _Historico_HistEmpEst_W Is Nothing Then
               _Historico_HistEmpEst_W = TearOff.Historico_HistEmpEst
           End If
           Return _Historico_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property CodEvento_HistEmpEst() As AggregateParameter
       Get
           If _CodEvento_HistEmpEst_W Is Nothing Then
               _CodEvento_HistEmpEst_W = TearOff.CodEvento_HistEmpEst
           End If
           Return _CodEvento_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property TipoEvento_HistEmpEst() As AggregateParameter
       Get
           If _TipoEvento_HistEmpEst_W Is Nothing Then
               _TipoEvento_HistEmpEst_W = TearOff.TipoEvento_HistEmpEst
           End If
           Return _TipoEvento_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property Origem_HistEmpEst() As AggregateParameter
       Get
           If _Origem_HistEmpEst_W Is Nothing Then
               _Origem_HistEmpEst_W = TearOff.Origem_HistEmpEst
           End If
           Return _Origem_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property DataAlt_HistEmpEst() As AggregateParameter
       Get
           If _DataAlt_HistEmpEst_W Is Nothing Then
               _DataAlt_HistEmpEst_W = TearOff.DataAlt_HistEmpEst
           End If
           Return _DataAlt_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property UsrAlt_HistEmpEst() As AggregateParameter
       Get
           If _UsrAlt_HistEmpEst_W Is Nothing Then
               _UsrAlt_HistEmpEst_W = TearOff.UsrAlt_HistEmpEst
           End If
           Return _UsrAlt_HistEmpEst_W
       End Get
   End Property

   Public ReadOnly Property IdRegistro_HistEmpEst() As AggregateParameter
       Get
           If _IdRegistro_HistEmpEst_W Is Nothing Then
               _IdRegistro_HistEmpEst_W = TearOff.IdRegistro_HistEmpEst
           End If
           Return _IdRegistro_HistEmpEst_W
       End Get
   End Property

''' <summary>
''' One cache slot per column. These slots share names with the where-clause slots but are separate
''' fields of a separate class, so clearing one set does not affect the other.
''' </summary>
Private _Num_HistEmpEst_W As AggregateParameter = Nothing
   Private _CodEmp_HistEmpEst_W As AggregateParameter = Nothing
   Private _CodObr_HistEmpEst_W As AggregateParameter = Nothing
   Private _DataInicio_HistEmpEst_W As AggregateParameter = Nothing
   Private _DataTermino_HistEmpEst_W As AggregateParameter = Nothing
   Private _Acao_HistEmpEst_W As AggregateParameter = Nothing
   Private _Historico_HistEmpEst_W As AggregateParameter = Nothing
   Private _CodEvento_HistEmpEst_W As AggregateParameter = Nothing
   Private _TipoEvento_HistEmpEst_W As AggregateParameter = Nothing
   Private _Origem_HistEmpEst_W As AggregateParameter = Nothing
   Private _DataAlt_HistEmpEst_W As AggregateParameter = Nothing
   Private _UsrAlt_HistEmpEst_W As AggregateParameter = Nothing
   Private _IdRegistro_HistEmpEst_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the caches and flushes the query's aggregate list together, for the same reason
	''' as WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Num_HistEmpEst_W = Nothing
	_CodEmp_HistEmpEst_W = Nothing
	_CodObr_HistEmpEst_W = Nothing
	_DataInicio_HistEmpEst_W = Nothing
	_DataTermino_HistEmpEst_W = Nothing
	_Acao_HistEmpEst_W = Nothing
	_Historico_HistEmpEst_W = Nothing
	_CodEvento_HistEmpEst_W = Nothing
	_TipoEvento_HistEmpEst_W = Nothing
	_Origem_HistEmpEst_W = Nothing
	_DataAlt_HistEmpEst_W = Nothing
	_UsrAlt_HistEmpEst_W = Nothing
	_IdRegistro_HistEmpEst_W = Nothing
			' Only the aggregate caches were cleared above. Cached where conditions are untouched
			' by this reset and are cleared by WhereClauseReset.
			Me._entity.Query.FlushAggregateParameters()

	End Sub
	''' <summary>
	''' Set once in the constructor. TearOffAggregateParameter reaches the query through
	''' _clause._entity.
	''' </summary>
	Private _entity As BusinessEntity

	<ComVisible(False)> _
	Public Class TearOffAggregateParameter

		''' <summary>
		''' Holds the owning AggregateClause, whose _entity leads to the query that each read
		''' registers with.
		''' </summary>
		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

	''' <summary>
	''' Every read creates and registers a new aggregate parameter.
	''' </summary>
	Public ReadOnly Property Num_HistEmpEst() As AggregateParameter
		Get
			' Unlike the where tear-off, no operand and no table name are given.
			' AddAggregateParameter receives only the parameter.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_HistEmpEst, Parameters.Num_HistEmpEst)
			' Each read appends another aggregate parameter for the same column. Nothing here
			' checks whether one is already present.
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodEmp_HistEmpEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_HistEmpEst, Parameters.CodEmp_HistEmpEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodObr_HistEmpEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodObr_HistEmpEst, Parameters.CodObr_HistEmpEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataInicio_HistEmpEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_HistEmpEst, Parameters.DataInicio_HistEmpEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataTermino_HistEmpEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_HistEmpEst, Parameters.DataTermino_HistEmpEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Acao_HistEmpEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Acao_HistEmpEst, Parameters.Acao_HistEmpEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Historico_HistEmpEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Historico_HistEmpEst, Parameters.Historico_HistEmpEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CodEvento_HistEmpEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodEvento_HistEmpEst, Parameters.CodEvento_HistEmpEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property TipoEvento_HistEmpEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoEvento_HistEmpEst, Parameters.TipoEvento_HistEmpEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Origem_HistEmpEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_HistEmpEst, Parameters.Origem_HistEmpEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataAlt_HistEmpEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_HistEmpEst, Parameters.DataAlt_HistEmpEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrAlt_HistEmpEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_HistEmpEst, Parameters.UsrAlt_HistEmpEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property IdRegistro_HistEmpEst() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IdRegistro_HistEmpEst, Parameters.IdRegistro_HistEmpEst)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		''' <summary>
		''' Back-reference to the owning AggregateClause, used only to reach its _entity.
		''' </summary>
		Private _clause as AggregateClause
	End Class
	
End Class
	#End Region	

	#Region "Parameters"
	''' <summary>
	''' Nothing is cached here. Every read calls CriaADODBAParameter again. Sizes match the
	''' column widths: VarChar 5, 6, 8 and 40, and 0 for fixed-size types.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters 
           
	''' <summary>
	''' The parameter name is "@" plus the column name. GetInsertCommand and AddJoinCondition strip
	''' the "@" to get the column name, so the text after "@" must equal the column name exactly.
	''' </summary>
	Public Shared ReadOnly Property Num_HistEmpEst() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Num_HistEmpEst", SqlDbType.BigInt, 0)			
		End Get
	End Property
	
	Public Shared ReadOnly Property CodEmp_HistEmpEst() As Parameter
		Get
			' SmallInt pairs with the Short type of the CodEmp_HistEmpEst property. Size 0 is
			' passed because the type has a fixed width.
			Return UAUADODBUtil.CriaADODBAParameter("@CodEmp_HistEmpEst", SqlDbType.SmallInt, 0)			
		End Get
	End Property
	
	Public Shared ReadOnly Property CodObr_HistEmpEst() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@CodObr_HistEmpEst", SqlDbType.VarChar, 5)			
		End Get
	End Property
	
	Public Shared ReadOnly Property DataInicio_HistEmpEst() As Parameter
		Get
			' DateTime parameters pair with the DateTime properties. The required-field check
			' treats the zero date as missing, so a zero date never reaches this parameter through
			' Insert or Alter.
			Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_HistEmpEst", SqlDbType.DateTime, 0)			
		End Get
	End Property
	
	Public Shared ReadOnly Property DataTermino_HistEmpEst() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_HistEmpEst", SqlDbType.DateTime, 0)			
		End Get
	End Property
	
	Public Shared ReadOnly Property Acao_HistEmpEst() As Parameter
		Get
			' TinyInt pairs with the Byte property type, which holds only 0 to 255.
			Return UAUADODBUtil.CriaADODBAParameter("@Acao_HistEmpEst", SqlDbType.TinyInt, 0)			
		End Get
	End Property
	
	Public Shared ReadOnly Property Historico_HistEmpEst() As Parameter
		Get
			' 2147483647 is Int32.MaxValue, used as the size of the Text column.
			Return UAUADODBUtil.CriaADODBAParameter("@Historico_HistEmpEst", SqlDbType.Text, 2147483647)			
		End Get
	End Property
	
	Public Shared ReadOnly Property CodEvento_HistEmpEst() As Parameter
		Get
			' BigInt pairs with the Long property CodEvento_HistEmpEst, in the same way as the key
			' column.
			Return UAUADODBUtil.CriaADODBAParameter("@CodEvento_HistEmpEst", SqlDbType.BigInt, 0)			
		End Get
	End Property
	
	Public Shared ReadOnly Property TipoEvento_HistEmpEst() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@TipoEvento_HistEmpEst", SqlDbType.VarChar, 6)			
		End Get
	End Property
	
	Public Shared ReadOnly Property Origem_HistEmpEst() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@Origem_HistEmpEst", SqlDbType.TinyInt, 0)			
		End Get
	End Property
	
	Public Shared ReadOnly Property DataAlt_HistEmpEst() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_HistEmpEst", SqlDbType.DateTime, 0)			
		End Get
	End Property
	
	Public Shared ReadOnly Property UsrAlt_HistEmpEst() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_HistEmpEst", SqlDbType.VarChar, 8)			
		End Get
	End Property
	
	Public Shared ReadOnly Property IdRegistro_HistEmpEst() As Parameter
		Get
			' Size 40 is the widest VarChar size among this table's parameters.
			Return UAUADODBUtil.CriaADODBAParameter("@IdRegistro_HistEmpEst", SqlDbType.VarChar, 40)			
		End Get
	End Property
	
	End Class
	#End Region	

	#Region "ColumnNames"
       ''' <summary>
       ''' This is the COM-visible copy of ColumnNames, exposed as instance properties because COM
       ''' clients do not see Shared constants. Both lists must be kept in step.
       ''' </summary>
       <ComClass()> _
	Public Class HistoricoEmpresaEstabelecimentoColumnNames

               ''' <summary>
               ''' Each getter returns a literal equal to the matching ColumnNames constant. Adding
               ''' a column means adding it to both classes with the same text.
               ''' </summary>
               Public ReadOnly Property Num_HistEmpEst() As String
		Get
			return "Num_HistEmpEst"
		End Get
	End Property
	
	Public ReadOnly Property CodEmp_HistEmpEst() As String
		Get
			return "CodEmp_HistEmpEst"
		End Get
	End Property
	
	Public ReadOnly Property CodObr_HistEmpEst() As String
		Get
			return "CodObr_HistEmpEst"
		End Get
	End Property
	
	Public ReadOnly Property DataInicio_HistEmpEst() As String
		Get
			return "DataInicio_HistEmpEst"
		End Get
	End Property
	
	Public ReadOnly Property DataTermino_HistEmpEst() As String
		Get
			return "DataTermino_HistEmpEst"
		End Get
	End Property
	
	Public ReadOnly Property Acao_HistEmpEst() As String
		Get
			return "Acao_HistEmpEst"
		End Get
	End Property
	
	Public ReadOnly Property Historico_HistEmpEst() As String
		Get
			return "Historico_HistEmpEst"
		End Get
	End Property
	
	Public ReadOnly Property CodEvento_HistEmpEst() As String
		Get
			return "CodEvento_HistEmpEst"
		End Get
	End Property
	
	Public ReadOnly Property TipoEvento_HistEmpEst() As String
		Get
			return "TipoEvento_HistEmpEst"
		End Get
	End Property
	
	Public ReadOnly Property Origem_HistEmpEst() As String
		Get
			return "Origem_HistEmpEst"
		End Get
	End Property
	
	Public ReadOnly Property DataAlt_HistEmpEst() As String
		Get
			return "DataAlt_HistEmpEst"
		End Get
	End Property
	
	Public ReadOnly Property UsrAlt_HistEmpEst() As String
		Get
			return "UsrAlt_HistEmpEst"
		End Get
	End Property
	
	Public ReadOnly Property IdRegistro_HistEmpEst() As String
		Get
			return "IdRegistro_HistEmpEst"
		End Get
	End Property

   End Class

	<ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' The same string serves as the key for GetField, IsColumnNull, SetColumnNull and the
		''' join-condition lookup. Changing a constant changes all of these uses at once.
		''' </summary>
		Public Const Num_HistEmpEst As String = "Num_HistEmpEst"
		Public Const CodEmp_HistEmpEst As String = "CodEmp_HistEmpEst"
		Public Const CodObr_HistEmpEst As String = "CodObr_HistEmpEst"
		Public Const DataInicio_HistEmpEst As String = "DataInicio_HistEmpEst"
		Public Const DataTermino_HistEmpEst As String = "DataTermino_HistEmpEst"
		Public Const Acao_HistEmpEst As String = "Acao_HistEmpEst"
		Public Const Historico_HistEmpEst As String = "Historico_HistEmpEst"
		Public Const CodEvento_HistEmpEst As String = "CodEvento_HistEmpEst"
		Public Const TipoEvento_HistEmpEst As String = "TipoEvento_HistEmpEst"
		Public Const Origem_HistEmpEst As String = "Origem_HistEmpEst"
		Public Const DataAlt_HistEmpEst As String = "DataAlt_HistEmpEst"
		Public Const UsrAlt_HistEmpEst As String = "UsrAlt_HistEmpEst"
		Public Const IdRegistro_HistEmpEst As String = "IdRegistro_HistEmpEst"
	End Class

	''' <summary>
	''' Gives COM callers an object whose instance properties return the same names that ColumnNames
	''' holds as Shared constants.
	''' </summary>
	Public Function ColumnNamesCOM() As HistoricoEmpresaEstabelecimentoColumnNames
		' A Static local in an instance method is kept per entity instance, so each entity
		' builds its column-name object once.
		Static objColumnNames As HistoricoEmpresaEstabelecimentoColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New HistoricoEmpresaEstabelecimentoColumnNames()
		End If
		Return objColumnNames
	End Function

	#End Region	

	#Region "Fields"
	''' <summary>
	''' Holds one Field slot per column, which is handed to GetField together with the column
	''' name.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Each slot starts Nothing. Nothing in this class assigns it directly; the slots are only
		''' read and written through the matching properties below.
		''' </summary>
		Private _Num_HistEmpEst As Field
		Private _CodEmp_HistEmpEst As Field
		Private _CodObr_HistEmpEst As Field
		Private _DataInicio_HistEmpEst As Field
		Private _DataTermino_HistEmpEst As Field
		Private _Acao_HistEmpEst As Field
		Private _Historico_HistEmpEst As Field
		Private _CodEvento_HistEmpEst As Field
		Private _TipoEvento_HistEmpEst As Field
		Private _Origem_HistEmpEst As Field
		Private _DataAlt_HistEmpEst As Field
		Private _UsrAlt_HistEmpEst As Field
		Private _IdRegistro_HistEmpEst As Field

		''' <summary>
		''' A plain get and set with no logic. The entity reads this property and passes the result
		''' to GetField on every access to the column.
		''' </summary>
		Public Property Num_HistEmpEst() As Field
			Get
				Return _Num_HistEmpEst
			End Get
			Set(ByVal value As Field)
				_Num_HistEmpEst = value
			End Set
		End Property

		Public Property CodEmp_HistEmpEst() As Field
			Get
				Return _CodEmp_HistEmpEst
			End Get
			Set(ByVal value As Field)
				_CodEmp_HistEmpEst = value
			End Set
		End Property

		Public Property CodObr_HistEmpEst() As Field
			Get
				Return _CodObr_HistEmpEst
			End Get
			Set(ByVal value As Field)
				_CodObr_HistEmpEst = value
			End Set
		End Property

		Public Property DataInicio_HistEmpEst() As Field
			Get
				Return _DataInicio_HistEmpEst
			End Get
			Set(ByVal value As Field)
				_DataInicio_HistEmpEst = value
			End Set
		End Property

		Public Property DataTermino_HistEmpEst() As Field
			Get
				Return _DataTermino_HistEmpEst
			End Get
			Set(ByVal value As Field)
				_DataTermino_HistEmpEst = value
			End Set
		End Property

		Public Property Acao_HistEmpEst() As Field
			Get
				Return _Acao_HistEmpEst
			End Get
			Set(ByVal value As Field)
				_Acao_HistEmpEst = value
			End Set
		End Property

		Public Property Historico_HistEmpEst() As Field
			Get
				Return _Historico_HistEmpEst
			End Get
			Set(ByVal value As Field)
				_Historico_HistEmpEst = value
			End Set
		End Property

		Public Property CodEvento_HistEmpEst() As Field
			Get
				Return _CodEvento_HistEmpEst
			End Get
			Set(ByVal value As Field)
				_CodEvento_HistEmpEst = value
			End Set
		End Property

		Public Property TipoEvento_HistEmpEst() As Field
			Get
				Return _TipoEvento_HistEmpEst
			End Get
			Set(ByVal value As Field)
				_TipoEvento_HistEmpEst = value
			End Set
		End Property

		Public Property Origem_HistEmpEst() As Field
			Get
				Return _Origem_HistEmpEst
			End Get
			Set(ByVal value As Field)
				_Origem_HistEmpEst = value
			End Set
		End Property

		Public Property DataAlt_HistEmpEst() As Field
			Get
				Return _DataAlt_HistEmpEst
			End Get
			Set(ByVal value As Field)
				_DataAlt_HistEmpEst = value
			End Set
		End Property

		Public Property UsrAlt_HistEmpEst() As Field
			Get
				Return _UsrAlt_HistEmpEst
			End Get
			Set(ByVal value As Field)
				_UsrAlt_HistEmpEst = value
			End Set
		End Property

		Public Property IdRegistro_HistEmpEst() As Field
			Get
				Return _IdRegistro_HistEmpEst
			End Get
			Set(ByVal value As Field)
				_IdRegistro_HistEmpEst = value
			End Set
		End Property

	End Class
	#End Region

	#Region "Properties" 

	''' <summary>
	''' Chave primária. 
	''' Mapped to column Num_HistEmpEst.
	''' Table: HistoricoEmpresaEstabelecimento
	''' Primary Key.
	''' </summary>
	Public Overridable Property Num_HistEmpEst As Long
		Get
			' The getter hands GetField the slot and the column name, then passes the resulting
			' Field to GetLong, whose Long is returned as the key value.
			Return MyBase.GetLong(MyBase.GetField(fields.Num_HistEmpEst, ColumnNames.Num_HistEmpEst))
		End Get
		Set
               ' The setter uses the same slot and column name as the getter, so a write followed
               ' by a read addresses the same column.
               MyBase.SetLong(MyBase.GetField(fields.Num_HistEmpEst, ColumnNames.Num_HistEmpEst), Value)
		End Set
	End Property

	''' <summary>
	'''  Mapped to column CodEmp_HistEmpEst.
	''' Table: HistoricoEmpresaEstabelecimento
	''' </summary>
	Public Overridable Property CodEmp_HistEmpEst As Short
		Get
			' The Short type matches the SmallInt parameter built for this column.
			Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_HistEmpEst, ColumnNames.CodEmp_HistEmpEst))
		End Get
		Set
               MyBase.SetShort(MyBase.GetField(fields.CodEmp_HistEmpEst, ColumnNames.CodEmp_HistEmpEst), Value)
		End Set
	End Property

	''' <summary>
	'''  Mapped to column CodObr_HistEmpEst.
	''' Table: HistoricoEmpresaEstabelecimento
	''' </summary>
	Public Overridable Property CodObr_HistEmpEst As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodObr_HistEmpEst, ColumnNames.CodObr_HistEmpEst))
		End Get
		Set
               ' Value is already a String, so the CType conversion does not change it before
               ' SetString receives it.
               MyBase.SetString(MyBase.GetField(fields.CodObr_HistEmpEst, ColumnNames.CodObr_HistEmpEst), CType(Value, System.String))
		End Set
	End Property

	''' <summary>
	'''  Mapped to column DataInicio_HistEmpEst.
	''' Table: HistoricoEmpresaEstabelecimento
	''' </summary>
	Public Overridable Property DataInicio_HistEmpEst As DateTime
		Get
			' DateTime read through GetDateTime. The s_ form of this column returns "" for a null
			' column instead.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_HistEmpEst, ColumnNames.DataInicio_HistEmpEst))
		End Get
		Set
               MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_HistEmpEst, ColumnNames.DataInicio_HistEmpEst), Value)
		End Set
	End Property

	''' <summary>
	'''  Mapped to column DataTermino_HistEmpEst.
	''' Table: HistoricoEmpresaEstabelecimento
	''' </summary>
	Public Overridable Property DataTermino_HistEmpEst As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_HistEmpEst, ColumnNames.DataTermino_HistEmpEst))
		End Get
		Set
               MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_HistEmpEst, ColumnNames.DataTermino_HistEmpEst), Value)
		End Set
	End Property

	''' <summary>
	'''  Mapped to column Acao_HistEmpEst.
	''' Table: HistoricoEmpresaEstabelecimento
	''' </summary>
	Public Overridable Property Acao_HistEmpEst As Byte
		Get
			' Byte read through GetByte. Acao_HistEmpEst is copied from the info in AddNew with no
			' null check.
			Return MyBase.GetByte(MyBase.GetField(fields.Acao_HistEmpEst, ColumnNames.Acao_HistEmpEst))
		End Get
		Set
               MyBase.SetByte(MyBase.GetField(fields.Acao_HistEmpEst, ColumnNames.Acao_HistEmpEst), Value)
		End Set
	End Property

	''' <summary>
	'''  Mapped to column Historico_HistEmpEst.
	''' Table: HistoricoEmpresaEstabelecimento
	''' </summary>
	Public Overridable Property Historico_HistEmpEst As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Historico_HistEmpEst, ColumnNames.Historico_HistEmpEst))
		End Get
		Set
               MyBase.SetString(MyBase.GetField(fields.Historico_HistEmpEst, ColumnNames.Historico_HistEmpEst), CType(Value, System.String))
		End Set
	End Property

	''' <summary>
	'''  Mapped to column CodEvento_HistEmpEst.
	''' Table: HistoricoEmpresaEstabelecimento
	''' </summary>
	Public Overridable Property CodEvento_HistEmpEst As Long
		Get
			' CodEvento_HistEmpEst is one of the four columns that AddNew and GetInfoData treat as
			' nullable.
			Return MyBase.GetLong(MyBase.GetField(fields.CodEvento_HistEmpEst, ColumnNames.CodEvento_HistEmpEst))
		End Get
		Set
               MyBase.SetLong(MyBase.GetField(fields.CodEvento_HistEmpEst, ColumnNames.CodEvento_HistEmpEst), Value)
		End Set
	End Property

	''' <summary>
	'''  Mapped to column TipoEvento_HistEmpEst.
	''' Table: HistoricoEmpresaEstabelecimento
	''' </summary>
	Public Overridable Property TipoEvento_HistEmpEst As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoEvento_HistEmpEst, ColumnNames.TipoEvento_HistEmpEst))
		End Get
		Set
               MyBase.SetString(MyBase.GetField(fields.TipoEvento_HistEmpEst, ColumnNames.TipoEvento_HistEmpEst), CType(Value, System.String))
		End Set
	End Property

	''' <summary>
	'''  Mapped to column Origem_HistEmpEst.
	''' Table: HistoricoEmpresaEstabelecimento
	''' </summary>
	Public Overridable Property Origem_HistEmpEst As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Origem_HistEmpEst, ColumnNames.Origem_HistEmpEst))
		End Get
		Set
               ' SetByte receives a Byte, so Origem values must already be in 0 to 255 before they
               ' reach this setter.
               MyBase.SetByte(MyBase.GetField(fields.Origem_HistEmpEst, ColumnNames.Origem_HistEmpEst), Value)
		End Set
	End Property

	''' <summary>
	'''  Mapped to column DataAlt_HistEmpEst.
	''' Table: HistoricoEmpresaEstabelecimento
	''' </summary>
	Public Overridable Property DataAlt_HistEmpEst As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_HistEmpEst, ColumnNames.DataAlt_HistEmpEst))
		End Get
		Set
               MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_HistEmpEst, ColumnNames.DataAlt_HistEmpEst), Value)
		End Set
	End Property

	''' <summary>
	'''  Mapped to column UsrAlt_HistEmpEst.
	''' Table: HistoricoEmpresaEstabelecimento
	''' </summary>
	Public Overridable Property UsrAlt_HistEmpEst As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_HistEmpEst, ColumnNames.UsrAlt_HistEmpEst))
		End Get
		Set
               MyBase.SetString(MyBase.GetField(fields.UsrAlt_HistEmpEst, ColumnNames.UsrAlt_HistEmpEst), CType(Value, System.String))
		End Set
	End Property

	''' <summary>
	'''  Mapped to column IdRegistro_HistEmpEst.
	''' Table: HistoricoEmpresaEstabelecimento
	''' </summary>
	Public Overridable Property IdRegistro_HistEmpEst As String
		Get
			' IdRegistro_HistEmpEst is nullable in AddNew and GetInfoData, so callers should check
			' IsColumnNull before relying on this getter.
			Return MyBase.GetString(MyBase.GetField(fields.IdRegistro_HistEmpEst, ColumnNames.IdRegistro_HistEmpEst))
		End Get
		Set
               MyBase.SetString(MyBase.GetField(fields.IdRegistro_HistEmpEst, ColumnNames.IdRegistro_HistEmpEst), CType(Value, System.String))
		End Set
	End Property

			''' <summary>
			''' The s_ properties map null and String.Empty to each other in both directions. A
			''' null column reads as "". Assigning "" or Nothing sets the column null, because
			''' VB's = treats Nothing as equal to "".
			''' </summary>
			Public Overridable Property s_Num_HistEmpEst As String 
		Get
			' The null check runs first, so GetLongAsString is only reached for a column that is
			' not null.
			If Me.IsColumnNull(ColumnNames.Num_HistEmpEst) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_HistEmpEst, ColumnNames.Num_HistEmpEst))
			End If
		End Get
		Set
			If String.Empty = value Then
                   ' A null column reads back through the getter above as String.Empty, so
                   ' assigning "" and then reading gives "" again.
                   MyBase.SetColumnNull(ColumnNames.Num_HistEmpEst)
			Else
				' Non-empty text is converted by SetLongAsString and then goes through the
				' typed setter.
				Me.Num_HistEmpEst = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CodEmp_HistEmpEst As String 
		Get
			If Me.IsColumnNull(ColumnNames.CodEmp_HistEmpEst) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_HistEmpEst, ColumnNames.CodEmp_HistEmpEst))
			End If
		End Get
		Set
			If String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.CodEmp_HistEmpEst)
			Else
				' Worked example: assigning "12" calls SetShortAsString("12") and stores its
				' result through the typed CodEmp_HistEmpEst setter, while assigning "" sets the
				' column null instead.
				Me.CodEmp_HistEmpEst = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CodObr_HistEmpEst As String 
		Get
			If Me.IsColumnNull(ColumnNames.CodObr_HistEmpEst) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodObr_HistEmpEst, ColumnNames.CodObr_HistEmpEst))
			End If
		End Get
		Set
			' Because "" means null here, a genuine empty string cannot be stored in this
			' column through s_CodObr_HistEmpEst.
			If String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.CodObr_HistEmpEst)
			Else
				Me.CodObr_HistEmpEst = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataInicio_HistEmpEst As String 
		Get
			If Me.IsColumnNull(ColumnNames.DataInicio_HistEmpEst) Then
				Return String.Empty
			Else
				' The text of a date comes from GetDateTimeAsString. A null date gives "" and
				' never a formatted zero date.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_HistEmpEst, ColumnNames.DataInicio_HistEmpEst))
			End If
		End Get
		Set
			If String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.DataInicio_HistEmpEst)
			Else
				' Non-empty text is converted by SetDateTimeAsString and then stored through the
				' typed DataInicio_HistEmpEst setter.
				Me.DataInicio_HistEmpEst = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataTermino_HistEmpEst As String 
		Get
			If Me.IsColumnNull(ColumnNames.DataTermino_HistEmpEst) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_HistEmpEst, ColumnNames.DataTermino_HistEmpEst))
			End If
		End Get
		Set
			If String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.DataTermino_HistEmpEst)
			Else
				Me.DataTermino_HistEmpEst = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Acao_HistEmpEst As String 
		Get
			If Me.IsColumnNull(ColumnNames.Acao_HistEmpEst) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Acao_HistEmpEst, ColumnNames.Acao_HistEmpEst))
			End If
		End Get
		Set
			If String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.Acao_HistEmpEst)
			Else
				' Text is converted by SetByteAsString, and the result goes through the Byte
				' property, so it must fit in 0 to 255.
				Me.Acao_HistEmpEst = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Historico_HistEmpEst As String 
		Get
			If Me.IsColumnNull(ColumnNames.Historico_HistEmpEst) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Historico_HistEmpEst, ColumnNames.Historico_HistEmpEst))
			End If
		End Get
		Set
			If String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.Historico_HistEmpEst)
			Else
				' Historico_HistEmpEst cannot hold a genuine empty string through this property,
				' because "" is taken as a request for null.
				Me.Historico_HistEmpEst = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_CodEvento_HistEmpEst As String 
		Get
			If Me.IsColumnNull(ColumnNames.CodEvento_HistEmpEst) Then
				Return String.Empty
			Else
				Return MyBase.GetLongAsString(MyBase.GetField(fields.CodEvento_HistEmpEst, ColumnNames.CodEvento_HistEmpEst))
			End If
		End Get
		Set
			If String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.CodEvento_HistEmpEst)
			Else
				' Same route as the key: SetLongAsString, then the typed Long setter.
				Me.CodEvento_HistEmpEst = MyBase.SetLongAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_TipoEvento_HistEmpEst As String 
		Get
			If Me.IsColumnNull(ColumnNames.TipoEvento_HistEmpEst) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoEvento_HistEmpEst, ColumnNames.TipoEvento_HistEmpEst))
			End If
		End Get
		Set
			If String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.TipoEvento_HistEmpEst)
			Else
				Me.TipoEvento_HistEmpEst = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Origem_HistEmpEst As String 
		Get
			If Me.IsColumnNull(ColumnNames.Origem_HistEmpEst) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Origem_HistEmpEst, ColumnNames.Origem_HistEmpEst))
			End If
		End Get
		Set
			If String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.Origem_HistEmpEst)
			Else
				' Origem_HistEmpEst follows the same Byte route as Acao_HistEmpEst.
				Me.Origem_HistEmpEst = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataAlt_HistEmpEst As String 
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_HistEmpEst) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_HistEmpEst, ColumnNames.DataAlt_HistEmpEst))
			End If
		End Get
		Set
			If String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.DataAlt_HistEmpEst)
			Else
				' DataAlt_HistEmpEst text goes through SetDateTimeAsString and then the typed
				' setter.
				Me.DataAlt_HistEmpEst = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_UsrAlt_HistEmpEst As String 
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_HistEmpEst) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_HistEmpEst, ColumnNames.UsrAlt_HistEmpEst))
			End If
		End Get
		Set
			If String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.UsrAlt_HistEmpEst)
			Else
				' An empty user name cannot be written through this property, because "" sets
				' UsrAlt_HistEmpEst null.
				Me.UsrAlt_HistEmpEst = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_IdRegistro_HistEmpEst As String 
		Get
			If Me.IsColumnNull(ColumnNames.IdRegistro_HistEmpEst) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.IdRegistro_HistEmpEst, ColumnNames.IdRegistro_HistEmpEst))
			End If
		End Get
		Set
			If String.Empty = value Then
                   MyBase.SetColumnNull(ColumnNames.IdRegistro_HistEmpEst)
			Else
				' IdRegistro_HistEmpEst text is stored unchanged through SetStringAsString and the
				' typed setter.
				Me.IdRegistro_HistEmpEst = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	#End Region  

	
	Protected Overrides Function GetInsertCommand() As Command
		' A new ADODB command is built on every call, so the text and the parameters are rebuilt
		' for each insert.
		Dim cmd As Command = New CommandClass()
		Dim sqlStatement As StringBuilder = New StringBuilder()
		Dim sqlParameters As StringBuilder = New StringBuilder()
		' adCmdText means that ADODB sends CommandText as SQL and not as a stored procedure name.
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The parameters are appended before the loop reads them, so both the column list and the
		' markers follow the append order of CreateParameters.
		CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			' The identity key is left out of the column list because the database generates
			' it. Every other parameter name, minus its "@", is used as the column name, so
			' parameter names must equal column names.
			If p.Name <> Parameters.Num_HistEmpEst.Name Then
				' Each non-key parameter adds one "[name]," here and one "?," to the marker list,
				' so the two lists always hold the same count: twelve for this table.
				sqlStatement.Append("[")
				sqlStatement.Append(p.Name.Replace("@", ""))
				sqlStatement.Append("],")
				sqlParameters.Append("?,")
			End If
		Next
		Dim param As Parameter = New ParameterClass()

		' With output direction, the key generated by the insert comes back through this
		' parameter.
		cmd.Parameters(Parameters.Num_HistEmpEst.Name).Direction = ParameterDirectionEnum.adParamOutput

		' ADODB binds "?" markers by position. The markers in VALUES take the first twelve
		' parameters, and the final "?" takes the last one, Num_HistEmpEst, which receives
		' SCOPE_IDENTITY() from this same statement. With all twelve columns the text reads
		' INSERT INTO [HistoricoEmpresaEstabelecimento]
		' ([CodEmp_HistEmpEst],...,[IdRegistro_HistEmpEst]) VALUES (?,...,?)  SELECT ? =
		' SCOPE_IDENTITY(). ToString(0, Length - 1) drops the trailing comma, which requires
		' at least one non-key column.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sqlStatement.ToString(0, sqlStatement.Length - 1), sqlParameters.ToString(0, sqlParameters.Length - 1), "?")
		' The command goes back to the base class, which supplies the parameter values and runs
		' it.
		Return cmd
       End Function
	
	''' <summary>
	''' The update uses the same parameter list and order as the insert, with the key last.
	''' GetSQLUpdate builds its text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		' Like the insert, the update builds a new command on every call.
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' GetSQLUpdate receives the whole collection, with the key appended last.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd     
	End Function
	
	Protected Overrides Function GetDeleteCommand() As Command
		Dim sqlStatement As StringBuilder = New StringBuilder()
           Dim cmd As Command = New CommandClass()
           cmd.CommandType = CommandTypeEnum.adCmdText
           ' Delete needs only the key parameter, whose declaration goes ahead of the DELETE
           ' text.
           cmd.Parameters.Append(Parameters.Num_HistEmpEst)
           ' The declaration text is built from the command, which at this point holds only the
           ' key parameter, and becomes the start of CommandText.
           cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
           ' The WHERE text comes from GetWherePrimaryKey, the same base call that
           ' LoadByPrimaryKey appends to its SELECT.
           cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return cmd
	End Function
	
	''' <summary>
	''' The append order here is the binding order for every "?" in the insert and the update.
	''' Reordering lines shifts values into the wrong columns.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command) 
		' The twelve non-key columns are appended first, in the same order as the column list of
		' the insert.
		cmd.Parameters.Append(Parameters.CodEmp_HistEmpEst)
		cmd.Parameters.Append(Parameters.CodObr_HistEmpEst)
		cmd.Parameters.Append(Parameters.DataInicio_HistEmpEst)
		cmd.Parameters.Append(Parameters.DataTermino_HistEmpEst)
		cmd.Parameters.Append(Parameters.Acao_HistEmpEst)
		cmd.Parameters.Append(Parameters.Historico_HistEmpEst)
		cmd.Parameters.Append(Parameters.CodEvento_HistEmpEst)
		cmd.Parameters.Append(Parameters.TipoEvento_HistEmpEst)
		cmd.Parameters.Append(Parameters.Origem_HistEmpEst)
		cmd.Parameters.Append(Parameters.DataAlt_HistEmpEst)
		cmd.Parameters.Append(Parameters.UsrAlt_HistEmpEst)
		cmd.Parameters.Append(Parameters.IdRegistro_HistEmpEst)
		' Num_HistEmpEst must stay the last parameter appended. The insert's closing "?" and
		' its output direction depend on that position, and the column list and markers follow
		' this exact order.
		cmd.Parameters.Append(Parameters.Num_HistEmpEst)
	End Sub

	''' <summary>
	''' This name must match the parameter the insert skips and sets as output.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A one-element array, so the key is the single column Num_HistEmpEst.
		Return New String(){"Num_HistEmpEst"}
	End Function
	
	Protected Overrides Function GetIdentityField() As String
		' The identity field is the same column as the key, so the value the database generates on
		' insert is also the row's key.
		Return "Num_HistEmpEst"
	End Function

       ''' <summary>
       ''' This only moves the cursor and returns nothing. Every call rewinds first, so its cost
       ''' grows with Index.
       ''' </summary>
       Public Sub Item(ByVal Index As Integer) 
   
           ' An Index at or past RowCount rewinds and calls MoveNext once per row after the
           ' first. That leaves the cursor on the last row. With 3 rows, Item(3) and Item(9)
           ' both call MoveNext 2 times.
           If Index >= MyBase.RowCount Then
               ' Rewinding first means that the result does not depend on where the cursor was
               ' before the call.
               MyBase.Rewind()
               ' With RowCount 0, Index 0 takes this branch, and the loop runs from 0 to -2, which
               ' makes no passes. Only Rewind is called.
               For i As Integer = 0 To MyBase.RowCount - 2 Step 1
                   MyBase.MoveNext()
               Next
           Else
               ' Zero or negative stays on the first row. Otherwise Index is zero-based, so
               ' Item(2) calls MoveNext twice and lands on the third row.
               If Index <= 0 Then
                   MyBase.Rewind()
               Else
                   MyBase.Rewind()
                   ' Index 1 gives one pass and the second row. Index equal to RowCount - 1 lands
                   ' on the last row, as the out-of-range branch does.
                   For i As Integer = 0 To Index - 1 Step 1
                       MyBase.MoveNext()
                   Next
               End If
           End If    
	End Sub
	
	#Region "Join Clause"
	
	
	''' <summary>
	''' Item returns Nothing for an unknown alias and a new JoinClause wrapper for a known one.
	''' Conditions are held by the JoinParameter, so they persist across wrappers.
	''' </summary>
	<ComVisible(false)> Public Class JoinsProxy
   	Inherits ListJoinsParameter
	''' <summary>
	''' Default property, so Joins("E") calls it. The alias must already be in the base list,
	''' because this property never adds one.
	''' </summary>
	Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
           Get
               If MyBase.Contains(JoinedAlias) Then
                   Return New JoinClause(MyBase.Item(JoinedAlias))
               Else
                   ' An unknown alias gives Nothing rather than an exception, so callers must test
                   ' the result before they use it.
                   Return Nothing
               End If    
           End Get
	End Property
End Class

          
<ComVisible(False)> _
Public Class JoinClause

   ''' <summary>
   ''' The JoinParameter holds all the state that wrappers share: conditions, result columns and
   ''' alias. This object only adds per-column caches on top.
   ''' </summary>
   Public Sub New(ByVal JParameter As JoinParameter) 
       _joinparameter = JParameter
   End Sub  
   
   ''' <summary>
   ''' A tear-off is built over the JoinParameter on first read and reused by every cached column
   ''' property of this wrapper.
   ''' </summary>
   Public ReadOnly Property TearOff As TearOffJoinParameter
   	Get
   		If _tearOff Is Nothing Then
   			_tearOff = new TearOffJoinParameter(_joinparameter)
   		End If
   		Return _tearOff
   	End Get
   End Property
   
   Private _tearOff As TearOffJoinParameter

   ''' <summary>
   ''' Result columns are stored on the JoinParameter, so they outlive this wrapper and show up
   ''' through any other wrapper for the same alias.
   ''' </summary>
   Public Sub AddResultColumn(ByVal ColumnName As String)
   			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
       
   End Sub

   Public Sub ClearResultColumn()
   			_joinparameter.ClearResultColumnFromJoinedTable()
   End Sub
   
   ''' <summary>
   ''' Protected, so only subclasses of JoinClause can call it. It empties the shared condition
   ''' dictionary and this wrapper's caches, but other wrappers over the same JoinParameter keep
   ''' their cached references.
   ''' </summary>
   Protected Sub ClearJoinConditions()
       _joinparameter.JoinConditions.Clear()
       _Num_HistEmpEst_J = Nothing
       _CodEmp_HistEmpEst_J = Nothing
       _CodObr_HistEmpEst_J = Nothing
       _DataInicio_HistEmpEst_J = Nothing
       _DataTermino_HistEmpEst_J = Nothing
       _Acao_HistEmpEst_J = Nothing
       _Historico_HistEmpEst_J = Nothing
       _CodEvento_HistEmpEst_J = Nothing
       _TipoEvento_HistEmpEst_J = Nothing
       _Origem_HistEmpEst_J = Nothing
       _DataAlt_HistEmpEst_J = Nothing
       _UsrAlt_HistEmpEst_J = Nothing
       _IdRegistro_HistEmpEst_J = Nothing
   End Sub
   
   ''' <summary>
   ''' Operand defaults to Equal and is used only when a new condition is created. A condition found
   ''' under the same name keeps the operand it already has.
   ''' </summary>
   Public Function AddJoinCondition( ByVal FromJoinClause As JoinClause                                    , ByVal ColumnParameter As Parameter                                     , Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

	Dim JoinConditionName As String
   	If FromJoinClause Is Nothing Then
   		' Without a source clause, the name is the column name with "@" removed. That is also the
   		' key that the TearOff properties look up, so both routes find the same entry.
   		JoinConditionName = ColumnParameter.Name.Replace("@", "")
   	Else
   		' The condition name depends on FromJoinClause. With alias "E" and parameter
   		' "@CodEmp_HistEmpEst" it is "[E].[CodEmp_HistEmpEst]". Without FromJoinClause it is
   		' the bare column name "CodEmp_HistEmpEst".
   		JoinConditionName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
   	End If

   	Dim jc As JoinCondition
   	' A condition that already has this name is returned as it is, so repeated calls never add
   	' a duplicate.
   	If _joinparameter.JoinConditions.ContainsKey(JoinConditionName) Then
   		' The existing condition is returned without changing its parameter or operand.
   		jc = _joinparameter.JoinConditions.Item(JoinConditionName)
   	Else
   		' The last argument is Nothing here, whereas the TearOff properties pass the table name.
   		jc = New JoinCondition(JoinConditionName, ColumnParameter, "", Operand, False, Nothing, Nothing)
   		_joinparameter.AddJoinCondition(jc)
   	End If
	' The caller receives the condition held in the JoinParameter's dictionary, whether it was
	' just created or already present.
	Return jc           
   End Function    
		

   ''' <summary>
   ''' This cache lives in one JoinClause wrapper. Because JoinsProxy builds a new wrapper per
   ''' lookup, the tear-off's search of JoinConditions is what keeps conditions unique.
   ''' </summary>
   Public ReadOnly Property Num_HistEmpEst() As JoinCondition
   Get
       If _Num_HistEmpEst_J Is Nothing Then
           ' The TearOff read finds or creates the condition in the shared dictionary. This cache
           ' only avoids repeating that search within one wrapper.
           _Num_HistEmpEst_J = TearOff.Num_HistEmpEst
       End If
       Return _Num_HistEmpEst_J
   End Get
   End Property

   Public ReadOnly Property CodEmp_HistEmpEst() As JoinCondition
   Get
       If _CodEmp_HistEmpEst_J Is Nothing Then
           _CodEmp_HistEmpEst_J = TearOff.CodEmp_HistEmpEst
       End If
       Return _CodEmp_HistEmpEst_J
   End Get
   End Property

   Public ReadOnly Property CodObr_HistEmpEst() As JoinCondition
   Get
       If _CodObr_HistEmpEst_J Is Nothing Then
           _CodObr_HistEmpEst_J = TearOff.CodObr_HistEmpEst
       End If
       Return _CodObr_HistEmpEst_J
   End Get
   End Property

   Public ReadOnly Property DataInicio_HistEmpEst() As JoinCondition
   Get
       If _DataInicio_HistEmpEst_J Is Nothing Then
           _DataInicio_HistEmpEst_J = TearOff.DataInicio_HistEmpEst
       End If
       Return _DataInicio_HistEmpEst_J
   End Get
   End Property

   Public ReadOnly Property DataTermino_HistEmpEst() As JoinCondition
   Get
       If _DataTermino_HistEmpEst_J Is Nothing Then
           _DataTermino_HistEmpEst_J = TearOff.DataTermino_HistEmpEst
       End If
       Return _DataTermino_HistEmpEst_J
   End Get
   End Property

   Public ReadOnly Property Acao_HistEmpEst() As JoinCondition
   Get
       If _Acao_HistEmpEst_J Is Nothing Then
           _Acao_HistEmpEst_J = TearOff.Acao_HistEmpEst
       End If
       Return _Acao_HistEmpEst_J
   End Get
   End Property

   Public ReadOnly Property Historico_HistEmpEst() As JoinCondition
   Get
       If _Historico_HistEmpEst_J Is Nothing Then
           _Historico_HistEmpEst_J = TearOff.Historico_HistEmpEst
       End If
       Return _Historico_HistEmpEst_J
   End Get
   End Property

   Public ReadOnly Property CodEvento_HistEmpEst() As JoinCondition
   Get
       If _CodEvento_HistEmpEst_J Is Nothing Then
           _CodEvento_HistEmpEst_J = TearOff.CodEvento_HistEmpEst
       End If
       Return _CodEvento_HistEmpEst_J
   End Get
   End Property

   Public ReadOnly Property TipoEvento_HistEmpEst() As JoinCondition
   Get
       If _TipoEvento_HistEmpEst_J Is Nothing Then
           _TipoEvento_HistEmpEst_J = TearOff.TipoEvento_HistEmpEst
       End If
       Return _TipoEvento_HistEmpEst_J
   End Get
   End Property

   Public ReadOnly Property Origem_HistEmpEst() As JoinCondition
   Get
       If _Origem_HistEmpEst_J Is Nothing Then
           _Origem_HistEmpEst_J = TearOff.Origem_HistEmpEst
       End If
       Return _Origem_HistEmpEst_J
   End Get
   End Property

   Public ReadOnly Property DataAlt_HistEmpEst() As JoinCondition
   Get
       If _DataAlt_HistEmpEst_J Is Nothing Then
           _DataAlt_HistEmpEst_J = TearOff.DataAlt_HistEmpEst
       End If
       Return _DataAlt_HistEmpEst_J
   End Get
   End Property

   Public ReadOnly Property UsrAlt_HistEmpEst() As JoinCondition
   Get
       If _UsrAlt_HistEmpEst_J Is Nothing Then
           _UsrAlt_HistEmpEst_J = TearOff.UsrAlt_HistEmpEst
       End If
       Return _UsrAlt_HistEmpEst_J
   End Get
   End Property

   Public ReadOnly Property IdRegistro_HistEmpEst() As JoinCondition
   Get
       If _IdRegistro_HistEmpEst_J Is Nothing Then
           _IdRegistro_HistEmpEst_J = TearOff.IdRegistro_HistEmpEst
       End If
       Return _IdRegistro_HistEmpEst_J
   End Get
   End Property

''' <summary>
''' One cache slot per column. ClearJoinConditions resets all of them together with the shared
''' dictionary.
''' </summary>
Private _Num_HistEmpEst_J As JoinCondition = Nothing
   Private _CodEmp_HistEmpEst_J As JoinCondition = Nothing
   Private _CodObr_HistEmpEst_J As JoinCondition = Nothing
   Private _DataInicio_HistEmpEst_J As JoinCondition = Nothing
   Private _DataTermino_HistEmpEst_J As JoinCondition = Nothing
   Private _Acao_HistEmpEst_J As JoinCondition = Nothing
   Private _Historico_HistEmpEst_J As JoinCondition = Nothing
   Private _CodEvento_HistEmpEst_J As JoinCondition = Nothing
   Private _TipoEvento_HistEmpEst_J As JoinCondition = Nothing
   Private _Origem_HistEmpEst_J As JoinCondition = Nothing
   Private _DataAlt_HistEmpEst_J As JoinCondition = Nothing
   Private _UsrAlt_HistEmpEst_J As JoinCondition = Nothing
   Private _IdRegistro_HistEmpEst_J As JoinCondition = Nothing
   
''' <summary>
''' The JoinParameter passed to the constructor. It is the only link between this wrapper and the
''' query's join list.
''' </summary>
Private _joinparameter As JoinParameter



<ComVisible(false)> Public Class TearOffJoinParameter

	''' <summary>
	''' Receives the JoinParameter directly, unlike the where and aggregate tear-offs, which receive
	''' their clause.
	''' </summary>
	Public Sub New(ByVal clause As JoinParameter)
		Me._clause = clause
	End Sub

   	Public ReadOnly Property Num_HistEmpEst() As JoinCondition
   		Get
		Dim where As JoinCondition

		' The lookup uses the bare column name, the same key AddJoinCondition builds when
		' FromJoinClause is Nothing, so both routes share one condition.
		If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_HistEmpEst) Then
			where = Me._clause.JoinConditions.Item(ColumnNames.Num_HistEmpEst)
		Else
			' A new condition gets the Equal operand and the table name as its last argument, and
			' is then added to the shared dictionary under the bare column name.
			where = New JoinCondition(ColumnNames.Num_HistEmpEst, Parameters.Num_HistEmpEst, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEmpresaEstabelecimento")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
   		End Get
       End Property
   	
   	Public ReadOnly Property CodEmp_HistEmpEst() As JoinCondition
   		Get
		Dim where As JoinCondition

		' Worked example: two JoinClause wrappers for the same alias both reading
		' CodEmp_HistEmpEst get one shared condition, because the second read finds the first in
		' the dictionary.
		If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_HistEmpEst) Then
			where = Me._clause.JoinConditions.Item(ColumnNames.CodEmp_HistEmpEst)
		Else
			where = New JoinCondition(ColumnNames.CodEmp_HistEmpEst, Parameters.CodEmp_HistEmpEst, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEmpresaEstabelecimento")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
   		End Get
       End Property
   	
   	Public ReadOnly Property CodObr_HistEmpEst() As JoinCondition
   		Get
		Dim where As JoinCondition

		If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodObr_HistEmpEst) Then
			where = Me._clause.JoinConditions.Item(ColumnNames.CodObr_HistEmpEst)
		Else
			where = New JoinCondition(ColumnNames.CodObr_HistEmpEst, Parameters.CodObr_HistEmpEst, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEmpresaEstabelecimento")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
   		End Get
       End Property
   	
   	Public ReadOnly Property DataInicio_HistEmpEst() As JoinCondition
   		Get
		Dim where As JoinCondition

		If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_HistEmpEst) Then
			where = Me._clause.JoinConditions.Item(ColumnNames.DataInicio_HistEmpEst)
		Else
			where = New JoinCondition(ColumnNames.DataInicio_HistEmpEst, Parameters.DataInicio_HistEmpEst, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEmpresaEstabelecimento")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
   		End Get
       End Property
   	
   	Public ReadOnly Property DataTermino_HistEmpEst() As JoinCondition
   		Get
		Dim where As JoinCondition

		If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_HistEmpEst) Then
			where = Me._clause.JoinConditions.Item(ColumnNames.DataTermino_HistEmpEst)
		Else
			where = New JoinCondition(ColumnNames.DataTermino_HistEmpEst, Parameters.DataTermino_HistEmpEst, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEmpresaEstabelecimento")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
   		End Get
       End Property
   	
   	Public ReadOnly Property Acao_HistEmpEst() As JoinCondition
   		Get
		Dim where As JoinCondition

		If Me._clause.JoinConditions.ContainsKey(ColumnNames.Acao_HistEmpEst) Then
			where = Me._clause.JoinConditions.Item(ColumnNames.Acao_HistEmpEst)
		Else
			where = New JoinCondition(ColumnNames.Acao_HistEmpEst, Parameters.Acao_HistEmpEst, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEmpresaEstabelecimento")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
   		End Get
       End Property
   	
   	Public ReadOnly Property Historico_HistEmpEst() As JoinCondition
   		Get
		Dim where As JoinCondition

		If Me._clause.JoinConditions.ContainsKey(ColumnNames.Historico_HistEmpEst) Then
			where = Me._clause.JoinConditions.Item(ColumnNames.Historico_HistEmpEst)
		Else
			where = New JoinCondition(ColumnNames.Historico_HistEmpEst, Parameters.Historico_HistEmpEst, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEmpresaEstabelecimento")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
   		End Get
       End Property
   	
   	Public ReadOnly Property CodEvento_HistEmpEst() As JoinCondition
   		Get
		Dim where As JoinCondition

		If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEvento_HistEmpEst) Then
			where = Me._clause.JoinConditions.Item(ColumnNames.CodEvento_HistEmpEst)
		Else
			where = New JoinCondition(ColumnNames.CodEvento_HistEmpEst, Parameters.CodEvento_HistEmpEst, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEmpresaEstabelecimento")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
   		End Get
       End Property
   	
   	Public ReadOnly Property TipoEvento_HistEmpEst() As JoinCondition
   		Get
		Dim where As JoinCondition

		If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoEvento_HistEmpEst) Then
			where = Me._clause.JoinConditions.Item(ColumnNames.TipoEvento_HistEmpEst)
		Else
			where = New JoinCondition(ColumnNames.TipoEvento_HistEmpEst, Parameters.TipoEvento_HistEmpEst, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEmpresaEstabelecimento")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
   		End Get
       End Property
   	
   	Public ReadOnly Property Origem_HistEmpEst() As JoinCondition
   		Get
		Dim where As JoinCondition

		If Me._clause.JoinConditions.ContainsKey(ColumnNames.Origem_HistEmpEst) Then
			where = Me._clause.JoinConditions.Item(ColumnNames.Origem_HistEmpEst)
		Else
			where = New JoinCondition(ColumnNames.Origem_HistEmpEst, Parameters.Origem_HistEmpEst, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEmpresaEstabelecimento")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
   		End Get
       End Property
   	
   	Public ReadOnly Property DataAlt_HistEmpEst() As JoinCondition
   		Get
		Dim where As JoinCondition

		If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_HistEmpEst) Then
			where = Me._clause.JoinConditions.Item(ColumnNames.DataAlt_HistEmpEst)
		Else
			where = New JoinCondition(ColumnNames.DataAlt_HistEmpEst, Parameters.DataAlt_HistEmpEst, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEmpresaEstabelecimento")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
   		End Get
       End Property
   	
   	Public ReadOnly Property UsrAlt_HistEmpEst() As JoinCondition
   		Get
		Dim where As JoinCondition

		If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_HistEmpEst) Then
			where = Me._clause.JoinConditions.Item(ColumnNames.UsrAlt_HistEmpEst)
		Else
			where = New JoinCondition(ColumnNames.UsrAlt_HistEmpEst, Parameters.UsrAlt_HistEmpEst, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEmpresaEstabelecimento")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
   		End Get
       End Property
   	
   	Public ReadOnly Property IdRegistro_HistEmpEst() As JoinCondition
   		Get
		Dim where As JoinCondition

		If Me._clause.JoinConditions.ContainsKey(ColumnNames.IdRegistro_HistEmpEst) Then
			where = Me._clause.JoinConditions.Item(ColumnNames.IdRegistro_HistEmpEst)
		Else
			where = New JoinCondition(ColumnNames.IdRegistro_HistEmpEst, Parameters.IdRegistro_HistEmpEst, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoEmpresaEstabelecimento")
			Me._clause.AddJoinCondition(where)
		End If
		Return where
   		End Get
       End Property
   	
	''' <summary>
	''' The JoinParameter that every property here searches and adds to.
	''' </summary>
	Private _clause as JoinParameter
   End Class
End Class
	#End Region

       ''' <summary>
       ''' The where clause is created once per entity. Its cached parameters stay in place across
       ''' loads until WhereClauseReset is called.
       ''' </summary>
       Public ReadOnly Property Where() As WhereClause
	Get
		' The where clause is created on first read and reused for the life of the entity.
		If _whereClause Is Nothing Then
			_whereClause = New WhereClause(Me)
		End If
   
		Return _whereClause
	End Get
       End Property
	Private _whereClause As WhereClause = Nothing

       Public ReadOnly Property Aggregate() As AggregateClause
	Get
		' Created once per entity, like the where clause. Its cached aggregates stay until
		' AggregateClauseReset.
		If _aggregateClause Is Nothing Then
			_aggregateClause = New AggregateClause(Me)
		End If
   
		Return _aggregateClause
	End Get
       End Property

	Private _aggregateClause As AggregateClause = Nothing
   	
	Public ReadOnly Property Joins() As JoinsProxy
	Get
		' The proxy is created once and handed to the query only at creation, so replacing _joins
		' elsewhere would leave the query holding the old list.
		If _joins Is Nothing Then
			_joins = new JoinsProxy()
               ' SetJoins runs only when the proxy is first created, so the query and this
               ' property share one list for the entity's life.
               Me.Query.SetJoins(_joins)
		End If
		Return _joins
	End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing

	
#Region "Validate"
       
       ''' <summary>
       ''' Wraps ValidaDadosNotNull, so an ExceptionValoresInvalidos raised there reaches callers of
       ''' AddNew, Insert and Alter unchanged.
       ''' </summary>
       Private Sub ValidaDados(ByVal objHistoricoEmpresaEstabelecimentoInfo As HistoricoEmpresaEstabelecimentoInfo)
					
		' The catch only rethrows with Throw, which keeps the original exception and its stack
		' trace. The same pattern repeats in the methods below.
		Try
                       
               ValidaDadosNotNull(objHistoricoEmpresaEstabelecimentoInfo)
						
		Catch ex As Exception
			Throw
		End Try
	End Sub

       Private Sub ValidaDELETE(ByVal Num_HistEmpEst As Long)

	End Sub

	''' <summary>
	''' Only these five fields are checked. CodEmp, Acao, Origem and the nullable columns are
	''' not checked here.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objHistoricoEmpresaEstabelecimentoInfo As HistoricoEmpresaEstabelecimentoInfo)
		
		' Every failing field is collected before a single throw. For example, a missing start
		' date and a missing user give "DataInicio_HistEmpEst,UsrAlt_HistEmpEst," with a
		' trailing comma.
		Dim error_message As String = ""
		' Every check below runs even after one fails, because each one only appends to the
		' message.
		Try
                                                                      
			' A date counts as missing when it equals CDate("#12:00:00 AM#"). String fields
			' count as missing only when Nothing, so an empty string passes this check.
			If( objHistoricoEmpresaEstabelecimentoInfo.DataInicio_HistEmpEst = CDate("#12:00:00 AM#") ) Then
			  error_message += "DataInicio_HistEmpEst,"
			End If
                                             
			' Example: an info whose Historico_HistEmpEst is "" passes, because only Nothing is
			' rejected.
			If( objHistoricoEmpresaEstabelecimentoInfo.Historico_HistEmpEst Is Nothing ) Then
				error_message += "Historico_HistEmpEst,"
			End If
                                             
			If( objHistoricoEmpresaEstabelecimentoInfo.TipoEvento_HistEmpEst Is Nothing ) Then
				error_message += "TipoEvento_HistEmpEst,"
			End If
                                             
			If( objHistoricoEmpresaEstabelecimentoInfo.DataAlt_HistEmpEst = CDate("#12:00:00 AM#") ) Then
			  error_message += "DataAlt_HistEmpEst,"
			End If
                                             
			If( objHistoricoEmpresaEstabelecimentoInfo.UsrAlt_HistEmpEst Is Nothing ) Then
				error_message += "UsrAlt_HistEmpEst,"
			End If
			
			' The message holds only field names, each followed by a comma, and no values.
			If error_message <> "" Then 'então não Passou na Validação
				Throw New ExceptionValoresInvalidos("",error_message)
			End If
		Catch ex As Exception
			Throw
		End Try
       End Sub
#End Region

#Region "AddNew"
       ''' <summary>
       ''' Overloads the base AddNew. It validates, selects an existing or new row, then copies
       ''' every column except the key from the info.
       ''' </summary>
       Overloads Sub AddNew(ByVal objHistoricoEmpresaEstabelecimentoInfo As HistoricoEmpresaEstabelecimentoInfo)

           Try
               ' Validation runs before any row is added or changed, so a failed check leaves the
               ' loaded rows as they were.
               ValidaDados(objHistoricoEmpresaEstabelecimentoInfo)        
                               
			' When rows are loaded and one has the info's key, that row is overwritten instead
			' of a new one being added. With no rows loaded, a row is always added.
			' Num_HistEmpEst is never copied, so a new row gets its key only from the
			' database.
			If MyBase.RowCount <> 0 Then
				'Tem registro que pode atualizado
				MyBase.FindByPrimaryKey(objHistoricoEmpresaEstabelecimentoInfo)
				' EOF after the search is the only case that adds a row. Otherwise the copies
				' below overwrite the row that the view is on.
				If Me.DefaultView.EOF = True Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
               
			' No null check here, so whatever the info's typed getter returns for
			' CodEmp_HistEmpEst is stored.
			Me.CodEmp_HistEmpEst = objHistoricoEmpresaEstabelecimentoInfo.CodEmp_HistEmpEst
                         
			' Only CodObr, DataTermino, CodEvento and IdRegistro carry a null from the info
			' across as null. The other columns are always copied as typed values.
			If(objHistoricoEmpresaEstabelecimentoInfo.IsColumnNull(objHistoricoEmpresaEstabelecimentoInfo.ColumnNames.CodObr_HistEmpEst) ) Then
				' The column name comes from the info's ColumnNames, so the info and this entity
				' must name their columns the same way.
				MyBase.SetColumnNull( objHistoricoEmpresaEstabelecimentoInfo.ColumnNames.CodObr_HistEmpEst )
			Else
				Me.CodObr_HistEmpEst = objHistoricoEmpresaEstabelecimentoInfo.CodObr_HistEmpEst
			End If
                         
			Me.DataInicio_HistEmpEst = objHistoricoEmpresaEstabelecimentoInfo.DataInicio_HistEmpEst
                         
			If(objHistoricoEmpresaEstabelecimentoInfo.IsColumnNull(objHistoricoEmpresaEstabelecimentoInfo.ColumnNames.DataTermino_HistEmpEst) ) Then
				MyBase.SetColumnNull( objHistoricoEmpresaEstabelecimentoInfo.ColumnNames.DataTermino_HistEmpEst )
			Else
				Me.DataTermino_HistEmpEst = objHistoricoEmpresaEstabelecimentoInfo.DataTermino_HistEmpEst
			End If
                         
			' Acao_HistEmpEst has no null branch, so a null in the info becomes whatever value its
			' typed getter yields.
			Me.Acao_HistEmpEst = objHistoricoEmpresaEstabelecimentoInfo.Acao_HistEmpEst
                         
			Me.Historico_HistEmpEst = objHistoricoEmpresaEstabelecimentoInfo.Historico_HistEmpEst
                         
			If(objHistoricoEmpresaEstabelecimentoInfo.IsColumnNull(objHistoricoEmpresaEstabelecimentoInfo.ColumnNames.CodEvento_HistEmpEst) ) Then
				MyBase.SetColumnNull( objHistoricoEmpresaEstabelecimentoInfo.ColumnNames.CodEvento_HistEmpEst )
			Else
				Me.CodEvento_HistEmpEst = objHistoricoEmpresaEstabelecimentoInfo.CodEvento_HistEmpEst
			End If
                         
			Me.TipoEvento_HistEmpEst = objHistoricoEmpresaEstabelecimentoInfo.TipoEvento_HistEmpEst
                         
			Me.Origem_HistEmpEst = objHistoricoEmpresaEstabelecimentoInfo.Origem_HistEmpEst
                         
			' DataAlt_HistEmpEst has already passed the zero-date check in validation, so the
			' value copied here is never the zero date.
			Me.DataAlt_HistEmpEst = objHistoricoEmpresaEstabelecimentoInfo.DataAlt_HistEmpEst
                         
			Me.UsrAlt_HistEmpEst = objHistoricoEmpresaEstabelecimentoInfo.UsrAlt_HistEmpEst
                         
			If(objHistoricoEmpresaEstabelecimentoInfo.IsColumnNull(objHistoricoEmpresaEstabelecimentoInfo.ColumnNames.IdRegistro_HistEmpEst) ) Then
				MyBase.SetColumnNull( objHistoricoEmpresaEstabelecimentoInfo.ColumnNames.IdRegistro_HistEmpEst )
			Else
				Me.IdRegistro_HistEmpEst = objHistoricoEmpresaEstabelecimentoInfo.IdRegistro_HistEmpEst
			End If
                         
           Catch ex As Exception
       	
               Throw
                 
           End Try
       End Sub
#End Region

#Region "Insert"
       Function Insert(ByVal objHistoricoEmpresaEstabelecimentoInfo As HistoricoEmpresaEstabelecimentoInfo) As Integer

           Try
               ' Validation runs before MyBase.Insert, so data that fails the required-field
               ' check is never sent.
               ValidaDados(objHistoricoEmpresaEstabelecimentoInfo)

               ' The next line reads the key from the same info object, so the returned value
               ' depends on MyBase.Insert having written it there.
               MyBase.Insert(objHistoricoEmpresaEstabelecimentoInfo)
			
			' The key is read back from the info after MyBase.Insert. CInt throws
			' OverflowException for a key above 2,147,483,647, even though the column is a
			' BigInt.
			Return CInt(objHistoricoEmpresaEstabelecimentoInfo.Num_HistEmpEst)
                           
           Catch ex As Exception
           
               Throw
           
           End Try
       End Function
#End Region

#Region "Alter"
       Sub Alter(ByVal objHistoricoEmpresaEstabelecimentoInfo as HistoricoEmpresaEstabelecimentoInfo)

           Try
               ' The same required-field check as the insert runs before MyBase.Alter.
               ValidaDados(objHistoricoEmpresaEstabelecimentoInfo)

               ' The base Alter receives the validated info. No row in this entity is repositioned
               ' or copied here.
               MyBase.Alter(objHistoricoEmpresaEstabelecimentoInfo)
                           
           Catch ex As Exception

               Throw
           
           End Try
       End Sub
#End Region

#Region "Delete"

       Sub Delete(ByVal Num_HistEmpEst as Long)

           Try

               ValidaDELETE( Num_HistEmpEst )

               ' Only the key is set on this info before it is passed to the other overload.
               Dim objHistoricoEmpresaEstabelecimentoInfo as HistoricoEmpresaEstabelecimentoInfo = new HistoricoEmpresaEstabelecimentoInfo()
                       
               ' Only the key is set. Every other field of this info keeps its default.
               objHistoricoEmpresaEstabelecimentoInfo.Num_HistEmpEst = Num_HistEmpEst
                       
               ' Passing the key-only info to the other overload means both Delete paths run the
               ' same database delete and the same in-memory cleanup.
               Delete(objHistoricoEmpresaEstabelecimentoInfo)
                           
           Catch ex As Exception
			
               Throw
           End Try
       End Sub
		   
       Sub Delete(ByVal objHistoricoEmpresaEstabelecimentoInfo as HistoricoEmpresaEstabelecimentoInfo)
           Dim objHistoricoEmpresaEstabelecimento As HistoricoEmpresaEstabelecimento = new HistoricoEmpresaEstabelecimento()
           
		Try

               ValidaDELETE( objHistoricoEmpresaEstabelecimentoInfo.Num_HistEmpEst )

               ' After the database delete, the matching loaded row, if any, is removed from the
               ' view and its change accepted. This keeps the in-memory rows in step with the
               ' table.
               MyBase.Delete(objHistoricoEmpresaEstabelecimentoInfo)

			' With no rows loaded there is nothing to remove from memory, so the search and the
			' restore are both skipped.
			If MyBase.RowCount <> 0 Then
				' Position and filter are stored before FindByPrimaryKey and restored after
				' it, so the caller's current row and filter are back in place whether or not
				' a row matched.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objHistoricoEmpresaEstabelecimentoInfoAux As HistoricoEmpresaEstabelecimentoInfo 
                ' The lookup uses a fresh info that holds only the key.
                objHistoricoEmpresaEstabelecimentoInfoAux = New HistoricoEmpresaEstabelecimentoInfo()
                   objHistoricoEmpresaEstabelecimentoInfoAux.Num_HistEmpEst = objHistoricoEmpresaEstabelecimentoInfo.Num_HistEmpEst
				' The search uses the key-only info, so only Num_HistEmpEst decides which loaded
				' row matches.
				MyBase.FindByPrimaryKey(objHistoricoEmpresaEstabelecimentoInfoAux)
				If Me.DefaultView.EOF = False Then
					' adAffectCurrent limits both the delete and the accept to the single row that
					' the search positioned on.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Restoring runs whether or not a row matched, so the caller's position and filter
				' survive the search.
				MyBase.RestaurarPosicaoFiltro()
			End If

           Catch ex As Exception
               
               Throw
               
           End Try
       End Sub
#End Region

#Region "GetInfoData"
	''' <summary>
	''' Copies the current row into a new info. Nothing on the entity, including its position, is
	''' changed.
	''' </summary>
	Function GetInfoData() As HistoricoEmpresaEstabelecimentoInfo

		Dim objHistoricoEmpresaEstabelecimentoInfo As HistoricoEmpresaEstabelecimentoInfo 
		objHistoricoEmpresaEstabelecimentoInfo = New HistoricoEmpresaEstabelecimentoInfo()

		' Fields are copied only when both EOF and BOF are false, so a view at either
		' end returns an info left at its defaults.
		If  Me.DefaultView.EOF = False  AndAlso Me.DefaultView.BOF = False  Then

			' The key is copied first, so the returned info can be passed straight to Alter or
			' Delete for the same row.
			objHistoricoEmpresaEstabelecimentoInfo.Num_HistEmpEst = Me.Num_HistEmpEst
                         
			objHistoricoEmpresaEstabelecimentoInfo.CodEmp_HistEmpEst = Me.CodEmp_HistEmpEst
                         
			' For a null column the info's field is left unset.
			If Not Me.IsColumnNull("CodObr_HistEmpEst") Then
				objHistoricoEmpresaEstabelecimentoInfo.CodObr_HistEmpEst = Me.CodObr_HistEmpEst
			End If
                         
			objHistoricoEmpresaEstabelecimentoInfo.DataInicio_HistEmpEst = Me.DataInicio_HistEmpEst
                         
			If Not Me.IsColumnNull("DataTermino_HistEmpEst") Then
				objHistoricoEmpresaEstabelecimentoInfo.DataTermino_HistEmpEst = Me.DataTermino_HistEmpEst
			End If
                         
			objHistoricoEmpresaEstabelecimentoInfo.Acao_HistEmpEst = Me.Acao_HistEmpEst
                         
			' Historico_HistEmpEst is copied through its typed getter with no null check, unlike
			' the four nullable columns.
			objHistoricoEmpresaEstabelecimentoInfo.Historico_HistEmpEst = Me.Historico_HistEmpEst
                         
			If Not Me.IsColumnNull("CodEvento_HistEmpEst") Then
				objHistoricoEmpresaEstabelecimentoInfo.CodEvento_HistEmpEst = Me.CodEvento_HistEmpEst
			End If
                         
			objHistoricoEmpresaEstabelecimentoInfo.TipoEvento_HistEmpEst = Me.TipoEvento_HistEmpEst
                         
			objHistoricoEmpresaEstabelecimentoInfo.Origem_HistEmpEst = Me.Origem_HistEmpEst
                         
			objHistoricoEmpresaEstabelecimentoInfo.DataAlt_HistEmpEst = Me.DataAlt_HistEmpEst
                         
			' UsrAlt_HistEmpEst is copied without a null check, like the other required fields in
			' validation.
			objHistoricoEmpresaEstabelecimentoInfo.UsrAlt_HistEmpEst = Me.UsrAlt_HistEmpEst
                         
			If Not Me.IsColumnNull("IdRegistro_HistEmpEst") Then
				objHistoricoEmpresaEstabelecimentoInfo.IdRegistro_HistEmpEst = Me.IdRegistro_HistEmpEst
			End If
                         
		End If

		' A new info is built on every call, so changing it afterwards does not change the loaded
		' row.
		Return objHistoricoEmpresaEstabelecimentoInfo

	End Function

#End Region


End Class
