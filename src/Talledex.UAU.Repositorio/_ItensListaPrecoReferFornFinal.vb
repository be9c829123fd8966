' Maps one database table, named by QuerySource, onto the SqlClientEntity recordset so that
' callers load rows, read and write the current row through typed or string properties, and save
' them through Insert, Alter and Delete. Where, Aggregate and Joins are builders that register
' parameters on the shared Query object before a load runs. The insert, update and delete commands
' are built here from CreateParameters, and the insert depends on the order of that list. Info
' objects carry values in and out: AddNew and Insert copy from them after validation, and
' GetInfoData copies the current row back into one.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _ItensListaPrecoReferFornFinal
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; every typed property hands its slot to GetField together
	''' with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' Every statement built in this class takes the table name from QuerySource, so this value
		' decides which table all loads, inserts, updates and deletes touch.
		Me.QuerySource = "ItensListaPrecoReferFornFinal"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' The statement has no placeholders, so Nothing is passed in place of a parameter list.
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Returns the result of LoadFromSql; the key value reaches the query only through the
	''' parameter list, not by being concatenated into the text.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_ilprff As Integer) As Boolean
		Dim parametros As ListDictionary = New ListDictionary()
		Dim where As String = ""
		parametros.Add(Parameters.Num_ilprff, Num_ilprff)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' where is still empty at this point, so this line ends in "WHERE "; the predicate from
		' GetWherePrimaryKey is appended on the return line. The text from
		' CriaDeclaracaoParametros comes first, ahead of the SELECT.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where
		where = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & where, parametros, CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
	''' <summary>
	''' Gathers equality conditions for each column; every condition it creates is added to the
	''' entity's Query under QuerySource and takes part in the next query the entity runs.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and then reused, so every cached property below goes through one
		''' tear-off object.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "WhereParameter TearOff's"
		''' <summary>
		''' Unlike the cached properties on WhereClause, each getter here builds a fresh
		''' WhereParameter and registers it on every access. Reading TearOff.PorcIPI_ilprff twice
		''' therefore adds two conditions on the same column, which is how one column can be
		''' filtered against two values.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_ilprff() As WhereParameter
				Get
					' The condition starts as Equal; the caller changes the operand or value on
					' the returned object, and since the Query already holds that same object, the
					' change reaches the query.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ilprff, Parameters.Num_ilprff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumIlprf_ilprff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIlprf_ilprff, Parameters.NumIlprf_ilprff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIPI_ilprff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcIPI_ilprff, Parameters.PorcIPI_ilprff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorIPI_ilprff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorIPI_ilprff, Parameters.ValorIPI_ilprff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcICMS_ilprff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcICMS_ilprff, Parameters.PorcICMS_ilprff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorICMS_ilprff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorICMS_ilprff, Parameters.ValorICMS_ilprff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcDifICMS_ilprff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcDifICMS_ilprff, Parameters.PorcDifICMS_ilprff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorDifICMS_ilprff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDifICMS_ilprff, Parameters.ValorDifICMS_ilprff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoFinal_ilprff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoFinal_ilprff, Parameters.PrecoFinal_ilprff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_ilprff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_ilprff, Parameters.Data_ilprff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ilprff() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ilprff, Parameters.UsrAlt_ilprff, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' Memoised: the first read registers the condition through the tear-off, and later reads
		''' return that same object without adding another, so setting Where.Num_ilprff.Value twice
		''' overwrites one condition instead of stacking two.
		''' </summary>
		Public ReadOnly Property Num_ilprff() As WhereParameter
			Get
				If _Num_ilprff_W Is Nothing Then
					_Num_ilprff_W = TearOff.Num_ilprff
				End If
				Return _Num_ilprff_W
			End Get
		End Property

		Public ReadOnly Property NumIlprf_ilprff() As WhereParameter
			Get
				If _NumIlprf_ilprff_W Is Nothing Then
					_NumIlprf_ilprff_W = TearOff.NumIlprf_ilprff
				End If
				Return _NumIlprf_ilprff_W
			End Get
		End Property

		Public ReadOnly Property PorcIPI_ilprff() As WhereParameter
			Get
				If _PorcIPI_ilprff_W Is Nothing Then
					_PorcIPI_ilprff_W = TearOff.PorcIPI_ilprff
				End If
				Return _PorcIPI_ilprff_W
			End Get
		End Property

		Public ReadOnly Property ValorIPI_ilprff() As WhereParameter
			Get
				If _ValorIPI_ilprff_W Is Nothing Then
					_ValorIPI_ilprff_W = TearOff.ValorIPI_ilprff
				End If
				Return _ValorIPI_ilprff_W
			End Get
		End Property

		Public ReadOnly Property PorcICMS_ilprff() As WhereParameter
			Get
				If _PorcICMS_ilprff_W Is Nothing Then
					_PorcICMS_ilprff_W = TearOff.PorcICMS_ilprff
				End If
				Return _PorcICMS_ilprff_W
			End Get
		End Property

		Public ReadOnly Property ValorICMS_ilprff() As WhereParameter
			Get
				If _ValorICMS_ilprff_W Is Nothing Then
					_ValorICMS_ilprff_W = TearOff.ValorICMS_ilprff
				End If
				Return _ValorICMS_ilprff_W
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_ilprff() As WhereParameter
			Get
				If _PorcDifICMS_ilprff_W Is Nothing Then
					_PorcDifICMS_ilprff_W = TearOff.PorcDifICMS_ilprff
				End If
				Return _PorcDifICMS_ilprff_W
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_ilprff() As WhereParameter
			Get
				If _ValorDifICMS_ilprff_W Is Nothing Then
					_ValorDifICMS_ilprff_W = TearOff.ValorDifICMS_ilprff
				End If
				Return _ValorDifICMS_ilprff_W
			End Get
		End Property

		Public ReadOnly Property PrecoFinal_ilprff() As WhereParameter
			Get
				If _PrecoFinal_ilprff_W Is Nothing Then
					_PrecoFinal_ilprff_W = TearOff.PrecoFinal_ilprff
				End If
				Return _PrecoFinal_ilprff_W
			End Get
		End Property

		Public ReadOnly Property Data_ilprff() As WhereParameter
			Get
				If _Data_ilprff_W Is Nothing Then
					_Data_ilprff_W = TearOff.Data_ilprff
				End If
				Return _Data_ilprff_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ilprff() As WhereParameter
			Get
				If _UsrAlt_ilprff_W Is Nothing Then
					_UsrAlt_ilprff_W = TearOff.UsrAlt_ilprff
				End If
				Return _UsrAlt_ilprff_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the memoised properties; Nothing means the column has no condition
		''' registered through this clause since the last reset.
		''' </summary>
		Private _Num_ilprff_W As WhereParameter = Nothing
		Private _NumIlprf_ilprff_W As WhereParameter = Nothing
		Private _PorcIPI_ilprff_W As WhereParameter = Nothing
		Private _ValorIPI_ilprff_W As WhereParameter = Nothing
		Private _PorcICMS_ilprff_W As WhereParameter = Nothing
		Private _ValorICMS_ilprff_W As WhereParameter = Nothing
		Private _PorcDifICMS_ilprff_W As WhereParameter = Nothing
		Private _ValorDifICMS_ilprff_W As WhereParameter = Nothing
		Private _PrecoFinal_ilprff_W As WhereParameter = Nothing
		Private _Data_ilprff_W As WhereParameter = Nothing
		Private _UsrAlt_ilprff_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cache slots and the Query's where list together. Clearing only the slots
		''' would leave the old conditions in the query; flushing only the query would let the
		''' properties hand back objects that the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_ilprff_W = Nothing
			_NumIlprf_ilprff_W = Nothing
			_PorcIPI_ilprff_W = Nothing
			_ValorIPI_ilprff_W = Nothing
			_PorcICMS_ilprff_W = Nothing
			_ValorICMS_ilprff_W = Nothing
			_PorcDifICMS_ilprff_W = Nothing
			_ValorDifICMS_ilprff_W = Nothing
			_PrecoFinal_ilprff_W = Nothing
			_Data_ilprff_W = Nothing
			_UsrAlt_ilprff_W = Nothing
			' Removes every where parameter from the Query, including conditions added directly
			' through TearOff that have no cache slot.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Where clause class for the Where property.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			' Built lazily and bound to this entity, so all where conditions for this instance
			' share one clause and one cache.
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
	''' Same pattern as WhereClause, but for aggregate columns; each AggregateParameter it creates
	''' is added to the entity's Query and applies to the next load.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first use and shared by all the cached aggregate properties below.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each getter builds a new AggregateParameter and registers it on every access, so two
		''' reads of the same column add two aggregates, for example a sum and a count of one
		''' column.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_ilprff() As AggregateParameter
				Get
					' Unlike the where tear-off, the aggregate is registered without QuerySource,
					' so only the parameter itself is handed to the Query.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ilprff, Parameters.Num_ilprff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumIlprf_ilprff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumIlprf_ilprff, Parameters.NumIlprf_ilprff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIPI_ilprff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcIPI_ilprff, Parameters.PorcIPI_ilprff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorIPI_ilprff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorIPI_ilprff, Parameters.ValorIPI_ilprff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcICMS_ilprff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcICMS_ilprff, Parameters.PorcICMS_ilprff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorICMS_ilprff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorICMS_ilprff, Parameters.ValorICMS_ilprff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PorcDifICMS_ilprff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcDifICMS_ilprff, Parameters.PorcDifICMS_ilprff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorDifICMS_ilprff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorDifICMS_ilprff, Parameters.ValorDifICMS_ilprff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoFinal_ilprff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoFinal_ilprff, Parameters.PrecoFinal_ilprff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Data_ilprff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_ilprff, Parameters.Data_ilprff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ilprff() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ilprff, Parameters.UsrAlt_ilprff)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' Memoised: the first read registers one aggregate for the column and later reads return
		''' it unchanged.
		''' </summary>
		Public ReadOnly Property Num_ilprff() As AggregateParameter
			Get
				If _Num_ilprff_W Is Nothing Then
					_Num_ilprff_W = TearOff.Num_ilprff
				End If
				Return _Num_ilprff_W
			End Get
		End Property

		Public ReadOnly Property NumIlprf_ilprff() As AggregateParameter
			Get
				If _NumIlprf_ilprff_W Is Nothing Then
					_NumIlprf_ilprff_W = TearOff.NumIlprf_ilprff
				End If
				Return _NumIlprf_ilprff_W
			End Get
		End Property

		Public ReadOnly Property PorcIPI_ilprff() As AggregateParameter
			Get
				If _PorcIPI_ilprff_W Is Nothing Then
					_PorcIPI_ilprff_W = TearOff.PorcIPI_ilprff
				End If
				Return _PorcIPI_ilprff_W
			End Get
		End Property

		Public ReadOnly Property ValorIPI_ilprff() As AggregateParameter
			Get
				If _ValorIPI_ilprff_W Is Nothing Then
					_ValorIPI_ilprff_W = TearOff.ValorIPI_ilprff
				End If
				Return _ValorIPI_ilprff_W
			End Get
		End Property

		Public ReadOnly Property PorcICMS_ilprff() As AggregateParameter
			Get
				If _PorcICMS_ilprff_W Is Nothing Then
					_PorcICMS_ilprff_W = TearOff.PorcICMS_ilprff
				End If
				Return _PorcICMS_ilprff_W
			End Get
		End Property

		Public ReadOnly Property ValorICMS_ilprff() As AggregateParameter
			Get
				If _ValorICMS_ilprff_W Is Nothing Then
					_ValorICMS_ilprff_W = TearOff.ValorICMS_ilprff
				End If
				Return _ValorICMS_ilprff_W
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_ilprff() As AggregateParameter
			Get
				If _PorcDifICMS_ilprff_W Is Nothing Then
					_PorcDifICMS_ilprff_W = TearOff.PorcDifICMS_ilprff
				End If
				Return _PorcDifICMS_ilprff_W
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_ilprff() As AggregateParameter
			Get
				If _ValorDifICMS_ilprff_W Is Nothing Then
					_ValorDifICMS_ilprff_W = TearOff.ValorDifICMS_ilprff
				End If
				Return _ValorDifICMS_ilprff_W
			End Get
		End Property

		Public ReadOnly Property PrecoFinal_ilprff() As AggregateParameter
			Get
				If _PrecoFinal_ilprff_W Is Nothing Then
					_PrecoFinal_ilprff_W = TearOff.PrecoFinal_ilprff
				End If
				Return _PrecoFinal_ilprff_W
			End Get
		End Property

		Public ReadOnly Property Data_ilprff() As AggregateParameter
			Get
				If _Data_ilprff_W Is Nothing Then
					_Data_ilprff_W = TearOff.Data_ilprff
				End If
				Return _Data_ilprff_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ilprff() As AggregateParameter
			Get
				If _UsrAlt_ilprff_W Is Nothing Then
					_UsrAlt_ilprff_W = TearOff.UsrAlt_ilprff
				End If
				Return _UsrAlt_ilprff_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the memoised aggregate properties; Nothing means none has been
		''' registered through this clause since the last reset.
		''' </summary>
		Private _Num_ilprff_W As AggregateParameter = Nothing
		Private _NumIlprf_ilprff_W As AggregateParameter = Nothing
		Private _PorcIPI_ilprff_W As AggregateParameter = Nothing
		Private _ValorIPI_ilprff_W As AggregateParameter = Nothing
		Private _PorcICMS_ilprff_W As AggregateParameter = Nothing
		Private _ValorICMS_ilprff_W As AggregateParameter = Nothing
		Private _PorcDifICMS_ilprff_W As AggregateParameter = Nothing
		Private _ValorDifICMS_ilprff_W As AggregateParameter = Nothing
		Private _PrecoFinal_ilprff_W As AggregateParameter = Nothing
		Private _Data_ilprff_W As AggregateParameter = Nothing
		Private _UsrAlt_ilprff_W As AggregateParameter = Nothing


		''' <summary>
		''' Clears the cache slots and the Query's aggregate list together, for the same reason as
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_ilprff_W = Nothing
			_NumIlprf_ilprff_W = Nothing
			_PorcIPI_ilprff_W = Nothing
			_ValorIPI_ilprff_W = Nothing
			_PorcICMS_ilprff_W = Nothing
			_ValorICMS_ilprff_W = Nothing
			_PorcDifICMS_ilprff_W = Nothing
			_ValorDifICMS_ilprff_W = Nothing
			_PrecoFinal_ilprff_W = Nothing
			_Data_ilprff_W = Nothing
			_UsrAlt_ilprff_W = Nothing
			' Also drops aggregates added straight through TearOff, which have no cache slot.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' AggregateClause class for the Aggregate property.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			' Built lazily and bound to this entity, so aggregates for one instance share one
			' clause.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing
