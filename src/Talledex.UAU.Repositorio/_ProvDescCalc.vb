' Maps rows of the ProvDescCalc table to an entity whose current row is read and written through
' typed properties, their s_ string variants, and ProvDescCalcInfo transfer objects. Writes flow
' through Parameters: CreateParameters appends one parameter per column, which GetInsertCommand
' turns into a positional INSERT and GetUpdateCommand hands to the base update builder.
' GetDeleteCommand and LoadByPrimaryKey bind only the three key columns. The Where, Aggregate and
' Joins builders are each created once per entity and register conditions on the shared Query;
' cached column properties register once, and TearOff properties register on every read. The
' info-object methods validate before any base insert, update or row copy, and Delete repeats the
' database removal in the rows already loaded.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Entity for table ProvDescCalc, keyed on CodProvDesc_PDC, DataFolha_PDC and NumCapRH_PDC. Being
''' MustInherit, it is used through a derived class.
''' </summary>
Public MustInherit Class _ProvDescCalc
	Inherits SqlClientEntity

	''' <summary>
	''' Only QuerySource is set here. The Where, Aggregate and Joins builders and the COM
	''' column-name mirror all stay Nothing until their first read.
	''' </summary>
	Public Sub New()
		' Table name used in every statement this class builds and as the source for the where
		' conditions.
		Me.QuerySource = "ProvDescCalc"
	End Sub

	''' <summary>
	''' Adds a blank row through the base, with no validation and no key lookup. The overload that
	''' takes a ProvDescCalcInfo is the one that checks DataFolha_PDC and reuses a loaded row with
	''' the same key.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' parametros stays Nothing, so no parameter declarations are involved and the statement is
	''' just SELECT * FROM ProvDescCalc. It has none of the brackets LoadByPrimaryKey puts around
	''' the table name. The Boolean returned is whatever LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the single row identified by the three key values. The result is whatever LoadFromSql
	''' reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodProvDesc_PDC As Short, ByVal DataFolha_PDC As DateTime, ByVal NumCapRH_PDC As Integer) As Boolean
		' One dictionary feeds both the declaration prefix and LoadFromSql, so the two always
		' agree on which parameters exist and what values they carry.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim whereText As String = ""
		' Parameters are added in the same order GetDeleteCommand appends its key parameters, so
		' keep the two in step when the key changes. The declarations from
		' CriaDeclaracaoParametros are placed in front of the SELECT.
		parametros.Add(Parameters.NumCapRH_PDC, NumCapRH_PDC)
		parametros.Add(Parameters.DataFolha_PDC, DataFolha_PDC)
		parametros.Add(Parameters.CodProvDesc_PDC, CodProvDesc_PDC)
		Dim sqlText As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' whereText is still empty at this point. The primary-key condition is concatenated only
		' in the LoadFromSql call, after GetWherePrimaryKey has filled it.
		sqlText = sqlText & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereText
		whereText = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sqlText & whereText, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Created lazily, with one instance per entity, for COM callers that cannot reach the
	''' ColumnNames constants.
	''' </summary>
	Public Function ColumnNamesCOM() As ProvDescCalcColumnNames
		' amx is the private field declared after ProvDescCalcColumnNames. Once it is set, later
		' calls return the same mirror object.
		If amx Is Nothing Then
			amx = New ProvDescCalcColumnNames()
		End If
		Return amx
	End Function

#Region "Where Clause"
    ''' <summary>
    ''' Per-column equality conditions over the entity's Query. A property such as NumCapRH_PDC
    ''' registers one condition on first access and returns that same object afterwards.
    ''' TearOff.NumCapRH_PDC registers a new condition on every read, which is the way to put two
    ''' conditions on one column.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept only so the tear-off can reach its Query and QuerySource. WhereClause
        ''' holds no conditions of its own apart from the cached objects below.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				' There is one tear-off per WhereClause. It stores nothing but the back reference,
				' so reusing it costs nothing, and every read of its properties still adds a new
				' condition.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		<ComVisibleAttribute(False)> _
		Public Class TearOffWhereParameter

 			''' <summary>
 			''' The tear-off reaches the entity through clause._entity, a Private field of
 			''' WhereClause that a nested class is allowed to read.
 			''' </summary>
 			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
	
			''' <summary>
			''' Every read of a TearOff property adds a condition to the query, so reading one just
			''' to inspect it changes the query.
			''' </summary>
			Public ReadOnly Property NumCapRH_PDC() As WhereParameter
				Get
					' Each read makes a new WhereParameter from the column constant, a parameter
					' from Parameters and the Equal operand, so two reads give two independent
					' objects.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_PDC, Parameters.NumCapRH_PDC, WhereParameter.Operand.Equal)
					' The condition is registered under QuerySource, which the constructor sets to
					' ProvDescCalc, before it is returned. The caller therefore works on a
					' condition that is already part of the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFolha_PDC() As WhereParameter
				Get
					' DataFolha_PDC pairs with a DateTime parameter. Like every tear-off property
					' here, it is added to the query before the caller sees it.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha_PDC, Parameters.DataFolha_PDC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodProvDesc_PDC() As WhereParameter
				Get
					' CodProvDesc_PDC uses the SmallInt parameter, which matches the Int16 type of
					' the entity property.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodProvDesc_PDC, Parameters.CodProvDesc_PDC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CredDeb_PDC() As WhereParameter
				Get
					' The CredDeb_PDC parameter is declared as VarChar with size 1.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CredDeb_PDC, Parameters.CredDeb_PDC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_PDC() As WhereParameter
				Get
					' The parameter for Valor_PDC comes from the adDouble factory overload with
					' precision 18 and scale 6, not from the SqlDbType overload most columns use.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_PDC, Parameters.Valor_PDC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_PDC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_PDC, Parameters.Qtde_PDC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto_PDC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto_PDC, Parameters.DataPgto_PDC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoCalc_PDC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoCalc_PDC, Parameters.TipoCalc_PDC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_PDC() As WhereParameter
				Get
					' UsrCad_PDC pairs with a VarChar parameter of size 8.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_PDC, Parameters.UsrCad_PDC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_PDC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_PDC, Parameters.DataCad_PDC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cap_PDC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_PDC, Parameters.Cap_PDC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Retencao_PDC() As WhereParameter
				Get
					' Retencao_PDC pairs with a Bit parameter, the counterpart of its Boolean
					' entity property.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Retencao_PDC, Parameters.Retencao_PDC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_PDC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_PDC, Parameters.NumProc_PDC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodESocial_PDC() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodESocial_PDC, Parameters.CodESocial_PDC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorIntegral_PDC() As WhereParameter
				Get
					' ValorIntegral_PDC is the third column built on the adDouble overload,
					' alongside Valor_PDC and Qtde_PDC.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorIntegral_PDC, Parameters.ValorIntegral_PDC, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once by the constructor. Every property goes through it to reach the entity's
			''' Query.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' The first read here stores the tear-off's result, so this property adds exactly one
		''' condition. Later reads add none until WhereClauseReset clears the field. Using both this
		''' property and TearOff gives the column one cached condition plus one for each tear-off
		''' read.
		''' </summary>
		Public ReadOnly Property NumCapRH_PDC() As WhereParameter 
			Get
				If _NumCapRH_PDC_W Is Nothing Then
					_NumCapRH_PDC_W = TearOff.NumCapRH_PDC
				End If
				Return _NumCapRH_PDC_W
			End Get
		End Property

		Public ReadOnly Property DataFolha_PDC() As WhereParameter 
			Get
				If _DataFolha_PDC_W Is Nothing Then
					_DataFolha_PDC_W = TearOff.DataFolha_PDC
				End If
				Return _DataFolha_PDC_W
			End Get
		End Property

		''' <summary>
		''' The key columns follow the same rule as the others: the cache holds only the first
		''' condition. To test a second CodProvDesc_PDC value, use TearOff.
		''' </summary>
		Public ReadOnly Property CodProvDesc_PDC() As WhereParameter 
			Get
				If _CodProvDesc_PDC_W Is Nothing Then
					_CodProvDesc_PDC_W = TearOff.CodProvDesc_PDC
				End If
				Return _CodProvDesc_PDC_W
			End Get
		End Property

		Public ReadOnly Property CredDeb_PDC() As WhereParameter 
			Get
				If _CredDeb_PDC_W Is Nothing Then
					_CredDeb_PDC_W = TearOff.CredDeb_PDC
				End If
				Return _CredDeb_PDC_W
			End Get
		End Property

		Public ReadOnly Property Valor_PDC() As WhereParameter 
			Get
				If _Valor_PDC_W Is Nothing Then
					_Valor_PDC_W = TearOff.Valor_PDC
				End If
				Return _Valor_PDC_W
			End Get
		End Property

		Public ReadOnly Property Qtde_PDC() As WhereParameter 
			Get
				If _Qtde_PDC_W Is Nothing Then
					_Qtde_PDC_W = TearOff.Qtde_PDC
				End If
				Return _Qtde_PDC_W
			End Get
		End Property

		Public ReadOnly Property DataPgto_PDC() As WhereParameter 
			Get
				If _DataPgto_PDC_W Is Nothing Then
					_DataPgto_PDC_W = TearOff.DataPgto_PDC
				End If
				Return _DataPgto_PDC_W
			End Get
		End Property

		Public ReadOnly Property TipoCalc_PDC() As WhereParameter 
			Get
				If _TipoCalc_PDC_W Is Nothing Then
					_TipoCalc_PDC_W = TearOff.TipoCalc_PDC
				End If
				Return _TipoCalc_PDC_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_PDC() As WhereParameter 
			Get
				If _UsrCad_PDC_W Is Nothing Then
					_UsrCad_PDC_W = TearOff.UsrCad_PDC
				End If
				Return _UsrCad_PDC_W
			End Get
		End Property

		Public ReadOnly Property DataCad_PDC() As WhereParameter 
			Get
				If _DataCad_PDC_W Is Nothing Then
					_DataCad_PDC_W = TearOff.DataCad_PDC
				End If
				Return _DataCad_PDC_W
			End Get
		End Property

		Public ReadOnly Property Cap_PDC() As WhereParameter 
			Get
				If _Cap_PDC_W Is Nothing Then
					_Cap_PDC_W = TearOff.Cap_PDC
				End If
				Return _Cap_PDC_W
			End Get
		End Property

		Public ReadOnly Property Retencao_PDC() As WhereParameter 
			Get
				If _Retencao_PDC_W Is Nothing Then
					_Retencao_PDC_W = TearOff.Retencao_PDC
				End If
				Return _Retencao_PDC_W
			End Get
		End Property

		Public ReadOnly Property NumProc_PDC() As WhereParameter 
			Get
				If _NumProc_PDC_W Is Nothing Then
					_NumProc_PDC_W = TearOff.NumProc_PDC
				End If
				Return _NumProc_PDC_W
			End Get
		End Property

		Public ReadOnly Property CodESocial_PDC() As WhereParameter 
			Get
				If _CodESocial_PDC_W Is Nothing Then
					_CodESocial_PDC_W = TearOff.CodESocial_PDC
				End If
				Return _CodESocial_PDC_W
			End Get
		End Property

		Public ReadOnly Property ValorIntegral_PDC() As WhereParameter 
			Get
				If _ValorIntegral_PDC_W Is Nothing Then
					_ValorIntegral_PDC_W = TearOff.ValorIntegral_PDC
				End If
				Return _ValorIntegral_PDC_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the properties above. Each slot must also be cleared in
		''' WhereClauseReset; otherwise a reset would leave that property returning a condition the
		''' flushed query no longer holds.
		''' </summary>
		Private _NumCapRH_PDC_W As WhereParameter = Nothing
		Private _DataFolha_PDC_W As WhereParameter = Nothing
		Private _CodProvDesc_PDC_W As WhereParameter = Nothing
		Private _CredDeb_PDC_W As WhereParameter = Nothing
		Private _Valor_PDC_W As WhereParameter = Nothing
		Private _Qtde_PDC_W As WhereParameter = Nothing
		Private _DataPgto_PDC_W As WhereParameter = Nothing
		Private _TipoCalc_PDC_W As WhereParameter = Nothing
		Private _UsrCad_PDC_W As WhereParameter = Nothing
		Private _DataCad_PDC_W As WhereParameter = Nothing
		Private _Cap_PDC_W As WhereParameter = Nothing
		Private _Retencao_PDC_W As WhereParameter = Nothing
		Private _NumProc_PDC_W As WhereParameter = Nothing
		Private _CodESocial_PDC_W As WhereParameter = Nothing
		Private _ValorIntegral_PDC_W As WhereParameter = Nothing

			''' <summary>
			''' Both halves of the reset are needed. Clearing only the cache leaves the conditions
			''' in the query. Flushing only the query leaves cached objects that the properties
			''' would hand back without registering them again.
			''' </summary>
			Public Sub WhereClauseReset()

			' The caches are cleared before the flush. Either order gives the same end state,
			' because neither step reads the other's data.
			_NumCapRH_PDC_W = Nothing
			_DataFolha_PDC_W = Nothing
			_CodProvDesc_PDC_W = Nothing
			_CredDeb_PDC_W = Nothing
			_Valor_PDC_W = Nothing
			_Qtde_PDC_W = Nothing
			_DataPgto_PDC_W = Nothing
			_TipoCalc_PDC_W = Nothing
			_UsrCad_PDC_W = Nothing
			_DataCad_PDC_W = Nothing
			_Cap_PDC_W = Nothing
			_Retencao_PDC_W = Nothing
			_NumProc_PDC_W = Nothing
			_CodESocial_PDC_W = Nothing
			_ValorIntegral_PDC_W = Nothing
				' The flush goes to the entity's shared Query, the same object that both the
				' cached properties and the tear-off registered on.
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
		''' <summary>
		''' Set only in the constructor, so the clause stays tied to the entity that created it.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
    End Class	

	''' <summary>
	''' Created once per entity and bound to it. Clear it with WhereClauseReset rather than
	''' replacing the instance.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' Passing Me binds the clause to this entity's Query, so a WhereClause cannot serve
			' another entity.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
		''' <summary>
		''' Backing field for Where; it is assigned only inside that getter.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate counterpart of WhereClause. A property caches the first AggregateParameter
    ''' registered for its column, while TearOff adds a new one on every read.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Plays the same role as the WhereClause constructor: the entity is kept only for its
        ''' Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				' Created once per AggregateClause. Like the where tear-off, it holds only the
				' back reference.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' Caches the first AggregateParameter for NumCapRH_PDC. Later reads return it and add no
		''' other until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property NumCapRH_PDC() As AggregateParameter
			Get
				If _NumCapRH_PDC_W Is Nothing Then
					_NumCapRH_PDC_W = TearOff.NumCapRH_PDC
				End If
				Return _NumCapRH_PDC_W
			End Get
		End Property


		Public ReadOnly Property DataFolha_PDC() As AggregateParameter
			Get
				If _DataFolha_PDC_W Is Nothing Then
					_DataFolha_PDC_W = TearOff.DataFolha_PDC
				End If
				Return _DataFolha_PDC_W
			End Get
		End Property


		Public ReadOnly Property CodProvDesc_PDC() As AggregateParameter
			Get
				If _CodProvDesc_PDC_W Is Nothing Then
					_CodProvDesc_PDC_W = TearOff.CodProvDesc_PDC
				End If
				Return _CodProvDesc_PDC_W
			End Get
		End Property


		Public ReadOnly Property CredDeb_PDC() As AggregateParameter
			Get
				If _CredDeb_PDC_W Is Nothing Then
					_CredDeb_PDC_W = TearOff.CredDeb_PDC
				End If
				Return _CredDeb_PDC_W
			End Get
		End Property


		''' <summary>
		''' Valor_PDC follows the same pattern: one cached aggregate, registered on first read.
		''' </summary>
		Public ReadOnly Property Valor_PDC() As AggregateParameter
			Get
				If _Valor_PDC_W Is Nothing Then
					_Valor_PDC_W = TearOff.Valor_PDC
				End If
				Return _Valor_PDC_W
			End Get
		End Property


		Public ReadOnly Property Qtde_PDC() As AggregateParameter
			Get
				If _Qtde_PDC_W Is Nothing Then
					_Qtde_PDC_W = TearOff.Qtde_PDC
				End If
				Return _Qtde_PDC_W
			End Get
		End Property


		Public ReadOnly Property DataPgto_PDC() As AggregateParameter
			Get
				If _DataPgto_PDC_W Is Nothing Then
					_DataPgto_PDC_W = TearOff.DataPgto_PDC
				End If
				Return _DataPgto_PDC_W
			End Get
		End Property


		Public ReadOnly Property TipoCalc_PDC() As AggregateParameter
			Get
				If _TipoCalc_PDC_W Is Nothing Then
					_TipoCalc_PDC_W = TearOff.TipoCalc_PDC
				End If
				Return _TipoCalc_PDC_W
			End Get
		End Property


		Public ReadOnly Property UsrCad_PDC() As AggregateParameter
			Get
				If _UsrCad_PDC_W Is Nothing Then
					_UsrCad_PDC_W = TearOff.UsrCad_PDC
				End If
				Return _UsrCad_PDC_W
			End Get
		End Property


		Public ReadOnly Property DataCad_PDC() As AggregateParameter
			Get
				If _DataCad_PDC_W Is Nothing Then
					_DataCad_PDC_W = TearOff.DataCad_PDC
				End If
				Return _DataCad_PDC_W
			End Get
		End Property


		Public ReadOnly Property Cap_PDC() As AggregateParameter
			Get
				If _Cap_PDC_W Is Nothing Then
					_Cap_PDC_W = TearOff.Cap_PDC
				End If
				Return _Cap_PDC_W
			End Get
		End Property


		Public ReadOnly Property Retencao_PDC() As AggregateParameter
			Get
				If _Retencao_PDC_W Is Nothing Then
					_Retencao_PDC_W = TearOff.Retencao_PDC
				End If
				Return _Retencao_PDC_W
			End Get
		End Property


		Public ReadOnly Property NumProc_PDC() As AggregateParameter
			Get
				If _NumProc_PDC_W Is Nothing Then
					_NumProc_PDC_W = TearOff.NumProc_PDC
				End If
				Return _NumProc_PDC_W
			End Get
		End Property


		Public ReadOnly Property CodESocial_PDC() As AggregateParameter
			Get
				If _CodESocial_PDC_W Is Nothing Then
					_CodESocial_PDC_W = TearOff.CodESocial_PDC
				End If
				Return _CodESocial_PDC_W
			End Get
		End Property


		Public ReadOnly Property ValorIntegral_PDC() As AggregateParameter
			Get
				If _ValorIntegral_PDC_W Is Nothing Then
					_ValorIntegral_PDC_W = TearOff.ValorIntegral_PDC
				End If
				Return _ValorIntegral_PDC_W
			End Get
		End Property


		''' <summary>
		''' These _W slots belong to AggregateClause and are separate from the fields of the same
		''' names in WhereClause. Resetting one clause therefore leaves the other clause's cache
		''' alone.
		''' </summary>
		Private _NumCapRH_PDC_W As AggregateParameter = Nothing
		Private _DataFolha_PDC_W As AggregateParameter = Nothing
		Private _CodProvDesc_PDC_W As AggregateParameter = Nothing
		Private _CredDeb_PDC_W As AggregateParameter = Nothing
		Private _Valor_PDC_W As AggregateParameter = Nothing
		Private _Qtde_PDC_W As AggregateParameter = Nothing
		Private _DataPgto_PDC_W As AggregateParameter = Nothing
		Private _TipoCalc_PDC_W As AggregateParameter = Nothing
		Private _UsrCad_PDC_W As AggregateParameter = Nothing
		Private _DataCad_PDC_W As AggregateParameter = Nothing
		Private _Cap_PDC_W As AggregateParameter = Nothing
		Private _Retencao_PDC_W As AggregateParameter = Nothing
		Private _NumProc_PDC_W As AggregateParameter = Nothing
		Private _CodESocial_PDC_W As AggregateParameter = Nothing
		Private _ValorIntegral_PDC_W As AggregateParameter = Nothing

		''' <summary>
		''' Same pairing as WhereClauseReset: the cached parameters and the query's aggregate list
		''' must be cleared together.
		''' </summary>
		Public Sub AggregateClauseReset()

		' Clearing the cached parameters makes the next property read register again after the
		' flush below.
		_NumCapRH_PDC_W = Nothing
		_DataFolha_PDC_W = Nothing
		_CodProvDesc_PDC_W = Nothing
		_CredDeb_PDC_W = Nothing
		_Valor_PDC_W = Nothing
		_Qtde_PDC_W = Nothing
		_DataPgto_PDC_W = Nothing
		_TipoCalc_PDC_W = Nothing
		_UsrCad_PDC_W = Nothing
		_DataCad_PDC_W = Nothing
		_Cap_PDC_W = Nothing
		_Retencao_PDC_W = Nothing
		_NumProc_PDC_W = Nothing
		_CodESocial_PDC_W = Nothing
		_ValorIntegral_PDC_W = Nothing
			' Flushes the query's aggregate parameters. WhereClauseReset calls
			' FlushWhereParameters for the where side, so one reset does not stand in for the
			' other.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' Set only in the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Nothing until TearOff is first read.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
	
