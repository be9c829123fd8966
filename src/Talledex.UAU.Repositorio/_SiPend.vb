' Wraps the SiPend table as an entity whose base class holds the loaded rows and a current-row
' cursor. Rows come in through LoadAll or LoadByPrimaryKey, and the typed and string properties
' then read and write the current row through the shared MyFields slots. Insert, update and delete
' commands are all built from the same parameter definitions in the nested Parameters class, with
' an eight-column composite key. The Where, Aggregate and Joins helpers register conditions with
' the base Query object, and each has a reset. The custom methods at the end check a SiPendInfo,
' copy it into or out of the current row, and keep the loaded rows in step after a delete.
#Region "Imports"
Imports System.Collections.Specialized
Imports System.Data.SqlTypes


Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.UAUADODBUtil

Imports UAUADODB


#End Region


''' <summary>
''' Stays MustInherit; Delete(SiPendInfo) creates the concrete SiPend. The key is Comp_si,
''' Contrato_si, Empresa_si, Ins_si, Item_si, Obra_si, PlMes_si and Prod_si, given in that
''' alphabetical order wherever the key is spelled out here.
''' </summary>
Public MustInherit Class _SiPend
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' One MyFields per entity instance. Every typed and string property passes its slot from this
	''' object, along with the column name, to MyBase.GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' Every SQL statement and every Where registration in this class reads the table name from
		' QuerySource, so changing it here moves all of them together.
		Me.QuerySource = "SiPend"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Runs a plain text SELECT over the whole table with no parameters, passing Nothing as the
	''' parameter list. Unlike the other statements, the table name is not wrapped in brackets here.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parms As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the rows that match one full composite key. All eight values are needed, and each one
	''' goes into the parameter list under the matching Parameters definition, so its name, type and
	''' size match the insert and delete commands.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Comp_si As System.String, ByVal Contrato_si As System.Int32, ByVal Empresa_si As System.Int16, ByVal Ins_si As System.String, ByVal Item_si As System.String, ByVal Obra_si As System.String, ByVal PlMes_si As System.DateTime, ByVal Prod_si As System.Int32) As Boolean
		Dim parms As ListDictionary = New ListDictionary()
		Dim whereSql As String = ""
		parms.Add(Parameters.Comp_si, Comp_si)
		parms.Add(Parameters.Contrato_si, Contrato_si)
		parms.Add(Parameters.Empresa_si, Empresa_si)
		parms.Add(Parameters.Ins_si, Ins_si)
		parms.Add(Parameters.Item_si, Item_si)
		parms.Add(Parameters.Obra_si, Obra_si)
		parms.Add(Parameters.PlMes_si, PlMes_si)
		parms.Add(Parameters.Prod_si, Prod_si)

		' The text produced by CriaDeclaracaoParametros from the parameter list goes first, and
		' the SELECT follows it in the same command text.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' whereSql is still empty at this point, so the text ends with "WHERE ". The real
		' condition is appended only in the LoadFromSql call below.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
		' The key condition comes from the base class and is appended after the SELECT text.
		' Moving this assignment above the previous line would put the condition into the text
		' twice.
		whereSql = MyBase.GetWherePrimaryKey()

		' The final text is the parameter prefix, then "SELECT * FROM [SiPend] WHERE ", then the
		' base key condition, run as adCmdText with the same eight parameters.
		Return MyBase.LoadFromSql(sql & whereSql, parms, CommandTypeEnum.adCmdText)
	End Function


#Region "Where Clause"
	''' <summary>
	''' Builds filter conditions for the entity's Query. Each column property hands back one
	''' WhereParameter per clause and registers it the first time it is read, so reading
	''' Where.Obra_si twice does not add a second condition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "TearOff's class"

		''' <summary>
		''' Creates a new WhereParameter on every property read and registers it with the entity's
		''' Query under QuerySource. Reading the same tear-off property twice therefore adds two
		''' conditions on that column, which is why WhereClause caches the result.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_si() As WhereParameter
				Get
					' For example, reading this creates an Equal condition on column Empresa_si,
					' bound to the "@Empresa_si" SmallInt parameter, and adds it under "SiPend"
					' before returning it, so the caller can then set its value.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_si, Parameters.Empresa_si, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_si() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_si, Parameters.Obra_si, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_si() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_si, Parameters.Ins_si, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_si() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_si, Parameters.Comp_si, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_si() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_si, Parameters.Item_si, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qdade_si() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qdade_si, Parameters.Qdade_si, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_si() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_si, Parameters.Preco_si, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PlMes_si() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PlMes_si, Parameters.PlMes_si, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_si() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_si, Parameters.Contrato_si, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_si() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_si, Parameters.Prod_si, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porc_si() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Porc_si, Parameters.Porc_si, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcDesembolso_si() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcDesembolso_si, Parameters.PorcDesembolso_si, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefPL_si() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CoefPL_si, Parameters.CoefPL_si, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoPL_si() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoPL_si, Parameters.PrecoPL_si, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' The owning WhereClause. The tear-off reaches the entity and its Query through this
			''' field.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Lazy: the first read goes through TearOff, which creates and registers the condition.
		''' Later reads return the cached object until WhereClauseReset clears it. The other
		''' thirteen column properties below follow the same pattern.
		''' </summary>
		Public ReadOnly Property Empresa_si() As WhereParameter 
			Get
				If _Empresa_si_W Is Nothing Then
					_Empresa_si_W = TearOff.Empresa_si
				End If
				Return _Empresa_si_W
			End Get
		End Property

		Public ReadOnly Property Obra_si() As WhereParameter 
			Get
				If _Obra_si_W Is Nothing Then
					_Obra_si_W = TearOff.Obra_si
				End If
				Return _Obra_si_W
			End Get
		End Property

		Public ReadOnly Property Ins_si() As WhereParameter 
			Get
				If _Ins_si_W Is Nothing Then
					_Ins_si_W = TearOff.Ins_si
				End If
				Return _Ins_si_W
			End Get
		End Property

		Public ReadOnly Property Comp_si() As WhereParameter 
			Get
				If _Comp_si_W Is Nothing Then
					_Comp_si_W = TearOff.Comp_si
				End If
				Return _Comp_si_W
			End Get
		End Property

		Public ReadOnly Property Item_si() As WhereParameter 
			Get
				If _Item_si_W Is Nothing Then
					_Item_si_W = TearOff.Item_si
				End If
				Return _Item_si_W
			End Get
		End Property

		Public ReadOnly Property Qdade_si() As WhereParameter 
			Get
				If _Qdade_si_W Is Nothing Then
					_Qdade_si_W = TearOff.Qdade_si
				End If
				Return _Qdade_si_W
			End Get
		End Property

		Public ReadOnly Property Preco_si() As WhereParameter 
			Get
				If _Preco_si_W Is Nothing Then
					_Preco_si_W = TearOff.Preco_si
				End If
				Return _Preco_si_W
			End Get
		End Property

		Public ReadOnly Property PlMes_si() As WhereParameter 
			Get
				If _PlMes_si_W Is Nothing Then
					_PlMes_si_W = TearOff.PlMes_si
				End If
				Return _PlMes_si_W
			End Get
		End Property

		Public ReadOnly Property Contrato_si() As WhereParameter 
			Get
				If _Contrato_si_W Is Nothing Then
					_Contrato_si_W = TearOff.Contrato_si
				End If
				Return _Contrato_si_W
			End Get
		End Property

		Public ReadOnly Property Prod_si() As WhereParameter 
			Get
				If _Prod_si_W Is Nothing Then
					_Prod_si_W = TearOff.Prod_si
				End If
				Return _Prod_si_W
			End Get
		End Property

		Public ReadOnly Property Porc_si() As WhereParameter 
			Get
				If _Porc_si_W Is Nothing Then
					_Porc_si_W = TearOff.Porc_si
				End If
				Return _Porc_si_W
			End Get
		End Property

		Public ReadOnly Property PorcDesembolso_si() As WhereParameter 
			Get
				If _PorcDesembolso_si_W Is Nothing Then
					_PorcDesembolso_si_W = TearOff.PorcDesembolso_si
				End If
				Return _PorcDesembolso_si_W
			End Get
		End Property

		Public ReadOnly Property CoefPL_si() As WhereParameter 
			Get
				If _CoefPL_si_W Is Nothing Then
					_CoefPL_si_W = TearOff.CoefPL_si
				End If
				Return _CoefPL_si_W
			End Get
		End Property

		Public ReadOnly Property PrecoPL_si() As WhereParameter 
			Get
				If _PrecoPL_si_W Is Nothing Then
					_PrecoPL_si_W = TearOff.PrecoPL_si
				End If
				Return _PrecoPL_si_W
			End Get
		End Property

		''' <summary>
		''' One cache per column. Nothing means the column has no condition registered through this
		''' clause since construction or the last WhereClauseReset.
		''' </summary>
		Private _Empresa_si_W As WhereParameter = Nothing
		Private _Obra_si_W As WhereParameter = Nothing
		Private _Ins_si_W As WhereParameter = Nothing
		Private _Comp_si_W As WhereParameter = Nothing
		Private _Item_si_W As WhereParameter = Nothing
		Private _Qdade_si_W As WhereParameter = Nothing
		Private _Preco_si_W As WhereParameter = Nothing
		Private _PlMes_si_W As WhereParameter = Nothing
		Private _Contrato_si_W As WhereParameter = Nothing
		Private _Prod_si_W As WhereParameter = Nothing
		Private _Porc_si_W As WhereParameter = Nothing
		Private _PorcDesembolso_si_W As WhereParameter = Nothing
		Private _CoefPL_si_W As WhereParameter = Nothing
		Private _PrecoPL_si_W As WhereParameter = Nothing

		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Created on first use and kept for the clause's lifetime. It holds no column state of its
		''' own, so sharing one instance is enough.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Clears every cached condition and then flushes the Query's where list, so the caches and
		''' the registered conditions are emptied together.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_si_W = Nothing
		_Obra_si_W = Nothing
		_Ins_si_W = Nothing
		_Comp_si_W = Nothing
		_Item_si_W = Nothing
		_Qdade_si_W = Nothing
		_Preco_si_W = Nothing
		_PlMes_si_W = Nothing
		_Contrato_si_W = Nothing
		_Prod_si_W = Nothing
		_Porc_si_W = Nothing
		_PorcDesembolso_si_W = Nothing
		_CoefPL_si_W = Nothing
		_PrecoPL_si_W = Nothing
			' Both halves are needed. Flushing without nulling the caches would let the next
			' Where.X read return an old object that the Query no longer holds, and its value
			' would be ignored.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class	

	''' <summary>
	''' One WhereClause per entity, created on first access and bound to this entity so that its
	''' conditions go into this entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Works like WhereClause but for aggregate columns: the first read of a column creates an
	''' AggregateParameter, registers it with the Query and caches it until AggregateClauseReset is
	''' called.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Cached as in WhereClause. Unlike where conditions, aggregates are registered without the
		''' QuerySource argument. The other column properties here repeat this shape.
		''' </summary>
		Public ReadOnly Property Empresa_si() As AggregateParameter 
			Get
				If _Empresa_si_W Is Nothing Then
					_Empresa_si_W = TearOff.Empresa_si
				End If
				Return _Empresa_si_W
			End Get
		End Property

		Public ReadOnly Property Obra_si() As AggregateParameter 
			Get
				If _Obra_si_W Is Nothing Then
					_Obra_si_W = TearOff.Obra_si
				End If
				Return _Obra_si_W
			End Get
		End Property

		Public ReadOnly Property Ins_si() As AggregateParameter 
			Get
				If _Ins_si_W Is Nothing Then
					_Ins_si_W = TearOff.Ins_si
				End If
				Return _Ins_si_W
			End Get
		End Property

		Public ReadOnly Property Comp_si() As AggregateParameter 
			Get
				If _Comp_si_W Is Nothing Then
					_Comp_si_W = TearOff.Comp_si
				End If
				Return _Comp_si_W
			End Get
		End Property

		Public ReadOnly Property Item_si() As AggregateParameter 
			Get
				If _Item_si_W Is Nothing Then
					_Item_si_W = TearOff.Item_si
				End If
				Return _Item_si_W
			End Get
		End Property

		Public ReadOnly Property Qdade_si() As AggregateParameter 
			Get
				If _Qdade_si_W Is Nothing Then
					_Qdade_si_W = TearOff.Qdade_si
				End If
				Return _Qdade_si_W
			End Get
		End Property

		Public ReadOnly Property Preco_si() As AggregateParameter 
			Get
				If _Preco_si_W Is Nothing Then
					_Preco_si_W = TearOff.Preco_si
				End If
				Return _Preco_si_W
			End Get
		End Property

		Public ReadOnly Property PlMes_si() As AggregateParameter 
			Get
				If _PlMes_si_W Is Nothing Then
					_PlMes_si_W = TearOff.PlMes_si
				End If
				Return _PlMes_si_W
			End Get
		End Property

		Public ReadOnly Property Contrato_si() As AggregateParameter 
			Get
				If _Contrato_si_W Is Nothing Then
					_Contrato_si_W = TearOff.Contrato_si
				End If
				Return _Contrato_si_W
			End Get
		End Property

		Public ReadOnly Property Prod_si() As AggregateParameter 
			Get
				If _Prod_si_W Is Nothing Then
					_Prod_si_W = TearOff.Prod_si
				End If
				Return _Prod_si_W
			End Get
		End Property

		Public ReadOnly Property Porc_si() As AggregateParameter 
			Get
				If _Porc_si_W Is Nothing Then
					_Porc_si_W = TearOff.Porc_si
				End If
				Return _Porc_si_W
			End Get
		End Property

		Public ReadOnly Property PorcDesembolso_si() As AggregateParameter 
			Get
				If _PorcDesembolso_si_W Is Nothing Then
					_PorcDesembolso_si_W = TearOff.PorcDesembolso_si
				End If
				Return _PorcDesembolso_si_W
			End Get
		End Property

		Public ReadOnly Property CoefPL_si() As AggregateParameter 
			Get
				If _CoefPL_si_W Is Nothing Then
					_CoefPL_si_W = TearOff.CoefPL_si
				End If
				Return _CoefPL_si_W
			End Get
		End Property

		Public ReadOnly Property PrecoPL_si() As AggregateParameter 
			Get
				If _PrecoPL_si_W Is Nothing Then
					_PrecoPL_si_W = TearOff.PrecoPL_si
				End If
				Return _PrecoPL_si_W
			End Get
		End Property

		Private _Empresa_si_W As AggregateParameter = Nothing
		Private _Obra_si_W As AggregateParameter = Nothing
		Private _Ins_si_W As AggregateParameter = Nothing
		Private _Comp_si_W As AggregateParameter = Nothing
		Private _Item_si_W As AggregateParameter = Nothing
		Private _Qdade_si_W As AggregateParameter = Nothing
		Private _Preco_si_W As AggregateParameter = Nothing
		Private _PlMes_si_W As AggregateParameter = Nothing
		Private _Contrato_si_W As AggregateParameter = Nothing
		Private _Prod_si_W As AggregateParameter = Nothing
		Private _Porc_si_W As AggregateParameter = Nothing
		Private _PorcDesembolso_si_W As AggregateParameter = Nothing
		Private _CoefPL_si_W As AggregateParameter = Nothing
		Private _PrecoPL_si_W As AggregateParameter = Nothing

		''' <summary>
		''' Makes a new AggregateParameter and adds it to the Query on every read. Only
		''' AggregateClause's cache stops a column from being registered more than once.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Empresa_si() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_si, Parameters.Empresa_si)
					' The parameter carries the column name and its Parameters definition. The
					' local is named "where" even though it is an aggregate.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_si() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_si, Parameters.Obra_si)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_si() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_si, Parameters.Ins_si)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_si() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_si, Parameters.Comp_si)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_si() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_si, Parameters.Item_si)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qdade_si() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qdade_si, Parameters.Qdade_si)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_si() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_si, Parameters.Preco_si)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PlMes_si() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PlMes_si, Parameters.PlMes_si)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_si() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_si, Parameters.Contrato_si)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_si() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_si, Parameters.Prod_si)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porc_si() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porc_si, Parameters.Porc_si)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcDesembolso_si() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcDesembolso_si, Parameters.PorcDesembolso_si)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefPL_si() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CoefPL_si, Parameters.CoefPL_si)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoPL_si() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoPL_si, Parameters.PrecoPL_si)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class

		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Nulls the fourteen caches and then flushes the Query's aggregate list. As with
		''' WhereClauseReset, both steps keep the caches and the registered aggregates in agreement.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_si_W = Nothing
		_Obra_si_W = Nothing
		_Ins_si_W = Nothing
		_Comp_si_W = Nothing
		_Item_si_W = Nothing
		_Qdade_si_W = Nothing
		_Preco_si_W = Nothing
		_PlMes_si_W = Nothing
		_Contrato_si_W = Nothing
		_Prod_si_W = Nothing
		_Porc_si_W = Nothing
		_PorcDesembolso_si_W = Nothing
		_CoefPL_si_W = Nothing
		_PrecoPL_si_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
	End Class	

	''' <summary>
	''' Lazily creates the single AggregateClause for this entity, bound to it so that its
	''' aggregates land in this entity's Query.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a positional INSERT whose column list and "?" markers both come from the parameters
	''' that CreateParameters appends. Column order and marker order therefore always line up.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New CommandClass()
		Dim fldCmd As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim sqlFld As System.Text.StringBuilder = New System.Text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		' CreateParameters fills the command with the fourteen column parameters. The loop below
		' depends on them being present, because trimming an empty builder with Length - 1 would
		' pass -1 to ToString.
		Me.CreateParameters(cmd)

		' Each parameter name loses its "@", so "@Obra_si" becomes "[Obra_si],", and each
		' parameter adds one "?," marker.
		For Each par As Parameter In cmd.Parameters
			fldCmd.Append("[")
			fldCmd.Append(par.Name.Replace("@", ""))
			fldCmd.Append("],")
			sqlFld.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. For example, "?,?," (length 4) becomes
		' "?,?". With fourteen parameters the statement reads INSERT INTO [SiPend]
		' ([Empresa_si],...,[PrecoPL_si]) VALUES (?,...,?).
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fldCmd.ToString(0, fldCmd.Length - 1), sqlFld.ToString(0, sqlFld.Length - 1))

		Return cmd
	
	End Function

	''' <summary>
	''' Uses the same fourteen parameters as the insert, so both commands bind values from the same
	''' definitions in the same order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As Command = New CommandClass()
	
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' The UPDATE text is produced by the base GetSQLUpdate from the parameter collection just
		' built, so the SET and WHERE parts follow these parameters.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Builds the DELETE from the eight key parameters only, with the non-key columns left out. The
	''' text starts with the declaration prefix, followed by the statement itself.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim s As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' The key parameters are appended in the same alphabetical order used by LoadByPrimaryKey
		' and GetPrimaryKeyFields, not the table order used by CreateParameters.
		cmd.Parameters.Append(Parameters.Comp_si)
		cmd.Parameters.Append(Parameters.Contrato_si)
		cmd.Parameters.Append(Parameters.Empresa_si)
		cmd.Parameters.Append(Parameters.Ins_si)
		cmd.Parameters.Append(Parameters.Item_si)
		cmd.Parameters.Append(Parameters.Obra_si)
		cmd.Parameters.Append(Parameters.PlMes_si)
		cmd.Parameters.Append(Parameters.Prod_si)

		' The prefix is created from the command's own parameter collection here, whereas
		' LoadByPrimaryKey passes a ListDictionary.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros (cmd)

		' &= appends to the prefix instead of replacing it. The final text is prefix + "DELETE
		' FROM [SiPend] WHERE " + the base key condition.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey() 

		Return cmd

	End Function

	''' <summary>
	''' Appends all fourteen columns in table order: the key columns interleaved with Qdade_si,
	''' Preco_si and the four nullable columns. The insert column list, its "?" markers and the
	''' update parameters all follow this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_si)
		cmd.Parameters.Append(Parameters.Obra_si)
		cmd.Parameters.Append(Parameters.Ins_si)
		cmd.Parameters.Append(Parameters.Comp_si)
		cmd.Parameters.Append(Parameters.Item_si)
		cmd.Parameters.Append(Parameters.Qdade_si)
		cmd.Parameters.Append(Parameters.Preco_si)
		cmd.Parameters.Append(Parameters.PlMes_si)
		cmd.Parameters.Append(Parameters.Contrato_si)
		cmd.Parameters.Append(Parameters.Prod_si)
		cmd.Parameters.Append(Parameters.Porc_si)
		cmd.Parameters.Append(Parameters.PorcDesembolso_si)
		cmd.Parameters.Append(Parameters.CoefPL_si)
		cmd.Parameters.Append(Parameters.PrecoPL_si)
	End Sub

