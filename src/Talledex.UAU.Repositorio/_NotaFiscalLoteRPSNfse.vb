' Maps the NotaFiscalLoteRPSNfse table onto an ADO-based SqlClientEntity. Typed and string
' properties read and write the five columns of the current row, while Parameters, ColumnNames and
' MyFields supply the matching parameter definitions, column names and field slots. LoadAll and
' LoadByPrimaryKey fill the recordset with SQL built from QuerySource. GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand hand the base class the commands for saving changes.
' Where, Aggregate and Joins are builders created on first use that register parameters and join
' conditions on the entity's shared Query object.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _NotaFiscalLoteRPSNfse
	Inherits SqlClientEntity
		''' <summary>
		''' QuerySource holds the table name that the SQL strings here and each where parameter are
		''' built from. It must be set before any load or command is built.
		''' </summary>
		Public Sub New() 
			Me.QuerySource = "NotaFiscalLoteRPSNfse"
		End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	
	''' <summary>
	''' Loads every row with a plain SELECT *. parms stays Nothing because the text has no
	''' parameters.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parms As ListDictionary = Nothing	
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
		
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_nflt As Integer) As Boolean

		' The key value travels in parms under the @Num_nflt parameter. CriaDeclaracaoParametros
		' turns that dictionary into a declaration prefix placed before the SELECT.
		Dim parms As ListDictionary = New ListDictionary()
		Dim paramsFixos As String = ""
		
		parms.Add(_NotaFiscalLoteRPSNfse.Parameters.Num_nflt, Num_nflt)

		Dim sqlCmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' paramsFixos is still empty at this concatenation, so the text ends at "WHERE ". The key
		' condition from GetWherePrimaryKey enters only when it is appended in the LoadFromSql
		' call.
		sqlCmd += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + paramsFixos

		paramsFixos = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlCmd + paramsFixos, parms, CommandTypeEnum.adCmdText)
		
	End Function

	#Region "Parameters"
	''' <summary>
	''' Each property read calls CriaADODBAParameter again rather than returning a stored object.
	''' Size 0 is passed for the fixed-size types, and UsrCad_nflt is declared as VarChar of length
	''' 8.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class Parameters 
		
		Public Shared ReadOnly Property Num_nflt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_nflt", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_nflt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_nflt", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObsRetorno_nflt As Parameter
			Get
				' 1073741823 is 2^30 - 1, the largest ntext length in characters.
				Return UAUADODBUtil.CriaADODBAParameter("@ObsRetorno_nflt", System.Data.SqlDbType.NText, 1073741823)
			End Get
		End Property

		Public Shared ReadOnly Property TipoEnvio_nflt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoEnvio_nflt", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_nflt As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_nflt", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
	#End Region	

	''' <summary>
	''' Creates the COM-visible column-name object on the first call and reuses it through
	''' m_ColumnNames afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As _NotaFiscalLoteRPSNfse.NotaFiscalLoteRPSNfseColumnNames
		If m_ColumnNames Is Nothing	Then
			m_ColumnNames = New _NotaFiscalLoteRPSNfse.NotaFiscalLoteRPSNfseColumnNames()
		End If
		Return m_ColumnNames
	End Function
	
    Private m_ColumnNames As _NotaFiscalLoteRPSNfse.NotaFiscalLoteRPSNfseColumnNames

	''' <summary>
	''' Repeats the ColumnNames constants as instance properties, so the names are reachable through
	''' the ComClass interface while ColumnNames itself is hidden from COM.
	''' </summary>
	<ComClass()> Public Class NotaFiscalLoteRPSNfseColumnNames

		Public ReadOnly Property Num_nflt() As String
			Get
				Return "Num_nflt"
			End Get
		End Property

		Public ReadOnly Property DataCad_nflt() As String
			Get
				Return "DataCad_nflt"
			End Get
		End Property

		Public ReadOnly Property ObsRetorno_nflt() As String
			Get
				Return "ObsRetorno_nflt"
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_nflt() As String
			Get
				Return "TipoEnvio_nflt"
			End Get
		End Property

		Public ReadOnly Property UsrCad_nflt() As String
			Get
				Return "UsrCad_nflt"
			End Get
		End Property

	End Class


	#Region "ColumnNames"
	''' <summary>
	''' Compile-time column names used across this class for GetField, IsColumnNull, SetColumnNull,
	''' the where, aggregate and join parameters, and GetPrimaryKeyFields.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class ColumnNames
		
		Public Const Num_nflt As String = "Num_nflt"
		Public Const DataCad_nflt As String = "DataCad_nflt"
		Public Const ObsRetorno_nflt As String = "ObsRetorno_nflt"
		Public Const TipoEnvio_nflt As String = "TipoEnvio_nflt"
		Public Const UsrCad_nflt As String = "UsrCad_nflt"

	End Class
	#End Region	

	''' <summary>
	''' Each typed property reads or writes the current row by passing GetField the matching
	''' MyFields slot together with the column name.
	''' </summary>
	Public Overridable Property Num_nflt As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.m_fields.Num_nflt, ColumnNames.Num_nflt))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.m_fields.Num_nflt, ColumnNames.Num_nflt), value)
		End Set
	End Property

	Public Overridable Property DataCad_nflt As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.m_fields.DataCad_nflt, ColumnNames.DataCad_nflt))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.m_fields.DataCad_nflt, ColumnNames.DataCad_nflt), value)
		End Set
	End Property

	Public Overridable Property ObsRetorno_nflt As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.m_fields.ObsRetorno_nflt, ColumnNames.ObsRetorno_nflt))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.m_fields.ObsRetorno_nflt, ColumnNames.ObsRetorno_nflt), value)
		End Set
	End Property

	Public Overridable Property TipoEnvio_nflt As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.m_fields.TipoEnvio_nflt, ColumnNames.TipoEnvio_nflt))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.m_fields.TipoEnvio_nflt, ColumnNames.TipoEnvio_nflt), value)
		End Set
	End Property

	Public Overridable Property UsrCad_nflt As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.m_fields.UsrCad_nflt, ColumnNames.UsrCad_nflt))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.m_fields.UsrCad_nflt, ColumnNames.UsrCad_nflt), value)
		End Set
	End Property


	''' <summary>
	''' The s_ properties map a null column to an empty string and back. Reading a null column
	''' returns "" instead of converting. Setting "" makes the column null; for example,
	''' s_TipoEnvio_nflt = "" calls SetColumnNull. Any other text goes through the base SetXAsString
	''' helper and is stored through the typed property.
	''' </summary>
	Public Overridable Property s_Num_nflt As String
		Get
			If IsColumnNull(ColumnNames.Num_nflt) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.m_fields.Num_nflt, ColumnNames.Num_nflt))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.Num_nflt)
			Else
				' Assigning through Me.Num_nflt reuses the typed setter, so the string and typed
				' forms always write the same field.
				Me.Num_nflt = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_nflt As String
		Get
			If IsColumnNull(ColumnNames.DataCad_nflt) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.m_fields.DataCad_nflt, ColumnNames.DataCad_nflt))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.DataCad_nflt)
			Else
				Me.DataCad_nflt = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ObsRetorno_nflt As String
		Get
			If IsColumnNull(ColumnNames.ObsRetorno_nflt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.m_fields.ObsRetorno_nflt, ColumnNames.ObsRetorno_nflt))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.ObsRetorno_nflt)
			Else
				Me.ObsRetorno_nflt = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoEnvio_nflt As String
		Get
			If IsColumnNull(ColumnNames.TipoEnvio_nflt) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.m_fields.TipoEnvio_nflt, ColumnNames.TipoEnvio_nflt))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.TipoEnvio_nflt)
			Else
				Me.TipoEnvio_nflt = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_nflt As String
		Get
			If IsColumnNull(ColumnNames.UsrCad_nflt) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.m_fields.UsrCad_nflt, ColumnNames.UsrCad_nflt))
			End If
		End Get
		Set
			If String.Empty = value Then
				SetColumnNull(ColumnNames.UsrCad_nflt)
			Else
				Me.UsrCad_nflt = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Holds one Field slot per column. The typed and string properties hand these slots to
	''' GetField.
	''' </summary>
	Private Class MyFields
		Public Property Num_nflt As Field
			Get
				Return m_Num_nflt
			End Get
			Set
				m_Num_nflt = Value
			End Set
		End Property
		Private m_Num_nflt As Field
		Public Property DataCad_nflt As Field
			Get
				Return m_DataCad_nflt
			End Get
			Set
				m_DataCad_nflt = Value
			End Set
		End Property
		Private m_DataCad_nflt As Field
		Public Property ObsRetorno_nflt As Field
			Get
				Return m_ObsRetorno_nflt
			End Get
			Set
				m_ObsRetorno_nflt = Value
			End Set
		End Property
		Private m_ObsRetorno_nflt As Field
		Public Property TipoEnvio_nflt As Field
			Get
				Return m_TipoEnvio_nflt
			End Get
			Set
				m_TipoEnvio_nflt = Value
			End Set
		End Property
		Private m_TipoEnvio_nflt As Field
		Public Property UsrCad_nflt As Field
			Get
				Return m_UsrCad_nflt
			End Get
			Set
				m_UsrCad_nflt = Value
			End Set
		End Property
		Private m_UsrCad_nflt As Field
	End Class

	''' <summary>
	''' Created on first read and kept in _whereClause, so later reads add to the same builder and
	''' its cached parameters.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	#Region "Where Clause"
    ''' <summary>
    ''' Each column property gets its WhereParameter from TearOff on first read and caches it.
    ''' Because TearOff registers a new parameter on every read, this cache is what makes two reads
    ''' of Num_nflt add only one condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The tear-off object is created once per WhereClause and points back to it for access to
		''' _entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Num_nflt() As WhereParameter
			Get
				If _Num_nflt_W Is Nothing Then
					_Num_nflt_W = TearOff.Num_nflt
				End If
				Return _Num_nflt_W
			End Get
		End Property

		Public ReadOnly Property DataCad_nflt() As WhereParameter
			Get
				If _DataCad_nflt_W Is Nothing Then
					_DataCad_nflt_W = TearOff.DataCad_nflt
				End If
				Return _DataCad_nflt_W
			End Get
		End Property

		Public ReadOnly Property ObsRetorno_nflt() As WhereParameter
			Get
				If _ObsRetorno_nflt_W Is Nothing Then
					_ObsRetorno_nflt_W = TearOff.ObsRetorno_nflt
				End If
				Return _ObsRetorno_nflt_W
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_nflt() As WhereParameter
			Get
				If _TipoEnvio_nflt_W Is Nothing Then
					_TipoEnvio_nflt_W = TearOff.TipoEnvio_nflt
				End If
				Return _TipoEnvio_nflt_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_nflt() As WhereParameter
			Get
				If _UsrCad_nflt_W Is Nothing Then
					_UsrCad_nflt_W = TearOff.UsrCad_nflt
				End If
				Return _UsrCad_nflt_W
			End Get
		End Property

		Private _Num_nflt_W As WhereParameter = Nothing
		Private _DataCad_nflt_W As WhereParameter = Nothing
		Private _ObsRetorno_nflt_W As WhereParameter = Nothing
		Private _TipoEnvio_nflt_W As WhereParameter = Nothing
		Private _UsrCad_nflt_W As WhereParameter = Nothing


		''' <summary>
		''' Clears the cached parameters and flushes the Query's where list together. Clearing only
		''' the cache would let old conditions keep filtering; flushing only the Query would leave
		''' cached parameters that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_nflt_W = Nothing
		_DataCad_nflt_W = Nothing
		_ObsRetorno_nflt_W = Nothing
		_TipoEnvio_nflt_W = Nothing
		_UsrCad_nflt_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Unlike the cached properties on WhereClause, every read here builds a new Equal
		''' WhereParameter and registers it. Reading TearOff.Num_nflt twice therefore adds two
		''' conditions on the same column, each with its own value.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_nflt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_nflt, Parameters.Num_nflt, WhereParameter.Operand.Equal)
					' The condition is registered under QuerySource, which ties it to this table's
					' name.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_nflt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_nflt, Parameters.DataCad_nflt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsRetorno_nflt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsRetorno_nflt, Parameters.ObsRetorno_nflt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEnvio_nflt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoEnvio_nflt, Parameters.TipoEnvio_nflt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_nflt() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_nflt, Parameters.UsrCad_nflt, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class
	#End Region	

	#Region "Aggregate Clause"
    ''' <summary>
    ''' Uses the same caching scheme as WhereClause, but adds AggregateParameter objects to the
    ''' Query's aggregate list. AddAggregateParameter receives no table name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Num_nflt() As AggregateParameter
			Get
				If _Num_nflt_W Is Nothing Then
					_Num_nflt_W = TearOff.Num_nflt
				End If
				Return _Num_nflt_W
			End Get
		End Property

		Public ReadOnly Property DataCad_nflt() As AggregateParameter
			Get
				If _DataCad_nflt_W Is Nothing Then
					_DataCad_nflt_W = TearOff.DataCad_nflt
				End If
				Return _DataCad_nflt_W
			End Get
		End Property

		Public ReadOnly Property ObsRetorno_nflt() As AggregateParameter
			Get
				If _ObsRetorno_nflt_W Is Nothing Then
					_ObsRetorno_nflt_W = TearOff.ObsRetorno_nflt
				End If
				Return _ObsRetorno_nflt_W
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_nflt() As AggregateParameter
			Get
				If _TipoEnvio_nflt_W Is Nothing Then
					_TipoEnvio_nflt_W = TearOff.TipoEnvio_nflt
				End If
				Return _TipoEnvio_nflt_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_nflt() As AggregateParameter
			Get
				If _UsrCad_nflt_W Is Nothing Then
					_UsrCad_nflt_W = TearOff.UsrCad_nflt
				End If
				Return _UsrCad_nflt_W
			End Get
		End Property

		Private _Num_nflt_W As AggregateParameter = Nothing
		Private _DataCad_nflt_W As AggregateParameter = Nothing
		Private _ObsRetorno_nflt_W As AggregateParameter = Nothing
		Private _TipoEnvio_nflt_W As AggregateParameter = Nothing
		Private _UsrCad_nflt_W As AggregateParameter = Nothing


		''' <summary>
		''' Clears the cached aggregate parameters and flushes the Query's list in one step, so the
		''' cache and the registered list stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_nflt_W = Nothing
		_DataCad_nflt_W = Nothing
		_ObsRetorno_nflt_W = Nothing
		_TipoEnvio_nflt_W = Nothing
		_UsrCad_nflt_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Every read builds and registers a new AggregateParameter, so repeated reads through
		''' TearOff add repeated aggregates.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_nflt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_nflt, Parameters.Num_nflt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_nflt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_nflt, Parameters.DataCad_nflt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObsRetorno_nflt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsRetorno_nflt, Parameters.ObsRetorno_nflt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoEnvio_nflt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoEnvio_nflt, Parameters.TipoEnvio_nflt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_nflt() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_nflt, Parameters.UsrCad_nflt)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	End Class
	#End Region	

	''' <summary>
	''' Builds the INSERT with positional ? placeholders. The column list and the placeholders both
	''' follow the order in which CreateParameters appends parameters, so values are bound in that
	''' same order. Column names are the parameter names with "@" removed.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
		Dim campos As New StringBuilder
		Dim parametros As New StringBuilder
		
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)	
		
		For Each param As Parameter In cmd.Parameters

			campos.Append("[")
			campos.Append(param.Name.Replace("@", ""))
			campos.Append("],")

			parametros.Append("?,")
			
		Next

		' ToString(0, Length - 1) drops the trailing comma. Five parameters give
		' "[Num_nflt],[DataCad_nflt],[ObsRetorno_nflt],[TipoEnvio_nflt],[UsrCad_nflt]" and
		' "?,?,?,?,?".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), parametros.ToString(0, parametros.Length - 1))


		Return cmd

		
	End Function
	
	''' <summary>
	''' Appends all five parameters and lets GetSQLUpdate build the statement text from that
	''' collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)	
		
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
		
	End Function
	
	''' <summary>
	''' Only the key parameter is appended. CriaDeclaracaoParametros writes its declaration ahead of
	''' the DELETE, whose WHERE comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand As Command
	
		Dim sqlWhere as New StringBuilder()
	
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_nflt)
		
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
		
		Return cmd
	End Function
	
	''' <summary>
	''' This order fixes the column order of the INSERT and the parameter collection given to the
	''' UPDATE. A new column has to be added here to reach either command.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Num_nflt)
		cmd.Parameters.Append(Parameters.DataCad_nflt)
		cmd.Parameters.Append(Parameters.ObsRetorno_nflt)
		cmd.Parameters.Append(Parameters.TipoEnvio_nflt)
		cmd.Parameters.Append(Parameters.UsrCad_nflt)
	End Sub


	''' <summary>
	''' Num_nflt is the only key column.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Num_nflt}
	End Function

	''' <summary>
	''' Positions the cursor at the zero-based row Index. Index 0 or less goes to the first row.
	''' Index equal to or greater than RowCount moves to the last row. With RowCount 3, Index 2
	''' needs two MoveNext calls to reach the third row, while Index 5 needs two calls and leaves
	''' the cursor on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' With RowCount 0, every Index takes this branch. The loop 0 To -2 then runs no times, so
		' only Rewind happens.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If

	End Sub
	

	
	''' <summary>
	''' Wraps a JoinParameter. Conditions live in that JoinParameter's JoinConditions dictionary
	''' keyed by name, while the column properties here only cache what TearOff returns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public class JoinClause
		
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached fields together, so the properties do not keep
        ''' returning conditions that were removed from the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_nflt_J = Nothing
            _DataCad_nflt_J = Nothing
            _ObsRetorno_nflt_J = Nothing
            _TipoEnvio_nflt_J = Nothing
            _UsrCad_nflt_J = Nothing
        End Sub

        ''' <summary>
        ''' Looks up or creates a condition under conditionName, so repeated calls for the same
        ''' column return the same JoinCondition and ignore the Operand of later calls. Without
        ''' FromJoinClause the key is the bare column, such as "Num_nflt". With a FromJoinClause
        ''' whose JoinedAlias is "N", it becomes "[N].[Num_nflt]".
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim joinCondition As JoinCondition
            Dim conditionName As String

            If FromJoinClause Is Nothing Then

                conditionName = ColumnParameter.Name.Replace("@", "")

            Else

                conditionName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"

            End If

            If _joinparameter.JoinConditions.ContainsKey(conditionName) Then

                joinCondition = _joinparameter.JoinConditions(conditionName)

            Else

                joinCondition = New JoinCondition(conditionName, ColumnParameter, String.Empty, Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joinCondition)

            End If

            Return joinCondition

        End Function
		
		
		Public ReadOnly Property Num_nflt() As JoinCondition
			Get
				If _Num_nflt_J Is Nothing Then
					_Num_nflt_J = TearOff.Num_nflt
				End If
				Return _Num_nflt_J
			End Get
		End Property

		Public ReadOnly Property DataCad_nflt() As JoinCondition
			Get
				If _DataCad_nflt_J Is Nothing Then
					_DataCad_nflt_J = TearOff.DataCad_nflt
				End If
				Return _DataCad_nflt_J
			End Get
		End Property

		Public ReadOnly Property ObsRetorno_nflt() As JoinCondition
			Get
				If _ObsRetorno_nflt_J Is Nothing Then
					_ObsRetorno_nflt_J = TearOff.ObsRetorno_nflt
				End If
				Return _ObsRetorno_nflt_J
			End Get
		End Property

		Public ReadOnly Property TipoEnvio_nflt() As JoinCondition
			Get
				If _TipoEnvio_nflt_J Is Nothing Then
					_TipoEnvio_nflt_J = TearOff.TipoEnvio_nflt
				End If
				Return _TipoEnvio_nflt_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_nflt() As JoinCondition
			Get
				If _UsrCad_nflt_J Is Nothing Then
					_UsrCad_nflt_J = TearOff.UsrCad_nflt
				End If
				Return _UsrCad_nflt_J
			End Get
		End Property

		Private _Num_nflt_J As JoinCondition = Nothing
		Private _DataCad_nflt_J As JoinCondition = Nothing
		Private _ObsRetorno_nflt_J As JoinCondition = Nothing
		Private _TipoEnvio_nflt_J As JoinCondition = Nothing
		Private _UsrCad_nflt_J As JoinCondition = Nothing

	
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Each property looks up the bare column name and creates an Equal condition tagged with
		''' the table name only when it is absent. AddJoinCondition without FromJoinClause uses the
		''' same key, so both routes share one condition per column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)> Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
				
			Public ReadOnly Property Num_nflt() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("Num_nflt") Then
						where = Me._clause.JoinConditions("Num_nflt")
					Else
						where = New JoinCondition("Num_nflt", Parameters.Num_nflt, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalLoteRPSNfse")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get

			End Property

			Public ReadOnly Property DataCad_nflt() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("DataCad_nflt") Then
						where = Me._clause.JoinConditions("DataCad_nflt")
					Else
						where = New JoinCondition("DataCad_nflt", Parameters.DataCad_nflt, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalLoteRPSNfse")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get

			End Property

			Public ReadOnly Property ObsRetorno_nflt() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("ObsRetorno_nflt") Then
						where = Me._clause.JoinConditions("ObsRetorno_nflt")
					Else
						where = New JoinCondition("ObsRetorno_nflt", Parameters.ObsRetorno_nflt, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalLoteRPSNfse")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get

			End Property

			Public ReadOnly Property TipoEnvio_nflt() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("TipoEnvio_nflt") Then
						where = Me._clause.JoinConditions("TipoEnvio_nflt")
					Else
						where = New JoinCondition("TipoEnvio_nflt", Parameters.TipoEnvio_nflt, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalLoteRPSNfse")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get

			End Property

			Public ReadOnly Property UsrCad_nflt() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("UsrCad_nflt") Then
						where = Me._clause.JoinConditions("UsrCad_nflt")
					Else
						where = New JoinCondition("UsrCad_nflt", Parameters.UsrCad_nflt, String.Empty, WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalLoteRPSNfse")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get

			End Property


			Private _clause as JoinParameter
		End Class
		
	End Class
	
	''' <summary>
	''' Indexes joins by alias and returns Nothing for an unknown alias. Each lookup wraps the
	''' stored JoinParameter in a new JoinClause, so cached fields are not kept between lookups. The
	''' conditions themselves are kept, because they live in the JoinParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> Public Class JoinsProxy
		Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property
    End Class


	''' <summary>
	''' Creates the proxy once and passes it to Query.SetJoins only at that moment, so the instance
	''' returned is the one registered on the Query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			
			If _joins Is Nothing	Then
				_joins = new JoinsProxy()
                Query.SetJoins(_joins)
			End If
			
			Return _joins
		End Get

	End Property
	
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' m_fields is created together with the entity, and each of its Field slots starts as Nothing.
	''' </summary>
	Private m_fields As MyFields = New MyFields()

End Class
