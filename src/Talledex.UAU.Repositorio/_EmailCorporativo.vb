' Maps the EmailCorporativo table onto a SqlClientEntity. Typed and string-form properties read
' and write the current row's columns, and the nested Parameters and ColumnNames classes supply
' the per-column ADO parameters and names from which the insert, update, delete and load commands
' are built. Queries are shaped through three helpers created on first use: Where and Aggregate
' add parameters to the entity's Query, and Joins registers a JoinsProxy whose JoinClause wrappers
' add join conditions. AddNew, Insert and Alter run ValidaDados on an EmailCorporativoInfo before
' touching a row or calling the base class. Delete removes the row through the base class and then
' from the locally loaded rows, and GetInfoData copies the current row back into an
' EmailCorporativoInfo.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Runtime.InteropServices

Imports UAUADODB
Imports Talledex.UAU.DAL.UAUADODBUtil

Imports Talledex.UAU.DAL

''' <summary>
''' Declared MustInherit, so callers work through a derived class. The column mappings, command
''' builders and query helpers all live here, and a subclass can override the Overridable column
''' properties and LoadByPrimaryKey.
''' </summary>
Public MustInherit Class _EmailCorporativo
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource holds the table name. The INSERT, DELETE and SELECT texts and every
		' where-parameter registration read it, so changing it here retargets all of them.
		Me.QuerySource = "EmailCorporativo"
	End Sub

#Region "Where Clause"
	''' <summary>
	''' Holds one BusinessEntity and adds equality conditions on this table's columns to that
	''' entity's Query. Reading a property through TearOff registers a fresh WhereParameter on every
	''' read. Reading the same-named property on WhereClause registers one only on the first read,
	''' then returns the cached object until WhereClauseReset.
	''' </summary>
	<ComVisible(false)> Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created on first read and reused after that; it holds no state beyond the back-reference
		''' to this clause.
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
		''' <summary>
		''' Each property builds a WhereParameter with Operand.Equal for one column and its matching
		''' Parameters entry, adds it to the entity's Query under QuerySource, and returns it so the
		''' caller can set its value or change its operand. Reading a property twice adds two
		''' separate conditions.
		''' </summary>
		<ComVisible(false)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property EmailRemetente_EmailCorp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.EmailRemetente_EmailCorp, Parameters.EmailRemetente_EmailCorp, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading this property
					' changes the query. That is why the WhereClause properties cache the result.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property ServidorSMTP_EmailCorp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ServidorSMTP_EmailCorp, Parameters.ServidorSMTP_EmailCorp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NomeRemetente_EmailCorp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NomeRemetente_EmailCorp, Parameters.NomeRemetente_EmailCorp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsuarioSMTP_EmailCorp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsuarioSMTP_EmailCorp, Parameters.UsuarioSMTP_EmailCorp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property SenhaSMTP_EmailCorp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.SenhaSMTP_EmailCorp, Parameters.SenhaSMTP_EmailCorp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataAlt_EmailCorp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataAlt_EmailCorp, Parameters.DataAlt_EmailCorp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrAlt_EmailCorp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_EmailCorp, Parameters.UsrAlt_EmailCorp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property TipoEnvio_EmailCorp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoEnvio_EmailCorp, Parameters.TipoEnvio_EmailCorp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Token_EmailCorp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Token_EmailCorp, Parameters.Token_EmailCorp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			''' <summary>
			''' Back-reference used to reach the owning clause's private _entity field, which is
			''' reachable here because this class is nested inside WhereClause.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read fetches through TearOff, which registers the condition. Later reads
		''' return that same WhereParameter, so setting its value twice changes one condition
		''' instead of adding a second. The eight properties below follow the same pattern.
		''' </summary>
		Public ReadOnly Property EmailRemetente_EmailCorp() As WhereParameter 
			Get
				If _EmailRemetente_EmailCorp_W Is  Nothing Then
					_EmailRemetente_EmailCorp_W = TearOff.EmailRemetente_EmailCorp
				End If
				Return _EmailRemetente_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property ServidorSMTP_EmailCorp() As WhereParameter 
			Get
				If _ServidorSMTP_EmailCorp_W Is  Nothing Then
					_ServidorSMTP_EmailCorp_W = TearOff.ServidorSMTP_EmailCorp
				End If
				Return _ServidorSMTP_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property NomeRemetente_EmailCorp() As WhereParameter 
			Get
				If _NomeRemetente_EmailCorp_W Is  Nothing Then
					_NomeRemetente_EmailCorp_W = TearOff.NomeRemetente_EmailCorp
				End If
				Return _NomeRemetente_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property UsuarioSMTP_EmailCorp() As WhereParameter 
			Get
				If _UsuarioSMTP_EmailCorp_W Is  Nothing Then
					_UsuarioSMTP_EmailCorp_W = TearOff.UsuarioSMTP_EmailCorp
				End If
				Return _UsuarioSMTP_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property SenhaSMTP_EmailCorp() As WhereParameter 
			Get
				If _SenhaSMTP_EmailCorp_W Is  Nothing Then
					_SenhaSMTP_EmailCorp_W = TearOff.SenhaSMTP_EmailCorp
				End If
				Return _SenhaSMTP_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_EmailCorp() As WhereParameter 
			Get
				If _DataAlt_EmailCorp_W Is  Nothing Then
					_DataAlt_EmailCorp_W = TearOff.DataAlt_EmailCorp
				End If
				Return _DataAlt_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_EmailCorp() As WhereParameter 
			Get
				If _UsrAlt_EmailCorp_W Is  Nothing Then
					_UsrAlt_EmailCorp_W = TearOff.UsrAlt_EmailCorp
				End If
				Return _UsrAlt_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_EmailCorp() As WhereParameter 
			Get
				If _TipoEnvio_EmailCorp_W Is  Nothing Then
					_TipoEnvio_EmailCorp_W = TearOff.TipoEnvio_EmailCorp
				End If
				Return _TipoEnvio_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property Token_EmailCorp() As WhereParameter 
			Get
				If _Token_EmailCorp_W Is  Nothing Then
					_Token_EmailCorp_W = TearOff.Token_EmailCorp
				End If
				Return _Token_EmailCorp_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches for the properties above. Nothing means no condition has been
		''' registered for that column through this clause since the last reset.
		''' </summary>
		Private _EmailRemetente_EmailCorp_W As WhereParameter = Nothing
		Private _ServidorSMTP_EmailCorp_W As WhereParameter = Nothing
		Private _NomeRemetente_EmailCorp_W As WhereParameter = Nothing
		Private _UsuarioSMTP_EmailCorp_W As WhereParameter = Nothing
		Private _SenhaSMTP_EmailCorp_W As WhereParameter = Nothing
		Private _DataAlt_EmailCorp_W As WhereParameter = Nothing
		Private _UsrAlt_EmailCorp_W As WhereParameter = Nothing
		Private _TipoEnvio_EmailCorp_W As WhereParameter = Nothing
		Private _Token_EmailCorp_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed. Clearing only the caches would leave the old conditions in the
		''' query. Flushing only the query would leave caches pointing at parameters the query no
		''' longer holds, so a later read would not register the column again.
		''' </summary>
		Public Sub WhereClauseReset()

		_EmailRemetente_EmailCorp_W = Nothing
		_ServidorSMTP_EmailCorp_W = Nothing
		_NomeRemetente_EmailCorp_W = Nothing
		_UsuarioSMTP_EmailCorp_W = Nothing
		_SenhaSMTP_EmailCorp_W = Nothing
		_DataAlt_EmailCorp_W = Nothing
		_UsrAlt_EmailCorp_W = Nothing
		_TipoEnvio_EmailCorp_W = Nothing
		_Token_EmailCorp_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

    ''' <summary>
    ''' One WhereClause per entity, created on first use and given Me, so its parameters go to this
    ''' entity's Query.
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
	''' Same structure as WhereClause, but it registers AggregateParameter objects through
	''' AddAggregateParameter. Unlike the where path, no QuerySource is passed.
	''' </summary>
	<ComVisible(false)> Public Class AggregateClause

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
		''' <summary>
		''' Each getter creates an AggregateParameter for one column and adds it to the Query at
		''' once, so every read adds another aggregate.
		''' </summary>
		<ComVisible(false)> Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

		Public ReadOnly Property EmailRemetente_EmailCorp() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.EmailRemetente_EmailCorp, Parameters.EmailRemetente_EmailCorp)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property ServidorSMTP_EmailCorp() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.ServidorSMTP_EmailCorp, Parameters.ServidorSMTP_EmailCorp)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property NomeRemetente_EmailCorp() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NomeRemetente_EmailCorp, Parameters.NomeRemetente_EmailCorp)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property UsuarioSMTP_EmailCorp() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UsuarioSMTP_EmailCorp, Parameters.UsuarioSMTP_EmailCorp)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property SenhaSMTP_EmailCorp() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.SenhaSMTP_EmailCorp, Parameters.SenhaSMTP_EmailCorp)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property DataAlt_EmailCorp() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_EmailCorp, Parameters.DataAlt_EmailCorp)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property UsrAlt_EmailCorp() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_EmailCorp, Parameters.UsrAlt_EmailCorp)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_EmailCorp() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoEnvio_EmailCorp, Parameters.TipoEnvio_EmailCorp)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property Token_EmailCorp() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Token_EmailCorp, Parameters.Token_EmailCorp)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first AggregateParameter so repeated reads refer to the one registered
		''' aggregate. AggregateClauseReset clears the cache.
		''' </summary>
		Public ReadOnly Property EmailRemetente_EmailCorp() As AggregateParameter 
			Get
				If _EmailRemetente_EmailCorp_W Is Nothing Then
					_EmailRemetente_EmailCorp_W = TearOff.EmailRemetente_EmailCorp
				End If
				Return _EmailRemetente_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property ServidorSMTP_EmailCorp() As AggregateParameter 
			Get
				If _ServidorSMTP_EmailCorp_W Is Nothing Then
					_ServidorSMTP_EmailCorp_W = TearOff.ServidorSMTP_EmailCorp
				End If
				Return _ServidorSMTP_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property NomeRemetente_EmailCorp() As AggregateParameter 
			Get
				If _NomeRemetente_EmailCorp_W Is Nothing Then
					_NomeRemetente_EmailCorp_W = TearOff.NomeRemetente_EmailCorp
				End If
				Return _NomeRemetente_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property UsuarioSMTP_EmailCorp() As AggregateParameter 
			Get
				If _UsuarioSMTP_EmailCorp_W Is Nothing Then
					_UsuarioSMTP_EmailCorp_W = TearOff.UsuarioSMTP_EmailCorp
				End If
				Return _UsuarioSMTP_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property SenhaSMTP_EmailCorp() As AggregateParameter 
			Get
				If _SenhaSMTP_EmailCorp_W Is Nothing Then
					_SenhaSMTP_EmailCorp_W = TearOff.SenhaSMTP_EmailCorp
				End If
				Return _SenhaSMTP_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_EmailCorp() As AggregateParameter 
			Get
				If _DataAlt_EmailCorp_W Is Nothing Then
					_DataAlt_EmailCorp_W = TearOff.DataAlt_EmailCorp
				End If
				Return _DataAlt_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_EmailCorp() As AggregateParameter 
			Get
				If _UsrAlt_EmailCorp_W Is Nothing Then
					_UsrAlt_EmailCorp_W = TearOff.UsrAlt_EmailCorp
				End If
				Return _UsrAlt_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_EmailCorp() As AggregateParameter 
			Get
				If _TipoEnvio_EmailCorp_W Is Nothing Then
					_TipoEnvio_EmailCorp_W = TearOff.TipoEnvio_EmailCorp
				End If
				Return _TipoEnvio_EmailCorp_W
			End Get
		End Property

		Public ReadOnly Property Token_EmailCorp() As AggregateParameter 
			Get
				If _Token_EmailCorp_W Is Nothing Then
					_Token_EmailCorp_W = TearOff.Token_EmailCorp
				End If
				Return _Token_EmailCorp_W
			End Get
		End Property

		Private _EmailRemetente_EmailCorp_W As AggregateParameter = Nothing
		Private _ServidorSMTP_EmailCorp_W As AggregateParameter = Nothing
		Private _NomeRemetente_EmailCorp_W As AggregateParameter = Nothing
		Private _UsuarioSMTP_EmailCorp_W As AggregateParameter = Nothing
		Private _SenhaSMTP_EmailCorp_W As AggregateParameter = Nothing
		Private _DataAlt_EmailCorp_W As AggregateParameter = Nothing
		Private _UsrAlt_EmailCorp_W As AggregateParameter = Nothing
		Private _TipoEnvio_EmailCorp_W As AggregateParameter = Nothing
		Private _Token_EmailCorp_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the caches and flushes the query's aggregate list together, for the same reason
		''' as WhereClauseReset: either half alone leaves the caches and the query out of step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_EmailRemetente_EmailCorp_W = Nothing
		_ServidorSMTP_EmailCorp_W = Nothing
		_NomeRemetente_EmailCorp_W = Nothing
		_UsuarioSMTP_EmailCorp_W = Nothing
		_SenhaSMTP_EmailCorp_W = Nothing
		_DataAlt_EmailCorp_W = Nothing
		_UsrAlt_EmailCorp_W = Nothing
		_TipoEnvio_EmailCorp_W = Nothing
		_Token_EmailCorp_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class	

    ''' <summary>
    ''' One AggregateClause per entity, created on first use and bound to this entity's Query.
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
	''' Builds a positional INSERT over the nine columns. The column list is each parameter's name
	''' without '@', in brackets, and there is one '?' per parameter. Both follow the order in which
	''' CreateParameters appends, so the Nth column lines up with the Nth placeholder.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
    
		Dim cmd As Command = New Command()
		Dim tmp As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim tmpparam As System.Text.StringBuilder = New System.Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
	
        CreateParameters(cmd)
    	
		' Column names come from parameter names, so each Parameters entry's name minus '@' must
		' be the real column name. Renaming a parameter renames the inserted column.
		For Each param As Parameter In cmd.Parameters
			tmp.Append("[")
			tmp.Append(param.Name.Replace("@", ""))
			tmp.Append("],")
			tmpparam.Append("?,")
		Next			
		
		' ToString(0, Length - 1) drops the trailing comma. The builders are never empty, because
		' CreateParameters appends nine parameters. Worked example: with only the first two
		' parameters and the constructor's QuerySource, the text would be INSERT INTO
		' [EmailCorporativo] ([EmailRemetente_EmailCorp],[ServidorSMTP_EmailCorp]) VALUES (?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
					QuerySource, tmp.ToString(0, tmp.Length - 1), tmpparam.ToString(0, tmpparam.Length - 1))
    
		Return cmd    
	End Function
	
	''' <summary>
	''' Appends the same nine parameters as the insert, then hands the collection to GetSQLUpdate to
	''' produce the statement text, so both commands share one parameter order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
	
        CreateParameters(cmd)

		cmd.CommandText = GetSQLUpdate(cmd.Parameters)
    
		Return cmd    
	End Function
	
	''' <summary>
	''' Only the key column is bound, matching the single name GetPrimaryKeyFields returns. The text
	''' starts with whatever CriaDeclaracaoParametros builds from the command, and the DELETE with
	''' GetWherePrimaryKey's condition is appended after it. The = must come before the &amp;=, or
	''' the DELETE text would be overwritten.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
    
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
	    
 		cmd.Parameters.Append(Parameters.EmailRemetente_EmailCorp)
    
	    cmd.CommandText = CriaDeclaracaoParametros(cmd)
	    
	    cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
	    
	    Return cmd    
	End Function
	
	''' <summary>
	''' Appends one parameter per column in a fixed order that the insert column list, its
	''' placeholders and the update text all follow. Adding a column means adding it here, to
	''' Parameters, to ColumnNames, to MyFields and to the typed properties.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
    
 		cmd.Parameters.Append(Parameters.EmailRemetente_EmailCorp)
 		cmd.Parameters.Append(Parameters.ServidorSMTP_EmailCorp)
 		cmd.Parameters.Append(Parameters.NomeRemetente_EmailCorp)
 		cmd.Parameters.Append(Parameters.UsuarioSMTP_EmailCorp)
 		cmd.Parameters.Append(Parameters.SenhaSMTP_EmailCorp)
 		cmd.Parameters.Append(Parameters.DataAlt_EmailCorp)
 		cmd.Parameters.Append(Parameters.UsrAlt_EmailCorp)
 		cmd.Parameters.Append(Parameters.TipoEnvio_EmailCorp)
 		cmd.Parameters.Append(Parameters.Token_EmailCorp)
	End Sub
