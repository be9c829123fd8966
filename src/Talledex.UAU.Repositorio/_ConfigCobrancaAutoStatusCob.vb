' Maps the ConfigCobrancaAutoStatusCob table, with two integer key columns (CodigoStc_ccasc,
' NumCca_ccasc), a VarChar(8) user column and a date column, onto an ADODB-backed entity. Typed
' properties read and write the current row through GetField, using the column names held in
' ColumnNames. The Where, Aggregate and Joins builders are created lazily, are bound to the
' entity, and register conditions on Query the first time a column accessor is read. The insert,
' update and delete commands all draw their parameters from the shared Parameters factory. The
' Info-based methods validate an Info object and then either hand it to the base class or copy it
' into the loaded rows.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports UAUADODB
Imports System.Data
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract base for the table entity; Delete(Info) instantiates ConfigCobrancaAutoStatusCob, the
''' concrete type. Per-instance state is the field slots plus the lazily built clause, join and
''' column-name objects, each created once and reused for the life of the entity.
''' </summary>
Public MustInherit Class _ConfigCobrancaAutoStatusCob
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column; every typed property below passes its slot to GetField
	''' together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Private _columnNamesCOM As ConfigCobrancaAutoStatusCobColumnNames

	Public Sub New()
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey and the generated INSERT
		' and DELETE text, and it is the source key under which where parameters are registered.
		Me.QuerySource = "ConfigCobrancaAutoStatusCob"
	End Sub

	#Region "Where Clause"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per clause. Its getters differ from the clause's own getters in that every
		''' read registers another condition.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
			<System.Runtime.InteropServices.ComVisible(False)> _
			Public Class TearOffWhereParameter

				Public Sub New (ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
				
	
				Public ReadOnly Property NumCca_ccasc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCca_ccasc, Parameters.NumCca_ccasc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property CodigoStc_ccasc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoStc_ccasc, Parameters.CodigoStc_ccasc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property UsrCad_ccasc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ccasc, Parameters.UsrCad_ccasc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property DataCad_ccasc() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ccasc, Parameters.DataCad_ccasc, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause as WhereClause
			End Class
		#End Region	

		''' <summary>
		''' The first read registers the condition through TearOff and caches it. Later reads return
		''' that same object, so repeated reads add only one condition until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property NumCca_ccasc() As WhereParameter 
			Get
				If _NumCca_ccasc_W Is Nothing Then
					_NumCca_ccasc_W = TearOff.NumCca_ccasc
				End If
				Return _NumCca_ccasc_W
			End Get
		End Property

		Public ReadOnly Property CodigoStc_ccasc() As WhereParameter 
			Get
				If _CodigoStc_ccasc_W Is Nothing Then
					_CodigoStc_ccasc_W = TearOff.CodigoStc_ccasc
				End If
				Return _CodigoStc_ccasc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ccasc() As WhereParameter 
			Get
				If _UsrCad_ccasc_W Is Nothing Then
					_UsrCad_ccasc_W = TearOff.UsrCad_ccasc
				End If
				Return _UsrCad_ccasc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ccasc() As WhereParameter 
			Get
				If _DataCad_ccasc_W Is Nothing Then
					_DataCad_ccasc_W = TearOff.DataCad_ccasc
				End If
				Return _DataCad_ccasc_W
			End Get
		End Property

		Private _NumCca_ccasc_W As WhereParameter = Nothing
		Private _CodigoStc_ccasc_W As WhereParameter = Nothing
		Private _UsrCad_ccasc_W As WhereParameter = Nothing
		Private _DataCad_ccasc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the four cached conditions so the next read registers new ones. It also flushes
		''' every where parameter from Query, including any added directly through TearOff.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumCca_ccasc_W = Nothing
			_CodigoStc_ccasc_W = Nothing
			_UsrCad_ccasc_W = Nothing
			_DataCad_ccasc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	

	''' <summary>
	''' The same WhereClause lives as long as the entity, so conditions from an earlier query remain
	''' until Where.WhereClauseReset is called.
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
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

	#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property NumCca_ccasc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCca_ccasc, Parameters.NumCca_ccasc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodigoStc_ccasc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoStc_ccasc, Parameters.CodigoStc_ccasc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_ccasc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ccasc, Parameters.UsrCad_ccasc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_ccasc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ccasc, Parameters.DataCad_ccasc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	#End Region	

		''' <summary>
		''' Cached after the first read; AggregateClauseReset clears the cache and flushes Query's
		''' aggregate list.
		''' </summary>
		Public ReadOnly Property NumCca_ccasc() As AggregateParameter 
			Get
				If _NumCca_ccasc_W Is Nothing Then
					_NumCca_ccasc_W = TearOff.NumCca_ccasc
				End If
				Return _NumCca_ccasc_W
			End Get
		End Property

		Public ReadOnly Property CodigoStc_ccasc() As AggregateParameter 
			Get
				If _CodigoStc_ccasc_W Is Nothing Then
					_CodigoStc_ccasc_W = TearOff.CodigoStc_ccasc
				End If
				Return _CodigoStc_ccasc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ccasc() As AggregateParameter 
			Get
				If _UsrCad_ccasc_W Is Nothing Then
					_UsrCad_ccasc_W = TearOff.UsrCad_ccasc
				End If
				Return _UsrCad_ccasc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ccasc() As AggregateParameter 
			Get
				If _DataCad_ccasc_W Is Nothing Then
					_DataCad_ccasc_W = TearOff.DataCad_ccasc
				End If
				Return _DataCad_ccasc_W
			End Get
		End Property

		Private _NumCca_ccasc_W As AggregateParameter = Nothing
		Private _CodigoStc_ccasc_W As AggregateParameter = Nothing
		Private _UsrCad_ccasc_W As AggregateParameter = Nothing
		Private _DataCad_ccasc_W As AggregateParameter = Nothing

		Public Sub AggregateClauseReset()

		_NumCca_ccasc_W = Nothing
		_CodigoStc_ccasc_W = Nothing
		_UsrCad_ccasc_W = Nothing
		_DataCad_ccasc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

	''' <summary>
	''' Lazily created, bound to Me, and kept for the life of the entity.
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
	''' Builds the column list and the placeholder list from the same parameter collection, so the
	''' columns and the ? marks line up by position. With the four parameters from CreateParameters
	''' the text becomes INSERT INTO [ConfigCobrancaAutoStatusCob]
	''' ([NumCca_ccasc],[CodigoStc_ccasc],[UsrCad_ccasc],[DataCad_ccasc]) VALUES (?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As Command = New CommandClass()
		Dim strSQL As StringBuilder = New StringBuilder()
		Dim strSQLValues As StringBuilder = New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

	
		'VERIFICAR SE HA PARAMETROS DEFINIDOS PARA SEREM INCLUIDOS
		CreateParameters(cmd)
		For Each objParameter As Parameter In cmd.Parameters
			' The column name is the parameter name without "@", so "@UsrCad_ccasc" becomes
			' [UsrCad_ccasc].
			strSQL.Append("[")
			strSQL.Append(objParameter.Name.Replace("@", ""))
			strSQL.Append("],")
			strSQLValues.Append("?,")
		Next        
	
		' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
		' appends four parameters, so neither builder is empty at this point.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQL.ToString(0, strSQL.Length - 1), strSQLValues.ToString(0, strSQLValues.Length - 1))
		Return cmd

	End Function	
	
	''' <summary>
	''' Passes the full four-parameter collection, key columns included, to GetSQLUpdate, which
	''' produces the statement text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
	
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
		Return cmd
		
	End Function	
	
	
	''' <summary>
	''' Appends only the two key parameters. The declaration text from CriaDeclaracaoParametros
	''' comes first, and the DELETE statement filtered by GetWherePrimaryKey is added after it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSQL As StringBuilder = New StringBuilder()
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
	
		cmd.Parameters.Append(Parameters.NumCca_ccasc)
		cmd.Parameters.Append(Parameters.CodigoStc_ccasc)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	
			cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		Return cmd
		
	End Function	

	''' <summary>
	''' Fixed order: NumCca_ccasc, CodigoStc_ccasc, UsrCad_ccasc, DataCad_ccasc. This order sets the
	''' column order of the generated INSERT.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(Parameters.NumCca_ccasc)
		cmd.Parameters.Append(Parameters.CodigoStc_ccasc)
		cmd.Parameters.Append(Parameters.UsrCad_ccasc)
		cmd.Parameters.Append(Parameters.DataCad_ccasc)
	End Sub
	
	''' <summary>
	''' The key column names, listed with CodigoStc_ccasc first, matching the argument order of
	''' LoadByPrimaryKey and Delete.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodigoStc_ccasc", "NumCca_ccasc"}
	End Function

	''' <summary>
	''' Positions the cursor by rewinding and calling MoveNext repeatedly, so the cost grows with
	''' the index.
	''' </summary>
	Public Overloads Sub Item(ByVal Index As Integer)

		' An index at or past RowCount performs RowCount - 1 moves and leaves the cursor on
		' the last row. Zero or a negative index selects the first row. Any other index moves
		' that many times from the first row, so Index 2 lands on the third row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i as integer = 0 To (Me.RowCount - 2)
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i as integer = 0 To (Index - 1)
				Me.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' Created on first read and registered with Query through SetJoins exactly once; later reads
	''' return the same proxy.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
					_joins = New JoinsProxy
					Me.Query.SetJoins(_joins)
			
			End If
			Return _joins
			
		End Get
	End Property

	#Region "Joins Proxy"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Each read wraps the stored JoinParameter in a new JoinClause, or returns Nothing for an
		''' unknown alias. The _J caches on JoinClause therefore start empty on every read, while
		''' the tear-off still finds existing conditions by column name and adds no duplicates.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause			
			Get
				Dim join As JoinClause			
	
	            If Me.Contains(JoinedAlias) Then
					join = New JoinClause(MyBase.Item(JoinedAlias))	
				Else
					join = Nothing
				End If
	            
	            Return join
	        End Get
		End Property
	End Class
	#End Region

	#Region "Join Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		#Region "JoinConditions TearOffs"
		
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property NumCca_ccasc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCca_ccasc) Then
					where = Me._clause.JoinConditions(ColumnNames.NumCca_ccasc)
				Else
					where = New JoinCondition(ColumnNames.NumCca_ccasc, Parameters.NumCca_ccasc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAutoStatusCob")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property CodigoStc_ccasc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodigoStc_ccasc) Then
					where = Me._clause.JoinConditions(ColumnNames.CodigoStc_ccasc)
				Else
					where = New JoinCondition(ColumnNames.CodigoStc_ccasc, Parameters.CodigoStc_ccasc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAutoStatusCob")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_ccasc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ccasc) Then
					where = Me._clause.JoinConditions(ColumnNames.UsrCad_ccasc)
				Else
					where = New JoinCondition(ColumnNames.UsrCad_ccasc, Parameters.UsrCad_ccasc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAutoStatusCob")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_ccasc() As JoinCondition
			Get
				Dim where As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ccasc) Then
					where = Me._clause.JoinConditions(ColumnNames.DataCad_ccasc)
				Else
					where = New JoinCondition(ColumnNames.DataCad_ccasc, Parameters.DataCad_ccasc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigCobrancaAutoStatusCob")
					Me._clause.AddJoinCondition(where)
				End If
				Return where
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Adds a column of the joined table to the result columns kept on the JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
	
		''' <summary>
		''' Empties the condition dictionary and the four cached references, so the next column read
		''' creates a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumCca_ccasc_J = Nothing
			_CodigoStc_ccasc_J = Nothing
			_UsrCad_ccasc_J = Nothing
			_DataCad_ccasc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		
			Dim where As JoinCondition
			Dim tableName As String
			
			If FromJoinClause Is Nothing Then
				tableName = ColumnParameter.Name.Replace("@", "")
			Else
				tableName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & _
					 		"[" & ColumnParameter.Name.Replace("@", "") & "]"	
			End If
			
			' When the key already exists, the stored condition is returned and the Operand
			' argument is ignored.
			If _joinparameter.JoinConditions.ContainsKey(tableName) Then
				where = _joinparameter.JoinConditions(tableName)
			Else
				where = New JoinCondition(tableName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(where)
			End If
			
			Return where
		End Function		


		''' <summary>
		''' Cached per JoinClause instance; ClearJoinConditions resets it.
		''' </summary>
		Public ReadOnly Property NumCca_ccasc() As JoinCondition
			Get
				If _NumCca_ccasc_J Is Nothing Then
					_NumCca_ccasc_J = TearOff.NumCca_ccasc
				End If
				Return _NumCca_ccasc_J
			End Get
		End Property

		Public ReadOnly Property CodigoStc_ccasc() As JoinCondition
			Get
				If _CodigoStc_ccasc_J Is Nothing Then
					_CodigoStc_ccasc_J = TearOff.CodigoStc_ccasc
				End If
				Return _CodigoStc_ccasc_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_ccasc() As JoinCondition
			Get
				If _UsrCad_ccasc_J Is Nothing Then
					_UsrCad_ccasc_J = TearOff.UsrCad_ccasc
				End If
				Return _UsrCad_ccasc_J
			End Get
		End Property

		Public ReadOnly Property DataCad_ccasc() As JoinCondition
			Get
				If _DataCad_ccasc_J Is Nothing Then
					_DataCad_ccasc_J = TearOff.DataCad_ccasc
				End If
				Return _DataCad_ccasc_J
			End Get
		End Property

		Private _NumCca_ccasc_J As JoinCondition = Nothing
		Private _CodigoStc_ccasc_J As JoinCondition = Nothing
		Private _UsrCad_ccasc_J As JoinCondition = Nothing
		Private _DataCad_ccasc_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	End Class
	#End Region	

#Region "Parameters"
	''' <summary>
	''' Every shared getter calls CriaADODBAParameter anew with name, SQL type and size, rather than
	''' caching a result.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters 

		Public Shared ReadOnly Property NumCca_ccasc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCca_ccasc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodigoStc_ccasc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodigoStc_ccasc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_ccasc As UAUADODB.Parameter
			Get
				' UsrCad_ccasc is the only variable-length column and is given size 8; the other
				' columns pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ccasc", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_ccasc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ccasc", SqlDbType.DateTime, 0)
			End Get
		End Property

End class		
#End Region	

#Region "ColumnNames"
	<Microsoft.VisualBasic.ComClass()> _
        Public Class ConfigCobrancaAutoStatusCobColumnNames

            Public ReadOnly Property NumCca_ccasc As String
                Get
                    Return "NumCca_ccasc"
                End Get
            End Property

            Public ReadOnly Property CodigoStc_ccasc As String
                Get
                    Return "CodigoStc_ccasc"
                End Get
            End Property

            Public ReadOnly Property UsrCad_ccasc As String
                Get
                    Return "UsrCad_ccasc"
                End Get
            End Property

            Public ReadOnly Property DataCad_ccasc As String
                Get
                    Return "DataCad_ccasc"
                End Get
            End Property

    End Class
	''' <summary>
	''' These constants are the keys used by GetField, IsColumnNull, SetColumnNull and the where and
	''' join builders.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>Public Class ColumnNames
		
        Public Const NumCca_ccasc As String = "NumCca_ccasc"
        Public Const CodigoStc_ccasc As String = "CodigoStc_ccasc"
        Public Const UsrCad_ccasc As String = "UsrCad_ccasc"
        Public Const DataCad_ccasc As String = "DataCad_ccasc"

	End Class

	''' <summary>
	''' Builds the COM column-name object on the first call and returns the cached instance
	''' afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As ConfigCobrancaAutoStatusCobColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ConfigCobrancaAutoStatusCobColumnNames()
		End If
		Return _columnNamesCOM
	End Function
#End Region	

#Region "Properties" 
		''' <summary>
		''' Each typed property resolves the column through GetField with its Field slot and name,
		''' then reads or writes that value on the current row.
		''' </summary>
		Public Overridable Property NumCca_ccasc As Integer
			Get
				Return Me.GetInteger(Me.GetField(fields.NumCca_ccasc, ColumnNames.NumCca_ccasc))
			End Get
			Set(ByVal Value As Integer)
				Me.SetInteger(Me.GetField(fields.NumCca_ccasc, ColumnNames.NumCca_ccasc), Value)
			End Set
		End Property

		Public Overridable Property CodigoStc_ccasc As Integer
			Get
				Return Me.GetInteger(Me.GetField(fields.CodigoStc_ccasc, ColumnNames.CodigoStc_ccasc))
			End Get
			Set(ByVal Value As Integer)
				Me.SetInteger(Me.GetField(fields.CodigoStc_ccasc, ColumnNames.CodigoStc_ccasc), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_ccasc As String
			Get
				Return Me.GetString(Me.GetField(fields.UsrCad_ccasc, ColumnNames.UsrCad_ccasc))
			End Get
			Set(ByVal Value As String)
				Me.SetString(Me.GetField(fields.UsrCad_ccasc, ColumnNames.UsrCad_ccasc), Value)
			End Set
		End Property

		Public Overridable Property DataCad_ccasc As DateTime
			Get
				Return Me.GetDateTime(Me.GetField(fields.DataCad_ccasc, ColumnNames.DataCad_ccasc))
			End Get
			Set(ByVal Value As DateTime)
				Me.SetDateTime(Me.GetField(fields.DataCad_ccasc, ColumnNames.DataCad_ccasc), Value)
			End Set
		End Property


		''' <summary>
		''' String views of the columns: a null column reads as String.Empty. The setter turns an
		''' empty string into a column null and converts any other text through SetIntegerAsString
		''' before assigning it via the typed property, so "15" sets NumCca_ccasc from "15".
		''' </summary>
		Public Overridable Property s_NumCca_ccasc As String
			Get
				If Me.IsColumnNull(ColumnNames.NumCca_ccasc) Then
					 Return String.Empty
				Else
					Return Me.GetIntegerAsString(Me.GetField(fields.NumCca_ccasc, ColumnNames.NumCca_ccasc))
				End If
			End Get
			Set(ByVal Value As String)
				' VB's string = treats Nothing as equal to String.Empty, so assigning Nothing also
				' nulls the column.
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.NumCca_ccasc)
				Else
					Me.NumCca_ccasc = Me.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_CodigoStc_ccasc As String
			Get
				If Me.IsColumnNull(ColumnNames.CodigoStc_ccasc) Then
					 Return String.Empty
				Else
					Return Me.GetIntegerAsString(Me.GetField(fields.CodigoStc_ccasc, ColumnNames.CodigoStc_ccasc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.CodigoStc_ccasc)
				Else
					Me.CodigoStc_ccasc = Me.SetIntegerAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_ccasc As String
			Get
				If Me.IsColumnNull(ColumnNames.UsrCad_ccasc) Then
					 Return String.Empty
				Else
					Return Me.GetStringAsString(Me.GetField(fields.UsrCad_ccasc, ColumnNames.UsrCad_ccasc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.UsrCad_ccasc)
				Else
					Me.UsrCad_ccasc = Me.SetStringAsString(Value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataCad_ccasc As String
			Get
				If Me.IsColumnNull(ColumnNames.DataCad_ccasc) Then
					 Return String.Empty
				Else
					Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_ccasc, ColumnNames.DataCad_ccasc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.DataCad_ccasc)
				Else
					Me.DataCad_ccasc = Me.SetDateTimeAsString(Value)
				End If
			End Set
		End Property


#End Region	

	''' <summary>
	''' Loads every row with SELECT *; the table name is not bracketed here, unlike in the key load
	''' and the generated commands.
	''' </summary>
	Public Overloads Function LoadAll() As Boolean
		Return MyBase.LoadFromSql(String.Concat("SELECT * FROM ",QuerySource))
	End Function

	''' <summary>
	''' The method takes CodigoStc_ccasc first but fills the dictionary NumCca_ccasc first. The
	''' dictionary supplies both the parameter declarations and the values passed to LoadFromSql.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(ByVal CodigoStc_ccasc As Integer, ByVal NumCca_ccasc As Integer) As Boolean
		Dim PrimaryKeys As ListDictionary = New ListDictionary()
		Dim WherePrimaryKeys as String = ""
		
		PrimaryKeys.Add(Parameters.NumCca_ccasc, NumCca_ccasc)
		PrimaryKeys.Add(Parameters.CodigoStc_ccasc, CodigoStc_ccasc)

		Dim strPFs As String = UAUADODBUtil.CriaDeclaracaoParametros(PrimaryKeys)
		' WherePrimaryKeys is still empty at this point, so strPFs ends with "WHERE ", and the key
		' condition is appended only in the LoadFromSql call.
		strPFs &= "SELECT * FROM [" & QuerySource & "] WHERE " & WherePrimaryKeys
		
		WherePrimaryKeys = GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(strPFs & WherePrimaryKeys, PrimaryKeys)
	End Function

    ''' <summary>
    ''' Delegates to the base AddNew; the Info overload below shares this name.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
    	MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Holder for one Field reference per column, passed to GetField by the typed properties.
    ''' </summary>
    Private class MyFields

        Public Property NumCca_ccasc() As UAUADODB.Field
            Get
                Return _NumCca_ccasc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _NumCca_ccasc = value
            End Set
        End Property
        Public Property CodigoStc_ccasc() As UAUADODB.Field
            Get
                Return _CodigoStc_ccasc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _CodigoStc_ccasc = value
            End Set
        End Property
        Public Property UsrCad_ccasc() As UAUADODB.Field
            Get
                Return _UsrCad_ccasc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _UsrCad_ccasc = value
            End Set
        End Property
        Public Property DataCad_ccasc() As UAUADODB.Field
            Get
                Return _DataCad_ccasc
            End Get
            Set(ByVal value As UAUADODB.Field)
                _DataCad_ccasc = value
            End Set
        End Property

        Private _NumCca_ccasc As UAUADODB.Field
        Private _CodigoStc_ccasc As UAUADODB.Field
        Private _UsrCad_ccasc As UAUADODB.Field
        Private _DataCad_ccasc As UAUADODB.Field
    End Class

	Private _joins As JoinsProxy = Nothing

	#Region "Validacoes"
	''' <summary>
	''' Runs the not-null checks; the catch rethrows the original exception unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objConfigCobrancaAutoStatusCobInfo As ConfigCobrancaAutoStatusCobInfo)
	
		Try
			 ValidaDadosNotNull(objConfigCobrancaAutoStatusCobInfo)

		Catch ex As Exception
			Throw
		End Try
    
	End Sub

	Private Sub ValidaDELETE(ByVal CodigoStc_ccasc As Integer, ByVal NumCca_ccasc As Integer)
    
	End Sub

	''' <summary>
	''' Gathers the name of each column that fails its check into one comma-separated list and
	''' throws a single ExceptionValoresInvalidos carrying it. A Nothing UsrCad_ccasc alone yields
	''' "UsrCad_ccasc,", trailing comma included; the key columns are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objConfigCobrancaAutoStatusCobInfo As ConfigCobrancaAutoStatusCobInfo)

		Dim ColunasNull As String = ""

		Try
			 If objConfigCobrancaAutoStatusCobInfo.UsrCad_ccasc Is Nothing Then
				ColunasNull &= "UsrCad_ccasc,"

			End If
			if objConfigCobrancaAutoStatusCobInfo.DataCad_ccasc = "#12:00:00 AM#" Then
				ColunasNull &= "DataCad_ccasc,"

			End If
			If ColunasNull <> "" Then
				Throw new ExceptionValoresInvalidos("", ColunasNull)
			End If

		Catch ex As Exception
			Throw
		End Try
    
	End Sub

	#End region    
    
	''' <summary>
	''' Upserts into the loaded rows. With rows present, FindByPrimaryKey positions the cursor and a
	''' new row is appended only on EOF; otherwise the found row is overwritten. With no rows it
	''' always appends, then copies all four values into the current row.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objConfigCobrancaAutoStatusCobInfo As ConfigCobrancaAutoStatusCobInfo )
		Try

			ValidaDados(objConfigCobrancaAutoStatusCobInfo)


			' A zero row count skips the key search and goes straight to appending.
			If Me.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objConfigCobrancaAutoStatusCobInfo)
				If me.DefaultView.EOF Then
					MyBase.AddNew()			

				End If
			Else
				MyBase.AddNew()			

			End If

			Me.NumCca_ccasc = objConfigCobrancaAutoStatusCobInfo.NumCca_ccasc
			Me.CodigoStc_ccasc = objConfigCobrancaAutoStatusCobInfo.CodigoStc_ccasc
			Me.UsrCad_ccasc = objConfigCobrancaAutoStatusCobInfo.UsrCad_ccasc
			Me.DataCad_ccasc = objConfigCobrancaAutoStatusCobInfo.DataCad_ccasc

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then passes the object to the base Insert as Info.
	''' </summary>
	Public Sub Insert(ByVal objConfigCobrancaAutoStatusCobInfo As ConfigCobrancaAutoStatusCobInfo )
		Try
			ValidaDados(objConfigCobrancaAutoStatusCobInfo)
			MyBase.Insert(DirectCast(objConfigCobrancaAutoStatusCobInfo ,Info))


		Catch ex As Exception
			Throw
		End Try


	End Sub

	''' <summary>
	''' Validates the same way as Insert, then passes the object to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objConfigCobrancaAutoStatusCobInfo As ConfigCobrancaAutoStatusCobInfo )
		Try
			ValidaDados(objConfigCobrancaAutoStatusCobInfo)

			MyBase.Alter(DirectCast(objConfigCobrancaAutoStatusCobInfo ,Info))


		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds a key-only Info holding just the two key values and delegates to the Info overload;
	''' the other fields stay at their defaults.
	''' </summary>
	Public Sub Delete(ByVal CodigoStc_ccasc As Integer,ByVal NumCca_ccasc As Integer )
		Try

			ValidaDELETE(CodigoStc_ccasc, NumCca_ccasc)

			Dim objConfigCobrancaAutoStatusCobInfoKey = New ConfigCobrancaAutoStatusCobInfo()

			objConfigCobrancaAutoStatusCobInfoKey.NumCca_ccasc = NumCca_ccasc
			objConfigCobrancaAutoStatusCobInfoKey.CodigoStc_ccasc = CodigoStc_ccasc

			Delete(objConfigCobrancaAutoStatusCobInfoKey)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class first, then removes the matching row from the loaded set so
	''' the local rows agree. The row is found by key and deleted and accepted only when found, and
	''' the caller's position and filter are restored afterwards.
	''' </summary>
	Public Sub Delete(ByVal objConfigCobrancaAutoStatusCobInfo As ConfigCobrancaAutoStatusCobInfo )
		Dim Tabela As ConfigCobrancaAutoStatusCob = new ConfigCobrancaAutoStatusCob()
		Try

			ValidaDELETE(objConfigCobrancaAutoStatusCobInfo.CodigoStc_ccasc, objConfigCobrancaAutoStatusCobInfo.NumCca_ccasc)

			MyBase.Delete(DirectCast(objConfigCobrancaAutoStatusCobInfo, Info))

			If Me.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor and may change the view, so the position and
				' filter are saved before the search and restored after it.
				Me.ArmazenarPosicaoEFiltro()
				Dim objConfigCobrancaAutoStatusCobInfoKey = New ConfigCobrancaAutoStatusCobInfo()
				objConfigCobrancaAutoStatusCobInfoKey.NumCca_ccasc = objConfigCobrancaAutoStatusCobInfo.NumCca_ccasc
				objConfigCobrancaAutoStatusCobInfoKey.CodigoStc_ccasc = objConfigCobrancaAutoStatusCobInfo.CodigoStc_ccasc

				MyBase.FindByPrimaryKey(objConfigCobrancaAutoStatusCobInfoKey)
				If Not Me.DefaultView.EOF  Then
					' adAffectCurrent limits both the delete and the accept to the row
					' FindByPrimaryKey positioned on.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)

				End If
				Me.RestaurarPosicaoFiltro()
			
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new Info through the typed properties, giving a snapshot that
	''' later cursor moves do not change.
	''' </summary>
	Public Function GetInfoData() As ConfigCobrancaAutoStatusCobInfo

		Dim objConfigCobrancaAutoStatusCobInfo As ConfigCobrancaAutoStatusCobInfo
		objConfigCobrancaAutoStatusCobInfo = New ConfigCobrancaAutoStatusCobInfo()

		' When there is no current row (BOF or EOF true), the returned object keeps its
		' default values and no field is read.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF ) Then


			objConfigCobrancaAutoStatusCobInfo.NumCca_ccasc = (NumCca_ccasc)
			objConfigCobrancaAutoStatusCobInfo.CodigoStc_ccasc = (CodigoStc_ccasc)
			objConfigCobrancaAutoStatusCobInfo.UsrCad_ccasc = (UsrCad_ccasc)
			objConfigCobrancaAutoStatusCobInfo.DataCad_ccasc = (DataCad_ccasc)
		End If
		Return objConfigCobrancaAutoStatusCobInfo

	End Function

End Class