#Region "Parameters"
	''' <summary>
	''' Definitions for each column's command parameter: name with "@", type and size. Every
	''' property calls CriaADODBAParameter again on each read, so nothing is cached in this class
	''' and each caller works with whatever that call returns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public class Parameters 
	 
		Public Shared ReadOnly Property Empresa_si As Parameter
			Get
				' Fixed-size types such as SmallInt, Int and DateTime are given size 0. The
				' VarChar columns carry their lengths: 5 for Obra_si, 10 for Ins_si and Comp_si,
				' 50 for Item_si.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_si", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_si As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_si", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Ins_si As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ins_si", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Comp_si As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Comp_si", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Item_si As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_si", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Qdade_si As Parameter
			Get
				' The double columns use DataTypeEnum.adDouble with two extra numeric arguments,
				' passed as given to CriaADODBAParameter. Qdade_si and Preco_si share one pair of
				' values, and the four nullable doubles use two other pairs.
				Return UAUADODBUtil.CriaADODBAParameter("@Qdade_si", DataTypeEnum.adDouble, 30, CType(18, Short))
			End Get
		End Property

		Public Shared ReadOnly Property Preco_si As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Preco_si", DataTypeEnum.adDouble, 30, CType(18, Short))
			End Get
		End Property

		Public Shared ReadOnly Property PlMes_si As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PlMes_si", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_si As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_si", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Prod_si As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Prod_si", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Porc_si As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Porc_si", DataTypeEnum.adDouble, 18, CType(17, Short))
			End Get
		End Property

		Public Shared ReadOnly Property PorcDesembolso_si As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcDesembolso_si", DataTypeEnum.adDouble, 18, CType(17, Short))
			End Get
		End Property

		Public Shared ReadOnly Property CoefPL_si As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CoefPL_si", DataTypeEnum.adDouble, 18, CType(6, Short))
			End Get
		End Property

		Public Shared ReadOnly Property PrecoPL_si As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoPL_si", DataTypeEnum.adDouble, 18, CType(6, Short))
			End Get
		End Property
	End Class	