#Region "Fields Struct"
	''' <summary>
	''' One Field slot per column. Every typed property hands its slot, together with the column
	''' name, to MyBase.GetField. A single instance lives in the fields member.
	''' </summary>
	Private Class MyFields
		Public Property EmailRemetente_EmailCorp as UAUADODB.Field
		Public Property ServidorSMTP_EmailCorp as UAUADODB.Field
		Public Property NomeRemetente_EmailCorp as UAUADODB.Field
		Public Property UsuarioSMTP_EmailCorp as UAUADODB.Field
		Public Property SenhaSMTP_EmailCorp as UAUADODB.Field
		Public Property DataAlt_EmailCorp as UAUADODB.Field
		Public Property UsrAlt_EmailCorp as UAUADODB.Field
		Public Property TipoEnvio_EmailCorp as UAUADODB.Field
		Public Property Token_EmailCorp as UAUADODB.Field
	End Class	
#End Region	

	''' <summary>
	''' Typed accessors pass this column's slot and name to GetField, then use GetString or
	''' SetString. The eight that follow differ only in column, except DataAlt_EmailCorp, which uses
	''' the DateTime getter and setter.
	''' </summary>
	Public Overridable Property EmailRemetente_EmailCorp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.EmailRemetente_EmailCorp, ColumnNames.EmailRemetente_EmailCorp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.EmailRemetente_EmailCorp, ColumnNames.EmailRemetente_EmailCorp), Value)
		End Set
	End Property

	Public Overridable Property ServidorSMTP_EmailCorp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.ServidorSMTP_EmailCorp, ColumnNames.ServidorSMTP_EmailCorp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.ServidorSMTP_EmailCorp, ColumnNames.ServidorSMTP_EmailCorp), Value)
		End Set
	End Property

	Public Overridable Property NomeRemetente_EmailCorp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.NomeRemetente_EmailCorp, ColumnNames.NomeRemetente_EmailCorp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.NomeRemetente_EmailCorp, ColumnNames.NomeRemetente_EmailCorp), Value)
		End Set
	End Property

	Public Overridable Property UsuarioSMTP_EmailCorp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsuarioSMTP_EmailCorp, ColumnNames.UsuarioSMTP_EmailCorp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsuarioSMTP_EmailCorp, ColumnNames.UsuarioSMTP_EmailCorp), Value)
		End Set
	End Property

	Public Overridable Property SenhaSMTP_EmailCorp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.SenhaSMTP_EmailCorp, ColumnNames.SenhaSMTP_EmailCorp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.SenhaSMTP_EmailCorp, ColumnNames.SenhaSMTP_EmailCorp), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_EmailCorp As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_EmailCorp, ColumnNames.DataAlt_EmailCorp))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_EmailCorp, ColumnNames.DataAlt_EmailCorp), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_EmailCorp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_EmailCorp, ColumnNames.UsrAlt_EmailCorp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_EmailCorp, ColumnNames.UsrAlt_EmailCorp), Value)
		End Set
	End Property

	Public Overridable Property TipoEnvio_EmailCorp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.TipoEnvio_EmailCorp, ColumnNames.TipoEnvio_EmailCorp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.TipoEnvio_EmailCorp, ColumnNames.TipoEnvio_EmailCorp), Value)
		End Set
	End Property

	Public Overridable Property Token_EmailCorp As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Token_EmailCorp, ColumnNames.Token_EmailCorp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Token_EmailCorp, ColumnNames.Token_EmailCorp), Value)
		End Set
	End Property


	''' <summary>
	''' String form of the column. A NULL column reads as String.Empty, and assigning String.Empty
	''' stores NULL. Because VB's = treats Nothing as equal to String.Empty, assigning Nothing also
	''' stores NULL. Any other value goes through SetStringAsString and then the typed setter.
	''' </summary>
	Public Overridable Property s_EmailRemetente_EmailCorp As String
		Get		
			If Me.IsColumnNull(ColumnNames.EmailRemetente_EmailCorp) Then
				Return String.Empty
			Else				
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.EmailRemetente_EmailCorp, ColumnNames.EmailRemetente_EmailCorp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.EmailRemetente_EmailCorp)
			Else		
				Me.EmailRemetente_EmailCorp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ServidorSMTP_EmailCorp As String
		Get		
			If Me.IsColumnNull(ColumnNames.ServidorSMTP_EmailCorp) Then
				Return String.Empty
			Else				
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ServidorSMTP_EmailCorp, ColumnNames.ServidorSMTP_EmailCorp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.ServidorSMTP_EmailCorp)
			Else		
				Me.ServidorSMTP_EmailCorp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NomeRemetente_EmailCorp As String
		Get		
			If Me.IsColumnNull(ColumnNames.NomeRemetente_EmailCorp) Then
				Return String.Empty
			Else				
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NomeRemetente_EmailCorp, ColumnNames.NomeRemetente_EmailCorp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NomeRemetente_EmailCorp)
			Else		
				Me.NomeRemetente_EmailCorp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsuarioSMTP_EmailCorp As String
		Get		
			If Me.IsColumnNull(ColumnNames.UsuarioSMTP_EmailCorp) Then
				Return String.Empty
			Else				
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsuarioSMTP_EmailCorp, ColumnNames.UsuarioSMTP_EmailCorp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsuarioSMTP_EmailCorp)
			Else		
				Me.UsuarioSMTP_EmailCorp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_SenhaSMTP_EmailCorp As String
		Get		
			If Me.IsColumnNull(ColumnNames.SenhaSMTP_EmailCorp) Then
				Return String.Empty
			Else				
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.SenhaSMTP_EmailCorp, ColumnNames.SenhaSMTP_EmailCorp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.SenhaSMTP_EmailCorp)
			Else		
				Me.SenhaSMTP_EmailCorp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same empty-to-NULL rule, but a non-empty value goes through SetDateTimeAsString into the
	''' DateTime property, so the text must be something that conversion accepts.
	''' </summary>
	Public Overridable Property s_DataAlt_EmailCorp As String
		Get		
			If Me.IsColumnNull(ColumnNames.DataAlt_EmailCorp) Then
				Return String.Empty
			Else				
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_EmailCorp, ColumnNames.DataAlt_EmailCorp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataAlt_EmailCorp)
			Else		
				Me.DataAlt_EmailCorp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_EmailCorp As String
		Get		
			If Me.IsColumnNull(ColumnNames.UsrAlt_EmailCorp) Then
				Return String.Empty
			Else				
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_EmailCorp, ColumnNames.UsrAlt_EmailCorp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_EmailCorp)
			Else		
				Me.UsrAlt_EmailCorp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoEnvio_EmailCorp As String
		Get		
			If Me.IsColumnNull(ColumnNames.TipoEnvio_EmailCorp) Then
				Return String.Empty
			Else				
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoEnvio_EmailCorp, ColumnNames.TipoEnvio_EmailCorp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoEnvio_EmailCorp)
			Else		
				Me.TipoEnvio_EmailCorp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Token_EmailCorp As String
		Get		
			If Me.IsColumnNull(ColumnNames.Token_EmailCorp) Then
				Return String.Empty
			Else				
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Token_EmailCorp, ColumnNames.Token_EmailCorp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Token_EmailCorp)
			Else		
				Me.Token_EmailCorp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