#Region "AggregateParameter TearOff's"
    <ComVisible(False)> _
    Public Class TearOffAggregateParameter

        ''' <summary>
        ''' The tear-off keeps the clause, not the entity, and reaches the Query through
        ''' clause._entity.
        ''' </summary>
        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
		
	
		Public ReadOnly Property NumCapRH_PDC() As AggregateParameter
			Get
				' An AggregateParameter takes only the column constant and a parameter. There is
				' no operand, unlike the where conditions.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_PDC, Parameters.NumCapRH_PDC)
				' Unlike the where tear-off, this registration passes no QuerySource, only the
				' parameter.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataFolha_PDC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha_PDC, Parameters.DataFolha_PDC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodProvDesc_PDC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodProvDesc_PDC, Parameters.CodProvDesc_PDC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CredDeb_PDC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CredDeb_PDC, Parameters.CredDeb_PDC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Valor_PDC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_PDC, Parameters.Valor_PDC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Qtde_PDC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_PDC, Parameters.Qtde_PDC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataPgto_PDC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto_PDC, Parameters.DataPgto_PDC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoCalc_PDC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoCalc_PDC, Parameters.TipoCalc_PDC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_PDC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_PDC, Parameters.UsrCad_PDC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_PDC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_PDC, Parameters.DataCad_PDC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Cap_PDC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_PDC, Parameters.Cap_PDC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Retencao_PDC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Retencao_PDC, Parameters.Retencao_PDC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProc_PDC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_PDC, Parameters.NumProc_PDC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodESocial_PDC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodESocial_PDC, Parameters.CodESocial_PDC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorIntegral_PDC() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorIntegral_PDC, Parameters.ValorIntegral_PDC)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		''' <summary>
		''' Set once by the constructor; it is the only route from this tear-off to the entity's
		''' Query.
		''' </summary>
		Private _clause as AggregateClause
    End Class
#End Region	

    End Class
		
			
		''' <summary>
		''' Created once per entity and bound to it. Clear it with AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				' Created with Me on first read, so it always works on this entity's Query.
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
				Return _aggregateClause
			End Get
		End Property
		
		''' <summary>
		''' Backing field for Aggregate; it is assigned only inside that getter.
		''' </summary>
		Private _aggregateClause As AggregateClause = Nothing	