#End Region	

	''' <summary>
	''' Lists the eight key columns in the same alphabetical order used by LoadByPrimaryKey and
	''' GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		Return New String() {"Comp_si", "Contrato_si", "Empresa_si", "Ins_si", "Item_si", "Obra_si", "PlMes_si", "Prod_si"}	
	End Function

	''' <summary>
	''' Moves the cursor to the row at a zero-based Index by rewinding and stepping forward. For
	''' example, with RowCount 5: Index 2 makes two MoveNext calls and lands on the third row, Index
	''' 9 makes four and lands on the fifth, and Index -3 stays on the first. With RowCount 0, the
	''' loop "0 To -2" does not run.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		' An Index at or beyond RowCount steps RowCount - 1 times, which leaves the cursor
		' on the last row.
		If Index >= Me.RowCount() Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount()-2
				Me.MoveNext()
			Next
		Else

			' Zero and negative indexes are both treated as the first row, so a negative index
			' never raises an error.
			If Index <= 0 Then
				Me.Rewind()
			Else
			
				Me.Rewind()

				' Index-1 as the upper bound gives exactly Index calls to MoveNext after the
				' rewind. For example, Index 1 makes a single step, to the second row.
				For i As Integer = 0 To Index-1
					Me.MoveNext()
				Next
				
			End If		
			
		End If
	
	End Sub

	''' <summary>
	''' Creates the JoinsProxy on first read and hands it to the Query once. Later reads return the
	''' same proxy, so joins added through it stay attached to this entity's Query.
	''' </summary>
	public ReadOnly Property Joins As JoinsProxy
		Get
			if Me._joins Is Nothing
				Me._joins = New JoinsProxy
				' SetJoins is called only when the proxy is first created. Replacing _joins
				' elsewhere would leave the Query holding the old list.
				Me.Query.SetJoins(Me._joins)
			End If	
			Return Me._joins
		End Get
	End Property

	Dim _joins As JoinsProxy = Nothing

	''' <summary>
	''' A join list keyed by joined alias. Its only addition is an indexer that wraps the stored
	''' JoinParameter in this entity's JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
	
		Public Sub New()
		End Sub

		''' <summary>
		''' Returns Nothing for an unknown alias, so callers must check before using the result.
		''' Each call builds a new JoinClause, so the per-column caches in that wrapper do not
		''' survive between lookups.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias  as String) As JoinClause
			Get
				if MyBase.Contains(JoinedAlias)
					return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					return nothing
				End If
	
			End Get
		End Property
	End Class

#Region "JoinClause class"
	''' <summary>
	''' Typed view over one JoinParameter. The column properties add equality join conditions on
	''' SiPend columns, and AddJoinCondition can key a condition to another joined alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public class JoinClause 
	
