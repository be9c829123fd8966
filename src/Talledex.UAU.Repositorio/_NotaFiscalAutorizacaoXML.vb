' Maps the NotaFiscalAutorizacaoXML table onto a recordset-backed entity: typed properties and
' their s_ string twins read and write columns of the current row, and LoadAll or LoadByPrimaryKey
' fill the rows. Nested Where, Aggregate and Join clause objects add conditions to the entity's
' shared Query, and each keeps one cached condition per column until it is reset. Insert, update
' and delete commands are built from the Parameters factory. Num_nfax is the key and identity
' column: it is left out of the INSERT column list and read back through an output parameter. The
' Info-based methods validate first, hand the work to the base class, and Delete also removes the
' matching row from the loaded recordset.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Info = Talledex.UAU.DAL.Info
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices

Public MustInherit Class _NotaFiscalAutorizacaoXML
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed property passes its slot, together with the
	''' column name, to MyBase.GetField.
	''' </summary>
	Private fields As New MyFields()

	Public Sub New()
		' Every SQL text built below uses QuerySource as the table name, so it has to be set
		' before any load or command is built.
		Me.QuerySource = "NotaFiscalAutorizacaoXML"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' Passes no parameter list at all, because the SELECT takes no arguments.
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_nfax As Integer) As Boolean
		Dim parametros As New ListDictionary()
		Dim condicao As String = ""
		' The key goes in under the Parameters.Num_nfax name, and the base where-text for the
		' primary key is expected to refer to that name.
		parametros.Add(Parameters.Num_nfax, Num_nfax)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' At this point condicao is still empty, so the statement ends in "WHERE ". The real
		' condition is added on the Return line, once GetWherePrimaryKey has filled condicao.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & condicao
		condicao = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & condicao, parametros, CommandTypeEnum.adCmdText)
	End Function