#End Region	

    Protected Overrides Function GetInsertCommand() As Command

        ' A new ADO command is built on every call, so parameters and text from an earlier insert
        ' are never carried over.
        Dim cmd As Command = New CommandClass()
		Dim sqlTextNames As New StringBuilder()
		Dim sqlTextValues As New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		' Column names come from the parameter names with the "@" stripped, so every name in
		' Parameters must equal its column name once that prefix is removed. The names and the "?"
		' placeholders are built in the same pass, which keeps the positional ADO placeholders
		' aligned with the order of cmd.Parameters.
		For Each param As Parameter In cmd.Parameters
				
			sqlTextNames.Append("[")
			sqlTextNames.Append(param.Name.Replace("@",""))
			sqlTextNames.Append("],")
			sqlTextValues.Append("?,")

		Next
		
        ' ToString(0, Length - 1) drops the trailing comma of each list. With the 15 parameters,
        ' the values list is "?," fifteen times (30 characters), cut to 29. If CreateParameters
        ' appended nothing, Length - 1 would be -1 and ToString would throw
        ' ArgumentOutOfRangeException.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlTextNames.ToString(0, sqlTextNames.Length - 1), sqlTextValues.ToString(0, sqlTextValues.Length - 1))
		
        ' No parameter values are assigned in this method; the command goes back with its text and
        ' parameter list only.
        Return cmd

    End Function	

    ''' <summary>
    ''' The update text is produced by GetSQLUpdate from the full parameter set built by
    ''' CreateParameters, key columns included.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
				
        ' A new command on every call, as in the insert.
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
		
    End Function	

	
    Protected Overrides Function GetDeleteCommand() As Command		

		Dim sqlText As StringBuilder = new StringBuilder()
		
		' A new command on every call. Unlike the insert and update commands, it does not go
		' through CreateParameters.
		Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the three key columns are bound, since a delete needs no other values.
        cmd.Parameters.Append(Parameters.NumCapRH_PDC)
		cmd.Parameters.Append(Parameters.DataFolha_PDC)
		cmd.Parameters.Append(Parameters.CodProvDesc_PDC)

        ' The key-parameter declarations are prefixed to the command text, and the key condition
        ' follows the DELETE, matching the text LoadByPrimaryKey builds for its SELECT.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' GetWherePrimaryKey is the same base call LoadByPrimaryKey uses, so the delete and the
		' load address rows with the same condition text.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
		Return cmd

    End Function	
	
	''' <summary>
	''' Appends one parameter per column, in table order, with the three key columns first. The
	''' insert derives its column list from this order and the update receives the same collection,
	''' so a column added here reaches both.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
        ' Each Append takes its parameter from a separate Parameters factory call, so this command
        ' gets its own parameter objects.
        cmd.Parameters.Append(Parameters.NumCapRH_PDC)
        cmd.Parameters.Append(Parameters.DataFolha_PDC)
        cmd.Parameters.Append(Parameters.CodProvDesc_PDC)
        cmd.Parameters.Append(Parameters.CredDeb_PDC)
        cmd.Parameters.Append(Parameters.Valor_PDC)
        cmd.Parameters.Append(Parameters.Qtde_PDC)
        cmd.Parameters.Append(Parameters.DataPgto_PDC)
        cmd.Parameters.Append(Parameters.TipoCalc_PDC)
        cmd.Parameters.Append(Parameters.UsrCad_PDC)
        cmd.Parameters.Append(Parameters.DataCad_PDC)
        cmd.Parameters.Append(Parameters.Cap_PDC)
        cmd.Parameters.Append(Parameters.Retencao_PDC)
        cmd.Parameters.Append(Parameters.NumProc_PDC)
        cmd.Parameters.Append(Parameters.CodESocial_PDC)
        ' ValorIntegral_PDC ends the list at 15 parameters, the count behind the insert's
        ' 30-character placeholder list.
        cmd.Parameters.Append(Parameters.ValorIntegral_PDC)
			
	End Sub		

    ''' <summary>
    ''' Composite key: a row is identified only by all three values together. The same three columns
    ''' appear in LoadByPrimaryKey, GetDeleteCommand and the Delete overloads.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
		' The columns are listed as CodProvDesc_PDC, DataFolha_PDC, NumCapRH_PDC. That is the
		' reverse of the order in which LoadByPrimaryKey and GetDeleteCommand add the key
		' parameters.
		Return New String() {"CodProvDesc_PDC", "DataFolha_PDC", "NumCapRH_PDC"}
	End Function

    ''' <summary>
    ''' Declared Shadows, so a caller that holds the entity through a base-class reference reaches
    ''' the base Item, not this positioning routine.
    ''' </summary>
    Shadows Sub Item(ByVal Index As Integer)

        ' The cursor is positioned by rewinding and stepping forward, so the cost grows with
        ' Index. Index is zero-based: 3 rewinds and moves three times, landing on the fourth row.
        ' An Index at or past RowCount moves RowCount - 1 times and leaves the cursor on the last
        ' row; for example, RowCount 5 with Index 7 gives four moves. A zero or negative Index
        ' stays on the first row.
        If Index >= Me.RowCount Then
            ' With no rows loaded, any Index of zero or more lands here. RowCount 0 makes the loop
            ' run 0 To -2, which never executes, so only the rewind happens.
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Handles Index 0 and negative values alike. A negative Index with no rows also
            ' arrives here, because it is below RowCount 0 and so skips the first branch.
            Me.Rewind()
        Else
            Me.Rewind()
            ' The loop makes exactly Index moves. With RowCount 5, Index 4 makes four moves and
            ' lands on the last row, the same place Index 5 reaches through the first branch.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next

        End If
    End Sub