#Region "TearOff's class"
		''' <summary>
		''' Looks up an existing condition by column name in the JoinParameter before making one.
		''' Repeated reads, even through new JoinClause wrappers, therefore return the same
		''' condition instead of adding duplicates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause as Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub
	
	
			Public ReadOnly Property Empresa_si() As JoinCondition
				Get
					Dim where As JoinCondition
					' The dictionary key is the bare column name, for example "Empresa_si", the
					' same key that AddJoinCondition uses when FromJoinClause is Nothing.
					if Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_si)
						where = Me._clause.JoinConditions(ColumnNames.Empresa_si)
					else
						' New conditions use the Equal operand and the table name "SiPend" given
						' as a literal, not read from QuerySource. The remaining arguments are
						' passed exactly as in the other columns.
						where = New JoinCondition(ColumnNames.Empresa_si, Parameters.Empresa_si, "", WhereParameter.Operand.Equal, False, Nothing, "SiPend")
				
						Me._clause.AddJoinCondition(where)
					End If				
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_si() As JoinCondition
				Get
					Dim where As JoinCondition
					if Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_si)
						where = Me._clause.JoinConditions(ColumnNames.Obra_si)
					else
						where = New JoinCondition(ColumnNames.Obra_si, Parameters.Obra_si, "", WhereParameter.Operand.Equal, False, Nothing, "SiPend")
				
						Me._clause.AddJoinCondition(where)
					End If				
					Return where
				End Get
			End Property

			Public ReadOnly Property Ins_si() As JoinCondition
				Get
					Dim where As JoinCondition
					if Me._clause.JoinConditions.ContainsKey(ColumnNames.Ins_si)
						where = Me._clause.JoinConditions(ColumnNames.Ins_si)
					else
						where = New JoinCondition(ColumnNames.Ins_si, Parameters.Ins_si, "", WhereParameter.Operand.Equal, False, Nothing, "SiPend")
				
						Me._clause.AddJoinCondition(where)
					End If				
					Return where
				End Get
			End Property

			Public ReadOnly Property Comp_si() As JoinCondition
				Get
					Dim where As JoinCondition
					if Me._clause.JoinConditions.ContainsKey(ColumnNames.Comp_si)
						where = Me._clause.JoinConditions(ColumnNames.Comp_si)
					else
						where = New JoinCondition(ColumnNames.Comp_si, Parameters.Comp_si, "", WhereParameter.Operand.Equal, False, Nothing, "SiPend")
				
						Me._clause.AddJoinCondition(where)
					End If				
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_si() As JoinCondition
				Get
					Dim where As JoinCondition
					if Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_si)
						where = Me._clause.JoinConditions(ColumnNames.Item_si)
					else
						where = New JoinCondition(ColumnNames.Item_si, Parameters.Item_si, "", WhereParameter.Operand.Equal, False, Nothing, "SiPend")
				
						Me._clause.AddJoinCondition(where)
					End If				
					Return where
				End Get
			End Property

			Public ReadOnly Property Qdade_si() As JoinCondition
				Get
					Dim where As JoinCondition
					if Me._clause.JoinConditions.ContainsKey(ColumnNames.Qdade_si)
						where = Me._clause.JoinConditions(ColumnNames.Qdade_si)
					else
						where = New JoinCondition(ColumnNames.Qdade_si, Parameters.Qdade_si, "", WhereParameter.Operand.Equal, False, Nothing, "SiPend")
				
						Me._clause.AddJoinCondition(where)
					End If				
					Return where
				End Get
			End Property

			Public ReadOnly Property Preco_si() As JoinCondition
				Get
					Dim where As JoinCondition
					if Me._clause.JoinConditions.ContainsKey(ColumnNames.Preco_si)
						where = Me._clause.JoinConditions(ColumnNames.Preco_si)
					else
						where = New JoinCondition(ColumnNames.Preco_si, Parameters.Preco_si, "", WhereParameter.Operand.Equal, False, Nothing, "SiPend")
				
						Me._clause.AddJoinCondition(where)
					End If				
					Return where
				End Get
			End Property

			Public ReadOnly Property PlMes_si() As JoinCondition
				Get
					Dim where As JoinCondition
					if Me._clause.JoinConditions.ContainsKey(ColumnNames.PlMes_si)
						where = Me._clause.JoinConditions(ColumnNames.PlMes_si)
					else
						where = New JoinCondition(ColumnNames.PlMes_si, Parameters.PlMes_si, "", WhereParameter.Operand.Equal, False, Nothing, "SiPend")
				
						Me._clause.AddJoinCondition(where)
					End If				
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_si() As JoinCondition
				Get
					Dim where As JoinCondition
					if Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_si)
						where = Me._clause.JoinConditions(ColumnNames.Contrato_si)
					else
						where = New JoinCondition(ColumnNames.Contrato_si, Parameters.Contrato_si, "", WhereParameter.Operand.Equal, False, Nothing, "SiPend")
				
						Me._clause.AddJoinCondition(where)
					End If				
					Return where
				End Get
			End Property

			Public ReadOnly Property Prod_si() As JoinCondition
				Get
					Dim where As JoinCondition
					if Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_si)
						where = Me._clause.JoinConditions(ColumnNames.Prod_si)
					else
						where = New JoinCondition(ColumnNames.Prod_si, Parameters.Prod_si, "", WhereParameter.Operand.Equal, False, Nothing, "SiPend")
				
						Me._clause.AddJoinCondition(where)
					End If				
					Return where
				End Get
			End Property

			Public ReadOnly Property Porc_si() As JoinCondition
				Get
					Dim where As JoinCondition
					if Me._clause.JoinConditions.ContainsKey(ColumnNames.Porc_si)
						where = Me._clause.JoinConditions(ColumnNames.Porc_si)
					else
						where = New JoinCondition(ColumnNames.Porc_si, Parameters.Porc_si, "", WhereParameter.Operand.Equal, False, Nothing, "SiPend")
				
						Me._clause.AddJoinCondition(where)
					End If				
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcDesembolso_si() As JoinCondition
				Get
					Dim where As JoinCondition
					if Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcDesembolso_si)
						where = Me._clause.JoinConditions(ColumnNames.PorcDesembolso_si)
					else
						where = New JoinCondition(ColumnNames.PorcDesembolso_si, Parameters.PorcDesembolso_si, "", WhereParameter.Operand.Equal, False, Nothing, "SiPend")
				
						Me._clause.AddJoinCondition(where)
					End If				
					Return where
				End Get
			End Property

			Public ReadOnly Property CoefPL_si() As JoinCondition
				Get
					Dim where As JoinCondition
					if Me._clause.JoinConditions.ContainsKey(ColumnNames.CoefPL_si)
						where = Me._clause.JoinConditions(ColumnNames.CoefPL_si)
					else
						where = New JoinCondition(ColumnNames.CoefPL_si, Parameters.CoefPL_si, "", WhereParameter.Operand.Equal, False, Nothing, "SiPend")
				
						Me._clause.AddJoinCondition(where)
					End If				
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoPL_si() As JoinCondition
				Get
					Dim where As JoinCondition
					if Me._clause.JoinConditions.ContainsKey(ColumnNames.PrecoPL_si)
						where = Me._clause.JoinConditions(ColumnNames.PrecoPL_si)
					else
						where = New JoinCondition(ColumnNames.PrecoPL_si, Parameters.PrecoPL_si, "", WhereParameter.Operand.Equal, False, Nothing, "SiPend")
				
						Me._clause.AddJoinCondition(where)
					End If				
					Return where
				End Get
			End Property


			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