#Region "Class Property Declarations"
	''' <summary>
	''' Created with the entity, so every typed property reads and writes through the same set of
	''' Field slots.
	''' </summary>
	Private fields As New MyFields()
#End Region	

	''' <summary>
	''' Moves the cursor to the zero-based row Index. With three rows: Index 2 means Rewind then two
	''' MoveNext, giving the third row. Index 0 or below stays on the first row. Index 3 or above
	''' steps to the last row.
	''' </summary>
	Public Sub Item(Index as Integer)
		Dim i As Integer
		' An Index at or beyond RowCount is not an error. The cursor ends on the last row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' Runs RowCount - 1 times. With three rows, i takes 0 and 1, leaving the cursor on the
			' third row. With RowCount 0, any Index of 0 or more lands here and the loop runs zero
			' times, so only Rewind happens.
			For i = 0 to MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If
	
		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If

		MyBase.Rewind()
		' Runs Index iterations after Rewind. Index 1 takes one MoveNext and reaches the second
		' row.
		For i = 0 to Index - 1
			MyBase.MoveNext()
		Next
	End Sub
	
#Region "Where Clause"
	''' <summary>
	''' The indexer returns Nothing for an alias not in the list. For a known alias it wraps the
	''' stored JoinParameter in a new JoinClause on every read, so a wrapper's cached condition
	''' fields do not carry over between lookups, though the conditions themselves stay in the
	''' JoinParameter.
	''' </summary>
	<ComVisible(false)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) = True then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End if
			End Get
		End Property
    End Class	

    ''' <summary>
    ''' Created once and handed to Query.SetJoins at that moment. Later reads return the same proxy
    ''' without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
    	
            Return _joins
        End Get
    End Property
	
    Private _joins As JoinsProxy = Nothing