#Region "DynamicQuery"

		''' <summary>
		''' The proxy is created and handed to Query.SetJoins only once. Later reads return the same
		''' instance, so joins added through it stay attached to the query.
		''' </summary>
		Public ReadOnly Property Joins() As JoinsProxy
		
			Get
				If _joins Is Nothing Then
					_joins = new JoinsProxy()	
					Query.SetJoins(_joins)
				End If
				
				Return _joins
			End Get
					
		End Property

		''' <summary>
		''' Private backing for Joins; it is assigned only inside that getter.
		''' </summary>
		Private _joins As JoinsProxy = Nothing

#End Region	


#Region "Validacao"
	
	''' <summary>
	''' Single validation entry for Insert, Alter and the AddNew overload. A failure throws before
	''' any base call is made.
	''' </summary>
	Private Sub ValidaDados(objProvDescCalcInfo As ProvDescCalcInfo)
	
		Try
			' This is the sole check ValidaDados runs. Adding a call here extends the rule to
			' Insert, Alter and the AddNew overload at once.
			ValidaDadosNotNull(objProvDescCalcInfo)
		Catch ex As Exception
			' Throw without an argument rethrows the same exception with its original stack trace.
			Throw
		finally

		End Try
		
	End Sub
	
	Private Sub ValidaDELETE(CodProvDesc_PDC As Int16, DataFolha_PDC As DateTime, NumCapRH_PDC As Int32)
	
	
		
		
	End Sub

	Private Sub ValidaDadosNotNull(objProvDescCalcInfo As ProvDescCalcInfo)
		' Offending column names are collected as a comma list with a trailing comma, e.g.
		' "DataFolha_PDC,", which becomes the second argument of ExceptionValoresInvalidos.
		' Further checks should append "Column," in the same form so the message format stays the
		' same.
		Dim mensagemErro As String = ""
		Try			
				
			' The comparison target is a time-only midnight whose date part is 1 Jan 0001, the
			' value an unassigned DateTime holds. A payroll date never set on the info object
			' therefore counts as missing. Only DataFolha_PDC is checked here, so zero values in
			' the two numeric key fields pass.
			If objProvDescCalcInfo.DataFolha_PDC = CDate("#12:00:00 AM#") Then 
				mensagemErro += "DataFolha_PDC,"
			End If

			If mensagemErro <> "" Then
				' The first argument is an empty string and the second is the comma list. With
				' DataFolha_PDC unset, the call is ExceptionValoresInvalidos("",
				' "DataFolha_PDC,").
				Throw new ExceptionValoresInvalidos("", mensagemErro)
			End If
			
		Catch ex As Exception
			' Rethrows both ExceptionValoresInvalidos and any failure while reading the info
			' object. If objProvDescCalcInfo is Nothing, the first property access raises a
			' NullReferenceException.
			Throw
		End Try
	End Sub

#End Region

   Public Overloads Sub AddNew(objProvDescCalcInfo As ProvDescCalcInfo)
    
    
    Try  

		' Runs before any row is added or positioned, so a rejected info object leaves the
		' entity's rows and cursor as they were.
		ValidaDados(objProvDescCalcInfo)


		' With rows loaded, the find looks for a row with the same three key values. If the view
		' is not left at EOF, no row is added and the assignments below write into the current row
		' instead of creating a duplicate key. With no rows loaded, a new row is always added.
		If Me.RowCount <> 0 Then
			' Calls Me.FindByPrimaryKey with the whole info object. The Delete overload instead
			' passes a key-only copy to MyBase.FindByPrimaryKey.
			Me.FindByPrimaryKey(objProvDescCalcInfo)
			If Me.DefaultView.EOF Then
				MyBase.AddNew()
			End If
		Else
			' On an empty entity the find is skipped. A second call with the same key then sees
			' RowCount 1, finds the first row and overwrites it rather than adding another.
			MyBase.AddNew()
		End If
		' The key columns are assigned without a null check because primary-key columns cannot be
		' NULL.
		Me.NumCapRH_PDC = objProvDescCalcInfo.NumCapRH_PDC
		Me.DataFolha_PDC = objProvDescCalcInfo.DataFolha_PDC
		Me.CodProvDesc_PDC = objProvDescCalcInfo.CodProvDesc_PDC
		' The column is set to NULL rather than skipped. This matters when the find landed on an
		' existing row: a NULL in the info object clears the value that row held.
		If objProvDescCalcInfo.IsColumnNull(objProvDescCalcInfo.ColumnNames().CredDeb_PDC) Then
			Me.SetColumnNull(objProvDescCalcInfo.ColumnNames().CredDeb_PDC)
		Else
			Me.CredDeb_PDC = objProvDescCalcInfo.CredDeb_PDC
		End If
		If objProvDescCalcInfo.IsColumnNull(objProvDescCalcInfo.ColumnNames().Valor_PDC) Then
			Me.SetColumnNull(objProvDescCalcInfo.ColumnNames().Valor_PDC)
		Else
			Me.Valor_PDC = objProvDescCalcInfo.Valor_PDC
		End If
		If objProvDescCalcInfo.IsColumnNull(objProvDescCalcInfo.ColumnNames().Qtde_PDC) Then
			Me.SetColumnNull(objProvDescCalcInfo.ColumnNames().Qtde_PDC)
		Else
			Me.Qtde_PDC = objProvDescCalcInfo.Qtde_PDC
		End If
		If objProvDescCalcInfo.IsColumnNull(objProvDescCalcInfo.ColumnNames().DataPgto_PDC) Then
			Me.SetColumnNull(objProvDescCalcInfo.ColumnNames().DataPgto_PDC)
		Else
			Me.DataPgto_PDC = objProvDescCalcInfo.DataPgto_PDC
		End If
		If objProvDescCalcInfo.IsColumnNull(objProvDescCalcInfo.ColumnNames().TipoCalc_PDC) Then
			Me.SetColumnNull(objProvDescCalcInfo.ColumnNames().TipoCalc_PDC)
		Else
			Me.TipoCalc_PDC = objProvDescCalcInfo.TipoCalc_PDC
		End If
		If objProvDescCalcInfo.IsColumnNull(objProvDescCalcInfo.ColumnNames().UsrCad_PDC) Then
			Me.SetColumnNull(objProvDescCalcInfo.ColumnNames().UsrCad_PDC)
		Else
			Me.UsrCad_PDC = objProvDescCalcInfo.UsrCad_PDC
		End If
		If objProvDescCalcInfo.IsColumnNull(objProvDescCalcInfo.ColumnNames().DataCad_PDC) Then
			Me.SetColumnNull(objProvDescCalcInfo.ColumnNames().DataCad_PDC)
		Else
			Me.DataCad_PDC = objProvDescCalcInfo.DataCad_PDC
		End If
		If objProvDescCalcInfo.IsColumnNull(objProvDescCalcInfo.ColumnNames().Cap_PDC) Then
			Me.SetColumnNull(objProvDescCalcInfo.ColumnNames().Cap_PDC)
		Else
			Me.Cap_PDC = objProvDescCalcInfo.Cap_PDC
		End If
		' Retencao_PDC is copied without a null check, unlike the other non-key columns, so the
		' row always receives the Boolean the info object returns.
		Me.Retencao_PDC = objProvDescCalcInfo.Retencao_PDC
		If objProvDescCalcInfo.IsColumnNull(objProvDescCalcInfo.ColumnNames().NumProc_PDC) Then
			Me.SetColumnNull(objProvDescCalcInfo.ColumnNames().NumProc_PDC)
		Else
			Me.NumProc_PDC = objProvDescCalcInfo.NumProc_PDC
		End If
		If objProvDescCalcInfo.IsColumnNull(objProvDescCalcInfo.ColumnNames().CodESocial_PDC) Then
			Me.SetColumnNull(objProvDescCalcInfo.ColumnNames().CodESocial_PDC)
		Else
			Me.CodESocial_PDC = objProvDescCalcInfo.CodESocial_PDC
		End If
		If objProvDescCalcInfo.IsColumnNull(objProvDescCalcInfo.ColumnNames().ValorIntegral_PDC) Then
			Me.SetColumnNull(objProvDescCalcInfo.ColumnNames().ValorIntegral_PDC)
		Else
			Me.ValorIntegral_PDC = objProvDescCalcInfo.ValorIntegral_PDC
		End If

    Catch ex As Exception

        ' The rethrow keeps the original stack trace. A row already added, or assignments already
        ' made before the failure, stay in the entity.
        Throw
    finally

    End Try

   End Sub


	''' <summary>
	''' Validation runs first, so a row with an unset DataFolha_PDC never reaches the base insert.
	''' </summary>
	Public Overloads Sub Insert(objProvDescCalcInfo As ProvDescCalcInfo)
    
    
    Try  

		ValidaDados(objProvDescCalcInfo)
					
		' Unlike the AddNew overload, this method does not touch the loaded rows itself; the whole
		' info object goes to the base insert.
		MyBase.Insert(objProvDescCalcInfo)
		
    Catch ex As Exception
	
        Throw
    finally

    End Try

   End Sub

	''' <summary>
	''' Same rule as Insert: the payroll date is checked before the base update.
	''' </summary>
	Public Overloads Sub Alter(objProvDescCalcInfo As ProvDescCalcInfo)
	
	Try  

		ValidaDados(objProvDescCalcInfo)
					
		' The info object goes whole to the base update, and the base decides which row changes.
		MyBase.Alter(objProvDescCalcInfo)
			
		Catch ex As Exception
	
			Throw
		finally

		End Try

	End Sub	

   ''' <summary>
   ''' Builds an info object carrying only the key fields and delegates to the other overload; no
   ''' other columns are needed to delete.
   ''' </summary>
   Public Overloads Sub Delete(CodProvDesc_PDC As Int16, DataFolha_PDC As DateTime, NumCapRH_PDC As Int32)

	Try
	
		ValidaDELETE(CodProvDesc_PDC, DataFolha_PDC, NumCapRH_PDC)

		' Only the three key fields are set; every other field keeps the info object's initial
		' value.
		Dim objProvDescCalcInfo As ProvDescCalcInfo = New ProvDescCalcInfo()
		objProvDescCalcInfo.NumCapRH_PDC = NumCapRH_PDC
		objProvDescCalcInfo.DataFolha_PDC = DataFolha_PDC
		objProvDescCalcInfo.CodProvDesc_PDC = CodProvDesc_PDC	

		' The overload called here runs ValidaDELETE again with the same key, then performs the
		' database delete and the local removal.
		Delete(objProvDescCalcInfo)
	
    Catch ex As Exception
	
        Throw
    Finally

    End Try

	End Sub

	Public Overloads Sub Delete(objProvDescCalcInfo As ProvDescCalcInfo)

		Dim mySelf As ProvDescCalc = New ProvDescCalc()

    Try
	
		ValidaDELETE(objProvDescCalcInfo.CodProvDesc_PDC, objProvDescCalcInfo.DataFolha_PDC, objProvDescCalcInfo.NumCapRH_PDC)	
		
		' The base delete runs first. The block below only mirrors the removal in the rows already
		' loaded into this entity, and a key that is not among them leaves the local rows
		' untouched.
		MyBase.Delete(objProvDescCalcInfo)

        ' With no rows loaded there is nothing to update locally, so the cursor and filter are
        ' neither saved nor restored.
        If Me.RowCount <> 0 Then

            ' FindByPrimaryKey moves the cursor. Keep any cursor work between this call and
            ' RestaurarPosicaoFiltro so the caller gets back the saved position and filter.
            Me.ArmazenarPosicaoEFiltro()

            ' A separate info object that holds only the key keeps the find independent of any
            ' other fields the caller filled in.
            Dim objProvDescCalcInfo2 As ProvDescCalcInfo = New ProvDescCalcInfo()
            objProvDescCalcInfo2.NumCapRH_PDC = objProvDescCalcInfo.NumCapRH_PDC
            objProvDescCalcInfo2.DataFolha_PDC = objProvDescCalcInfo.DataFolha_PDC
            objProvDescCalcInfo2.CodProvDesc_PDC = objProvDescCalcInfo.CodProvDesc_PDC

            ' Calls the base FindByPrimaryKey directly. Any override of FindByPrimaryKey in a
            ' derived class is bypassed here, though the AddNew overload would reach it.
            MyBase.FindByPrimaryKey(objProvDescCalcInfo2)

			' Only the current row of the view is deleted, and the change is accepted for that row
			' alone. Other pending edits in the loaded rows keep their state.
			If Not Me.DefaultView.EOF Then
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If

            ' Paired with ArmazenarPosicaoEFiltro; both sit inside the RowCount check, so the
            ' restore runs only on the path where the save ran.
            Me.RestaurarPosicaoFiltro()

        End If
			
    Catch ex As Exception
	
        Throw
    Finally

    End Try

   End Sub	
   
Public Function GetInfoData() As ProvDescCalcInfo

    ' A fresh info object on every call. Values are copied into it, so later changes to the
    ' entity's rows do not reach it.
    Dim objProvDescCalcInfo As ProvDescCalcInfo = new ProvDescCalcInfo()

    ' EOF or BOF means the view has no current row; in that case a fresh info object with its
    ' initial values is returned.
    If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

        ' The key columns are copied without a null check, as in the AddNew overload.
        objProvDescCalcInfo.NumCapRH_PDC = Me.NumCapRH_PDC
        objProvDescCalcInfo.DataFolha_PDC = Me.DataFolha_PDC
        objProvDescCalcInfo.CodProvDesc_PDC = Me.CodProvDesc_PDC
					
        ' For a NULL column the info field keeps its initial value.
        If Not Me.IsColumnNull(ColumnNames.CredDeb_PDC) Then
			objProvDescCalcInfo.CredDeb_PDC = Me.CredDeb_PDC
		End If
        If Not Me.IsColumnNull(ColumnNames.Valor_PDC) Then
			objProvDescCalcInfo.Valor_PDC = Me.Valor_PDC
		End If
        If Not Me.IsColumnNull(ColumnNames.Qtde_PDC) Then
			objProvDescCalcInfo.Qtde_PDC = Me.Qtde_PDC
		End If
        If Not Me.IsColumnNull(ColumnNames.DataPgto_PDC) Then
			objProvDescCalcInfo.DataPgto_PDC = Me.DataPgto_PDC
		End If
        If Not Me.IsColumnNull(ColumnNames.TipoCalc_PDC) Then
			objProvDescCalcInfo.TipoCalc_PDC = Me.TipoCalc_PDC
		End If
        If Not Me.IsColumnNull(ColumnNames.UsrCad_PDC) Then
			objProvDescCalcInfo.UsrCad_PDC = Me.UsrCad_PDC
		End If
        If Not Me.IsColumnNull(ColumnNames.DataCad_PDC) Then
			objProvDescCalcInfo.DataCad_PDC = Me.DataCad_PDC
		End If
        If Not Me.IsColumnNull(ColumnNames.Cap_PDC) Then
			objProvDescCalcInfo.Cap_PDC = Me.Cap_PDC
		End If
        ' Retencao_PDC is copied without a null check, as in the AddNew overload.
        objProvDescCalcInfo.Retencao_PDC = Me.Retencao_PDC
        If Not Me.IsColumnNull(ColumnNames.NumProc_PDC) Then
			objProvDescCalcInfo.NumProc_PDC = Me.NumProc_PDC
		End If
        If Not Me.IsColumnNull(ColumnNames.CodESocial_PDC) Then
			objProvDescCalcInfo.CodESocial_PDC = Me.CodESocial_PDC
		End If
        If Not Me.IsColumnNull(ColumnNames.ValorIntegral_PDC) Then
			objProvDescCalcInfo.ValorIntegral_PDC = Me.ValorIntegral_PDC
		End If

    End If

    ' With no current row this is an object holding initial values, not Nothing, so callers cannot
    ' test for Nothing to detect an empty view.
    Return objProvDescCalcInfo

End Function

#Region "Parameters"	

    ''' <summary>
    ''' Every read of a property calls the factory, so each command receives its parameter from a
    ''' separate call. Sizes bound the character columns: 1 for CredDeb_PDC and TipoCalc_PDC, 8 for
    ''' UsrCad_PDC, and 30 for Cap_PDC and CodESocial_PDC. Size 0 is used for the fixed-width types.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each property is Shared and builds its parameter on every read. The "@" name is what
        ''' GetInsertCommand and AddJoinCondition strip to get the column name.
        ''' </summary>
        Public Shared ReadOnly Property NumCapRH_PDC As Parameter
					Get
                            Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_PDC", SqlDbType.Int, 0)
					End Get
				End Property
        Public Shared ReadOnly Property DataFolha_PDC As Parameter
					Get
                            ' DateTime with size 0. The three date columns, DataFolha_PDC,
                            ' DataPgto_PDC and DataCad_PDC, all use this form.
                            Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_PDC", SqlDbType.DateTime, 0)
					End Get
				End Property
        Public Shared ReadOnly Property CodProvDesc_PDC As Parameter
					Get
                            ' SmallInt matches the Int16 of the CodProvDesc_PDC property and the
                            ' Short argument of LoadByPrimaryKey.
                            Return UAUADODBUtil.CriaADODBAParameter("@CodProvDesc_PDC", SqlDbType.SmallInt, 0)
					End Get
				End Property
        Public Shared ReadOnly Property CredDeb_PDC As Parameter
					Get
                            ' VarChar with size 1; TipoCalc_PDC is declared the same way.
                            Return UAUADODBUtil.CriaADODBAParameter("@CredDeb_PDC", SqlDbType.VarChar, 1)
					End Get
				End Property
        Public Shared ReadOnly Property Valor_PDC As Parameter
					Get
                            ' Floating-point columns are declared as adDouble with precision 18
                            ' and scale 6. Qtde_PDC and ValorIntegral_PDC use the same setting.
                            Return UAUADODBUtil.CriaADODBAParameter("@Valor_PDC", DataTypeEnum.adDouble, 18, 6)
					End Get
				End Property
        Public Shared ReadOnly Property Qtde_PDC As Parameter
					Get
                            Return UAUADODBUtil.CriaADODBAParameter("@Qtde_PDC", DataTypeEnum.adDouble, 18, 6)
					End Get
				End Property
        Public Shared ReadOnly Property DataPgto_PDC As Parameter
					Get
                            Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_PDC", SqlDbType.DateTime, 0)
					End Get
				End Property
        Public Shared ReadOnly Property TipoCalc_PDC As Parameter
					Get
                            Return UAUADODBUtil.CriaADODBAParameter("@TipoCalc_PDC", SqlDbType.VarChar, 1)
					End Get
				End Property
        Public Shared ReadOnly Property UsrCad_PDC As Parameter
					Get
                            Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_PDC", SqlDbType.VarChar, 8)
					End Get
				End Property
        Public Shared ReadOnly Property DataCad_PDC As Parameter
					Get
                            Return UAUADODBUtil.CriaADODBAParameter("@DataCad_PDC", SqlDbType.DateTime, 0)
					End Get
				End Property
        Public Shared ReadOnly Property Cap_PDC As Parameter
					Get
                            Return UAUADODBUtil.CriaADODBAParameter("@Cap_PDC", SqlDbType.VarChar, 30)
					End Get
				End Property
        Public Shared ReadOnly Property Retencao_PDC As Parameter
					Get
                            ' Bit backs the Boolean Retencao_PDC property.
                            Return UAUADODBUtil.CriaADODBAParameter("@Retencao_PDC", SqlDbType.Bit, 0)
					End Get
				End Property
        Public Shared ReadOnly Property NumProc_PDC As Parameter
					Get
                            ' NumProc_PDC shares the Int type of NumCapRH_PDC, which matches its
                            ' Integer property.
                            Return UAUADODBUtil.CriaADODBAParameter("@NumProc_PDC", SqlDbType.Int, 0)
					End Get
				End Property
        Public Shared ReadOnly Property CodESocial_PDC As Parameter
					Get
                            Return UAUADODBUtil.CriaADODBAParameter("@CodESocial_PDC", SqlDbType.VarChar, 30)
					End Get
				End Property
        Public Shared ReadOnly Property ValorIntegral_PDC As Parameter
					Get
                            ' Uses the same adDouble, 18, 6 overload as Valor_PDC and Qtde_PDC.
                            ' These three are the only parameters built from DataTypeEnum.
                            Return UAUADODBUtil.CriaADODBAParameter("@ValorIntegral_PDC", DataTypeEnum.adDouble, 18, 6)
					End Get
				End Property

    End Class

#End Region	

    ''' <summary>
    ''' Column names as they appear in the table. Each must equal its Parameters name without the
    ''' "@", because the insert text is built from parameter names while lookups use these
    ''' constants.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Public Const, so the text is compiled into every assembly that uses it. Renaming a
        ''' column means rebuilding those callers as well as changing the matching Parameters name.
        ''' </summary>
        Public Const NumCapRH_PDC As String = "NumCapRH_PDC"
        Public Const DataFolha_PDC As String = "DataFolha_PDC"
        Public Const CodProvDesc_PDC As String = "CodProvDesc_PDC"
        Public Const CredDeb_PDC As String = "CredDeb_PDC"
        Public Const Valor_PDC As String = "Valor_PDC"
        Public Const Qtde_PDC As String = "Qtde_PDC"
        Public Const DataPgto_PDC As String = "DataPgto_PDC"
        Public Const TipoCalc_PDC As String = "TipoCalc_PDC"
        Public Const UsrCad_PDC As String = "UsrCad_PDC"
        Public Const DataCad_PDC As String = "DataCad_PDC"
        Public Const Cap_PDC As String = "Cap_PDC"
        Public Const Retencao_PDC As String = "Retencao_PDC"
        Public Const NumProc_PDC As String = "NumProc_PDC"
        Public Const CodESocial_PDC As String = "CodESocial_PDC"
        Public Const ValorIntegral_PDC As String = "ValorIntegral_PDC"
    End Class

    ''' <summary>
    ''' One set of field slots per entity, created with the instance. The typed properties hand
    ''' these slots to getField on every read and write.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' COM-visible mirror of ColumnNames, which is hidden from COM. Each property returns the
    ''' matching constant.
    ''' </summary>
    <ComClass()> _
    Public Class ProvDescCalcColumnNames

        ''' <summary>
        ''' These are instance properties, so a COM client first gets the object from
        ''' ColumnNamesCOM. Each returns its ColumnNames constant, so the two cannot drift apart.
        ''' </summary>
        Public ReadOnly Property NumCapRH_PDC As String
            Get
                Return ColumnNames.NumCapRH_PDC
            End Get
        End Property

        Public ReadOnly Property DataFolha_PDC As String
            Get
                Return ColumnNames.DataFolha_PDC
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_PDC As String
            Get
                Return ColumnNames.CodProvDesc_PDC
            End Get
        End Property

        Public ReadOnly Property CredDeb_PDC As String
            Get
                Return ColumnNames.CredDeb_PDC
            End Get
        End Property

        Public ReadOnly Property Valor_PDC As String
            Get
                Return ColumnNames.Valor_PDC
            End Get
        End Property

        Public ReadOnly Property Qtde_PDC As String
            Get
                Return ColumnNames.Qtde_PDC
            End Get
        End Property

        Public ReadOnly Property DataPgto_PDC As String
            Get
                Return ColumnNames.DataPgto_PDC
            End Get
        End Property

        Public ReadOnly Property TipoCalc_PDC As String
            Get
                Return ColumnNames.TipoCalc_PDC
            End Get
        End Property

        Public ReadOnly Property UsrCad_PDC As String
            Get
                Return ColumnNames.UsrCad_PDC
            End Get
        End Property

        Public ReadOnly Property DataCad_PDC As String
            Get
                Return ColumnNames.DataCad_PDC
            End Get
        End Property

        Public ReadOnly Property Cap_PDC As String
            Get
                Return ColumnNames.Cap_PDC
            End Get
        End Property

        Public ReadOnly Property Retencao_PDC As String
            Get
                Return ColumnNames.Retencao_PDC
            End Get
        End Property

        Public ReadOnly Property NumProc_PDC As String
            Get
                Return ColumnNames.NumProc_PDC
            End Get
        End Property

        Public ReadOnly Property CodESocial_PDC As String
            Get
                Return ColumnNames.CodESocial_PDC
            End Get
        End Property

        Public ReadOnly Property ValorIntegral_PDC As String
            Get
                Return ColumnNames.ValorIntegral_PDC
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Backing field for ColumnNamesCOM; it is Nothing until that method is first called.
    ''' </summary>
    Private amx As ProvDescCalcColumnNames

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot to getField together
    ''' with the column name.
    ''' </summary>
    Private Class MyFields
			
		''' <summary>
		''' A plain get and set over the private slot. MyFields adds no logic, so whatever happens
		''' to a slot is decided by getField in the base.
		''' </summary>
		Public Property NumCapRH_PDC() As Field
			Get
				Return Me._NumCapRH_PDC
			End Get
			Set (ByVal value As field)
				Me._NumCapRH_PDC = value
			End Set
		End Property
			Private _NumCapRH_PDC As Field
		Public Property DataFolha_PDC() As Field
			Get
				Return Me._DataFolha_PDC
			End Get
			Set (ByVal value As field)
				Me._DataFolha_PDC = value
			End Set
		End Property
			Private _DataFolha_PDC As Field
		Public Property CodProvDesc_PDC() As Field
			Get
				Return Me._CodProvDesc_PDC
			End Get
			Set (ByVal value As field)
				Me._CodProvDesc_PDC = value
			End Set
		End Property
			Private _CodProvDesc_PDC As Field
		Public Property CredDeb_PDC() As Field
			Get
				Return Me._CredDeb_PDC
			End Get
			Set (ByVal value As field)
				Me._CredDeb_PDC = value
			End Set
		End Property
			Private _CredDeb_PDC As Field
		Public Property Valor_PDC() As Field
			Get
				Return Me._Valor_PDC
			End Get
			Set (ByVal value As field)
				Me._Valor_PDC = value
			End Set
		End Property
			Private _Valor_PDC As Field
		Public Property Qtde_PDC() As Field
			Get
				Return Me._Qtde_PDC
			End Get
			Set (ByVal value As field)
				Me._Qtde_PDC = value
			End Set
		End Property
			Private _Qtde_PDC As Field
		Public Property DataPgto_PDC() As Field
			Get
				Return Me._DataPgto_PDC
			End Get
			Set (ByVal value As field)
				Me._DataPgto_PDC = value
			End Set
		End Property
			Private _DataPgto_PDC As Field
		Public Property TipoCalc_PDC() As Field
			Get
				Return Me._TipoCalc_PDC
			End Get
			Set (ByVal value As field)
				Me._TipoCalc_PDC = value
			End Set
		End Property
			Private _TipoCalc_PDC As Field
		Public Property UsrCad_PDC() As Field
			Get
				Return Me._UsrCad_PDC
			End Get
			Set (ByVal value As field)
				Me._UsrCad_PDC = value
			End Set
		End Property
			Private _UsrCad_PDC As Field
		Public Property DataCad_PDC() As Field
			Get
				Return Me._DataCad_PDC
			End Get
			Set (ByVal value As field)
				Me._DataCad_PDC = value
			End Set
		End Property
			Private _DataCad_PDC As Field
		Public Property Cap_PDC() As Field
			Get
				Return Me._Cap_PDC
			End Get
			Set (ByVal value As field)
				Me._Cap_PDC = value
			End Set
		End Property
			Private _Cap_PDC As Field
		Public Property Retencao_PDC() As Field
			Get
				Return Me._Retencao_PDC
			End Get
			Set (ByVal value As field)
				Me._Retencao_PDC = value
			End Set
		End Property
			Private _Retencao_PDC As Field
		Public Property NumProc_PDC() As Field
			Get
				Return Me._NumProc_PDC
			End Get
			Set (ByVal value As field)
				Me._NumProc_PDC = value
			End Set
		End Property
			Private _NumProc_PDC As Field
		Public Property CodESocial_PDC() As Field
			Get
				Return Me._CodESocial_PDC
			End Get
			Set (ByVal value As field)
				Me._CodESocial_PDC = value
			End Set
		End Property
			Private _CodESocial_PDC As Field
		Public Property ValorIntegral_PDC() As Field
			Get
				Return Me._ValorIntegral_PDC
			End Get
			Set (ByVal value As field)
				Me._ValorIntegral_PDC = value
			End Set
		End Property
			Private _ValorIntegral_PDC As Field

    End Class

    ''' <summary>
    ''' Typed access to the column. Where the column may be NULL, check IsColumnNull first or use
    ''' the s_ variant.
    ''' </summary>
    Public Overridable Property NumCapRH_PDC() As Integer
        Get
            ' NameOf(NumCapRH_PDC) evaluates to the property's own name, so the column name passed
            ' to getField is the property name. Renaming the property would change that string
            ' away from ColumnNames.NumCapRH_PDC.
            Return MyBase.GetInteger(MyBase.getField(fields.NumCapRH_PDC, NameOf(NumCapRH_PDC)))
        End Get
        Set(ByVal Value As Integer)
            ' The setter uses the same slot and name as the getter, so reads and writes always
            ' address one column.
            MyBase.setInteger(MyBase.getField(fields.NumCapRH_PDC, NameOf(NumCapRH_PDC)), Value)
        End Set
    End Property

    Public Overridable Property DataFolha_PDC() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.getField(fields.DataFolha_PDC, NameOf(DataFolha_PDC)))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.setDateTime(MyBase.getField(fields.DataFolha_PDC, NameOf(DataFolha_PDC)), Value)
        End Set
    End Property

    Public Overridable Property CodProvDesc_PDC() As Int16
        Get
            ' GetShort yields the Int16 this property declares, which matches the SmallInt
            ' parameter.
            Return MyBase.GetShort(MyBase.getField(fields.CodProvDesc_PDC, NameOf(CodProvDesc_PDC)))
        End Get
        Set(ByVal Value As Int16)
            MyBase.setShort(MyBase.getField(fields.CodProvDesc_PDC, NameOf(CodProvDesc_PDC)), Value)
        End Set
    End Property

    Public Overridable Property CredDeb_PDC() As String
        Get
            Return MyBase.GetString(MyBase.getField(fields.CredDeb_PDC, NameOf(CredDeb_PDC)))
        End Get
        Set(ByVal Value As String)
            MyBase.setString(MyBase.getField(fields.CredDeb_PDC, NameOf(CredDeb_PDC)), Value)
        End Set
    End Property

    Public Overridable Property Valor_PDC() As Double
        Get
            ' Valor_PDC is read through GetDouble, the counterpart of its adDouble parameter.
            Return MyBase.GetDouble(MyBase.getField(fields.Valor_PDC, NameOf(Valor_PDC)))
        End Get
        Set(ByVal Value As Double)
            MyBase.setDouble(MyBase.getField(fields.Valor_PDC, NameOf(Valor_PDC)), Value)
        End Set
    End Property

    Public Overridable Property Qtde_PDC() As Double
        Get
            Return MyBase.GetDouble(MyBase.getField(fields.Qtde_PDC, NameOf(Qtde_PDC)))
        End Get
        Set(ByVal Value As Double)
            MyBase.setDouble(MyBase.getField(fields.Qtde_PDC, NameOf(Qtde_PDC)), Value)
        End Set
    End Property

    Public Overridable Property DataPgto_PDC() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.getField(fields.DataPgto_PDC, NameOf(DataPgto_PDC)))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.setDateTime(MyBase.getField(fields.DataPgto_PDC, NameOf(DataPgto_PDC)), Value)
        End Set
    End Property

    Public Overridable Property TipoCalc_PDC() As String
        Get
            Return MyBase.GetString(MyBase.getField(fields.TipoCalc_PDC, NameOf(TipoCalc_PDC)))
        End Get
        Set(ByVal Value As String)
            MyBase.setString(MyBase.getField(fields.TipoCalc_PDC, NameOf(TipoCalc_PDC)), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_PDC() As String
        Get
            Return MyBase.GetString(MyBase.getField(fields.UsrCad_PDC, NameOf(UsrCad_PDC)))
        End Get
        Set(ByVal Value As String)
            MyBase.setString(MyBase.getField(fields.UsrCad_PDC, NameOf(UsrCad_PDC)), Value)
        End Set
    End Property

    Public Overridable Property DataCad_PDC() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.getField(fields.DataCad_PDC, NameOf(DataCad_PDC)))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.setDateTime(MyBase.getField(fields.DataCad_PDC, NameOf(DataCad_PDC)), Value)
        End Set
    End Property

    Public Overridable Property Cap_PDC() As String
        Get
            Return MyBase.GetString(MyBase.getField(fields.Cap_PDC, NameOf(Cap_PDC)))
        End Get
        Set(ByVal Value As String)
            MyBase.setString(MyBase.getField(fields.Cap_PDC, NameOf(Cap_PDC)), Value)
        End Set
    End Property

    Public Overridable Property Retencao_PDC() As Boolean
        Get
            ' This Boolean column is read through GetBoolean, in the same way as the Retencao_PDC
            ' copies in the AddNew overload and GetInfoData.
            Return MyBase.GetBoolean(MyBase.getField(fields.Retencao_PDC, NameOf(Retencao_PDC)))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.setBoolean(MyBase.getField(fields.Retencao_PDC, NameOf(Retencao_PDC)), Value)
        End Set
    End Property

    Public Overridable Property NumProc_PDC() As Integer
        Get
            Return MyBase.GetInteger(MyBase.getField(fields.NumProc_PDC, NameOf(NumProc_PDC)))
        End Get
        Set(ByVal Value As Integer)
            MyBase.setInteger(MyBase.getField(fields.NumProc_PDC, NameOf(NumProc_PDC)), Value)
        End Set
    End Property

    Public Overridable Property CodESocial_PDC() As String
        Get
            Return MyBase.GetString(MyBase.getField(fields.CodESocial_PDC, NameOf(CodESocial_PDC)))
        End Get
        Set(ByVal Value As String)
            MyBase.setString(MyBase.getField(fields.CodESocial_PDC, NameOf(CodESocial_PDC)), Value)
        End Set
    End Property

    Public Overridable Property ValorIntegral_PDC() As Double
        Get
            Return MyBase.GetDouble(MyBase.getField(fields.ValorIntegral_PDC, NameOf(ValorIntegral_PDC)))
        End Get
        Set(ByVal Value As Double)
            MyBase.setDouble(MyBase.getField(fields.ValorIntegral_PDC, NameOf(ValorIntegral_PDC)), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the column: NULL reads as an empty string, and writing an empty string stores
    ''' NULL. Non-empty text goes through the base SetXAsString conversion before reaching the typed
    ''' setter.
    ''' </summary>
    Public Overridable Property s_NumCapRH_PDC() As String
			Get
					
					' The NULL check uses the ColumnNames constant while the read uses NameOf.
					' Both give "NumCapRH_PDC" and must keep doing so.
					If MyBase.IsColumnNull(ColumnNames.NumCapRH_PDC) then
						Return String.Empty
					Else
						Return MyBase.GetIntegerAsString(MyBase.getField(fields.NumCapRH_PDC, NameOf(NumCapRH_PDC)))
					End If
			End Get
			Set (ByVal Value As String)
				' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
				' also stores NULL.
				If String.Empty = value Then
				    Me.SetColumnNull(ColumnNames.NumCapRH_PDC) 
				else
					' Non-empty text is converted by SetIntegerAsString and then stored through
					' the typed setter. Text that is not a valid integer is left to that
					' conversion.
					Me.NumCapRH_PDC = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

    Public Overridable Property s_DataFolha_PDC() As String
			Get
					
					If MyBase.IsColumnNull(ColumnNames.DataFolha_PDC) then
						Return String.Empty
					Else
						Return MyBase.GetDateTimeAsString(MyBase.getField(fields.DataFolha_PDC, NameOf(DataFolha_PDC)))
					End If
			End Get
			Set (ByVal Value As String)
				If String.Empty = value Then
				    Me.SetColumnNull(ColumnNames.DataFolha_PDC) 
				else
					' Date text goes through SetDateTimeAsString before the typed setter. An empty
					' string still means NULL, never a default date.
					Me.DataFolha_PDC = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

    Public Overridable Property s_CodProvDesc_PDC() As String
			Get
					
					If MyBase.IsColumnNull(ColumnNames.CodProvDesc_PDC) then
						Return String.Empty
					Else
						Return MyBase.GetShortAsString(MyBase.getField(fields.CodProvDesc_PDC, NameOf(CodProvDesc_PDC)))
					End If
			End Get
			Set (ByVal Value As String)
				If String.Empty = value Then
				    Me.SetColumnNull(ColumnNames.CodProvDesc_PDC) 
				else
					Me.CodProvDesc_PDC = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

    ''' <summary>
    ''' For text columns, "" and NULL cannot be told apart through these properties, so an empty
    ''' string can never be stored this way.
    ''' </summary>
    Public Overridable Property s_CredDeb_PDC() As String
			Get
					
					If MyBase.IsColumnNull(ColumnNames.CredDeb_PDC) then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.getField(fields.CredDeb_PDC, NameOf(CredDeb_PDC)))
					End If
			End Get
			Set (ByVal Value As String)
				If String.Empty = value Then
				    Me.SetColumnNull(ColumnNames.CredDeb_PDC) 
				else
					' Text columns also pass through SetStringAsString before reaching the typed
					' setter.
					Me.CredDeb_PDC = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

    Public Overridable Property s_Valor_PDC() As String
			Get
					
					If MyBase.IsColumnNull(ColumnNames.Valor_PDC) then
						Return String.Empty
					Else
						Return MyBase.GetDoubleAsString(MyBase.getField(fields.Valor_PDC, NameOf(Valor_PDC)))
					End If
			End Get
			Set (ByVal Value As String)
				If String.Empty = value Then
				    Me.SetColumnNull(ColumnNames.Valor_PDC) 
				else
					' Numeric text is converted by SetDoubleAsString before the Double setter.
					Me.Valor_PDC = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property

    Public Overridable Property s_Qtde_PDC() As String
			Get
					
					If MyBase.IsColumnNull(ColumnNames.Qtde_PDC) then
						Return String.Empty
					Else
						Return MyBase.GetDoubleAsString(MyBase.getField(fields.Qtde_PDC, NameOf(Qtde_PDC)))
					End If
			End Get
			Set (ByVal Value As String)
				If String.Empty = value Then
				    Me.SetColumnNull(ColumnNames.Qtde_PDC) 
				else
					Me.Qtde_PDC = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property

    Public Overridable Property s_DataPgto_PDC() As String
			Get
					
					If MyBase.IsColumnNull(ColumnNames.DataPgto_PDC) then
						Return String.Empty
					Else
						Return MyBase.GetDateTimeAsString(MyBase.getField(fields.DataPgto_PDC, NameOf(DataPgto_PDC)))
					End If
			End Get
			Set (ByVal Value As String)
				If String.Empty = value Then
				    Me.SetColumnNull(ColumnNames.DataPgto_PDC) 
				else
					Me.DataPgto_PDC = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

    Public Overridable Property s_TipoCalc_PDC() As String
			Get
					
					If MyBase.IsColumnNull(ColumnNames.TipoCalc_PDC) then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.getField(fields.TipoCalc_PDC, NameOf(TipoCalc_PDC)))
					End If
			End Get
			Set (ByVal Value As String)
				If String.Empty = value Then
				    Me.SetColumnNull(ColumnNames.TipoCalc_PDC) 
				else
					Me.TipoCalc_PDC = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

    Public Overridable Property s_UsrCad_PDC() As String
			Get
					
					If MyBase.IsColumnNull(ColumnNames.UsrCad_PDC) then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.getField(fields.UsrCad_PDC, NameOf(UsrCad_PDC)))
					End If
			End Get
			Set (ByVal Value As String)
				If String.Empty = value Then
				    Me.SetColumnNull(ColumnNames.UsrCad_PDC) 
				else
					Me.UsrCad_PDC = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

    Public Overridable Property s_DataCad_PDC() As String
			Get
					
					If MyBase.IsColumnNull(ColumnNames.DataCad_PDC) then
						Return String.Empty
					Else
						Return MyBase.GetDateTimeAsString(MyBase.getField(fields.DataCad_PDC, NameOf(DataCad_PDC)))
					End If
			End Get
			Set (ByVal Value As String)
				If String.Empty = value Then
				    Me.SetColumnNull(ColumnNames.DataCad_PDC) 
				else
					Me.DataCad_PDC = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

    Public Overridable Property s_Cap_PDC() As String
			Get
					
					If MyBase.IsColumnNull(ColumnNames.Cap_PDC) then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.getField(fields.Cap_PDC, NameOf(Cap_PDC)))
					End If
			End Get
			Set (ByVal Value As String)
				If String.Empty = value Then
				    Me.SetColumnNull(ColumnNames.Cap_PDC) 
				else
					Me.Cap_PDC = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

    Public Overridable Property s_Retencao_PDC() As String
			Get
					
					If MyBase.IsColumnNull(ColumnNames.Retencao_PDC) then
						Return String.Empty
					Else
						Return MyBase.GetBooleanAsString(MyBase.getField(fields.Retencao_PDC, NameOf(Retencao_PDC)))
					End If
			End Get
			Set (ByVal Value As String)
				If String.Empty = value Then
				    Me.SetColumnNull(ColumnNames.Retencao_PDC) 
				else
					' Boolean text is converted by SetBooleanAsString. Only an empty string or
					' Nothing means NULL, so text such as "False" stores a value.
					Me.Retencao_PDC = MyBase.SetBooleanAsString(value)
				End If
			End Set
		End Property

    Public Overridable Property s_NumProc_PDC() As String
			Get
					
					If MyBase.IsColumnNull(ColumnNames.NumProc_PDC) then
						Return String.Empty
					Else
						Return MyBase.GetIntegerAsString(MyBase.getField(fields.NumProc_PDC, NameOf(NumProc_PDC)))
					End If
			End Get
			Set (ByVal Value As String)
				If String.Empty = value Then
				    Me.SetColumnNull(ColumnNames.NumProc_PDC) 
				else
					Me.NumProc_PDC = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

    Public Overridable Property s_CodESocial_PDC() As String
			Get
					
					If MyBase.IsColumnNull(ColumnNames.CodESocial_PDC) then
						Return String.Empty
					Else
						Return MyBase.GetStringAsString(MyBase.getField(fields.CodESocial_PDC, NameOf(CodESocial_PDC)))
					End If
			End Get
			Set (ByVal Value As String)
				If String.Empty = value Then
				    Me.SetColumnNull(ColumnNames.CodESocial_PDC) 
				else
					Me.CodESocial_PDC = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property

    Public Overridable Property s_ValorIntegral_PDC() As String
			Get
					
					If MyBase.IsColumnNull(ColumnNames.ValorIntegral_PDC) then
						Return String.Empty
					Else
						Return MyBase.GetDoubleAsString(MyBase.getField(fields.ValorIntegral_PDC, NameOf(ValorIntegral_PDC)))
					End If
			End Get
			Set (ByVal Value As String)
				If String.Empty = value Then
				    Me.SetColumnNull(ColumnNames.ValorIntegral_PDC) 
				else
					Me.ValorIntegral_PDC = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property

    ''' <summary>
    ''' Wrapper over one JoinParameter. Its cached _J fields live only as long as the wrapper, and
    ''' the indexer builds a new wrapper on every read. Duplicate conditions are still avoided
    ''' because the TearOff first looks conditions up by column name in JoinConditions.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