#End Region	

		''' <summary>
		''' Starts every per-column cache empty and keeps the JoinParameter that all conditions and
		''' result columns are written to.
		''' </summary>
		Public Sub New(ByVal JParameter as Talledex.UAU.DAL.JoinParameter)
			Me._Empresa_si_J = Nothing
			Me._Obra_si_J = Nothing
			Me._Ins_si_J = Nothing
			Me._Comp_si_J = Nothing
			Me._Item_si_J = Nothing
			Me._Qdade_si_J = Nothing
			Me._Preco_si_J = Nothing
			Me._PlMes_si_J = Nothing
			Me._Contrato_si_J = Nothing
			Me._Prod_si_J = Nothing
			Me._Porc_si_J = Nothing
			Me._PorcDesembolso_si_J = Nothing
			Me._CoefPL_si_J = Nothing
			Me._PrecoPL_si_J = Nothing
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Cached per wrapper. If this is empty, the tear-off still returns a condition already
		''' present in the JoinParameter, so a new wrapper finds earlier conditions. The other
		''' column properties repeat this shape.
		''' </summary>
		Public ReadOnly Property Empresa_si() As JoinCondition
			Get
				If _Empresa_si_J Is Nothing Then
					_Empresa_si_J = TearOff.Empresa_si
				End If
	            Return _Empresa_si_J
				
			End Get
		End Property

		Public ReadOnly Property Obra_si() As JoinCondition
			Get
				If _Obra_si_J Is Nothing Then
					_Obra_si_J = TearOff.Obra_si
				End If
	            Return _Obra_si_J
				
			End Get
		End Property

		Public ReadOnly Property Ins_si() As JoinCondition
			Get
				If _Ins_si_J Is Nothing Then
					_Ins_si_J = TearOff.Ins_si
				End If
	            Return _Ins_si_J
				
			End Get
		End Property

		Public ReadOnly Property Comp_si() As JoinCondition
			Get
				If _Comp_si_J Is Nothing Then
					_Comp_si_J = TearOff.Comp_si
				End If
	            Return _Comp_si_J
				
			End Get
		End Property

		Public ReadOnly Property Item_si() As JoinCondition
			Get
				If _Item_si_J Is Nothing Then
					_Item_si_J = TearOff.Item_si
				End If
	            Return _Item_si_J
				
			End Get
		End Property

		Public ReadOnly Property Qdade_si() As JoinCondition
			Get
				If _Qdade_si_J Is Nothing Then
					_Qdade_si_J = TearOff.Qdade_si
				End If
	            Return _Qdade_si_J
				
			End Get
		End Property

		Public ReadOnly Property Preco_si() As JoinCondition
			Get
				If _Preco_si_J Is Nothing Then
					_Preco_si_J = TearOff.Preco_si
				End If
	            Return _Preco_si_J
				
			End Get
		End Property

		Public ReadOnly Property PlMes_si() As JoinCondition
			Get
				If _PlMes_si_J Is Nothing Then
					_PlMes_si_J = TearOff.PlMes_si
				End If
	            Return _PlMes_si_J
				
			End Get
		End Property

		Public ReadOnly Property Contrato_si() As JoinCondition
			Get
				If _Contrato_si_J Is Nothing Then
					_Contrato_si_J = TearOff.Contrato_si
				End If
	            Return _Contrato_si_J
				
			End Get
		End Property

		Public ReadOnly Property Prod_si() As JoinCondition
			Get
				If _Prod_si_J Is Nothing Then
					_Prod_si_J = TearOff.Prod_si
				End If
	            Return _Prod_si_J
				
			End Get
		End Property

		Public ReadOnly Property Porc_si() As JoinCondition
			Get
				If _Porc_si_J Is Nothing Then
					_Porc_si_J = TearOff.Porc_si
				End If
	            Return _Porc_si_J
				
			End Get
		End Property

		Public ReadOnly Property PorcDesembolso_si() As JoinCondition
			Get
				If _PorcDesembolso_si_J Is Nothing Then
					_PorcDesembolso_si_J = TearOff.PorcDesembolso_si
				End If
	            Return _PorcDesembolso_si_J
				
			End Get
		End Property

		Public ReadOnly Property CoefPL_si() As JoinCondition
			Get
				If _CoefPL_si_J Is Nothing Then
					_CoefPL_si_J = TearOff.CoefPL_si
				End If
	            Return _CoefPL_si_J
				
			End Get
		End Property

		Public ReadOnly Property PrecoPL_si() As JoinCondition
			Get
				If _PrecoPL_si_J Is Nothing Then
					_PrecoPL_si_J = TearOff.PrecoPL_si
				End If
	            Return _PrecoPL_si_J
				
			End Get
		End Property

		private _Empresa_si_J As JoinCondition
		private _Obra_si_J As JoinCondition
		private _Ins_si_J As JoinCondition
		private _Comp_si_J As JoinCondition
		private _Item_si_J As JoinCondition
		private _Qdade_si_J As JoinCondition
		private _Preco_si_J As JoinCondition
		private _PlMes_si_J As JoinCondition
		private _Contrato_si_J As JoinCondition
		private _Prod_si_J As JoinCondition
		private _Porc_si_J As JoinCondition
		private _PorcDesembolso_si_J As JoinCondition
		private _CoefPL_si_J As JoinCondition
		private _PrecoPL_si_J As JoinCondition

		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' Built on first use around the same JoinParameter this clause holds, so the tear-off and
		''' the clause edit one condition dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
	                _tearOff = new TearOffJoinParameter(_joinparameter)
	            End If

	            Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Passes the column name straight to the JoinParameter to add it to the result columns
		''' taken from the joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the JoinParameter's conditions and this wrapper's caches together. Clearing only
		''' the dictionary would leave cached conditions that are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_si_J = Nothing
			_Obra_si_J = Nothing
			_Ins_si_J = Nothing
			_Comp_si_J = Nothing
			_Item_si_J = Nothing
			_Qdade_si_J = Nothing
			_Preco_si_J = Nothing
			_PlMes_si_J = Nothing
			_Contrato_si_J = Nothing
			_Prod_si_J = Nothing
			_Porc_si_J = Nothing
			_PorcDesembolso_si_J = Nothing
			_CoefPL_si_J = Nothing
			_PrecoPL_si_J = Nothing
		End Sub
	
		''' <summary>
		''' Adds a join condition for any column parameter. With FromJoinClause, the column is
		''' qualified by that clause's alias, and without it the bare column name is used. If the
		''' key already exists, the existing condition is returned and the Operand argument is
		''' ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter,
					Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim key As String = ""
			' Example: parameter "@Obra_si" with no FromJoinClause gives the key "Obra_si", the
			' same entry the Obra_si property uses. With a clause whose alias is "P", it gives
			' "[P].[Obra_si]".
			If FromJoinClause Is Nothing
	 			key = ColumnParameter.Name.Replace("@", "")
			Else	
				key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
	
			' Duplicate keys are not added twice. The first condition for a key wins, together
			' with its operand.
			If _joinparameter.JoinConditions.ContainsKey(key) Then
			 	return _joinparameter.JoinConditions(key)
			End If
	
			' Unlike the tear-off conditions, the last argument is Nothing rather than "SiPend".
			Dim where As JoinCondition = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
		    _joinparameter.AddJoinCondition(where)

		    Return where
		End Function

		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Column names as constants, used as field keys, condition columns and null checks throughout
	''' this class. Marked ComVisible(false), like the other nested helpers.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public Class ColumnNames

		Public Const Empresa_si As String = "Empresa_si"
		Public Const Obra_si As String = "Obra_si"
		Public Const Ins_si As String = "Ins_si"
		Public Const Comp_si As String = "Comp_si"
		Public Const Item_si As String = "Item_si"
		Public Const Qdade_si As String = "Qdade_si"
		Public Const Preco_si As String = "Preco_si"
		Public Const PlMes_si As String = "PlMes_si"
		Public Const Contrato_si As String = "Contrato_si"
		Public Const Prod_si As String = "Prod_si"
		Public Const Porc_si As String = "Porc_si"
		Public Const PorcDesembolso_si As String = "PorcDesembolso_si"
		Public Const CoefPL_si As String = "CoefPL_si"
		Public Const PrecoPL_si As String = "PrecoPL_si"

	End Class	

	''' <summary>
	''' Exposes the same column-name strings as instance read-only properties on a ComClass type, so
	''' they are available where ColumnNames itself is not COM-visible.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> Public Class SiPendColumnNames
		Public ReadOnly Property Empresa_si() As String
			Get
				Return _SiPend.ColumnNames.Empresa_si
			End Get
		End Property
		Public ReadOnly Property Obra_si() As String
			Get
				Return _SiPend.ColumnNames.Obra_si
			End Get
		End Property
		Public ReadOnly Property Ins_si() As String
			Get
				Return _SiPend.ColumnNames.Ins_si
			End Get
		End Property
		Public ReadOnly Property Comp_si() As String
			Get
				Return _SiPend.ColumnNames.Comp_si
			End Get
		End Property
		Public ReadOnly Property Item_si() As String
			Get
				Return _SiPend.ColumnNames.Item_si
			End Get
		End Property
		Public ReadOnly Property Qdade_si() As String
			Get
				Return _SiPend.ColumnNames.Qdade_si
			End Get
		End Property
		Public ReadOnly Property Preco_si() As String
			Get
				Return _SiPend.ColumnNames.Preco_si
			End Get
		End Property
		Public ReadOnly Property PlMes_si() As String
			Get
				Return _SiPend.ColumnNames.PlMes_si
			End Get
		End Property
		Public ReadOnly Property Contrato_si() As String
			Get
				Return _SiPend.ColumnNames.Contrato_si
			End Get
		End Property
		Public ReadOnly Property Prod_si() As String
			Get
				Return _SiPend.ColumnNames.Prod_si
			End Get
		End Property
		Public ReadOnly Property Porc_si() As String
			Get
				Return _SiPend.ColumnNames.Porc_si
			End Get
		End Property
		Public ReadOnly Property PorcDesembolso_si() As String
			Get
				Return _SiPend.ColumnNames.PorcDesembolso_si
			End Get
		End Property
		Public ReadOnly Property CoefPL_si() As String
			Get
				Return _SiPend.ColumnNames.CoefPL_si
			End Get
		End Property
		Public ReadOnly Property PrecoPL_si() As String
			Get
				Return _SiPend.ColumnNames.PrecoPL_si
			End Get
		End Property
	End Class
	Private _SiPendColumnNames As SiPendColumnNames
	''' <summary>
	''' Creates one SiPendColumnNames per entity on first call and returns that same instance
	''' afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As SiPendColumnNames
		If _SiPendColumnNames Is Nothing Then
			_SiPendColumnNames = New SiPendColumnNames()
		End If
		Return _SiPendColumnNames
	End Function