#End Region

	''' <summary>
	''' Builds a positional INSERT that leaves out the identity key and then reads the new key back.
	''' The command holds all eleven parameters, key included, so the ten VALUES placeholders and
	''' the trailing SELECT placeholder line up with them by position.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command()

		Dim columns As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()


		cmd.CommandType = CommandTypeEnum.adCmdText



		' CreateParameters appends the ten data columns first and Num_ilprff last; the placeholder
		' order in the text built below depends on that order.
		Me.CreateParameters(cmd)

		' The key is skipped here because its value comes from the database; each other parameter
		' adds one bracketed column and one "?" placeholder.
		For Each p As Parameter In cmd.Parameters
			'TRATA PARAMETRO DA CHAVE PRIMÁRIA QUE NÃO SERÁ INSERIDO
			If p.Name <> Parameters.Num_ilprff.Name Then
				' The "@" prefix is stripped to get the column name, so "@PorcIPI_ilprff" becomes
				' "[PorcIPI_ilprff],". With ten data columns, columns holds ten entries and values
				' holds "?," ten times.
				columns.Append("[" & p.Name.Replace("@", "") & "],")
				values.Append("?,")
			End If
		Next

		' Declared here but not referenced again in this method.
		Dim p2 As New ParameterClass()

		'PUXA PARAMETRO DA CHAVE PRIMÁRIA
		cmd.Parameters(Parameters.Num_ilprff.Name).Direction = ParameterDirectionEnum.adParamOutput


		' Num_ilprff is switched to an output parameter before the text is built. The ten VALUES
		' placeholders bind to the first ten parameters, and the eleventh "?" binds to Num_ilprff,
		' so SCOPE_IDENTITY writes the new key into it. ToString(0, Length - 1) drops the trailing
		' comma and needs at least one non-key parameter in the list.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
						Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1), "?")


		Return cmd

	End Function

	''' <summary>
	''' Uses the same eleven parameters, key last, and leaves the UPDATE text to GetSQLUpdate in the
	''' base class, which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Carries only the key parameter, so the statement matches rows by Num_ilprff alone.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText

		Dim wherePK As StringBuilder = New StringBuilder()
		' Parameters.Num_ilprff is a property that builds its parameter on each read, so this
		' appends the object returned by that call.
		cmd.Parameters.Append(Parameters.Num_ilprff)

		' The declaration text goes before the DELETE, the same way LoadByPrimaryKey builds its
		' SELECT, and the key predicate comes from GetWherePrimaryKey.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " & Me.GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' Shared by the insert and update commands. Every parameter comes from the Parameters class,
	''' so any new column must be appended here and listed in that class, with Num_ilprff kept last,
	''' which the insert command relies on.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.NumIlprf_ilprff)

		cmd.Parameters.Append(Parameters.PorcIPI_ilprff)

		cmd.Parameters.Append(Parameters.ValorIPI_ilprff)

		cmd.Parameters.Append(Parameters.PorcICMS_ilprff)

		cmd.Parameters.Append(Parameters.ValorICMS_ilprff)

		cmd.Parameters.Append(Parameters.PorcDifICMS_ilprff)

		cmd.Parameters.Append(Parameters.ValorDifICMS_ilprff)

		cmd.Parameters.Append(Parameters.PrecoFinal_ilprff)

		cmd.Parameters.Append(Parameters.Data_ilprff)

		cmd.Parameters.Append(Parameters.UsrAlt_ilprff)

		' Kept last on purpose: the insert binds the final "?" to this parameter and writes
		' SCOPE_IDENTITY into it.
		cmd.Parameters.Append(Parameters.Num_ilprff)

	End Sub

#Region "Parameters"
	''' <summary>
	''' Factory for the command parameters of each column. Every property calls CriaADODBAParameter
	''' again on each read, so callers get whatever that call returns rather than a value cached
	''' here.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Num_ilprff As Parameter
			Get
				' Integer columns are created with size 0; the parameter name, with its "@"
				' prefix, is also the name the insert command strips to get the column.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_ilprff", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumIlprf_ilprff As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumIlprf_ilprff", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property PorcIPI_ilprff As Parameter
			Get
				' The percentage columns use the sizes 8 and 6, while the amount and price columns
				' below use 18 and 6, all as doubles.
				Return UAUADODBUtil.CriaADODBAParameter("@PorcIPI_ilprff", DataTypeEnum.adDouble, 8, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValorIPI_ilprff As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorIPI_ilprff", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcICMS_ilprff As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcICMS_ilprff", DataTypeEnum.adDouble, 8, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValorICMS_ilprff As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorICMS_ilprff", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PorcDifICMS_ilprff As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PorcDifICMS_ilprff", DataTypeEnum.adDouble, 8, 6)
			End Get
		End Property

		Public Shared ReadOnly Property ValorDifICMS_ilprff As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorDifICMS_ilprff", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property PrecoFinal_ilprff As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@PrecoFinal_ilprff", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Data_ilprff As Parameter
			Get
				' The date column is declared as DateTime with size 0, the same way as the integer
				' columns.
				Return UAUADODBUtil.CriaADODBAParameter("@Data_ilprff", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_ilprff As Parameter
			Get
				' The user column is a VarChar with size 8.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ilprff", SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
#End Region

	''' <summary>
	''' Index counts from zero, starting at the row Rewind leaves current. Index 2 makes two
	''' MoveNext calls and lands on the third row. An index at or above RowCount makes
	''' RowCount - 1 moves; with RowCount 3, Index 5 makes 2 moves, to the last row. Zero or a
	''' negative index stays where Rewind leaves the cursor.
	''' </summary>
	Public Sub Item(Index As Integer)
		If (Index >= RowCount) Then
			Rewind()

			' With RowCount 0, any Index of zero or more takes this branch, and the range 0 To -2
			' is empty, so only Rewind runs.
			For i As Integer = 0 To RowCount - 2
				MoveNext()
			Next i

		ElseIf (Index <= 0) Then

			Rewind()
		Else
			Rewind()
			For i As Integer = 0 To Index - 1
				MoveNext()
			Next i
		End If

	End Sub

	''' <summary>
	''' Created once; SetJoins hands the proxy to the Query, so joins added through it later reach
	''' that same Query without being registered again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' Runs only on first creation, so the Query is told about the proxy exactly once.
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Single entry point for the checks run by AddNew, Insert and Alter; any exception from the
	''' checks passes through unchanged to the caller.
	''' </summary>
	Private Sub ValidaDados(objItensListaPrecoReferFornFinalInfo As ItensListaPrecoReferFornFinalInfo)
		Try
			ValidaDadosNotNull(objItensListaPrecoReferFornFinalInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Num_ilprff As Integer)

	End Sub

	''' <summary>
	''' Checks only the two required columns; the nullable double columns and NumIlprf_ilprff are
	''' not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(objItensListaPrecoReferFornFinalInfo As ItensListaPrecoReferFornFinalInfo)

		' colunas collects the name of each failing column followed by a comma; when both checks
		' fail it becomes "Data_ilprff,UsrAlt_ilprff,", and one exception reports both.
		Dim colunas As String = ""
		Try

			If objItensListaPrecoReferFornFinalInfo.Data_ilprff = "#12:00:00 AM#" Then
				colunas = colunas & "Data_ilprff,"
			End If
			If objItensListaPrecoReferFornFinalInfo.UsrAlt_ilprff Is Nothing Then
				colunas = colunas & "UsrAlt_ilprff,"
			End If

			' Throws only when at least one column failed, passing an empty first argument and the
			' comma-separated list of failing columns.
			If colunas <> "" Then
				Throw New ExceptionValoresInvalidos("", colunas)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Fills a row from an info object. If the loaded rows already hold the info's key, that row
	''' becomes current and is overwritten in memory; otherwise a new row is added. Nothing is
	''' written to the database here.
	''' </summary>
	Public Overloads Sub AddNew(objItensListaPrecoReferFornFinalInfo As ItensListaPrecoReferFornFinalInfo)

		Try
			ValidaDados(objItensListaPrecoReferFornFinalInfo)

			' With no rows loaded the key search is skipped and a row is always added.
			If Not Me.RowCount = 0 Then
				Me.FindByPrimaryKey(objItensListaPrecoReferFornFinalInfo)
				' FindByPrimaryKey uses the info's Num_ilprff; EOF afterwards means no match, so
				' only then is a new row added.
				If Me.DefaultView.EOF = True Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Num_ilprff is not copied: on a new row the identity key stays unset until the insert
			' reads it back, and on a found row it already matches.
			Me.NumIlprf_ilprff = objItensListaPrecoReferFornFinalInfo.NumIlprf_ilprff
			' Each double column carries a null across as a null instead of a default 0, by
			' checking IsColumnNull on the info before copying.
			If objItensListaPrecoReferFornFinalInfo.IsColumnNull(objItensListaPrecoReferFornFinalInfo.ColumnNames().PorcIPI_ilprff) Then
				Me.SetColumnNull(objItensListaPrecoReferFornFinalInfo.ColumnNames().PorcIPI_ilprff)
			Else
				Me.PorcIPI_ilprff = objItensListaPrecoReferFornFinalInfo.PorcIPI_ilprff
			End If
			If objItensListaPrecoReferFornFinalInfo.IsColumnNull(objItensListaPrecoReferFornFinalInfo.ColumnNames().ValorIPI_ilprff) Then
				Me.SetColumnNull(objItensListaPrecoReferFornFinalInfo.ColumnNames().ValorIPI_ilprff)
			Else
				Me.ValorIPI_ilprff = objItensListaPrecoReferFornFinalInfo.ValorIPI_ilprff
			End If
			If objItensListaPrecoReferFornFinalInfo.IsColumnNull(objItensListaPrecoReferFornFinalInfo.ColumnNames().PorcICMS_ilprff) Then
				Me.SetColumnNull(objItensListaPrecoReferFornFinalInfo.ColumnNames().PorcICMS_ilprff)
			Else
				Me.PorcICMS_ilprff = objItensListaPrecoReferFornFinalInfo.PorcICMS_ilprff
			End If
			If objItensListaPrecoReferFornFinalInfo.IsColumnNull(objItensListaPrecoReferFornFinalInfo.ColumnNames().ValorICMS_ilprff) Then
				Me.SetColumnNull(objItensListaPrecoReferFornFinalInfo.ColumnNames().ValorICMS_ilprff)
			Else
				Me.ValorICMS_ilprff = objItensListaPrecoReferFornFinalInfo.ValorICMS_ilprff
			End If
			If objItensListaPrecoReferFornFinalInfo.IsColumnNull(objItensListaPrecoReferFornFinalInfo.ColumnNames().PorcDifICMS_ilprff) Then
				Me.SetColumnNull(objItensListaPrecoReferFornFinalInfo.ColumnNames().PorcDifICMS_ilprff)
			Else
				Me.PorcDifICMS_ilprff = objItensListaPrecoReferFornFinalInfo.PorcDifICMS_ilprff
			End If
			If objItensListaPrecoReferFornFinalInfo.IsColumnNull(objItensListaPrecoReferFornFinalInfo.ColumnNames().ValorDifICMS_ilprff) Then
				Me.SetColumnNull(objItensListaPrecoReferFornFinalInfo.ColumnNames().ValorDifICMS_ilprff)
			Else
				Me.ValorDifICMS_ilprff = objItensListaPrecoReferFornFinalInfo.ValorDifICMS_ilprff
			End If
			If objItensListaPrecoReferFornFinalInfo.IsColumnNull(objItensListaPrecoReferFornFinalInfo.ColumnNames().PrecoFinal_ilprff) Then
				Me.SetColumnNull(objItensListaPrecoReferFornFinalInfo.ColumnNames().PrecoFinal_ilprff)
			Else
				Me.PrecoFinal_ilprff = objItensListaPrecoReferFornFinalInfo.PrecoFinal_ilprff
			End If
			' Data_ilprff and UsrAlt_ilprff are copied without a null check because ValidaDados
			' has already rejected an info lacking either.
			Me.Data_ilprff = objItensListaPrecoReferFornFinalInfo.Data_ilprff
			Me.UsrAlt_ilprff = objItensListaPrecoReferFornFinalInfo.UsrAlt_ilprff
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, inserts through the base class, then returns the info's Num_ilprff, so the caller
	''' gets whatever key value the info holds once the base insert finishes.
	''' </summary>
	Public Function Insert(objItensListaPrecoReferFornFinalInfo As ItensListaPrecoReferFornFinalInfo) As Integer

		Try
			ValidaDados(objItensListaPrecoReferFornFinalInfo)
			MyBase.Insert(DirectCast(objItensListaPrecoReferFornFinalInfo, Info))
			' Read from the info object, not from the current row of this entity.
			Return objItensListaPrecoReferFornFinalInfo.Num_ilprff

		Catch ex As Exception
			Throw
		End Try

	End Function

	''' <summary>
	''' Same validation as Insert; the update itself is done by the base class with the info cast to
	''' Info.
	''' </summary>
	Public Sub Alter(objItensListaPrecoReferFornFinalInfo As ItensListaPrecoReferFornFinalInfo)

		Try
			ValidaDados(objItensListaPrecoReferFornFinalInfo)
			MyBase.Alter(DirectCast(objItensListaPrecoReferFornFinalInfo, Info))
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info that carries only the key and hands it to the other Delete overload, so both
	''' overloads end in the same path.
	''' </summary>
	Public Sub Delete(Num_ilprff As Integer)

		Try
			ValidaDELETE(Num_ilprff)

			Dim obj As New ItensListaPrecoReferFornFinalInfo()

			obj.Num_ilprff = Num_ilprff

			Me.Delete(obj)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes in the database first and then, if rows are loaded, removes the matching row from
	''' the in-memory recordset so the caller does not need to reload.
	''' </summary>
	Public Sub Delete(objItensListaPrecoReferFornFinalInfo As ItensListaPrecoReferFornFinalInfo)
		Dim objItensListaPrecoReferFornFinalNaPos As New ItensListaPrecoReferFornFinal()
		Try
			ValidaDELETE(objItensListaPrecoReferFornFinalInfo.Num_ilprff)
			' The database delete happens before the in-memory search, so a failure here leaves
			' the loaded rows untouched.
			MyBase.Delete(DirectCast(objItensListaPrecoReferFornFinalInfo, Info))
			'Excluido com sucesso.
			If Not Me.RowCount = 0 Then
				' Saves the cursor position and filter because FindByPrimaryKey moves the cursor;
				' they are restored after the local row is removed.
				Me.ArmazenarPosicaoEFiltro()
				' A fresh info with only the key set is used for the search, so no other values
				' from the caller's object take part in it.
				Dim objItensListaPrecoReferFornFinal As New ItensListaPrecoReferFornFinalInfo()
				objItensListaPrecoReferFornFinal.Num_ilprff = objItensListaPrecoReferFornFinalInfo.Num_ilprff
				Me.FindByPrimaryKey(objItensListaPrecoReferFornFinal)

				' EOF means the deleted row was not among the loaded rows, so there is nothing to
				' remove locally.
				If Me.DefaultView.EOF = False Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Accepting the change on the current row marks the local removal as settled,
					' so it is not sent to the database again.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs whether or not a local row was removed.
				Me.RestaurarPosicaoFiltro()

			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' The test is false when there is no current row, that is, when the cursor sits at BOF or
	''' EOF. In that case an info object with default values is returned. A null column leaves the
	''' matching info property at its default.
	''' </summary>
	Public Function GetInfoData() As ItensListaPrecoReferFornFinalInfo
		Dim objItensListaPrecoReferFornFinalInfo As New ItensListaPrecoReferFornFinalInfo()

		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' Unlike AddNew, this copies the key too, so the returned info identifies its row.
			objItensListaPrecoReferFornFinalInfo.Num_ilprff = Me.Num_ilprff
			objItensListaPrecoReferFornFinalInfo.NumIlprf_ilprff = Me.NumIlprf_ilprff
			If Not Me.IsColumnNull(ColumnNames.PorcIPI_ilprff) Then
				objItensListaPrecoReferFornFinalInfo.PorcIPI_ilprff = Me.PorcIPI_ilprff
			End If
			If Not Me.IsColumnNull(ColumnNames.ValorIPI_ilprff) Then
				objItensListaPrecoReferFornFinalInfo.ValorIPI_ilprff = Me.ValorIPI_ilprff
			End If
			If Not Me.IsColumnNull(ColumnNames.PorcICMS_ilprff) Then
				objItensListaPrecoReferFornFinalInfo.PorcICMS_ilprff = Me.PorcICMS_ilprff
			End If
			If Not Me.IsColumnNull(ColumnNames.ValorICMS_ilprff) Then
				objItensListaPrecoReferFornFinalInfo.ValorICMS_ilprff = Me.ValorICMS_ilprff
			End If
			If Not Me.IsColumnNull(ColumnNames.PorcDifICMS_ilprff) Then
				objItensListaPrecoReferFornFinalInfo.PorcDifICMS_ilprff = Me.PorcDifICMS_ilprff
			End If
			If Not Me.IsColumnNull(ColumnNames.ValorDifICMS_ilprff) Then
				objItensListaPrecoReferFornFinalInfo.ValorDifICMS_ilprff = Me.ValorDifICMS_ilprff
			End If
			If Not Me.IsColumnNull(ColumnNames.PrecoFinal_ilprff) Then
				objItensListaPrecoReferFornFinalInfo.PrecoFinal_ilprff = Me.PrecoFinal_ilprff
			End If
			' Both are copied without a null check, unlike the double columns above.
			objItensListaPrecoReferFornFinalInfo.Data_ilprff = Me.Data_ilprff
			objItensListaPrecoReferFornFinalInfo.UsrAlt_ilprff = Me.UsrAlt_ilprff
		End If

		Return objItensListaPrecoReferFornFinalInfo
	End Function

#Region "Columns Names"
	''' <summary>
	''' Compile-time names of the columns, used by IsColumnNull, SetColumnNull and the where,
	''' aggregate and join builders; each constant equals the parameter name without its "@".
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		Public Const Num_ilprff As String = "Num_ilprff"
		Public Const NumIlprf_ilprff As String = "NumIlprf_ilprff"
		Public Const PorcIPI_ilprff As String = "PorcIPI_ilprff"
		Public Const ValorIPI_ilprff As String = "ValorIPI_ilprff"
		Public Const PorcICMS_ilprff As String = "PorcICMS_ilprff"
		Public Const ValorICMS_ilprff As String = "ValorICMS_ilprff"
		Public Const PorcDifICMS_ilprff As String = "PorcDifICMS_ilprff"
		Public Const ValorDifICMS_ilprff As String = "ValorDifICMS_ilprff"
		Public Const PrecoFinal_ilprff As String = "PrecoFinal_ilprff"
		Public Const Data_ilprff As String = "Data_ilprff"
		Public Const UsrAlt_ilprff As String = "UsrAlt_ilprff"
	End Class


	''' <summary>
	''' Repeats the ColumnNames strings as instance properties on a ComClass, while ColumnNames
	''' itself is marked ComVisible(False).
	''' </summary>
	<ComClass()>
	Public Class ItensListaPrecoReferFornFinalColumnNames

		Public ReadOnly Property Num_ilprff() As String
			Get
				Return "Num_ilprff"
			End Get
		End Property

		Public ReadOnly Property NumIlprf_ilprff() As String
			Get
				Return "NumIlprf_ilprff"
			End Get
		End Property

		Public ReadOnly Property PorcIPI_ilprff() As String
			Get
				Return "PorcIPI_ilprff"
			End Get
		End Property

		Public ReadOnly Property ValorIPI_ilprff() As String
			Get
				Return "ValorIPI_ilprff"
			End Get
		End Property

		Public ReadOnly Property PorcICMS_ilprff() As String
			Get
				Return "PorcICMS_ilprff"
			End Get
		End Property

		Public ReadOnly Property ValorICMS_ilprff() As String
			Get
				Return "ValorICMS_ilprff"
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_ilprff() As String
			Get
				Return "PorcDifICMS_ilprff"
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_ilprff() As String
			Get
				Return "ValorDifICMS_ilprff"
			End Get
		End Property

		Public ReadOnly Property PrecoFinal_ilprff() As String
			Get
				Return "PrecoFinal_ilprff"
			End Get
		End Property

		Public ReadOnly Property Data_ilprff() As String
			Get
				Return "Data_ilprff"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ilprff() As String
			Get
				Return "UsrAlt_ilprff"
			End Get
		End Property

	End Class


	''' <summary>
	''' Builds the column-names object on first call and returns that same instance on every later
	''' call for this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As ItensListaPrecoReferFornFinalColumnNames
		If (_ItensListaPrecoReferFornFinalColumnNamesCOM Is Nothing) Then
			_ItensListaPrecoReferFornFinalColumnNamesCOM = New ItensListaPrecoReferFornFinalColumnNames()
		End If

		Return _ItensListaPrecoReferFornFinalColumnNamesCOM
	End Function

	' Create a new object instance for the COM Interface
	Private _ItensListaPrecoReferFornFinalColumnNamesCOM As ItensListaPrecoReferFornFinalColumnNames

#End Region

#Region "Fields"
	''' <summary>
	''' Slots for the Field handles that the typed properties pass to GetField; each starts as
	''' Nothing.
	''' </summary>
	Private Class MyFields
		Public Property Num_ilprff As Field
		Public Property NumIlprf_ilprff As Field
		Public Property PorcIPI_ilprff As Field
		Public Property ValorIPI_ilprff As Field
		Public Property PorcICMS_ilprff As Field
		Public Property ValorICMS_ilprff As Field
		Public Property PorcDifICMS_ilprff As Field
		Public Property ValorDifICMS_ilprff As Field
		Public Property PrecoFinal_ilprff As Field
		Public Property Data_ilprff As Field
		Public Property UsrAlt_ilprff As Field
	End Class
#End Region

#Region "Where Properties"
	''' <summary>
	''' Typed accessors read and write the current row through the base GetX and SetX helpers, with
	''' GetField resolving the slot and column name; the setters change only the in-memory row.
	''' </summary>
	Public Overridable Property Num_ilprff As Integer
		Get
			Return CType(Me.GetInteger(Me.GetField(fields.Num_ilprff, "Num_ilprff")), Integer)
		End Get
		Set(value As Integer)
			Me.SetInteger(Me.GetField(fields.Num_ilprff, "Num_ilprff"), value)

		End Set
	End Property

	Public Overridable Property NumIlprf_ilprff As Integer
		Get

			Return CType(Me.GetInteger(Me.GetField(fields.NumIlprf_ilprff, "NumIlprf_ilprff")), Integer)

		End Get
		Set(Value As Integer)
			Me.SetInteger(Me.GetField(fields.NumIlprf_ilprff, "NumIlprf_ilprff"), Value)

		End Set
	End Property

	''' <summary>
	''' The double columns follow the same pattern; callers that must tell a null from 0 use
	''' IsColumnNull or the s_ string property first.
	''' </summary>
	Public Overridable Property PorcIPI_ilprff As Double
		Get
			Return CType(Me.GetDouble(Me.GetField(fields.PorcIPI_ilprff, "PorcIPI_ilprff")), Double)
		End Get
		Set
			Me.SetDouble(Me.GetField(fields.PorcIPI_ilprff, "PorcIPI_ilprff"), value)

		End Set
	End Property

	Public Overridable Property ValorIPI_ilprff As Double
		Get
			Return CType(Me.GetDouble(Me.GetField(fields.ValorIPI_ilprff, "ValorIPI_ilprff")), Double)
		End Get
		Set
			Me.SetDouble(Me.GetField(fields.ValorIPI_ilprff, "ValorIPI_ilprff"), value)

		End Set
	End Property

	Public Overridable Property PorcICMS_ilprff As Double
		Get
			Return CType(Me.GetDouble(Me.GetField(fields.PorcICMS_ilprff, "PorcICMS_ilprff")), Double)
		End Get
		Set
			Me.SetDouble(Me.GetField(fields.PorcICMS_ilprff, "PorcICMS_ilprff"), value)

		End Set
	End Property

	Public Overridable Property ValorICMS_ilprff As Double
		Get
			Return CType(Me.GetDouble(Me.GetField(fields.ValorICMS_ilprff, "ValorICMS_ilprff")), Double)
		End Get
		Set
			Me.SetDouble(Me.GetField(fields.ValorICMS_ilprff, "ValorICMS_ilprff"), value)

		End Set
	End Property

	Public Overridable Property PorcDifICMS_ilprff As Double
		Get
			Return CType(Me.GetDouble(Me.GetField(fields.PorcDifICMS_ilprff, "PorcDifICMS_ilprff")), Double)
		End Get
		Set
			Me.SetDouble(Me.GetField(fields.PorcDifICMS_ilprff, "PorcDifICMS_ilprff"), value)

		End Set
	End Property

	Public Overridable Property ValorDifICMS_ilprff As Double
		Get
			Return CType(Me.GetDouble(Me.GetField(fields.ValorDifICMS_ilprff, "ValorDifICMS_ilprff")), Double)
		End Get
		Set
			Me.SetDouble(Me.GetField(fields.ValorDifICMS_ilprff, "ValorDifICMS_ilprff"), value)

		End Set
	End Property

	Public Overridable Property PrecoFinal_ilprff As Double
		Get
			Return CType(Me.GetDouble(Me.GetField(fields.PrecoFinal_ilprff, "PrecoFinal_ilprff")), Double)
		End Get
		Set
			Me.SetDouble(Me.GetField(fields.PrecoFinal_ilprff, "PrecoFinal_ilprff"), value)

		End Set
	End Property

	''' <summary>
	''' Read directly from the current row, the same way as the other typed columns.
	''' </summary>
	Public Overridable Property Data_ilprff As DateTime
		Get
			Return CType(Me.GetDateTime(Me.GetField(fields.Data_ilprff, "Data_ilprff")), DateTime)
		End Get
		Set
			Me.SetDateTime(Me.GetField(fields.Data_ilprff, "Data_ilprff"), value)

		End Set
	End Property

	Public Overridable Property UsrAlt_ilprff As String
		Get
			Return CType(Me.GetString(Me.GetField(fields.UsrAlt_ilprff, "UsrAlt_ilprff")), String)
		End Get
		Set
			Me.SetString(Me.GetField(fields.UsrAlt_ilprff, "UsrAlt_ilprff"), value)

		End Set
	End Property