#Region "JoinClause TearOff's"
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Holds the JoinParameter directly, not the wrapper. Conditions found or added here
            ''' therefore outlive any JoinClause built around that parameter.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumCapRH_PDC() As JoinCondition
                Get
                    Dim where As JoinCondition

                    ' The condition already keyed by this column name is reused, so reading the
                    ' same column twice, even through different wrappers, yields a single join
                    ' condition. New conditions are tied to the ProvDescCalc table.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_PDC) Then
                        where = _clause.JoinConditions.Item(ColumnNames.NumCapRH_PDC)
                    Else
                        ' The lookup here and the one in AddJoinCondition, when FromJoinClause is
                        ' Nothing, both use the string "NumCapRH_PDC" for this column.
                        where = New JoinCondition(ColumnNames.NumCapRH_PDC, Parameters.NumCapRH_PDC, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalc")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFolha_PDC() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataFolha_PDC) Then
                        where = _clause.JoinConditions.Item(ColumnNames.DataFolha_PDC)
                    Else
                        ' As with every tear-off property, a new condition carries the table name
                        ' ProvDescCalc and the Equal operand. An existing condition is returned as
                        ' found, whatever its operand.
                        where = New JoinCondition(ColumnNames.DataFolha_PDC, Parameters.DataFolha_PDC, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalc")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodProvDesc_PDC() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodProvDesc_PDC) Then
                        where = _clause.JoinConditions.Item(ColumnNames.CodProvDesc_PDC)
                    Else
                        where = New JoinCondition(ColumnNames.CodProvDesc_PDC, Parameters.CodProvDesc_PDC, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalc")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CredDeb_PDC() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CredDeb_PDC) Then
                        where = _clause.JoinConditions.Item(ColumnNames.CredDeb_PDC)
                    Else
                        where = New JoinCondition(ColumnNames.CredDeb_PDC, Parameters.CredDeb_PDC, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalc")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_PDC() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_PDC) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Valor_PDC)
                    Else
                        where = New JoinCondition(ColumnNames.Valor_PDC, Parameters.Valor_PDC, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalc")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_PDC() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_PDC) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Qtde_PDC)
                    Else
                        where = New JoinCondition(ColumnNames.Qtde_PDC, Parameters.Qtde_PDC, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalc")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto_PDC() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataPgto_PDC) Then
                        where = _clause.JoinConditions.Item(ColumnNames.DataPgto_PDC)
                    Else
                        where = New JoinCondition(ColumnNames.DataPgto_PDC, Parameters.DataPgto_PDC, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalc")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoCalc_PDC() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoCalc_PDC) Then
                        where = _clause.JoinConditions.Item(ColumnNames.TipoCalc_PDC)
                    Else
                        where = New JoinCondition(ColumnNames.TipoCalc_PDC, Parameters.TipoCalc_PDC, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalc")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_PDC() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_PDC) Then
                        where = _clause.JoinConditions.Item(ColumnNames.UsrCad_PDC)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_PDC, Parameters.UsrCad_PDC, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalc")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_PDC() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_PDC) Then
                        where = _clause.JoinConditions.Item(ColumnNames.DataCad_PDC)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_PDC, Parameters.DataCad_PDC, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalc")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_PDC() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Cap_PDC) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Cap_PDC)
                    Else
                        where = New JoinCondition(ColumnNames.Cap_PDC, Parameters.Cap_PDC, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalc")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Retencao_PDC() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.Retencao_PDC) Then
                        where = _clause.JoinConditions.Item(ColumnNames.Retencao_PDC)
                    Else
                        where = New JoinCondition(ColumnNames.Retencao_PDC, Parameters.Retencao_PDC, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalc")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_PDC() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProc_PDC) Then
                        where = _clause.JoinConditions.Item(ColumnNames.NumProc_PDC)
                    Else
                        where = New JoinCondition(ColumnNames.NumProc_PDC, Parameters.NumProc_PDC, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalc")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CodESocial_PDC() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodESocial_PDC) Then
                        where = _clause.JoinConditions.Item(ColumnNames.CodESocial_PDC)
                    Else
                        where = New JoinCondition(ColumnNames.CodESocial_PDC, Parameters.CodESocial_PDC, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalc")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorIntegral_PDC() As JoinCondition
                Get
                    Dim where As JoinCondition

                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorIntegral_PDC) Then
                        where = _clause.JoinConditions.Item(ColumnNames.ValorIntegral_PDC)
                    Else
                        ' The last column follows the same find-or-create rule, with the same
                        ' table name and operand.
                        where = New JoinCondition(ColumnNames.ValorIntegral_PDC, Parameters.ValorIntegral_PDC, "", WhereParameter.Operand.Equal, False, Nothing, "ProvDescCalc")
                        _clause.AddJoinCondition(where)

                    End If

                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' The JoinParameter comes from the JoinsProxy indexer, which wraps the list's entry for an
        ''' alias. Conditions and result columns live there; the wrapper only caches references to
        ''' them.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' Created lazily over the same JoinParameter the wrapper holds, so TearOff
                    ' conditions land in that parameter's JoinConditions.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Delegates to the JoinParameter, so the column stays listed after this wrapper is
            ' discarded.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears the joined table's result columns on the shared JoinParameter.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clearing the JoinParameter's dictionary affects every wrapper over the same alias. Only
        ''' this wrapper's _J caches are reset, though; other wrappers keep their own.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumCapRH_PDC_J = Nothing
            _DataFolha_PDC_J = Nothing
            _CodProvDesc_PDC_J = Nothing
            _CredDeb_PDC_J = Nothing
            _Valor_PDC_J = Nothing
            _Qtde_PDC_J = Nothing
            _DataPgto_PDC_J = Nothing
            _TipoCalc_PDC_J = Nothing
            _UsrCad_PDC_J = Nothing
            _DataCad_PDC_J = Nothing
            _Cap_PDC_J = Nothing
            _Retencao_PDC_J = Nothing
            _NumProc_PDC_J = Nothing
            _CodESocial_PDC_J = Nothing
            _ValorIntegral_PDC_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim Coluna As String


            ' Without a source clause the key is the bare column name, e.g. "NumCapRH_PDC". With
            ' one, it is qualified by that clause's alias, e.g. alias F gives
            ' "[F].[NumCapRH_PDC]". The key decides reuse, so the same column from two aliases
            ' gives two separate conditions.
            If FromJoinClause Is Nothing Then
                Coluna = ColumnParameter.Name.Replace("@", "")
            Else
                Coluna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim where As JoinCondition

            ' An existing entry is returned as it is, so Operand only takes effect when the
            ' condition is first created.
            If _joinparameter.JoinConditions.ContainsKey(Coluna) Then
                where = _joinparameter.JoinConditions.Item(Coluna)
            Else
                ' Unlike the TearOff conditions, this one carries no table name; the column text
                ' built above is all that identifies it.
                where = New JoinCondition(Coluna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(where)
            End If


            Return where

        End Function

        ''' <summary>
        ''' Within one wrapper, the first read goes to TearOff and later reads return the stored
        ''' object. Another Joins(alias) read builds a new wrapper, whose first read finds the same
        ''' condition through the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property NumCapRH_PDC() As JoinCondition
            Get
                If _NumCapRH_PDC_J Is Nothing Then
                    _NumCapRH_PDC_J = TearOff.NumCapRH_PDC
                End If
                Return _NumCapRH_PDC_J
            End Get
        End Property

        Public ReadOnly Property DataFolha_PDC() As JoinCondition
            Get
                If _DataFolha_PDC_J Is Nothing Then
                    _DataFolha_PDC_J = TearOff.DataFolha_PDC
                End If
                Return _DataFolha_PDC_J
            End Get
        End Property

        Public ReadOnly Property CodProvDesc_PDC() As JoinCondition
            Get
                If _CodProvDesc_PDC_J Is Nothing Then
                    _CodProvDesc_PDC_J = TearOff.CodProvDesc_PDC
                End If
                Return _CodProvDesc_PDC_J
            End Get
        End Property

        Public ReadOnly Property CredDeb_PDC() As JoinCondition
            Get
                If _CredDeb_PDC_J Is Nothing Then
                    _CredDeb_PDC_J = TearOff.CredDeb_PDC
                End If
                Return _CredDeb_PDC_J
            End Get
        End Property

        Public ReadOnly Property Valor_PDC() As JoinCondition
            Get
                If _Valor_PDC_J Is Nothing Then
                    _Valor_PDC_J = TearOff.Valor_PDC
                End If
                Return _Valor_PDC_J
            End Get
        End Property

        Public ReadOnly Property Qtde_PDC() As JoinCondition
            Get
                If _Qtde_PDC_J Is Nothing Then
                    _Qtde_PDC_J = TearOff.Qtde_PDC
                End If
                Return _Qtde_PDC_J
            End Get
        End Property

        Public ReadOnly Property DataPgto_PDC() As JoinCondition
            Get
                If _DataPgto_PDC_J Is Nothing Then
                    _DataPgto_PDC_J = TearOff.DataPgto_PDC
                End If
                Return _DataPgto_PDC_J
            End Get
        End Property

        Public ReadOnly Property TipoCalc_PDC() As JoinCondition
            Get
                If _TipoCalc_PDC_J Is Nothing Then
                    _TipoCalc_PDC_J = TearOff.TipoCalc_PDC
                End If
                Return _TipoCalc_PDC_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_PDC() As JoinCondition
            Get
                If _UsrCad_PDC_J Is Nothing Then
                    _UsrCad_PDC_J = TearOff.UsrCad_PDC
                End If
                Return _UsrCad_PDC_J
            End Get
        End Property

        Public ReadOnly Property DataCad_PDC() As JoinCondition
            Get
                If _DataCad_PDC_J Is Nothing Then
                    _DataCad_PDC_J = TearOff.DataCad_PDC
                End If
                Return _DataCad_PDC_J
            End Get
        End Property

        Public ReadOnly Property Cap_PDC() As JoinCondition
            Get
                If _Cap_PDC_J Is Nothing Then
                    _Cap_PDC_J = TearOff.Cap_PDC
                End If
                Return _Cap_PDC_J
            End Get
        End Property

        Public ReadOnly Property Retencao_PDC() As JoinCondition
            Get
                If _Retencao_PDC_J Is Nothing Then
                    _Retencao_PDC_J = TearOff.Retencao_PDC
                End If
                Return _Retencao_PDC_J
            End Get
        End Property

        Public ReadOnly Property NumProc_PDC() As JoinCondition
            Get
                If _NumProc_PDC_J Is Nothing Then
                    _NumProc_PDC_J = TearOff.NumProc_PDC
                End If
                Return _NumProc_PDC_J
            End Get
        End Property

        Public ReadOnly Property CodESocial_PDC() As JoinCondition
            Get
                If _CodESocial_PDC_J Is Nothing Then
                    _CodESocial_PDC_J = TearOff.CodESocial_PDC
                End If
                Return _CodESocial_PDC_J
            End Get
        End Property

        Public ReadOnly Property ValorIntegral_PDC() As JoinCondition
            Get
                If _ValorIntegral_PDC_J Is Nothing Then
                    _ValorIntegral_PDC_J = TearOff.ValorIntegral_PDC
                End If
                Return _ValorIntegral_PDC_J
            End Get
        End Property

        ''' <summary>
        ''' These are reset only by ClearJoinConditions. A new wrapper starts with all of them set
        ''' to Nothing.
        ''' </summary>
        Private _NumCapRH_PDC_J As JoinCondition = Nothing
        Private _DataFolha_PDC_J As JoinCondition = Nothing
        Private _CodProvDesc_PDC_J As JoinCondition = Nothing
        Private _CredDeb_PDC_J As JoinCondition = Nothing
        Private _Valor_PDC_J As JoinCondition = Nothing
        Private _Qtde_PDC_J As JoinCondition = Nothing
        Private _DataPgto_PDC_J As JoinCondition = Nothing
        Private _TipoCalc_PDC_J As JoinCondition = Nothing
        Private _UsrCad_PDC_J As JoinCondition = Nothing
        Private _DataCad_PDC_J As JoinCondition = Nothing
        Private _Cap_PDC_J As JoinCondition = Nothing
        Private _Retencao_PDC_J As JoinCondition = Nothing
        Private _NumProc_PDC_J As JoinCondition = Nothing
        Private _CodESocial_PDC_J As JoinCondition = Nothing
        Private _ValorIntegral_PDC_J As JoinCondition = Nothing

        ''' <summary>
        ''' Shared with every other wrapper built for the same alias, because the proxy passes the
        ''' list's own entry.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Nothing until TearOff is first read on this wrapper.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

    End Class

    ''' <summary>
    ''' Adds only a typed indexer to ListJoinsParameter; adding and removing joins are inherited.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Every read returns a new JoinClause wrapper, or Nothing for an alias not in the list;
        ''' callers must check for Nothing before use.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

            Get

                ' Contains is checked first, so an unknown alias gives Nothing instead of reaching
                ' MyBase.Item.
                If Me.Contains(JoinedAlias) Then
                    ' MyBase.Item is the base indexer. The Default property here has the same
                    ' name, so the call must go through MyBase to avoid calling itself.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If

                Return Nothing

            End Get

        End Property

    End Class

End Class