#End Region	

#Region "Public Properties"			
	''' <summary>
	''' Reads the current row through the base GetField with this column's MyFields slot and name,
	''' then converts the value with GetShort. The setter uses the same slot with SetShort. Each
	''' typed property below repeats this pattern with its own conversion.
	''' </summary>
	Public Overridable Property Empresa_si As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_si, ColumnNames.Empresa_si))
		End Get

		Set
			MyBase.SetShort(MyBase.GetField(fields.Empresa_si, ColumnNames.Empresa_si), value)
		End Set
	End Property

	''' <summary>
	''' VarChar columns go through GetString and SetString. Length limits are set only in the
	''' Parameters definitions, not checked here.
	''' </summary>
	Public Overridable Property Obra_si As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_si, ColumnNames.Obra_si))
		End Get

		Set
			MyBase.SetString(MyBase.GetField(fields.Obra_si, ColumnNames.Obra_si), value)
		End Set
	End Property

	Public Overridable Property Ins_si As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Ins_si, ColumnNames.Ins_si))
		End Get

		Set
			MyBase.SetString(MyBase.GetField(fields.Ins_si, ColumnNames.Ins_si), value)
		End Set
	End Property

	Public Overridable Property Comp_si As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Comp_si, ColumnNames.Comp_si))
		End Get

		Set
			MyBase.SetString(MyBase.GetField(fields.Comp_si, ColumnNames.Comp_si), value)
		End Set
	End Property

	Public Overridable Property Item_si As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Item_si, ColumnNames.Item_si))
		End Get

		Set
			MyBase.SetString(MyBase.GetField(fields.Item_si, ColumnNames.Item_si), value)
		End Set
	End Property

	''' <summary>
	''' Double columns use GetDouble and SetDouble. Qdade_si and Preco_si are copied without a null
	''' check in AddNew and GetInfoData, unlike the four nullable doubles further down.
	''' </summary>
	Public Overridable Property Qdade_si As System.Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Qdade_si, ColumnNames.Qdade_si))
		End Get

		Set
			MyBase.SetDouble(MyBase.GetField(fields.Qdade_si, ColumnNames.Qdade_si), value)
		End Set
	End Property

	Public Overridable Property Preco_si As System.Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Preco_si, ColumnNames.Preco_si))
		End Get

		Set
			MyBase.SetDouble(MyBase.GetField(fields.Preco_si, ColumnNames.Preco_si), value)
		End Set
	End Property

	''' <summary>
	''' The DateTime key column. Its default value, midnight on 1 January of year 1, is what
	''' ValidaDadosNotNull rejects.
	''' </summary>
	Public Overridable Property PlMes_si As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.PlMes_si, ColumnNames.PlMes_si))
		End Get

		Set
			MyBase.SetDateTime(MyBase.GetField(fields.PlMes_si, ColumnNames.PlMes_si), value)
		End Set
	End Property

	Public Overridable Property Contrato_si As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_si, ColumnNames.Contrato_si))
		End Get

		Set
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_si, ColumnNames.Contrato_si), value)
		End Set
	End Property

	Public Overridable Property Prod_si As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Prod_si, ColumnNames.Prod_si))
		End Get

		Set
			MyBase.SetInteger(MyBase.GetField(fields.Prod_si, ColumnNames.Prod_si), value)
		End Set
	End Property

	Public Overridable Property Porc_si As System.Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Porc_si, ColumnNames.Porc_si))
		End Get

		Set
			MyBase.SetDouble(MyBase.GetField(fields.Porc_si, ColumnNames.Porc_si), value)
		End Set
	End Property

	Public Overridable Property PorcDesembolso_si As System.Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PorcDesembolso_si, ColumnNames.PorcDesembolso_si))
		End Get

		Set
			MyBase.SetDouble(MyBase.GetField(fields.PorcDesembolso_si, ColumnNames.PorcDesembolso_si), value)
		End Set
	End Property

	Public Overridable Property CoefPL_si As System.Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.CoefPL_si, ColumnNames.CoefPL_si))
		End Get

		Set
			MyBase.SetDouble(MyBase.GetField(fields.CoefPL_si, ColumnNames.CoefPL_si), value)
		End Set
	End Property

	Public Overridable Property PrecoPL_si As System.Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.PrecoPL_si, ColumnNames.PrecoPL_si))
		End Get

		Set
			MyBase.SetDouble(MyBase.GetField(fields.PrecoPL_si, ColumnNames.PrecoPL_si), value)
		End Set
	End Property

#End Region	

#Region "String Properties"
	''' <summary>
	''' String view of the column: a null column reads as String.Empty, and a non-null one is
	''' formatted by the base GetShortAsString. All the s_ properties below follow this mapping in
	''' both directions.
	''' </summary>
	Public Overridable Property s_Empresa_si As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Empresa_si) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_si, ColumnNames.Empresa_si))
			End If
		End Get	

		Set(ByVal Value As System.String)
		
			' VB string comparison treats Nothing as equal to String.Empty, so setting either one
			' makes the column null instead of storing a value.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Empresa_si)
			Else
				' Non-empty text is converted by SetShortAsString and then assigned through the
				' typed property, so it goes through the same GetField path as a direct
				' assignment.
				Me.Empresa_si = MyBase.SetShortAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' For this string column an empty string cannot be stored through s_Obra_si: assigning "" sets
	''' the column to null, and reading returns "" again.
	''' </summary>
	Public Overridable Property s_Obra_si As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_si) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_si, ColumnNames.Obra_si))
			End If
		End Get	

		Set(ByVal Value As System.String)
		
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obra_si)
			Else
				Me.Obra_si = MyBase.SetStringAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_Ins_si As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Ins_si) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Ins_si, ColumnNames.Ins_si))
			End If
		End Get	

		Set(ByVal Value As System.String)
		
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Ins_si)
			Else
				Me.Ins_si = MyBase.SetStringAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_Comp_si As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Comp_si) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Comp_si, ColumnNames.Comp_si))
			End If
		End Get	

		Set(ByVal Value As System.String)
		
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Comp_si)
			Else
				Me.Comp_si = MyBase.SetStringAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_Item_si As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Item_si) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_si, ColumnNames.Item_si))
			End If
		End Get	

		Set(ByVal Value As System.String)
		
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Item_si)
			Else
				Me.Item_si = MyBase.SetStringAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Double text is converted with the base GetDoubleAsString and SetDoubleAsString. The null
	''' rule still applies: "" sets the column to null.
	''' </summary>
	Public Overridable Property s_Qdade_si As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Qdade_si) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qdade_si, ColumnNames.Qdade_si))
			End If
		End Get	

		Set(ByVal Value As System.String)
		
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Qdade_si)
			Else
				Me.Qdade_si = MyBase.SetDoubleAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_Preco_si As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Preco_si) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_si, ColumnNames.Preco_si))
			End If
		End Get	

		Set(ByVal Value As System.String)
		
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Preco_si)
			Else
				Me.Preco_si = MyBase.SetDoubleAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Dates use GetDateTimeAsString and SetDateTimeAsString. Assigning "" makes this key column
	''' null, and AddNew would later reject it if it were copied through a SiPendInfo.
	''' </summary>
	Public Overridable Property s_PlMes_si As System.String
		Get
			If Me.IsColumnNull(ColumnNames.PlMes_si) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.PlMes_si, ColumnNames.PlMes_si))
			End If
		End Get	

		Set(ByVal Value As System.String)
		
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PlMes_si)
			Else
				Me.PlMes_si = MyBase.SetDateTimeAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_Contrato_si As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Contrato_si) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_si, ColumnNames.Contrato_si))
			End If
		End Get	

		Set(ByVal Value As System.String)
		
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Contrato_si)
			Else
				Me.Contrato_si = MyBase.SetIntegerAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_Prod_si As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Prod_si) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_si, ColumnNames.Prod_si))
			End If
		End Get	

		Set(ByVal Value As System.String)
		
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Prod_si)
			Else
				Me.Prod_si = MyBase.SetIntegerAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_Porc_si As System.String
		Get
			If Me.IsColumnNull(ColumnNames.Porc_si) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Porc_si, ColumnNames.Porc_si))
			End If
		End Get	

		Set(ByVal Value As System.String)
		
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Porc_si)
			Else
				Me.Porc_si = MyBase.SetDoubleAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_PorcDesembolso_si As System.String
		Get
			If Me.IsColumnNull(ColumnNames.PorcDesembolso_si) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcDesembolso_si, ColumnNames.PorcDesembolso_si))
			End If
		End Get	

		Set(ByVal Value As System.String)
		
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PorcDesembolso_si)
			Else
				Me.PorcDesembolso_si = MyBase.SetDoubleAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_CoefPL_si As System.String
		Get
			If Me.IsColumnNull(ColumnNames.CoefPL_si) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.CoefPL_si, ColumnNames.CoefPL_si))
			End If
		End Get	

		Set(ByVal Value As System.String)
		
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CoefPL_si)
			Else
				Me.CoefPL_si = MyBase.SetDoubleAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_PrecoPL_si As System.String
		Get
			If Me.IsColumnNull(ColumnNames.PrecoPL_si) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PrecoPL_si, ColumnNames.PrecoPL_si))
			End If
		End Get	

		Set(ByVal Value As System.String)
		
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.PrecoPL_si)
			Else
				Me.PrecoPL_si = MyBase.SetDoubleAsString(value)
			End If

		End Set
	End Property