#End Region

#Region "String Properties"


	''' <summary>
	''' The string properties map null to an empty string and back. Reading a null column returns
	''' "", and assigning "" sets the column to null, so "" round-trips as null rather than as a
	''' value.
	''' </summary>
	Public Overridable Property s_Num_ilprff As String
		Get
			If Me.IsColumnNull(ColumnNames.Num_ilprff) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.Num_ilprff, "Num_ilprff"))
			End If

		End Get
		Set(value As String)
			' Any non-empty text is converted by SetIntegerAsString and then stored through the
			' typed setter, so it goes through the same write path as a direct assignment.
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.Num_ilprff)
			Else
				Me.Num_ilprff = Me.SetIntegerAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_NumIlprf_ilprff As String
		Get
			If Me.IsColumnNull(ColumnNames.NumIlprf_ilprff) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumIlprf_ilprff, "NumIlprf_ilprff"))
			End If

		End Get
		Set(Value As String)
			If (String.Empty = Value) Then
				Me.SetColumnNull(ColumnNames.NumIlprf_ilprff)
			Else
				Me.NumIlprf_ilprff = Me.SetIntegerAsString(Value)
			End If

		End Set
	End Property

	Public Overridable Property s_PorcIPI_ilprff As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcIPI_ilprff) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.PorcIPI_ilprff, "PorcIPI_ilprff"))
			End If

		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.PorcIPI_ilprff)
			Else
				Me.PorcIPI_ilprff = Me.SetDoubleAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_ValorIPI_ilprff As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorIPI_ilprff) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.ValorIPI_ilprff, "ValorIPI_ilprff"))
			End If

		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.ValorIPI_ilprff)
			Else
				Me.ValorIPI_ilprff = Me.SetDoubleAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_PorcICMS_ilprff As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcICMS_ilprff) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.PorcICMS_ilprff, "PorcICMS_ilprff"))
			End If

		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.PorcICMS_ilprff)
			Else
				Me.PorcICMS_ilprff = Me.SetDoubleAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_ValorICMS_ilprff As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorICMS_ilprff) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.ValorICMS_ilprff, "ValorICMS_ilprff"))
			End If

		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.ValorICMS_ilprff)
			Else
				Me.ValorICMS_ilprff = Me.SetDoubleAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_PorcDifICMS_ilprff As String
		Get
			If Me.IsColumnNull(ColumnNames.PorcDifICMS_ilprff) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.PorcDifICMS_ilprff, "PorcDifICMS_ilprff"))
			End If

		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.PorcDifICMS_ilprff)
			Else
				Me.PorcDifICMS_ilprff = Me.SetDoubleAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_ValorDifICMS_ilprff As String
		Get
			If Me.IsColumnNull(ColumnNames.ValorDifICMS_ilprff) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.ValorDifICMS_ilprff, "ValorDifICMS_ilprff"))
			End If

		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.ValorDifICMS_ilprff)
			Else
				Me.ValorDifICMS_ilprff = Me.SetDoubleAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_PrecoFinal_ilprff As String
		Get
			If Me.IsColumnNull(ColumnNames.PrecoFinal_ilprff) Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.PrecoFinal_ilprff, "PrecoFinal_ilprff"))
			End If

		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.PrecoFinal_ilprff)
			Else
				Me.PrecoFinal_ilprff = Me.SetDoubleAsString(value)
			End If

		End Set
	End Property

	Public Overridable Property s_Data_ilprff As String
		Get
			If Me.IsColumnNull(ColumnNames.Data_ilprff) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.Data_ilprff, "Data_ilprff"))
			End If

		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.Data_ilprff)
			Else
				Me.Data_ilprff = Me.SetDateTimeAsString(value)
			End If

		End Set
	End Property

	''' <summary>
	''' Because "" means null here, this property cannot store an empty string as the user column's
	''' value; it stores a null instead.
	''' </summary>
	Public Overridable Property s_UsrAlt_ilprff As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_ilprff) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrAlt_ilprff, "UsrAlt_ilprff"))
			End If

		End Get
		Set
			' Assigning "" makes the column null, which ValidaDadosNotNull then reports once the
			' row is copied to an info and validated.
			If (String.Empty = value) Then
				Me.SetColumnNull(ColumnNames.UsrAlt_ilprff)
			Else
				Me.UsrAlt_ilprff = Me.SetStringAsString(value)
			End If

		End Set
	End Property


#End Region

#Region "Private Methods"
#Region "Source Functions"


	''' <summary>
	''' Names the key column for the base class; Num_ilprff is the only key column, matching the
	''' single parameter in the delete command.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Num_ilprff"}

	End Function


	''' <summary>
	''' The same column is the identity, which is why the insert command leaves it out of the column
	''' list and reads it back from SCOPE_IDENTITY.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_ilprff"
	End Function

#End Region

#End Region

#Region "Join Functionality and Classes"

	''' <summary>
	''' Provides the easy access to the where clause items and the AddJoinCondition method.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause
		''' <summary>
		''' Wraps one JoinParameter; every condition and result column set through this clause is
		''' stored on that object, not on the clause.
		''' </summary>
		Public Sub New(JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Created on first use and bound to the same JoinParameter as this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

#Region "JoinClause TearOff's"
		''' <summary>
		''' Unlike the where tear-offs, these getters look for an existing condition first, so
		''' reading the same column twice returns one condition instead of adding a second.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Num_ilprff() As JoinCondition
				Get

					Dim where As JoinCondition

					' The lookup key is the bare column name, the same text AddJoinCondition
					' builds when FromJoinClause is Nothing.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_ilprff) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_ilprff)
					Else
						' A new condition starts as Equal and names this entity's table in its
						' last argument; it is added to the JoinParameter so later reads find it.
						where = New JoinCondition(ColumnNames.Num_ilprff, Parameters.Num_ilprff, "", (Talledex.UAU.DAL.WhereParameter.Operand.Equal), False, Nothing, "ItensListaPrecoReferFornFinal")
						Me._clause.AddJoinCondition(where)
					End If


					Return where
				End Get
			End Property

			Public ReadOnly Property NumIlprf_ilprff() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumIlprf_ilprff) Then
						where = Me._clause.JoinConditions(ColumnNames.NumIlprf_ilprff)
					Else
						where = New JoinCondition(ColumnNames.NumIlprf_ilprff, Parameters.NumIlprf_ilprff, "", (Talledex.UAU.DAL.WhereParameter.Operand.Equal), False, Nothing, "ItensListaPrecoReferFornFinal")
						Me._clause.AddJoinCondition(where)
					End If


					Return where
				End Get
			End Property

			Public ReadOnly Property PorcIPI_ilprff() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcIPI_ilprff) Then
						where = Me._clause.JoinConditions(ColumnNames.PorcIPI_ilprff)
					Else
						where = New JoinCondition(ColumnNames.PorcIPI_ilprff, Parameters.PorcIPI_ilprff, "", (Talledex.UAU.DAL.WhereParameter.Operand.Equal), False, Nothing, "ItensListaPrecoReferFornFinal")
						Me._clause.AddJoinCondition(where)
					End If


					Return where
				End Get
			End Property

			Public ReadOnly Property ValorIPI_ilprff() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorIPI_ilprff) Then
						where = Me._clause.JoinConditions(ColumnNames.ValorIPI_ilprff)
					Else
						where = New JoinCondition(ColumnNames.ValorIPI_ilprff, Parameters.ValorIPI_ilprff, "", (Talledex.UAU.DAL.WhereParameter.Operand.Equal), False, Nothing, "ItensListaPrecoReferFornFinal")
						Me._clause.AddJoinCondition(where)
					End If


					Return where
				End Get
			End Property

			Public ReadOnly Property PorcICMS_ilprff() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcICMS_ilprff) Then
						where = Me._clause.JoinConditions(ColumnNames.PorcICMS_ilprff)
					Else
						where = New JoinCondition(ColumnNames.PorcICMS_ilprff, Parameters.PorcICMS_ilprff, "", (Talledex.UAU.DAL.WhereParameter.Operand.Equal), False, Nothing, "ItensListaPrecoReferFornFinal")
						Me._clause.AddJoinCondition(where)
					End If


					Return where
				End Get
			End Property

			Public ReadOnly Property ValorICMS_ilprff() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorICMS_ilprff) Then
						where = Me._clause.JoinConditions(ColumnNames.ValorICMS_ilprff)
					Else
						where = New JoinCondition(ColumnNames.ValorICMS_ilprff, Parameters.ValorICMS_ilprff, "", (Talledex.UAU.DAL.WhereParameter.Operand.Equal), False, Nothing, "ItensListaPrecoReferFornFinal")
						Me._clause.AddJoinCondition(where)
					End If


					Return where
				End Get
			End Property

			Public ReadOnly Property PorcDifICMS_ilprff() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcDifICMS_ilprff) Then
						where = Me._clause.JoinConditions(ColumnNames.PorcDifICMS_ilprff)
					Else
						where = New JoinCondition(ColumnNames.PorcDifICMS_ilprff, Parameters.PorcDifICMS_ilprff, "", (Talledex.UAU.DAL.WhereParameter.Operand.Equal), False, Nothing, "ItensListaPrecoReferFornFinal")
						Me._clause.AddJoinCondition(where)
					End If


					Return where
				End Get
			End Property

			Public ReadOnly Property ValorDifICMS_ilprff() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorDifICMS_ilprff) Then
						where = Me._clause.JoinConditions(ColumnNames.ValorDifICMS_ilprff)
					Else
						where = New JoinCondition(ColumnNames.ValorDifICMS_ilprff, Parameters.ValorDifICMS_ilprff, "", (Talledex.UAU.DAL.WhereParameter.Operand.Equal), False, Nothing, "ItensListaPrecoReferFornFinal")
						Me._clause.AddJoinCondition(where)
					End If


					Return where
				End Get
			End Property

			Public ReadOnly Property PrecoFinal_ilprff() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PrecoFinal_ilprff) Then
						where = Me._clause.JoinConditions(ColumnNames.PrecoFinal_ilprff)
					Else
						where = New JoinCondition(ColumnNames.PrecoFinal_ilprff, Parameters.PrecoFinal_ilprff, "", (Talledex.UAU.DAL.WhereParameter.Operand.Equal), False, Nothing, "ItensListaPrecoReferFornFinal")
						Me._clause.AddJoinCondition(where)
					End If


					Return where
				End Get
			End Property

			Public ReadOnly Property Data_ilprff() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Data_ilprff) Then
						where = Me._clause.JoinConditions(ColumnNames.Data_ilprff)
					Else
						where = New JoinCondition(ColumnNames.Data_ilprff, Parameters.Data_ilprff, "", (Talledex.UAU.DAL.WhereParameter.Operand.Equal), False, Nothing, "ItensListaPrecoReferFornFinal")
						Me._clause.AddJoinCondition(where)
					End If


					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_ilprff() As JoinCondition
				Get

					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_ilprff) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrAlt_ilprff)
					Else
						where = New JoinCondition(ColumnNames.UsrAlt_ilprff, Parameters.UsrAlt_ilprff, "", (Talledex.UAU.DAL.WhereParameter.Operand.Equal), False, Nothing, "ItensListaPrecoReferFornFinal")
						Me._clause.AddJoinCondition(where)
					End If


					Return where
				End Get
			End Property


			Private _clause As Talledex.UAU.DAL.JoinParameter
		End Class