#End Region	

	#Region "ValidaDados"
	''' <summary>
	''' Runs the not-null check. The Catch uses Throw alone, which rethrows the same exception with
	''' its stack trace, so callers see the ExceptionValoresInvalidos raised below.
	''' </summary>
	Private Sub ValidaDados(ByVal objEmailCorporativoInfo As EmailCorporativoInfo)
		Try
			
			ValidaDadosNotNull(objEmailCorporativoInfo)
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	Private Sub ValidaDELETE(ByVal EmailRemetente_EmailCorp As String)
		Try
		Catch ex As Exception
			Throw
		End Try
	End Sub
		
	''' <summary>
	''' Collects the name of each required field that is missing, then throws once with the whole
	''' list, so a caller learns every missing field from one exception. NomeRemetente_EmailCorp and
	''' Token_EmailCorp are not checked, matching how AddNew and GetInfoData handle NULL for those
	''' two columns.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objEmailCorporativoInfo As EmailCorporativoInfo)
		Dim strCampos As String = ""
		
		Try
		
			If objEmailCorporativoInfo.EmailRemetente_EmailCorp Is Nothing Then
				strCampos &="EmailRemetente_EmailCorp,"
			End If
    		
			If objEmailCorporativoInfo.ServidorSMTP_EmailCorp Is Nothing Then
				strCampos &="ServidorSMTP_EmailCorp,"
			End If
    		
			If objEmailCorporativoInfo.UsuarioSMTP_EmailCorp Is Nothing Then
				strCampos &="UsuarioSMTP_EmailCorp,"
			End If
    		
			If objEmailCorporativoInfo.SenhaSMTP_EmailCorp Is Nothing Then
				strCampos &="SenhaSMTP_EmailCorp,"
			End If
			
			' DataAlt_EmailCorp is a DateTime and cannot be Nothing, so it is tested by value: if
			' it equals the value CDate gives for this literal, the field counts as missing.
			If objEmailCorporativoInfo.DataAlt_EmailCorp = CDate("#12:00:00 AM#") Then
				strCampos &="DataAlt_EmailCorp,"
			End If
    		
			If objEmailCorporativoInfo.UsrAlt_EmailCorp Is Nothing Then
				strCampos &="UsrAlt_EmailCorp,"
			End If
    		
			If objEmailCorporativoInfo.TipoEnvio_EmailCorp Is Nothing Then
				strCampos &="TipoEnvio_EmailCorp,"
			End If
    		
			' strCampos keeps its trailing comma. Worked example: if ServidorSMTP_EmailCorp and
			' UsrAlt_EmailCorp are Nothing, it is "ServidorSMTP_EmailCorp,UsrAlt_EmailCorp," and
			' becomes the exception's second argument; the first argument is an empty string.
			If strCampos <> "" Then
				Throw New ExceptionValoresInvalidos("",strCampos) 
			End If
		Catch ex As Exception			
			Throw
		End Try
	End Sub
	#End Region

	''' <summary>
	''' Fills a row from the info object, either a new row or the loaded row with the same key.
	''' Validation runs first, so an invalid object throws before the cursor or rows change. This
	''' method only sets values and does not call Insert or Alter.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objEmailCorporativoInfo As EmailCorporativoInfo)
		Try
			ValidaDados(objEmailCorporativoInfo)
    		
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objEmailCorporativoInfo)
    		
				' With rows loaded, FindByPrimaryKey has just searched for the key. EOF means the
				' key is not loaded, so a row is added. Otherwise the cursor stays on the found
				' row and the assignments below overwrite it, so a loaded key is never duplicated.
				If (Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
    		
			' Required columns are copied directly. NomeRemetente_EmailCorp and Token_EmailCorp
			' follow the info object's NULL state, so a NULL there also clears any value a reused
			' row held.
			EmailRemetente_EmailCorp = objEmailCorporativoInfo.EmailRemetente_EmailCorp
			ServidorSMTP_EmailCorp = objEmailCorporativoInfo.ServidorSMTP_EmailCorp
			If objEmailCorporativoInfo.IsColumnNull(objEmailCorporativoInfo.ColumnNames().NomeRemetente_EmailCorp) Then
				MyBase.SetColumnNull(objEmailCorporativoInfo.ColumnNames().NomeRemetente_EmailCorp)
			else
				NomeRemetente_EmailCorp = objEmailCorporativoInfo.NomeRemetente_EmailCorp
			End If
			UsuarioSMTP_EmailCorp = objEmailCorporativoInfo.UsuarioSMTP_EmailCorp
			SenhaSMTP_EmailCorp = objEmailCorporativoInfo.SenhaSMTP_EmailCorp
			DataAlt_EmailCorp = objEmailCorporativoInfo.DataAlt_EmailCorp
			UsrAlt_EmailCorp = objEmailCorporativoInfo.UsrAlt_EmailCorp
			TipoEnvio_EmailCorp = objEmailCorporativoInfo.TipoEnvio_EmailCorp
			If objEmailCorporativoInfo.IsColumnNull(objEmailCorporativoInfo.ColumnNames().Token_EmailCorp) Then
				MyBase.SetColumnNull(objEmailCorporativoInfo.ColumnNames().Token_EmailCorp)
			else
				Token_EmailCorp = objEmailCorporativoInfo.Token_EmailCorp
			End If
    		
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
 
	''' <summary>
	''' Validation comes before the base Insert, so a missing required field raises
	''' ExceptionValoresInvalidos before the base class is reached.
	''' </summary>
	Public Sub Insert(ByVal objEmailCorporativoInfo As EmailCorporativoInfo)
		Try
			ValidaDados(objEmailCorporativoInfo)
    		
			MyBase.Insert(objEmailCorporativoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: validate, then pass the whole info object to MyBase.Alter.
	''' </summary>
	Public Sub Alter(ByVal objEmailCorporativoInfo As EmailCorporativoInfo)
		Try

			ValidaDados(objEmailCorporativoInfo)
			MyBase.Alter(objEmailCorporativoInfo)
    		
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object holding only the key and routes it through the object overload, so
	''' both overloads share the database delete and the removal from local rows.
	''' </summary>
	Public Sub Delete(ByVal EmailRemetente_EmailCorp As String)
		Try
			ValidaDELETE(EmailRemetente_EmailCorp)
    		
			Dim objEmailCorporativoInfo as New EmailCorporativoInfo() 
    	
			objEmailCorporativoInfo.EmailRemetente_EmailCorp = EmailRemetente_EmailCorp
    		
			Delete(objEmailCorporativoInfo)
			
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Deletes through the base class first, then mirrors the deletion in the rows already loaded
	''' into this entity.
	''' </summary>
	Public Sub Delete(ByVal objEmailCorporativoInfo as EmailCorporativoInfo)
		Dim objEmailCorporativo as New EmailCorporativo()
    	Try
    	
    		ValidaDELETE(objEmailCorporativoInfo.EmailRemetente_EmailCorp)
    		
			MyBase.Delete(objEmailCorporativoInfo)
    		
			' With no rows loaded there is nothing local to remove. Otherwise the
			' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro calls bracket the search and
			' removal, both of which move the cursor. Only the key is copied into objTmp for the
			' search.
			If Me.RowCount <> 0 Then
				Me.ArmazenarPosicaoEFiltro()
    		
				Dim objTmp as New EmailCorporativoInfo 
    	
				objTmp.EmailRemetente_EmailCorp = objEmailCorporativoInfo.EmailRemetente_EmailCorp
    		
				Me.FindByPrimaryKey(objTmp)
    	
				' If the key is not among the loaded rows, the search ends at EOF and no local row
				' is touched.
				If (Not Me.DefaultView.EOF) Then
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
	''' Copies the current row into a new EmailCorporativoInfo. With no current row (EOF or BOF
	''' true) the object comes back with its default values.
	''' </summary>
	Public Function GetInfoData() As EmailCorporativoInfo
		Dim objEmailCorporativoInfo As New EmailCorporativoInfo()

		If Not (DefaultView.EOF OrElse DefaultView.BOF) Then

    		objEmailCorporativoInfo.EmailRemetente_EmailCorp = EmailRemetente_EmailCorp
    		objEmailCorporativoInfo.ServidorSMTP_EmailCorp = ServidorSMTP_EmailCorp
    		' Only these two nullable columns are guarded. When one is NULL, the info object keeps
    		' its default, mirroring how AddNew treats the same two columns.
    		If Not Me.IsColumnNull("NomeRemetente_EmailCorp") Then
    			objEmailCorporativoInfo.NomeRemetente_EmailCorp = NomeRemetente_EmailCorp
    		End If
    		objEmailCorporativoInfo.UsuarioSMTP_EmailCorp = UsuarioSMTP_EmailCorp
    		objEmailCorporativoInfo.SenhaSMTP_EmailCorp = SenhaSMTP_EmailCorp
    		objEmailCorporativoInfo.DataAlt_EmailCorp = DataAlt_EmailCorp
    		objEmailCorporativoInfo.UsrAlt_EmailCorp = UsrAlt_EmailCorp
    		objEmailCorporativoInfo.TipoEnvio_EmailCorp = TipoEnvio_EmailCorp
    		If Not Me.IsColumnNull("Token_EmailCorp") Then
    			objEmailCorporativoInfo.Token_EmailCorp = Token_EmailCorp
    		End If
    		
		End If
		
		Return objEmailCorporativoInfo
	End Function

	''' <summary>
	''' Each property calls CriaADODBAParameter on every read instead of returning a stored object.
	''' The name with '@' removed must equal the column name, because GetInsertCommand and
	''' JoinClause.AddJoinCondition derive column text from it. Types follow the columns: VarChar
	''' with a declared length, DateTime with length 0, and Text for Token_EmailCorp.
	''' </summary>
	<ComVisible(false)> Public Class Parameters
		

		Public Shared ReadOnly Property EmailRemetente_EmailCorp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmailRemetente_EmailCorp", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property ServidorSMTP_EmailCorp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ServidorSMTP_EmailCorp", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property NomeRemetente_EmailCorp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NomeRemetente_EmailCorp", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property UsuarioSMTP_EmailCorp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsuarioSMTP_EmailCorp", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property SenhaSMTP_EmailCorp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@SenhaSMTP_EmailCorp", System.Data.SqlDbType.VarChar, 1024)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_EmailCorp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_EmailCorp", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_EmailCorp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_EmailCorp", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property TipoEnvio_EmailCorp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoEnvio_EmailCorp", System.Data.SqlDbType.VarChar, 15)
			End Get
		End Property

		Public Shared ReadOnly Property Token_EmailCorp As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Token_EmailCorp", System.Data.SqlDbType.Text, 2147483647)
			End Get
		End Property

	End Class
	
    ''' <summary>
    ''' Shadows the base LoadAll, so this version runs only through a reference typed as this class
    ''' or a subclass. It passes Nothing as the parameter list because the statement has no
    ''' parameters.
    ''' </summary>
    Public Shadows Function LoadAll() As Boolean

        Dim listParameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listParameters, CommandTypeEnum.adCmdText)
    End Function

	''' <summary>
	''' Binds the key value to the EmailRemetente_EmailCorp parameter and loads the matching rows
	''' through LoadFromSql.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(ByVal EmailRemetente_EmailCorp As String) As Boolean
		Dim listParameters As ListDictionary = New ListDictionary()
		Dim strSql As String = ""
    	
		listParameters.Add(Parameters.EmailRemetente_EmailCorp, EmailRemetente_EmailCorp)
    	
		' CriaDeclaracaoParametros receives the same listParameters that LoadFromSql gets, so the
		' leading text and the bound value come from one list.
		Dim strParam As String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		strParam += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strSql
    	
		' When strParam was built, strSql was still empty, so strParam ends with "WHERE ". The key
		' condition assigned here is appended in the return line.
		strSql = GetWherePrimaryKey()
    	
        Return MyBase.LoadFromSql(strParam & strSql, listParameters, CommandTypeEnum.adCmdText)
	End Function
	
	Private columnNamesCOM_ As EmailCorporativoColumnNames
	''' <summary>
	''' Created on the first call and reused. ColumnNames is ComVisible(False) and holds constants,
	''' so this ComClass returns the same strings through instance properties for COM callers.
	''' </summary>
	Public Function ColumnNamesCOM() As EmailCorporativoColumnNames
		If columnNamesCOM_  Is Nothing Then
			columnNamesCOM_ = New EmailCorporativoColumnNames()
		End If
		Return columnNamesCOM_
	End Function

	<ComClass()> Public Class EmailCorporativoColumnNames

		Public ReadOnly Property EmailRemetente_EmailCorp() As String
			Get
				Return "EmailRemetente_EmailCorp"
			End Get
		End Property

		Public ReadOnly Property ServidorSMTP_EmailCorp() As String
			Get
				Return "ServidorSMTP_EmailCorp"
			End Get
		End Property

		Public ReadOnly Property NomeRemetente_EmailCorp() As String
			Get
				Return "NomeRemetente_EmailCorp"
			End Get
		End Property

		Public ReadOnly Property UsuarioSMTP_EmailCorp() As String
			Get
				Return "UsuarioSMTP_EmailCorp"
			End Get
		End Property

		Public ReadOnly Property SenhaSMTP_EmailCorp() As String
			Get
				Return "SenhaSMTP_EmailCorp"
			End Get
		End Property

		Public ReadOnly Property DataAlt_EmailCorp() As String
			Get
				Return "DataAlt_EmailCorp"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_EmailCorp() As String
			Get
				Return "UsrAlt_EmailCorp"
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_EmailCorp() As String
			Get
				Return "TipoEnvio_EmailCorp"
			End Get
		End Property

		Public ReadOnly Property Token_EmailCorp() As String
			Get
				Return "Token_EmailCorp"
			End Get
		End Property

	End Class

	''' <summary>
	''' Adds a blank row through the base class without setting any columns. The overload taking an
	''' EmailCorporativoInfo is the one that validates and fills values.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
    		    	
	End Sub
	
	''' <summary>
	''' One key column. GetDeleteCommand and LoadByPrimaryKey bind only that column's parameter, and
	''' the FindByPrimaryKey searches in Delete are given an info object holding only that value.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		Dim pks As String() = { "EmailRemetente_EmailCorp" }
	
		Return pks
    		
	End Function	

	#Region "Columns Struct"
	''' <summary>
	''' Column names used by the typed properties, the IsColumnNull and SetColumnNull calls, and the
	''' where, aggregate and join builders. Each value must equal both the table column and its
	''' Parameters name without '@'.
	''' </summary>
	<ComVisible(false)> Public Class ColumnNames	

		Public Const EmailRemetente_EmailCorp As String = "EmailRemetente_EmailCorp"
		Public Const ServidorSMTP_EmailCorp As String = "ServidorSMTP_EmailCorp"
		Public Const NomeRemetente_EmailCorp As String = "NomeRemetente_EmailCorp"
		Public Const UsuarioSMTP_EmailCorp As String = "UsuarioSMTP_EmailCorp"
		Public Const SenhaSMTP_EmailCorp As String = "SenhaSMTP_EmailCorp"
		Public Const DataAlt_EmailCorp As String = "DataAlt_EmailCorp"
		Public Const UsrAlt_EmailCorp As String = "UsrAlt_EmailCorp"
		Public Const TipoEnvio_EmailCorp As String = "TipoEnvio_EmailCorp"
		Public Const Token_EmailCorp As String = "Token_EmailCorp"
	End Class