#End Region	

#Region "Fields Struct"
	''' <summary>
	''' One Field slot per column, held by the entity's fields member and passed to GetField by the
	''' matching typed property. The class has no logic beyond storing these fourteen references.
	''' </summary>
	Private class MyFields
		Public Property Empresa_si() As UAUADODB.Field
			Get
				Return Me._Empresa_si
			End Get
			Set 
				Me._Empresa_si = Value
			End Set
		End Property
		Private _Empresa_si As UAUADODB.Field

		Public Property Obra_si() As UAUADODB.Field
			Get
				Return Me._Obra_si
			End Get
			Set 
				Me._Obra_si = Value
			End Set
		End Property
		Private _Obra_si As UAUADODB.Field

		Public Property Ins_si() As UAUADODB.Field
			Get
				Return Me._Ins_si
			End Get
			Set 
				Me._Ins_si = Value
			End Set
		End Property
		Private _Ins_si As UAUADODB.Field

		Public Property Comp_si() As UAUADODB.Field
			Get
				Return Me._Comp_si
			End Get
			Set 
				Me._Comp_si = Value
			End Set
		End Property
		Private _Comp_si As UAUADODB.Field

		Public Property Item_si() As UAUADODB.Field
			Get
				Return Me._Item_si
			End Get
			Set 
				Me._Item_si = Value
			End Set
		End Property
		Private _Item_si As UAUADODB.Field

		Public Property Qdade_si() As UAUADODB.Field
			Get
				Return Me._Qdade_si
			End Get
			Set 
				Me._Qdade_si = Value
			End Set
		End Property
		Private _Qdade_si As UAUADODB.Field

		Public Property Preco_si() As UAUADODB.Field
			Get
				Return Me._Preco_si
			End Get
			Set 
				Me._Preco_si = Value
			End Set
		End Property
		Private _Preco_si As UAUADODB.Field

		Public Property PlMes_si() As UAUADODB.Field
			Get
				Return Me._PlMes_si
			End Get
			Set 
				Me._PlMes_si = Value
			End Set
		End Property
		Private _PlMes_si As UAUADODB.Field

		Public Property Contrato_si() As UAUADODB.Field
			Get
				Return Me._Contrato_si
			End Get
			Set 
				Me._Contrato_si = Value
			End Set
		End Property
		Private _Contrato_si As UAUADODB.Field

		Public Property Prod_si() As UAUADODB.Field
			Get
				Return Me._Prod_si
			End Get
			Set 
				Me._Prod_si = Value
			End Set
		End Property
		Private _Prod_si As UAUADODB.Field

		Public Property Porc_si() As UAUADODB.Field
			Get
				Return Me._Porc_si
			End Get
			Set 
				Me._Porc_si = Value
			End Set
		End Property
		Private _Porc_si As UAUADODB.Field

		Public Property PorcDesembolso_si() As UAUADODB.Field
			Get
				Return Me._PorcDesembolso_si
			End Get
			Set 
				Me._PorcDesembolso_si = Value
			End Set
		End Property
		Private _PorcDesembolso_si As UAUADODB.Field

		Public Property CoefPL_si() As UAUADODB.Field
			Get
				Return Me._CoefPL_si
			End Get
			Set 
				Me._CoefPL_si = Value
			End Set
		End Property
		Private _CoefPL_si As UAUADODB.Field

		Public Property PrecoPL_si() As UAUADODB.Field
			Get
				Return Me._PrecoPL_si
			End Get
			Set 
				Me._PrecoPL_si = Value
			End Set
		End Property
		Private _PrecoPL_si As UAUADODB.Field

	End Class	
#End Region	