#Region " Where Clause "
	''' <summary>
	''' Builds equality conditions on the owning entity's Query. Each column property here hands
	''' back the same WhereParameter on every read until WhereClauseReset runs.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created lazily and shared by all six cached column properties of this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Each property read here builds a fresh WhereParameter and registers it with the query.
		''' Reading the same column twice through TearOff therefore adds two separate conditions on
		''' that column.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_nfax() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_nfax, Parameters.Num_nfax, WhereParameter.Operand.Equal)
					' Registers the condition under the entity's QuerySource, so the condition
					' applies to this table even when joins are present.
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource ,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaNF_nfax() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaNF_nfax, Parameters.EmpresaNF_nfax, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource ,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNF_nfax() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumNF_nfax, Parameters.NumNF_nfax, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource ,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_nfax() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_nfax, Parameters.CodPes_nfax, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource ,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_nfax() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_nfax, Parameters.UsrCad_nfax, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource ,where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_nfax() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_nfax, Parameters.DataCad_nfax, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource ,where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first TearOff result, so repeated Where.Num_nfax reads adjust one condition
		''' instead of stacking new ones. The other five column properties below work the same way.
		''' </summary>
		Public ReadOnly Property Num_nfax() As WhereParameter 
			Get
				If _Num_nfax_W Is Nothing Then
					_Num_nfax_W = TearOff.Num_nfax
				End If
				Return _Num_nfax_W
			End Get
		End Property

		Public ReadOnly Property EmpresaNF_nfax() As WhereParameter 
			Get
				If _EmpresaNF_nfax_W Is Nothing Then
					_EmpresaNF_nfax_W = TearOff.EmpresaNF_nfax
				End If
				Return _EmpresaNF_nfax_W
			End Get
		End Property

		Public ReadOnly Property NumNF_nfax() As WhereParameter 
			Get
				If _NumNF_nfax_W Is Nothing Then
					_NumNF_nfax_W = TearOff.NumNF_nfax
				End If
				Return _NumNF_nfax_W
			End Get
		End Property

		Public ReadOnly Property CodPes_nfax() As WhereParameter 
			Get
				If _CodPes_nfax_W Is Nothing Then
					_CodPes_nfax_W = TearOff.CodPes_nfax
				End If
				Return _CodPes_nfax_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_nfax() As WhereParameter 
			Get
				If _UsrCad_nfax_W Is Nothing Then
					_UsrCad_nfax_W = TearOff.UsrCad_nfax
				End If
				Return _UsrCad_nfax_W
			End Get
		End Property

		Public ReadOnly Property DataCad_nfax() As WhereParameter 
			Get
				If _DataCad_nfax_W Is Nothing Then
					_DataCad_nfax_W = TearOff.DataCad_nfax
				End If
				Return _DataCad_nfax_W
			End Get
		End Property

		Private _Num_nfax_W As WhereParameter = Nothing
		Private _EmpresaNF_nfax_W As WhereParameter = Nothing
		Private _NumNF_nfax_W As WhereParameter = Nothing
		Private _CodPes_nfax_W As WhereParameter = Nothing
		Private _UsrCad_nfax_W As WhereParameter = Nothing
		Private _DataCad_nfax_W As WhereParameter = Nothing

		''' <summary>
		''' Clears both the local caches and the query's where list. Flushing only one of them would
		''' leave cached parameters pointing at conditions the query no longer holds, or leave
		''' conditions in the query with no cached handle.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_nfax_W = Nothing
		_EmpresaNF_nfax_W = Nothing
		_NumNF_nfax_W = Nothing
		_CodPes_nfax_W = Nothing
		_UsrCad_nfax_W = Nothing
		_DataCad_nfax_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Lazily creates one WhereClause per entity instance.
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
	''' Mirrors WhereClause for aggregate columns. Cached properties return one AggregateParameter
	''' per column, while TearOff adds a new one on every read.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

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

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
		
			Public ReadOnly Property Num_nfax() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_nfax, Parameters.Num_nfax)
					' Aggregate parameters are added without a QuerySource argument, unlike where
					' parameters.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaNF_nfax() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaNF_nfax, Parameters.EmpresaNF_nfax)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNF_nfax() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumNF_nfax, Parameters.NumNF_nfax)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_nfax() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_nfax, Parameters.CodPes_nfax)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_nfax() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_nfax, Parameters.UsrCad_nfax)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_nfax() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_nfax, Parameters.DataCad_nfax)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Num_nfax() As AggregateParameter 
			Get
				If _Num_nfax_W Is Nothing Then
					_Num_nfax_W = TearOff.Num_nfax
				End If
				Return _Num_nfax_W
			End Get
		End Property

		Public ReadOnly Property EmpresaNF_nfax() As AggregateParameter 
			Get
				If _EmpresaNF_nfax_W Is Nothing Then
					_EmpresaNF_nfax_W = TearOff.EmpresaNF_nfax
				End If
				Return _EmpresaNF_nfax_W
			End Get
		End Property

		Public ReadOnly Property NumNF_nfax() As AggregateParameter 
			Get
				If _NumNF_nfax_W Is Nothing Then
					_NumNF_nfax_W = TearOff.NumNF_nfax
				End If
				Return _NumNF_nfax_W
			End Get
		End Property

		Public ReadOnly Property CodPes_nfax() As AggregateParameter 
			Get
				If _CodPes_nfax_W Is Nothing Then
					_CodPes_nfax_W = TearOff.CodPes_nfax
				End If
				Return _CodPes_nfax_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_nfax() As AggregateParameter 
			Get
				If _UsrCad_nfax_W Is Nothing Then
					_UsrCad_nfax_W = TearOff.UsrCad_nfax
				End If
				Return _UsrCad_nfax_W
			End Get
		End Property

		Public ReadOnly Property DataCad_nfax() As AggregateParameter 
			Get
				If _DataCad_nfax_W Is Nothing Then
					_DataCad_nfax_W = TearOff.DataCad_nfax
				End If
				Return _DataCad_nfax_W
			End Get
		End Property

		Private _Num_nfax_W As AggregateParameter = Nothing
		Private _EmpresaNF_nfax_W As AggregateParameter = Nothing
		Private _NumNF_nfax_W As AggregateParameter = Nothing
		Private _CodPes_nfax_W As AggregateParameter = Nothing
		Private _UsrCad_nfax_W As AggregateParameter = Nothing
		Private _DataCad_nfax_W As AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached aggregate parameters and flushes them from the query, so the next read
		''' of a column property registers a new one.
		''' </summary>
		Public Sub AggregateClauseReset()

	_Num_nfax_W = Nothing
	_EmpresaNF_nfax_W = Nothing
	_NumNF_nfax_W = Nothing
	_CodPes_nfax_W = Nothing
	_UsrCad_nfax_W = Nothing
	_DataCad_nfax_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Lazily creates one AggregateClause per entity instance.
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

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim nomeCampos As StringBuilder = New StringBuilder()
		Dim valores As StringBuilder = New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters appends Num_nfax last. The loop below skips Num_nfax, so the positional
		' "?" markers match the parameter order: the five value parameters first, then the output
		' key.
		CreateParameters(cmd)

		For Each Param As UAUADODB.Parameter In cmd.Parameters
			' The identity column is left out of the INSERT column list, because the database
			' assigns its value.
			If Not Param.Name = Parameters.Num_nfax.Name Then
				nomeCampos.Append("[")
				' The column name comes from the parameter name without "@", so "@NumNF_nfax"
				' becomes [NumNF_nfax].
				nomeCampos.Append(Param.Name.Replace("@", ""))
				nomeCampos.Append("],")
				valores.Append("?,")
			End If
		Next

		Dim p As New UAUADODB.Parameter
		' Turning the key into an output parameter lets SCOPE_IDENTITY() hand the new identity
		' value back through the final "?".
		cmd.Parameters.Item(Parameters.Num_nfax.Name).Direction = ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the trailing comma. With five columns, "?,?,?,?,?,"
		' becomes "?,?,?,?,?", giving INSERT INTO [NotaFiscalAutorizacaoXML] (...) VALUES
		' (?,?,?,?,?) SELECT ? = SCOPE_IDENTITY().
		cmd.CommandText = String.Format( _
		"INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
		" SELECT {3} = SCOPE_IDENTITY()  ", _
		New Object() { _
		QuerySource, _
		nomeCampos.ToString(0, (nomeCampos.Length - 1)), _
		valores.ToString(0, (valores.Length - 1)), _
		"?"}) 
		Return cmd
	End Function
	 
	
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command 
		Dim cmd as UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' Unlike insert, all six parameters, key included, go to the base GetSQLUpdate to build
		' the statement text.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters) 
		Return cmd
	End Function 

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sql As StringBuilder = New StringBuilder()   
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		' Only the key parameter is appended, since the delete filters on the primary key alone.
		cmd.Parameters.Append(Parameters.Num_nfax)

		' The statement starts with the text CriaDeclaracaoParametros produces for the command's
		' parameters, followed by the DELETE.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey() 
		Return cmd
	End Function 

	''' <summary>
	''' The order of these appends sets the positional binding order for insert and update. Num_nfax
	''' must stay last for the INSERT built above to line up.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as UAUADODB.Command) 
		cmd.Parameters.Append(Parameters.EmpresaNF_nfax)

		cmd.Parameters.Append(Parameters.NumNF_nfax)

		cmd.Parameters.Append(Parameters.CodPes_nfax)

		cmd.Parameters.Append(Parameters.UsrCad_nfax)

		cmd.Parameters.Append(Parameters.DataCad_nfax)

		cmd.Parameters.Append(Parameters.Num_nfax)
		
	End Sub

	''' <summary>
	''' Lists only Num_nfax, and the same column is also returned by GetIdentityField.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Num_nfax}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return ColumnNames.Num_nfax
	End Function
	
	#Region "Parameters"
	''' <summary>
	''' Every property read builds a new Parameter object through CriaADODBAParameter, so separate
	''' commands never share a parameter instance.
	''' </summary>
	<ComVisible(False)> _
	Public class Parameters
		
		Public Shared ReadOnly Property Num_nfax As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_nfax", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpresaNF_nfax As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaNF_nfax", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumNF_nfax As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumNF_nfax", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPes_nfax As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_nfax", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_nfax As UAUADODB.Parameter
			Get
				' UsrCad_nfax is the only parameter given a nonzero size (8). All others pass 0.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_nfax", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_nfax As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_nfax", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' Constants for use from .NET code. NotaFiscalAutorizacaoXMLColumnNames below returns the same
	''' names through instance properties for COM callers.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
	
		Public Const Num_nfax As String = "Num_nfax"
		Public Const EmpresaNF_nfax As String = "EmpresaNF_nfax"
		Public Const NumNF_nfax As String = "NumNF_nfax"
		Public Const CodPes_nfax As String = "CodPes_nfax"
		Public Const UsrCad_nfax As String = "UsrCad_nfax"
		Public Const DataCad_nfax As String = "DataCad_nfax"

	End Class

	''' <summary>
	''' ComClass exposes this class to COM. Its instance properties return the same strings as the
	''' ColumnNames constants.
	''' </summary>
	<ComClass()> _
	Public Class NotaFiscalAutorizacaoXMLColumnNames

		Public Sub New()
		End Sub

		Public ReadOnly Property Num_nfax As String
			Get
				Return "Num_nfax"
			End Get
		End Property

		Public ReadOnly Property EmpresaNF_nfax As String
			Get
				Return "EmpresaNF_nfax"
			End Get
		End Property

		Public ReadOnly Property NumNF_nfax As String
			Get
				Return "NumNF_nfax"
			End Get
		End Property

		Public ReadOnly Property CodPes_nfax As String
			Get
				Return "CodPes_nfax"
			End Get
		End Property

		Public ReadOnly Property UsrCad_nfax As String
			Get
				Return "UsrCad_nfax"
			End Get
		End Property

		Public ReadOnly Property DataCad_nfax As String
			Get
				Return "DataCad_nfax"
			End Get
		End Property

	End Class
	#End Region	

	#Region "Properties" 
		Private _NotaFiscalAutorizacaoXMLColumnNames As NotaFiscalAutorizacaoXMLColumnNames

		''' <summary>
		''' Lazily creates the COM column-name object and returns the same instance on later calls.
		''' </summary>
		Public Function ColumnNamesCOM() As NotaFiscalAutorizacaoXMLColumnNames 

			If _NotaFiscalAutorizacaoXMLColumnNames Is Nothing Then
				_NotaFiscalAutorizacaoXMLColumnNames = new NotaFiscalAutorizacaoXMLColumnNames()
			End If
			Return _NotaFiscalAutorizacaoXMLColumnNames
		End Function
		
		Public Overridable Property Num_nfax As Integer
			Get
				' Reads the column from the current row through the base accessor. The other typed
				' properties follow the same GetField pattern with their own type helpers.
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_nfax, ColumnNames.Num_nfax))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.Num_nfax, ColumnNames.Num_nfax), Value)
			End Set
		End Property
	
		Public Overridable Property EmpresaNF_nfax As System.Int16
			Get
				Return MyBase.GetShort(MyBase.GetField(fields.EmpresaNF_nfax, ColumnNames.EmpresaNF_nfax))
			End Get
			Set
				MyBase.SetShort(MyBase.GetField(fields.EmpresaNF_nfax, ColumnNames.EmpresaNF_nfax), Value)
			End Set
		End Property
	
		Public Overridable Property NumNF_nfax As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.NumNF_nfax, ColumnNames.NumNF_nfax))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.NumNF_nfax, ColumnNames.NumNF_nfax), Value)
			End Set
		End Property
	
		Public Overridable Property CodPes_nfax As Integer
			Get
				Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_nfax, ColumnNames.CodPes_nfax))
			End Get
			Set(ByVal Value As Integer)
				MyBase.SetInteger(MyBase.GetField(fields.CodPes_nfax, ColumnNames.CodPes_nfax), Value)
			End Set
		End Property
	
		Public Overridable Property UsrCad_nfax As String
			Get
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_nfax, ColumnNames.UsrCad_nfax))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_nfax, ColumnNames.UsrCad_nfax), Value)
			End Set
		End Property
	
		Public Overridable Property DataCad_nfax As DateTime
			Get
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_nfax, ColumnNames.DataCad_nfax))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_nfax, ColumnNames.DataCad_nfax), Value)
			End Set
		End Property
	
		Public Overridable Property s_Num_nfax As String
			Get
				' A null column reads as an empty string instead of going through the integer
				' conversion.
				If MyBase.IsColumnNull(ColumnNames.Num_nfax) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_nfax, ColumnNames.Num_nfax))
				End If
			End Get
			Set(ByVal Value As String)
				' In Visual Basic, = treats Nothing as equal to String.Empty, so both "" and
				' Nothing set the column to null. Any other text is converted with
				' SetIntegerAsString and stored through the typed property.
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Num_nfax)
				Else
					Me.Num_nfax = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property
	
		Public Overridable Property s_EmpresaNF_nfax As String
			Get
				If MyBase.IsColumnNull(ColumnNames.EmpresaNF_nfax) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaNF_nfax, ColumnNames.EmpresaNF_nfax))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.EmpresaNF_nfax)
				Else
					' Converts the text with SetShortAsString before storing, since this column is
					' a SmallInt (Int16).
					Me.EmpresaNF_nfax = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property
	
		Public Overridable Property s_NumNF_nfax As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumNF_nfax) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNF_nfax, ColumnNames.NumNF_nfax))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.NumNF_nfax)
				Else
					Me.NumNF_nfax = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property
	
		Public Overridable Property s_CodPes_nfax As String
			Get
				If MyBase.IsColumnNull(ColumnNames.CodPes_nfax) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_nfax, ColumnNames.CodPes_nfax))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.CodPes_nfax)
				Else
					Me.CodPes_nfax = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property
	
		Public Overridable Property s_UsrCad_nfax As String
			Get
				If MyBase.IsColumnNull(ColumnNames.UsrCad_nfax) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_nfax, ColumnNames.UsrCad_nfax))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.UsrCad_nfax)
				Else
					Me.UsrCad_nfax = MyBase.SetStringAsString(Value)
				End If
			End Set
		End Property
	
		Public Overridable Property s_DataCad_nfax As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DataCad_nfax) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_nfax, ColumnNames.DataCad_nfax))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.DataCad_nfax)
				Else
					' Non-empty text is converted by SetDateTimeAsString and then stored through
					' the typed DataCad_nfax property.
					Me.DataCad_nfax = MyBase.SetDateTimeAsString(Value)
				End If
			End Set
		End Property
	
	#End Region

	#Region "Where Methods"
	''' <summary>
	''' Moves to a row by stepping from the rewound position, so the cost grows with Index.
	''' Index &lt;= 0 only rewinds, and Index &gt;= RowCount steps RowCount - 1 times, to the
	''' last row. With 3 rows, Item(2) steps twice to the third row, and Item(5) steps twice,
	''' also to the third row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i as Integer
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i = 0 To Me.RowCount -2
				Me.MoveNext
			Next 
		Else
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				For i = 0 To Index -1
					Me.MoveNext()
				Next 
			End If
		End If
	End Sub
	#End Region	

	#Region "Fields Collection"
	''' <summary>
	''' Field slots handed to MyBase.GetField, one per column. The properties only store and return
	''' them.
	''' </summary>
	Private Class MyFields
		Private _Num_nfax As UAUADODB.Field
		Private _EmpresaNF_nfax As UAUADODB.Field
		Private _NumNF_nfax As UAUADODB.Field
		Private _CodPes_nfax As UAUADODB.Field
		Private _UsrCad_nfax As UAUADODB.Field
		Private _DataCad_nfax As UAUADODB.Field

		Public Property Num_nfax() As UAUADODB.Field
			Get
				Return _Num_nfax
			End Get
			Set(ByVal value As UAUADODB.Field)
				_Num_nfax = value
			End Set
		End Property

		Public Property EmpresaNF_nfax() As UAUADODB.Field
			Get
				Return _EmpresaNF_nfax
			End Get
			Set(ByVal value As UAUADODB.Field)
				_EmpresaNF_nfax = value
			End Set
		End Property

		Public Property NumNF_nfax() As UAUADODB.Field
			Get
				Return _NumNF_nfax
			End Get
			Set(ByVal value As UAUADODB.Field)
				_NumNF_nfax = value
			End Set
		End Property

		Public Property CodPes_nfax() As UAUADODB.Field
			Get
				Return _CodPes_nfax
			End Get
			Set(ByVal value As UAUADODB.Field)
				_CodPes_nfax = value
			End Set
		End Property

		Public Property UsrCad_nfax() As UAUADODB.Field
			Get
				Return _UsrCad_nfax
			End Get
			Set(ByVal value As UAUADODB.Field)
				_UsrCad_nfax = value
			End Set
		End Property

		Public Property DataCad_nfax() As UAUADODB.Field
			Get
				Return _DataCad_nfax
			End Get
			Set(ByVal value As UAUADODB.Field)
				_DataCad_nfax = value
			End Set
		End Property
	End Class
	#End Region	

	#Region "Query Factories"
	''' <summary>
	''' Works as an upsert on the loaded rows. If a row matches the info's key it is overwritten;
	''' otherwise a new row is added. Num_nfax is never copied, because the database assigns it.
	''' </summary>
	Public Overloads Sub AddNew(objNotaFiscalAutorizacaoXMLInfo As NotaFiscalAutorizacaoXMLInfo)
		Try
			ValidaDados(objNotaFiscalAutorizacaoXMLInfo)
			' With zero loaded rows there is nothing to search, so a new row is always added.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objNotaFiscalAutorizacaoXMLInfo)
				' EOF after FindByPrimaryKey means no loaded row matched. When a row is found, the
				' cursor stays on it, and the assignments below overwrite that row.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If	

			Me.EmpresaNF_nfax = objNotaFiscalAutorizacaoXMLInfo.EmpresaNF_nfax
			Me.NumNF_nfax = objNotaFiscalAutorizacaoXMLInfo.NumNF_nfax
			Me.CodPes_nfax = objNotaFiscalAutorizacaoXMLInfo.CodPes_nfax
			Me.UsrCad_nfax = objNotaFiscalAutorizacaoXMLInfo.UsrCad_nfax
			Me.DataCad_nfax = objNotaFiscalAutorizacaoXMLInfo.DataCad_nfax
		Catch ex As System.Exception	
			Throw
		End Try
	End Sub

	Public Function Insert(objNotaFiscalAutorizacaoXMLInfo As NotaFiscalAutorizacaoXMLInfo) As Integer
		Try
			' ValidaDados throws ExceptionValoresInvalidos before anything reaches the base class
			' when a required field is missing.
			ValidaDados(objNotaFiscalAutorizacaoXMLInfo)
			MyBase.Insert(objNotaFiscalAutorizacaoXMLInfo)
			' Returns whatever Num_nfax the info holds after MyBase.Insert runs. This is the
			' caller's way of getting the key of the new row.
			Return objNotaFiscalAutorizacaoXMLInfo.Num_nfax
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Sub Alter(objNotaFiscalAutorizacaoXMLInfo As NotaFiscalAutorizacaoXMLInfo)
		Try
			ValidaDados(objNotaFiscalAutorizacaoXMLInfo)
			MyBase.Alter(objNotaFiscalAutorizacaoXMLInfo)
		Catch ex As System.Exception	
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(Num_nfax As Int32)
		Try
			ValidaDELETE(Num_nfax)
			' Builds an info holding only the key, then hands it to the Info overload.
			Dim objNotaFiscalAutorizacaoXMLInfo As New NotaFiscalAutorizacaoXMLInfo
			objNotaFiscalAutorizacaoXMLInfo.Num_nfax = Num_nfax
			Delete(objNotaFiscalAutorizacaoXMLInfo)
		Catch ex As System.Exception
			Throw
		End Try
	End Sub 

	Public Overloads Sub Delete(objNotaFiscalAutorizacaoXMLInfo As NotaFiscalAutorizacaoXMLInfo)
		Dim ObjNotaFiscalAutorizacaoXML As New NotaFiscalAutorizacaoXML
		Try
			ValidaDELETE(objNotaFiscalAutorizacaoXMLInfo.Num_nfax)
			' The base class removes the database row first. The block after it keeps the locally
			' loaded recordset in step.
			MyBase.Delete(objNotaFiscalAutorizacaoXMLInfo)
			
			If Me.RowCount <> 0 Then 
				' Position and filter are saved before FindByPrimaryKey moves the cursor, then
				' restored once the local row is gone. Without this, the caller's current row
				' would change.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objInfoBusca As New NotaFiscalAutorizacaoXMLInfo
				objInfoBusca.Num_nfax = objNotaFiscalAutorizacaoXMLInfo.Num_nfax
				Me.FindByPrimaryKey(objInfoBusca)
				If Not Me.DefaultView.EOF Then 
					' Deletes only the current row of the view, then accepts that change right
					' away, so the row is not treated as a pending edit later.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If 
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As System.Exception
			Throw
		End Try
	End Sub
	#End Region	

	#Region "Custom Methods"
			''' <Summary>
				'''  Retorna um objeto da Classe NotaFiscalAutorizacaoXMLInfo  
				''' </Summary>
	Public Function GetInfoData() As NotaFiscalAutorizacaoXMLInfo

		Dim objNotaFiscalAutorizacaoXMLInfo As New NotaFiscalAutorizacaoXMLInfo
		' With no current row, where BOF or EOF is true, it returns an info holding only
		' default values.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			objNotaFiscalAutorizacaoXMLInfo.Num_nfax = Num_nfax
			objNotaFiscalAutorizacaoXMLInfo.EmpresaNF_nfax = EmpresaNF_nfax
			objNotaFiscalAutorizacaoXMLInfo.NumNF_nfax = NumNF_nfax
			objNotaFiscalAutorizacaoXMLInfo.CodPes_nfax = CodPes_nfax
			objNotaFiscalAutorizacaoXMLInfo.UsrCad_nfax = UsrCad_nfax
			objNotaFiscalAutorizacaoXMLInfo.DataCad_nfax = DataCad_nfax
		End If

		Return objNotaFiscalAutorizacaoXMLInfo
	End Function
	#End Region	

	#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter from the Joins list. Join conditions are stored in the JoinParameter
	''' itself, not in this wrapper.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off is built over the JoinParameter, not over this clause, so it
					' finds the conditions already stored there.
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Método para adição de coluna no resultado da consulta, esse recurso é utilizado
		''' para downcast no obj.
		''' </summary>
		''' <param name="ColumnName">Nome da coluna para ser adicionado, verifique a integridade do nome para
		''' que não ocorra exceptions no retorno dessa consulta de join.</param>
		Public Sub AddResultColumn(ByVal ColumnName as System.String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		''' <SUMMARY>
		''' Método para limpar as colunas adicionas em operações de join.
		''' Esse método, limpa as colunas adicionadas através do métodos:
		''' <seealso cref="AddResultColumn"/>
		''' </SUMMARY>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
			
		''' <SUMMARY>
		''' Método para limpar as joinconditions adicionadas no proxy.
		''' </SUMMARY>
		Protected Sub ClearJoinConditions()
			' Clears the stored conditions and the local caches together, so no cached property
			' keeps returning a condition that was removed.
			_joinparameter.JoinConditions.Clear()
			_Num_nfax_J = Nothing
			_EmpresaNF_nfax_J = Nothing
			_NumNF_nfax_J = Nothing
			_CodPes_nfax_J = Nothing
			_UsrCad_nfax_J = Nothing
			_DataCad_nfax_J = Nothing
		End Sub

		Public Function AddJoinCondition( _
			ByVal FromJoinClause as _NotaFiscalAutorizacaoXML.JoinClause _
			, ByVal ColumnParameter as UAUADODB.Parameter _
			, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition

			Dim comparedColumnName As System.String
			Dim jc as JoinCondition

			If FromJoinClause Is Nothing Then
				comparedColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				comparedColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' Looking up by compared name stops a second call for the same column from adding a
			' duplicate condition. The existing condition is returned instead, and the Operand
			' argument is ignored in that case.
			If Me._joinparameter.JoinConditions.ContainsKey(comparedColumnName) Then
				jc = Me._joinparameter.JoinConditions.Item(comparedColumnName)
			Else
				jc = New JoinCondition(comparedColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If

			Return jc

		End Function

		''' <summary>
		''' Caches the condition locally. JoinsProxy.Item returns a new JoinClause on every call, so
		''' this cache lasts only as long as one wrapper. The tear-off lookup still returns the same
		''' stored condition across wrappers.
		''' </summary>
		Public ReadOnly Property Num_nfax() As JoinCondition 
			Get
				If _Num_nfax_J Is Nothing Then
					_Num_nfax_J = TearOff.Num_nfax
				End If
				Return _Num_nfax_J
			End Get
		End Property

		Public ReadOnly Property EmpresaNF_nfax() As JoinCondition 
			Get
				If _EmpresaNF_nfax_J Is Nothing Then
					_EmpresaNF_nfax_J = TearOff.EmpresaNF_nfax
				End If
				Return _EmpresaNF_nfax_J
			End Get
		End Property

		Public ReadOnly Property NumNF_nfax() As JoinCondition 
			Get
				If _NumNF_nfax_J Is Nothing Then
					_NumNF_nfax_J = TearOff.NumNF_nfax
				End If
				Return _NumNF_nfax_J
			End Get
		End Property

		Public ReadOnly Property CodPes_nfax() As JoinCondition 
			Get
				If _CodPes_nfax_J Is Nothing Then
					_CodPes_nfax_J = TearOff.CodPes_nfax
				End If
				Return _CodPes_nfax_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_nfax() As JoinCondition 
			Get
				If _UsrCad_nfax_J Is Nothing Then
					_UsrCad_nfax_J = TearOff.UsrCad_nfax
				End If
				Return _UsrCad_nfax_J
			End Get
		End Property

		Public ReadOnly Property DataCad_nfax() As JoinCondition 
			Get
				If _DataCad_nfax_J Is Nothing Then
					_DataCad_nfax_J = TearOff.DataCad_nfax
				End If
				Return _DataCad_nfax_J
			End Get
		End Property

		Private _Num_nfax_J As JoinCondition = Nothing
		Private _EmpresaNF_nfax_J As JoinCondition = Nothing
		Private _NumNF_nfax_J As JoinCondition = Nothing
		Private _CodPes_nfax_J As JoinCondition = Nothing
		Private _UsrCad_nfax_J As JoinCondition = Nothing
		Private _DataCad_nfax_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		#Region "JoinClause TearOff's"
		<ComVisible(False)> _
		Public class TearOffJoinParameter
		

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_nfax() As JoinCondition 
				Get
					Dim where As JoinCondition
					' Looks up by the plain column name. The first read creates a condition tagged
					' with the table name "NotaFiscalAutorizacaoXML", and later reads return that
					' same stored condition.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_nfax) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.Num_nfax)
					Else
						where = New JoinCondition(ColumnNames.Num_nfax, Parameters.Num_nfax, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalAutorizacaoXML")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaNF_nfax() As JoinCondition 
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaNF_nfax) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.EmpresaNF_nfax)
					Else
						where = New JoinCondition(ColumnNames.EmpresaNF_nfax, Parameters.EmpresaNF_nfax, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalAutorizacaoXML")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumNF_nfax() As JoinCondition 
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNF_nfax) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.NumNF_nfax)
					Else
						where = New JoinCondition(ColumnNames.NumNF_nfax, Parameters.NumNF_nfax, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalAutorizacaoXML")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_nfax() As JoinCondition 
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_nfax) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.CodPes_nfax)
					Else
						where = New JoinCondition(ColumnNames.CodPes_nfax, Parameters.CodPes_nfax, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalAutorizacaoXML")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_nfax() As JoinCondition 
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_nfax) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_nfax)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_nfax, Parameters.UsrCad_nfax, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalAutorizacaoXML")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_nfax() As JoinCondition 
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_nfax) Then
						where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_nfax)
					Else
						where = New JoinCondition(ColumnNames.DataCad_nfax, Parameters.DataCad_nfax, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalAutorizacaoXML")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause as JoinParameter
		End Class
		#End Region	

	End Class 
	#End Region	

	#Region "JoinsProxy"
	<ComVisible(False)> _
	Public class JoinsProxy
		Inherits ListJoinsParameter
		''' <summary>
		''' Returns Nothing for an alias not in the list; otherwise returns a new wrapper over the
		''' stored JoinParameter on each call.
		''' </summary>
		Default Public Shadows ReadOnly property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
	#End Region	
	
	''' <summary>
	''' Created once and registered with the query through SetJoins on first access, so joins added
	''' through the proxy reach the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = Nothing
	
	#Region "Custom Functions"
	''' <summary>
	''' Runs the null checks shared by AddNew, Insert and Alter, and lets their exception pass up
	''' unchanged.
	''' </summary>
	Private Sub ValidaDados (ByVal objNotaFiscalAutorizacaoXMLInfo As NotaFiscalAutorizacaoXMLInfo)
		Try
			ValidaDadosNotNull(objNotaFiscalAutorizacaoXMLInfo)
		Catch ex As System.Exception
			Throw
		End Try	
	End Sub

	Private Sub ValidaDELETE (ByVal Num_nfax As Int32)

	End Sub
	
	''' <summary>
	''' Collects the name of each missing required field, each followed by a comma. If both are
	''' missing, the text is "UsrCad_nfax,DataCad_nfax,". Only these two fields are checked.
	''' </summary>
	Private Sub ValidaDadosNotNull (ByVal objNotaFiscalAutorizacaoXMLInfo As NotaFiscalAutorizacaoXMLInfo)
		Dim sqlCampos As String = ""
		Try
			If objNotaFiscalAutorizacaoXMLInfo.UsrCad_nfax Is Nothing Then
				sqlCampos = sqlCampos & "UsrCad_nfax,"
			End If 
			
			' DataCad_nfax counts as unset when it equals the date CDate produces from this
			' literal.
			If objNotaFiscalAutorizacaoXMLInfo.DataCad_nfax = CDate("#12:00:00 AM#") Then
				sqlCampos = sqlCampos & "DataCad_nfax,"
			End If 
			
			If sqlCampos <> "" Then
				' One exception reports every missing field at once, instead of failing on the
				' first one.
				Throw New ExceptionValoresInvalidos("", sqlCampos)
			End If

		Catch ex As System.Exception	
			Throw
		End Try	
	End Sub
	#End Region	

End Class