#End Region	

#Region "JoinClause"

	''' <summary>
	''' Join Clause Class
	''' </summary>
	<ComVisible(false)> Public Class JoinClause	

		''' <summary>
		''' Wraps one JoinParameter from the joins list. Conditions added through this wrapper are
		''' stored in that parameter's JoinConditions, keyed by column text.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Per-column caches for this wrapper only. Each new wrapper from JoinsProxy starts with
		''' all of them Nothing.
		''' </summary>
		Private _EmailRemetente_EmailCorp_J As JoinCondition = Nothing
		Private _ServidorSMTP_EmailCorp_J As JoinCondition = Nothing
		Private _NomeRemetente_EmailCorp_J As JoinCondition = Nothing
		Private _UsuarioSMTP_EmailCorp_J As JoinCondition = Nothing
		Private _SenhaSMTP_EmailCorp_J As JoinCondition = Nothing
		Private _DataAlt_EmailCorp_J As JoinCondition = Nothing
		Private _UsrAlt_EmailCorp_J As JoinCondition = Nothing
		Private _TipoEnvio_EmailCorp_J As JoinCondition = Nothing
		Private _Token_EmailCorp_J As JoinCondition = Nothing

		#Region "TearOff's"
		''' <summary>
		''' Unlike the where and aggregate tear-offs, each getter first looks up the column name in
		''' JoinConditions and returns any existing condition. Repeated reads, even through
		''' different JoinClause wrappers, therefore share one condition per column.
		''' </summary>
		<ComVisible(false)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property EmailRemetente_EmailCorp() As JoinCondition
				Get
					Dim condition As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey("EmailRemetente_EmailCorp")) Then
						condition = _clause.JoinConditions("EmailRemetente_EmailCorp")
					Else
						' New conditions are equality joins on this column, tagged with the table
						' name EmailCorporativo. The third, fifth and sixth arguments are fixed as
						' an empty string, False and Nothing.
						condition = New JoinCondition(ColumnNames.EmailRemetente_EmailCorp, Parameters.EmailRemetente_EmailCorp, "", WhereParameter.Operand.Equal, False, Nothing, "EmailCorporativo")
						
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				
				End Get
			End Property

			Public ReadOnly Property ServidorSMTP_EmailCorp() As JoinCondition
				Get
					Dim condition As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey("ServidorSMTP_EmailCorp")) Then
						condition = _clause.JoinConditions("ServidorSMTP_EmailCorp")
					Else
						condition = New JoinCondition(ColumnNames.ServidorSMTP_EmailCorp, Parameters.ServidorSMTP_EmailCorp, "", WhereParameter.Operand.Equal, False, Nothing, "EmailCorporativo")
						
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				
				End Get
			End Property

			Public ReadOnly Property NomeRemetente_EmailCorp() As JoinCondition
				Get
					Dim condition As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey("NomeRemetente_EmailCorp")) Then
						condition = _clause.JoinConditions("NomeRemetente_EmailCorp")
					Else
						condition = New JoinCondition(ColumnNames.NomeRemetente_EmailCorp, Parameters.NomeRemetente_EmailCorp, "", WhereParameter.Operand.Equal, False, Nothing, "EmailCorporativo")
						
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				
				End Get
			End Property

			Public ReadOnly Property UsuarioSMTP_EmailCorp() As JoinCondition
				Get
					Dim condition As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey("UsuarioSMTP_EmailCorp")) Then
						condition = _clause.JoinConditions("UsuarioSMTP_EmailCorp")
					Else
						condition = New JoinCondition(ColumnNames.UsuarioSMTP_EmailCorp, Parameters.UsuarioSMTP_EmailCorp, "", WhereParameter.Operand.Equal, False, Nothing, "EmailCorporativo")
						
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				
				End Get
			End Property

			Public ReadOnly Property SenhaSMTP_EmailCorp() As JoinCondition
				Get
					Dim condition As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey("SenhaSMTP_EmailCorp")) Then
						condition = _clause.JoinConditions("SenhaSMTP_EmailCorp")
					Else
						condition = New JoinCondition(ColumnNames.SenhaSMTP_EmailCorp, Parameters.SenhaSMTP_EmailCorp, "", WhereParameter.Operand.Equal, False, Nothing, "EmailCorporativo")
						
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				
				End Get
			End Property

			Public ReadOnly Property DataAlt_EmailCorp() As JoinCondition
				Get
					Dim condition As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey("DataAlt_EmailCorp")) Then
						condition = _clause.JoinConditions("DataAlt_EmailCorp")
					Else
						condition = New JoinCondition(ColumnNames.DataAlt_EmailCorp, Parameters.DataAlt_EmailCorp, "", WhereParameter.Operand.Equal, False, Nothing, "EmailCorporativo")
						
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				
				End Get
			End Property

			Public ReadOnly Property UsrAlt_EmailCorp() As JoinCondition
				Get
					Dim condition As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey("UsrAlt_EmailCorp")) Then
						condition = _clause.JoinConditions("UsrAlt_EmailCorp")
					Else
						condition = New JoinCondition(ColumnNames.UsrAlt_EmailCorp, Parameters.UsrAlt_EmailCorp, "", WhereParameter.Operand.Equal, False, Nothing, "EmailCorporativo")
						
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				
				End Get
			End Property

			Public ReadOnly Property TipoEnvio_EmailCorp() As JoinCondition
				Get
					Dim condition As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey("TipoEnvio_EmailCorp")) Then
						condition = _clause.JoinConditions("TipoEnvio_EmailCorp")
					Else
						condition = New JoinCondition(ColumnNames.TipoEnvio_EmailCorp, Parameters.TipoEnvio_EmailCorp, "", WhereParameter.Operand.Equal, False, Nothing, "EmailCorporativo")
						
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				
				End Get
			End Property

			Public ReadOnly Property Token_EmailCorp() As JoinCondition
				Get
					Dim condition As JoinCondition = Nothing
					If (_clause.JoinConditions.ContainsKey("Token_EmailCorp")) Then
						condition = _clause.JoinConditions("Token_EmailCorp")
					Else
						condition = New JoinCondition(ColumnNames.Token_EmailCorp, Parameters.Token_EmailCorp, "", WhereParameter.Operand.Equal, False, Nothing, "EmailCorporativo")
						
						_clause.AddJoinCondition(condition)
					End If
					Return condition
				
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Caches the condition from TearOff. Since TearOff already reuses entries through
		''' JoinConditions, this cache only saves the dictionary lookup within one wrapper.
		''' </summary>
		Public ReadOnly Property EmailRemetente_EmailCorp() As JoinCondition 
			Get
				If _EmailRemetente_EmailCorp_J Is Nothing Then
					_EmailRemetente_EmailCorp_J = TearOff.EmailRemetente_EmailCorp
				End If
				Return _EmailRemetente_EmailCorp_J
			End Get
		End Property

		Public ReadOnly Property ServidorSMTP_EmailCorp() As JoinCondition 
			Get
				If _ServidorSMTP_EmailCorp_J Is Nothing Then
					_ServidorSMTP_EmailCorp_J = TearOff.ServidorSMTP_EmailCorp
				End If
				Return _ServidorSMTP_EmailCorp_J
			End Get
		End Property

		Public ReadOnly Property NomeRemetente_EmailCorp() As JoinCondition 
			Get
				If _NomeRemetente_EmailCorp_J Is Nothing Then
					_NomeRemetente_EmailCorp_J = TearOff.NomeRemetente_EmailCorp
				End If
				Return _NomeRemetente_EmailCorp_J
			End Get
		End Property

		Public ReadOnly Property UsuarioSMTP_EmailCorp() As JoinCondition 
			Get
				If _UsuarioSMTP_EmailCorp_J Is Nothing Then
					_UsuarioSMTP_EmailCorp_J = TearOff.UsuarioSMTP_EmailCorp
				End If
				Return _UsuarioSMTP_EmailCorp_J
			End Get
		End Property

		Public ReadOnly Property SenhaSMTP_EmailCorp() As JoinCondition 
			Get
				If _SenhaSMTP_EmailCorp_J Is Nothing Then
					_SenhaSMTP_EmailCorp_J = TearOff.SenhaSMTP_EmailCorp
				End If
				Return _SenhaSMTP_EmailCorp_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_EmailCorp() As JoinCondition 
			Get
				If _DataAlt_EmailCorp_J Is Nothing Then
					_DataAlt_EmailCorp_J = TearOff.DataAlt_EmailCorp
				End If
				Return _DataAlt_EmailCorp_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_EmailCorp() As JoinCondition 
			Get
				If _UsrAlt_EmailCorp_J Is Nothing Then
					_UsrAlt_EmailCorp_J = TearOff.UsrAlt_EmailCorp
				End If
				Return _UsrAlt_EmailCorp_J
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_EmailCorp() As JoinCondition 
			Get
				If _TipoEnvio_EmailCorp_J Is Nothing Then
					_TipoEnvio_EmailCorp_J = TearOff.TipoEnvio_EmailCorp
				End If
				Return _TipoEnvio_EmailCorp_J
			End Get
		End Property

		Public ReadOnly Property Token_EmailCorp() As JoinCondition 
			Get
				If _Token_EmailCorp_J Is Nothing Then
					_Token_EmailCorp_J = TearOff.Token_EmailCorp
				End If
				Return _Token_EmailCorp_J
			End Get
		End Property

		''' <summary>
		''' Passes the column name straight to the JoinParameter; ClearResultColumn calls the
		''' matching clear method on the same parameter.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()		
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the shared JoinConditions and this wrapper's caches together, so the cached
		''' properties do not hand back conditions that are no longer in the join. Being Protected,
		''' it is callable only from this class or a subclass.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._EmailRemetente_EmailCorp_J = Nothing
			Me._ServidorSMTP_EmailCorp_J = Nothing
			Me._NomeRemetente_EmailCorp_J = Nothing
			Me._UsuarioSMTP_EmailCorp_J = Nothing
			Me._SenhaSMTP_EmailCorp_J = Nothing
			Me._DataAlt_EmailCorp_J = Nothing
			Me._UsrAlt_EmailCorp_J = Nothing
			Me._TipoEnvio_EmailCorp_J = Nothing
			Me._Token_EmailCorp_J = Nothing
		End Sub
		
		''' <summary>
		''' Builds the key from the parameter name without '@', prefixed by the other clause's alias
		''' when one is given. Worked example: with FromJoinClause aliased E and
		''' Parameters.Token_EmailCorp, the key is [E].[Token_EmailCorp]. With Nothing, the key is
		''' Token_EmailCorp, the same key the Token_EmailCorp tear-off uses, so both return one
		''' shared condition.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition

			Dim Key As String
			Dim jc as JoinCondition
		
			If (FromJoinClause is Nothing) Then
				Key = ColumnParameter.Name.Replace("@","")
			Else
				Key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If

			' An existing key returns the stored condition unchanged, so Operand applies only when
			' the condition is first created; a later call with a different Operand does not alter
			' it. Conditions created here pass Nothing where the tear-offs pass the table name.
			If _joinparameter.JoinConditions.ContainsKey(Key) Then
				jc = _joinparameter.JoinConditions(Key)
			Else
				jc = New JoinCondition(Key, ColumnParameter, "", Operand, False, Nothing, Nothing) 
				_joinparameter.AddJoinCondition(jc)
			End If

			Return jc

		End Function
		
	Private _joinparameter as JoinParameter
	Private _tearOff As TearOffJoinParameter
	End Class	
#End Region	
End Class   