#Region "Custom Methods"

	''' <summary>
	''' Used before AddNew, Insert and Alter. At present it runs only the required-value check, and
	''' any exception from it reaches the caller unchanged.
	''' </summary>
	Private Sub ValidaDados (Byval objSiPendInfo As SiPendInfo)

		Try
	        ValidaDadosNotNull(objSiPendInfo)
	    Catch ex As System.Exception 
	        Throw 
	    End Try	

	End Sub	

	Private Sub ValidaDELETE(Byval Comp_si as System.String, Byval Contrato_si as System.Int32, Byval Empresa_si as System.Int16, Byval Ins_si as System.String, Byval Item_si as System.String, Byval Obra_si as System.String, Byval PlMes_si as System.DateTime, Byval Prod_si as System.Int32)

	End Sub

	''' <summary>
	''' Collects the names of every required value that is missing, then throws once with the whole
	''' list. The numeric key columns Empresa_si, Contrato_si and Prod_si are not checked, so a
	''' value of 0 passes.
	''' </summary>
	Private Sub ValidaDadosNotNull (Byval objSiPendInfo As SiPendInfo)

		Dim Msg As String = ""
		Try
			If objSiPendInfo.Obra_si Is Nothing Then
				Msg += "Obra_si,"
			End If
			If objSiPendInfo.Ins_si Is Nothing Then
				Msg += "Ins_si,"
			End If
			If objSiPendInfo.Comp_si Is Nothing Then
				Msg += "Comp_si,"
			End If
			If objSiPendInfo.Item_si Is Nothing Then
				Msg += "Item_si,"
			End If
			' A VB date literal with only a time means midnight on 1 January of year 1, which is a
			' DateTime left at its default. An unset PlMes_si is therefore reported as missing.
			If objSiPendInfo.PlMes_si = #12:00:00 AM# Then
				Msg += "PlMes_si,"
			End If
			' Example: with Obra_si Nothing and PlMes_si unset, Msg is "Obra_si,PlMes_si,",
			' trailing comma included, and is passed as the second argument of
			' ExceptionValoresInvalidos.
			If Msg <> "" then
				Throw New ExceptionValoresInvalidos("", Msg)
	   		End If

	    Catch ex As System.Exception 
	        Throw 
	    End Try	
	 
	End Sub

	''' <summary>
	''' Validates the info, then writes it into a row: a new row when nothing is loaded or the key
	''' is not found, otherwise the existing row found by key, which is overwritten in place.
	''' Duplicate keys therefore update the loaded row instead of adding a second one.
	''' </summary>
	Public Overloads Sub AddNew(Byval objSiPendInfo As SiPendInfo)
		Try
			ValidaDados(objSiPendInfo)
			' When rows are loaded, FindByPrimaryKey moves the cursor. If the key is found, the
			' writes below land on that row. EOF means no match, so a new row is added.
			If MyBase.RowCount <> 0 Then
				Me.FindByPrimaryKey(objSiPendInfo)
  	   			 	if Me.DefaultView.EOF Then
					MyBase.AddNew()
	        	End If	
			Else
				MyBase.AddNew()
			End If

			' The eight key columns and Qdade_si and Preco_si are copied with no null check, so
			' their values from the info always replace what the row held.
			Me.Empresa_si = objSiPendInfo.Empresa_si
			Me.Obra_si = objSiPendInfo.Obra_si
			Me.Ins_si = objSiPendInfo.Ins_si
			Me.Comp_si = objSiPendInfo.Comp_si
			Me.Item_si = objSiPendInfo.Item_si
			Me.Qdade_si = objSiPendInfo.Qdade_si
			Me.Preco_si = objSiPendInfo.Preco_si
			Me.PlMes_si = objSiPendInfo.PlMes_si
			Me.Contrato_si = objSiPendInfo.Contrato_si
			Me.Prod_si = objSiPendInfo.Prod_si
			' The four nullable doubles carry nullness across: a null in the info makes the row's
			' column null, and otherwise the value is copied. The column name comes from the
			' info's own ColumnNames().
			If objSiPendInfo.IsColumnNull(objSiPendInfo.ColumnNames().Porc_si) Then
  					MyBase.SetColumnNull(objSiPendInfo.ColumnNames().Porc_si)
			Else
				Me.Porc_si = objSiPendInfo.Porc_si
			End If
	
  				If objSiPendInfo.IsColumnNull(objSiPendInfo.ColumnNames().PorcDesembolso_si) Then
       			MyBase.SetColumnNull(objSiPendInfo.ColumnNames().PorcDesembolso_si)
   			Else
				Me.PorcDesembolso_si = objSiPendInfo.PorcDesembolso_si
			End If
	
  				If objSiPendInfo.IsColumnNull(objSiPendInfo.ColumnNames().CoefPL_si) Then
       			MyBase.SetColumnNull(objSiPendInfo.ColumnNames().CoefPL_si)
   			Else
				Me.CoefPL_si = objSiPendInfo.CoefPL_si
			End If
	
  				If objSiPendInfo.IsColumnNull(objSiPendInfo.ColumnNames().PrecoPL_si) Then
       			MyBase.SetColumnNull(objSiPendInfo.ColumnNames().PrecoPL_si)
   			Else
				Me.PrecoPL_si = objSiPendInfo.PrecoPL_si
			End If
	
	    Catch ex As System.Exception 
	        Throw 
	    End Try
	End Sub

	''' <summary>
	''' Validates before handing the info to the base Insert. A failed check throws before anything
	''' is passed on.
	''' </summary>
	Public Sub Insert(ByVal objSiPendInfo As SiPendInfo)
		Try
			ValidaDados(objSiPendInfo)
			MyBase.Insert(objSiPendInfo)
	    Catch ex As System.Exception 
	        Throw 
	    End Try
	End Sub

	''' <summary>
	''' Same order as Insert: the required-value check first, then the base Alter with the same
	''' info.
	''' </summary>
	Public Sub Alter(ByVal objSiPendInfo As SiPendInfo)
		Try
			ValidaDados(objSiPendInfo)
			MyBase.Alter(objSiPendInfo)
	    Catch ex As System.Exception 
	        Throw 
	    End Try
	End Sub

	''' <summary>
	''' Builds a SiPendInfo holding only the eight key values and delegates to Delete(SiPendInfo).
	''' The non-key fields stay at whatever SiPendInfo's constructor sets.
	''' </summary>
	Public Sub Delete(Byval Comp_si as System.String, Byval Contrato_si as System.Int32, Byval Empresa_si as System.Int16, Byval Ins_si as System.String, Byval Item_si as System.String, Byval Obra_si as System.String, Byval PlMes_si as System.DateTime, Byval Prod_si as System.Int32)
		Dim objSiPendInfo As SiPendInfo
		Try
			ValidaDELETE(Comp_si, Contrato_si, Empresa_si, Ins_si, Item_si, Obra_si, PlMes_si, Prod_si)
			objSiPendInfo = New SiPendInfo
		objSiPendInfo.Comp_si = Comp_si
		objSiPendInfo.Contrato_si = Contrato_si
		objSiPendInfo.Empresa_si = Empresa_si
		objSiPendInfo.Ins_si = Ins_si
		objSiPendInfo.Item_si = Item_si
		objSiPendInfo.Obra_si = Obra_si
		objSiPendInfo.PlMes_si = PlMes_si
		objSiPendInfo.Prod_si = Prod_si
			Me.Delete(objSiPendInfo)
	    Catch ex As System.Exception 
	        Throw 
	    End Try
	End Sub

	''' <summary>
	''' Passes the info to the base Delete, then, if rows are loaded, finds the row with the same
	''' key and removes it from the loaded rows. The local ent is created but not used afterwards.
	''' </summary>
	Public Sub Delete(Byval objSiPendInfo As SiPendInfo)
		Dim ent As SiPend = New SiPend
		Try
			ValidaDELETE(objSiPendInfo.Comp_si, objSiPendInfo.Contrato_si, objSiPendInfo.Empresa_si, objSiPendInfo.Ins_si, objSiPendInfo.Item_si, objSiPendInfo.Obra_si, objSiPendInfo.PlMes_si, objSiPendInfo.Prod_si)
			' The base Delete runs first. An exception there skips the local removal below and
			' propagates.
			MyBase.Delete(objSiPendInfo)
			If MyBase.RowCount <> 0 Then
				' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro are called as a pair around
				' the search and removal. Both sit inside this If, so an empty entity calls
				' neither.
				MyBase.ArmazenarPosicaoEFiltro()

				' Only the eight key columns are copied into pkey, and FindByPrimaryKey then moves
				' the cursor to the matching loaded row, if there is one.
				Dim pkey as SiPendInfo = New SiPendInfo
				pkey.Comp_si = objSiPendInfo.Comp_si
				pkey.Contrato_si = objSiPendInfo.Contrato_si
				pkey.Empresa_si = objSiPendInfo.Empresa_si
				pkey.Ins_si = objSiPendInfo.Ins_si
				pkey.Item_si = objSiPendInfo.Item_si
				pkey.Obra_si = objSiPendInfo.Obra_si
				pkey.PlMes_si = objSiPendInfo.PlMes_si
				pkey.Prod_si = objSiPendInfo.Prod_si
				Me.FindByPrimaryKey(pkey)
	
				' If the key is not loaded, nothing is removed locally. Otherwise the current row
				' is deleted and the change accepted for that row only.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent) 
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
		
			MyBase.RestaurarPosicaoFiltro()
			End If
	    Catch ex As System.Exception 
	        Throw 
	    End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new SiPendInfo. The key columns, Qdade_si and Preco_si are
	''' always copied, and the four nullable doubles only when they are not null, so a null column
	''' leaves the info's own default in place.
	''' </summary>
	Public Function GetInfoData() as SiPendInfo 
		Dim objSiPendInfo As SiPendInfo = new SiPendInfo()
		' EOF or BOF means there is no current row; in that case an info with every field at
		' its default is returned.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then 
			objSiPendInfo.Empresa_si = Me.Empresa_si
			objSiPendInfo.Obra_si = Me.Obra_si
			objSiPendInfo.Ins_si = Me.Ins_si
			objSiPendInfo.Comp_si = Me.Comp_si
			objSiPendInfo.Item_si = Me.Item_si
			objSiPendInfo.Qdade_si = Me.Qdade_si
			objSiPendInfo.Preco_si = Me.Preco_si
			objSiPendInfo.PlMes_si = Me.PlMes_si
			objSiPendInfo.Contrato_si = Me.Contrato_si
			objSiPendInfo.Prod_si = Me.Prod_si
			' These four null checks use string literals rather than ColumnNames constants, so
			' renaming a column requires changing them here as well.
			If Not MyBase.IsColumnNull("Porc_si") Then
				objSiPendInfo.Porc_si = Me.Porc_si
			End If
	
  				If Not MyBase.IsColumnNull("PorcDesembolso_si") Then
		        objSiPendInfo.PorcDesembolso_si = Me.PorcDesembolso_si
			End If

  				If Not MyBase.IsColumnNull("CoefPL_si") Then
		        objSiPendInfo.CoefPL_si = Me.CoefPL_si
			End If

  				If Not MyBase.IsColumnNull("PrecoPL_si") Then
		        objSiPendInfo.PrecoPL_si = Me.PrecoPL_si
			End If

		End If
		Return objSiPendInfo
	End Function	
#End Region	

End Class