#End Region

		''' <summary>
		''' Adds a column name to the select columns.
		''' </summary>
		''' <param name="ColumnName">Column name to add.</param>
		''' <remarks></remarks>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Result columns belong to the JoinParameter, so they outlive this clause object.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Clears all previously added columns.
		''' </summary>
		''' <remarks>When adding an join the default behavior of the Join Clause for
		''' the Result columns, it's to get ALL columns.</remarks>
		Public Sub ClearResultColumn()
			' Affects only the result column list, not the join conditions.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Removes any added item to condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' Clears the stored conditions and the cache slots together, so no property can return
			' a condition the JoinParameter no longer holds.
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_ilprff_J = Nothing
			Me._NumIlprf_ilprff_J = Nothing
			Me._PorcIPI_ilprff_J = Nothing
			Me._ValorIPI_ilprff_J = Nothing
			Me._PorcICMS_ilprff_J = Nothing
			Me._ValorICMS_ilprff_J = Nothing
			Me._PorcDifICMS_ilprff_J = Nothing
			Me._ValorDifICMS_ilprff_J = Nothing
			Me._PrecoFinal_ilprff_J = Nothing
			Me._Data_ilprff_J = Nothing
			Me._UsrAlt_ilprff_J = Nothing
		End Sub

		''' <summary>
		''' Permite adicionar join entre tabelas. Deve ser utilizado com o método da classe ListJoinsParameter ao incluir join a partir da primeira tabela.
		''' </summary>
		''' <param name="FromJoinClause">Quando nothing este argumento assume ColumnParameter como coluna da primeira tabela. Quando informada a next join clause está inclui a coluna ColumnParameter da junção anterior na _referencia.ColumnParameter da condição de with da junção atual</param>
		''' <param name="ColumnParameter">Deve informar coluna da tabela da junção anterior(FromJoinClause) quando informada ou a coluna da primeira tabela quando FromJoinClause =Nothing</param>
		''' <param name="Operand">Cria a condição de With entre as junções sendo:  junçãoAnterior(ColumnParameter) Operand junçãoAtual(Talledex.UAU.DAL.JoinCondition.ColumnParameter)</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim joinPR As JoinCondition

			Dim Key As String
			' Builds the dictionary key from the parameter's name without its "@". With
			' FromJoinClause Nothing and Parameters.NumIlprf_ilprff the key is "NumIlprf_ilprff";
			' with a previous clause whose alias is "L" it becomes "[L].[NumIlprf_ilprff]".
			If FromJoinClause Is Nothing Then
				Key = ColumnParameter.Name.Replace("@", "")
			Else
				Key = String.Concat("[", FromJoinClause._joinparameter.JoinedAlias, "].[", ColumnParameter.Name.Replace("@", ""), "]")
			End If

			' An existing key returns the stored condition unchanged, so a second call with a
			' different Operand does not change the operand already set.
			If Me._joinparameter.JoinConditions.ContainsKey(Key) Then
				joinPR = Me._joinparameter.JoinConditions(Key)
			Else
				' Unlike the tear-off conditions, this one passes Nothing for the table name.
				joinPR = New JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joinPR)
			End If

			Return joinPR
		End Function

		''' <summary>
		''' The wrapped JoinParameter and the lazily built tear-off; both are per clause object.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As JoinClause.TearOffJoinParameter

		''' <summary>
		''' Memoised over the tear-off; since the tear-off also reuses stored conditions, the result
		''' stays the same even after this cache is lost.
		''' </summary>
		Public ReadOnly Property Num_ilprff() As JoinCondition
			Get
				If _Num_ilprff_J Is Nothing Then
					_Num_ilprff_J = TearOff.Num_ilprff
				End If
				Return _Num_ilprff_J
			End Get
		End Property

		Public ReadOnly Property NumIlprf_ilprff() As JoinCondition
			Get
				If _NumIlprf_ilprff_J Is Nothing Then
					_NumIlprf_ilprff_J = TearOff.NumIlprf_ilprff
				End If
				Return _NumIlprf_ilprff_J
			End Get
		End Property

		Public ReadOnly Property PorcIPI_ilprff() As JoinCondition
			Get
				If _PorcIPI_ilprff_J Is Nothing Then
					_PorcIPI_ilprff_J = TearOff.PorcIPI_ilprff
				End If
				Return _PorcIPI_ilprff_J
			End Get
		End Property

		Public ReadOnly Property ValorIPI_ilprff() As JoinCondition
			Get
				If _ValorIPI_ilprff_J Is Nothing Then
					_ValorIPI_ilprff_J = TearOff.ValorIPI_ilprff
				End If
				Return _ValorIPI_ilprff_J
			End Get
		End Property

		Public ReadOnly Property PorcICMS_ilprff() As JoinCondition
			Get
				If _PorcICMS_ilprff_J Is Nothing Then
					_PorcICMS_ilprff_J = TearOff.PorcICMS_ilprff
				End If
				Return _PorcICMS_ilprff_J
			End Get
		End Property

		Public ReadOnly Property ValorICMS_ilprff() As JoinCondition
			Get
				If _ValorICMS_ilprff_J Is Nothing Then
					_ValorICMS_ilprff_J = TearOff.ValorICMS_ilprff
				End If
				Return _ValorICMS_ilprff_J
			End Get
		End Property

		Public ReadOnly Property PorcDifICMS_ilprff() As JoinCondition
			Get
				If _PorcDifICMS_ilprff_J Is Nothing Then
					_PorcDifICMS_ilprff_J = TearOff.PorcDifICMS_ilprff
				End If
				Return _PorcDifICMS_ilprff_J
			End Get
		End Property

		Public ReadOnly Property ValorDifICMS_ilprff() As JoinCondition
			Get
				If _ValorDifICMS_ilprff_J Is Nothing Then
					_ValorDifICMS_ilprff_J = TearOff.ValorDifICMS_ilprff
				End If
				Return _ValorDifICMS_ilprff_J
			End Get
		End Property

		Public ReadOnly Property PrecoFinal_ilprff() As JoinCondition
			Get
				If _PrecoFinal_ilprff_J Is Nothing Then
					_PrecoFinal_ilprff_J = TearOff.PrecoFinal_ilprff
				End If
				Return _PrecoFinal_ilprff_J
			End Get
		End Property

		Public ReadOnly Property Data_ilprff() As JoinCondition
			Get
				If _Data_ilprff_J Is Nothing Then
					_Data_ilprff_J = TearOff.Data_ilprff
				End If
				Return _Data_ilprff_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_ilprff() As JoinCondition
			Get
				If _UsrAlt_ilprff_J Is Nothing Then
					_UsrAlt_ilprff_J = TearOff.UsrAlt_ilprff
				End If
				Return _UsrAlt_ilprff_J
			End Get
		End Property

		''' <summary>
		''' Cache slots for the memoised join properties; ClearJoinConditions sets them all back to
		''' Nothing.
		''' </summary>
		Private _Num_ilprff_J As JoinCondition = Nothing
		Private _NumIlprf_ilprff_J As JoinCondition = Nothing
		Private _PorcIPI_ilprff_J As JoinCondition = Nothing
		Private _ValorIPI_ilprff_J As JoinCondition = Nothing
		Private _PorcICMS_ilprff_J As JoinCondition = Nothing
		Private _ValorICMS_ilprff_J As JoinCondition = Nothing
		Private _PorcDifICMS_ilprff_J As JoinCondition = Nothing
		Private _ValorDifICMS_ilprff_J As JoinCondition = Nothing
		Private _PrecoFinal_ilprff_J As JoinCondition = Nothing
		Private _Data_ilprff_J As JoinCondition = Nothing
		Private _UsrAlt_ilprff_J As JoinCondition = Nothing

	End Class

	''' <summary>
	''' Provides the easy access to the where clause items and the AddJoinCondition, AddResultColumn and ClearResultColumn methods
	''' for the ListJoinsParameter class.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns a new JoinClause on every read, so its cache slots and tear-off start empty each
		''' time, while the conditions themselves persist on the shared JoinParameter.
		''' </summary>
		Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get

				If MyBase.Contains(JoinedAlias) Then
					' Only an alias already held by the list is wrapped; any other alias gives
					' Nothing, so callers must check the result before use.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing
			End Get
		End Property

	End Class

#End Region
End Class
