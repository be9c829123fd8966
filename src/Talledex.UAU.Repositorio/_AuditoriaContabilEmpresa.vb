' Maps the AuditoriaContabilEmpresa table to an ADO-backed entity whose rows are held in memory by
' the SqlClientEntity base. Typed properties and their string twins read and write the current
' row, while the nested Where, Aggregate and Joins helpers register conditions on the base Query
' before a load runs. The insert, update and delete commands are built from the shared Parameters
' factory. For the delete and key-load paths, the four key columns are appended in the same order
' GetPrimaryKeyFields lists them. The Info-based AddNew, Insert, Alter and Delete methods validate
' their input first. Where rows are already loaded, AddNew and Delete also search the cached rows
' by primary key, so the in-memory set stays in step with the database.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
Imports UAUADODB


''' <summary>
''' Abstract base whose QuerySource names the table used in every SQL string built below; concrete
''' behaviour such as GetWherePrimaryKey, FindByPrimaryKey and the row cursor comes from
''' SqlClientEntity.
''' </summary>
Public MustInherit Class _AuditoriaContabilEmpresa
	Inherits SqlClientEntity
	
	Public Sub New() 
		' Every SELECT, INSERT and DELETE text in this class is built from QuerySource, so it must
		' be set before any load or save runs.
		Me.QuerySource = "AuditoriaContabilEmpresa"
	End Sub
	
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing

		' Passing Nothing as the parameter list sends a plain SELECT with no filter, so every row
		' of the table is loaded into the entity.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
		
	End Function

	''' <summary>
	''' Loads a single row of via the primary key
	''' </summary>
	
	Public Overridable Function LoadByPrimaryKey(  Ano_ace As Int16,   Empresa_ace As Int16,   NumAudc_ace As Int32,   NumMsc_ace As Int16) As Boolean

		' The key values are added in the order Ano, Empresa, NumAudc, NumMsc, which is the same
		' order GetPrimaryKeyFields returns and GetDeleteCommand uses.
		Dim parameters As ListDictionary = New ListDictionary()
		Dim strAccessFields As String = ""
	
		parameters.Add(_AuditoriaContabilEmpresa.Parameters.Ano_ace, Ano_ace)
		parameters.Add(_AuditoriaContabilEmpresa.Parameters.Empresa_ace, Empresa_ace)
		parameters.Add(_AuditoriaContabilEmpresa.Parameters.NumAudc_ace, NumAudc_ace)
		parameters.Add(_AuditoriaContabilEmpresa.Parameters.NumMsc_ace, NumMsc_ace)

		' The SQL starts with whatever UAUADODBUtil.CriaDeclaracaoParametros returns for the
		' parameter list, and the SELECT is appended after it.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		strSQL += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strAccessFields
		
		strAccessFields = MyBase.GetWherePrimaryKey()

		' The result is true or false as LoadFromSql reports. The final text is the parameter
		' prefix, then "SELECT * FROM [AuditoriaContabilEmpresa] WHERE ", then the base key
		' condition.
		Return MyBase.LoadFromSql(strSQL & strAccessFields, parameters)
	End Function

	''' <summary>
	''' Returns the CommandColumnNames object
	''' </summary>
	''' 
	Private dx As AuditoriaContabilEmpresaColumnNames
	''' <summary>
	''' Creates the COM-visible column name wrapper on first call and returns that same instance
	''' afterwards.
	''' </summary>
	Public Function ColumnNamesCOM() As AuditoriaContabilEmpresaColumnNames
		If dx Is Nothing Then dx = new AuditoriaContabilEmpresaColumnNames
		return dx
	End Function
	
	#Region "ColumnNames"
	''' <summary>
	''' Holds the column names as constants for .NET callers. It is hidden from COM, which reads the
	''' same names through AuditoriaContabilEmpresaColumnNames instead.
	''' </summary>
	<ComVisible(False)>Public Class ColumnNames
	
        Public Const NumAudc_ace As String = "NumAudc_ace"
        Public Const Empresa_ace As String = "Empresa_ace"
        Public Const Ano_ace As String = "Ano_ace"
        Public Const NumMsc_ace As String = "NumMsc_ace"
        Public Const UsrCad_ace As String = "UsrCad_ace"
        Public Const DataCad_ace As String = "DataCad_ace"

	End Class
	
	#End Region	
	
	#Region "Properties" 
		
		''' <summary>
		''' Each typed property reads or writes the current row through GetField, passing both the
		''' slot in _fields and the column name. The conversion is done by the base Get/Set method
		''' that matches the column type.
		''' </summary>
		Public Overridable Property NumAudc_ace As Int32
            Get
                Return MyBase.GetInteger(MyBase.GetField(_fields.NumAudc_ace, "NumAudc_ace"))
            End Get
            Set(value As Int32)
                MyBase.SetInteger(MyBase.GetField(_fields.NumAudc_ace, "NumAudc_ace"), value)
            End Set
        End Property
	
		Public Overridable Property Empresa_ace As Int16
            Get
                Return MyBase.GetShort(MyBase.GetField(_fields.Empresa_ace, "Empresa_ace"))
            End Get
            Set(value As Int16)
                MyBase.SetShort(MyBase.GetField(_fields.Empresa_ace, "Empresa_ace"), value)
            End Set
        End Property
	
		Public Overridable Property Ano_ace As Int16
            Get
                Return MyBase.GetShort(MyBase.GetField(_fields.Ano_ace, "Ano_ace"))
            End Get
            Set(value As Int16)
                MyBase.SetShort(MyBase.GetField(_fields.Ano_ace, "Ano_ace"), value)
            End Set
        End Property
	
		Public Overridable Property NumMsc_ace As Int16
            Get
                Return MyBase.GetShort(MyBase.GetField(_fields.NumMsc_ace, "NumMsc_ace"))
            End Get
            Set(value As Int16)
                MyBase.SetShort(MyBase.GetField(_fields.NumMsc_ace, "NumMsc_ace"), value)
            End Set
        End Property
	
		Public Overridable Property UsrCad_ace As String
            Get
                Return MyBase.GetString(MyBase.GetField(_fields.UsrCad_ace, "UsrCad_ace"))
            End Get
            Set(value As String)
                MyBase.SetString(MyBase.GetField(_fields.UsrCad_ace, "UsrCad_ace"), value)
            End Set
        End Property
	
		Public Overridable Property DataCad_ace As DateTime
            Get
                Return MyBase.GetDateTime(MyBase.GetField(_fields.DataCad_ace, "DataCad_ace"))
            End Get
            Set(value As DateTime)
                MyBase.SetDateTime(MyBase.GetField(_fields.DataCad_ace, "DataCad_ace"), value)
            End Set
        End Property
	
			
	''' <summary>
	''' The string twin maps a null column to String.Empty on read. On write, an empty value sets
	''' the column to null; any other value is converted by SetIntegerAsString and stored through
	''' the typed property.
	''' </summary>
	Public Overridable Property s_NumAudc_ace As String
		Get
			If IsColumnNull(_AuditoriaContabilEmpresa.ColumnNames.NumAudc_ace) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(_fields.NumAudc_ace, "NumAudc_ace"))
			End If
		End Get
		Set(ByVal Value As String) 
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' here also makes the column null.
			If String.Empty = value Then
				MyBase.SetColumnNull(_AuditoriaContabilEmpresa.ColumnNames.NumAudc_ace)
			Else
				Me.NumAudc_ace = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
			
	''' <summary>
	''' Same null-to-empty mapping as s_NumAudc_ace, using the short converters for this SmallInt
	''' column.
	''' </summary>
	Public Overridable Property s_Empresa_ace As String
		Get
			If IsColumnNull(_AuditoriaContabilEmpresa.ColumnNames.Empresa_ace) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(_fields.Empresa_ace, "Empresa_ace"))
			End If
		End Get
		Set(ByVal Value As String) 
			If String.Empty = value Then
				MyBase.SetColumnNull(_AuditoriaContabilEmpresa.ColumnNames.Empresa_ace)
			Else
				Me.Empresa_ace = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
			
	Public Overridable Property s_Ano_ace As String
		Get
			If IsColumnNull(_AuditoriaContabilEmpresa.ColumnNames.Ano_ace) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(_fields.Ano_ace, "Ano_ace"))
			End If
		End Get
		Set(ByVal Value As String) 
			If String.Empty = value Then
				MyBase.SetColumnNull(_AuditoriaContabilEmpresa.ColumnNames.Ano_ace)
			Else
				Me.Ano_ace = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
			
	Public Overridable Property s_NumMsc_ace As String
		Get
			If IsColumnNull(_AuditoriaContabilEmpresa.ColumnNames.NumMsc_ace) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(_fields.NumMsc_ace, "NumMsc_ace"))
			End If
		End Get
		Set(ByVal Value As String) 
			If String.Empty = value Then
				MyBase.SetColumnNull(_AuditoriaContabilEmpresa.ColumnNames.NumMsc_ace)
			Else
				Me.NumMsc_ace = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
			
	''' <summary>
	''' For the text column the value still goes through SetStringAsString before reaching
	''' UsrCad_ace. A non-empty string longer than the 8-character parameter size is not trimmed by
	''' this code.
	''' </summary>
	Public Overridable Property s_UsrCad_ace As String
		Get
			If IsColumnNull(_AuditoriaContabilEmpresa.ColumnNames.UsrCad_ace) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(_fields.UsrCad_ace, "UsrCad_ace"))
			End If
		End Get
		Set(ByVal Value As String) 
			If String.Empty = value Then
				MyBase.SetColumnNull(_AuditoriaContabilEmpresa.ColumnNames.UsrCad_ace)
			Else
				Me.UsrCad_ace = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
			
	''' <summary>
	''' Non-empty text is parsed by SetDateTimeAsString. How the text has to be formatted depends on
	''' that base method.
	''' </summary>
	Public Overridable Property s_DataCad_ace As String
		Get
			If IsColumnNull(_AuditoriaContabilEmpresa.ColumnNames.DataCad_ace) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(_fields.DataCad_ace, "DataCad_ace"))
			End If
		End Get
		Set(ByVal Value As String) 
			If String.Empty = value Then
				MyBase.SetColumnNull(_AuditoriaContabilEmpresa.ColumnNames.DataCad_ace)
			Else
				Me.DataCad_ace = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	
	#End Region
	
	#Region "Where Clause"
    ''' <summary>
    ''' Builds filter conditions for the next query. Each column property hands back one cached
    ''' WhereParameter, and TearOff creates a new one on every access.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The TearOff helper is created lazily and kept for the life of this WhereClause.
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
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			''' <summary>
			''' Each call creates a new equality WhereParameter and registers it with the entity
			''' Query under QuerySource. Reading this twice therefore adds two conditions on the
			''' same column, for example two bounds on NumAudc_ace.
			''' </summary>
			Public ReadOnly Property NumAudc_ace() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAudc_ace, Parameters.NumAudc_ace, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
		
			Public ReadOnly Property Empresa_ace() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ace, Parameters.Empresa_ace, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
		
			Public ReadOnly Property Ano_ace() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ano_ace, Parameters.Ano_ace, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
		
			Public ReadOnly Property NumMsc_ace() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMsc_ace, Parameters.NumMsc_ace, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
		
			Public ReadOnly Property UsrCad_ace() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ace, Parameters.UsrCad_ace, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	
		
			Public ReadOnly Property DataCad_ace() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ace, Parameters.DataCad_ace, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
	

			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers a condition through TearOff and caches it. Later reads return
		''' the same object, so setting its value again changes that condition rather than adding a
		''' second one.
		''' </summary>
		Public ReadOnly Property NumAudc_ace() As WhereParameter 
			Get
				If _NumAudc_ace_W Is Nothing Then
					_NumAudc_ace_W = TearOff.NumAudc_ace
				End If
				Return _NumAudc_ace_W
			End Get
		End Property

		Public ReadOnly Property Empresa_ace() As WhereParameter 
			Get
				If _Empresa_ace_W Is Nothing Then
					_Empresa_ace_W = TearOff.Empresa_ace
				End If
				Return _Empresa_ace_W
			End Get
		End Property

		Public ReadOnly Property Ano_ace() As WhereParameter 
			Get
				If _Ano_ace_W Is Nothing Then
					_Ano_ace_W = TearOff.Ano_ace
				End If
				Return _Ano_ace_W
			End Get
		End Property

		Public ReadOnly Property NumMsc_ace() As WhereParameter 
			Get
				If _NumMsc_ace_W Is Nothing Then
					_NumMsc_ace_W = TearOff.NumMsc_ace
				End If
				Return _NumMsc_ace_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ace() As WhereParameter 
			Get
				If _UsrCad_ace_W Is Nothing Then
					_UsrCad_ace_W = TearOff.UsrCad_ace
				End If
				Return _UsrCad_ace_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ace() As WhereParameter 
			Get
				If _DataCad_ace_W Is Nothing Then
					_DataCad_ace_W = TearOff.DataCad_ace
				End If
				Return _DataCad_ace_W
			End Get
		End Property

		Private _NumAudc_ace_W As WhereParameter = Nothing
		Private _Empresa_ace_W As WhereParameter = Nothing
		Private _Ano_ace_W As WhereParameter = Nothing
		Private _NumMsc_ace_W As WhereParameter = Nothing
		Private _UsrCad_ace_W As WhereParameter = Nothing
		Private _DataCad_ace_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. If the cache fields were kept after the flush, they would point
		''' to conditions the Query no longer holds, and later reads would add nothing to the query.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumAudc_ace_W = Nothing
		_Empresa_ace_W = Nothing
		_Ano_ace_W = Nothing
		_NumMsc_ace_W = Nothing
		_UsrCad_ace_W = Nothing
		_DataCad_ace_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' Created once per entity and kept in _whereClause, so the cached conditions persist until
	''' WhereClauseReset is called.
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
	''' Mirrors WhereClause for aggregates. Parameters are registered through
	''' Query.AddAggregateParameter and cleared by AggregateClauseReset.
	''' </summary>
	<ComVisible(False)>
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
		<ComVisible(False)>
		Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
		''' <summary>
		''' Every access creates and registers a new AggregateParameter, so the same column can be
		''' aggregated more than once, for example as both a count and a max.
		''' </summary>
		Public ReadOnly Property NumAudc_ace() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAudc_ace, Parameters.NumAudc_ace)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

	
		Public ReadOnly Property Empresa_ace() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ace, Parameters.Empresa_ace)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

	
		Public ReadOnly Property Ano_ace() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ano_ace, Parameters.Ano_ace)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

	
		Public ReadOnly Property NumMsc_ace() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMsc_ace, Parameters.NumMsc_ace)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

	
		Public ReadOnly Property UsrCad_ace() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ace, Parameters.UsrCad_ace)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

	
		Public ReadOnly Property DataCad_ace() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ace, Parameters.DataCad_ace)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the first aggregate for this column. Only TearOff adds another aggregate on the
		''' same column.
		''' </summary>
		Public ReadOnly Property NumAudc_ace() As AggregateParameter 
			Get
				If _NumAudc_ace_W Is Nothing Then
					_NumAudc_ace_W = TearOff.NumAudc_ace
				End If
				Return _NumAudc_ace_W
			End Get
		End Property

		Public ReadOnly Property Empresa_ace() As AggregateParameter 
			Get
				If _Empresa_ace_W Is Nothing Then
					_Empresa_ace_W = TearOff.Empresa_ace
				End If
				Return _Empresa_ace_W
			End Get
		End Property

		Public ReadOnly Property Ano_ace() As AggregateParameter 
			Get
				If _Ano_ace_W Is Nothing Then
					_Ano_ace_W = TearOff.Ano_ace
				End If
				Return _Ano_ace_W
			End Get
		End Property

		Public ReadOnly Property NumMsc_ace() As AggregateParameter 
			Get
				If _NumMsc_ace_W Is Nothing Then
					_NumMsc_ace_W = TearOff.NumMsc_ace
				End If
				Return _NumMsc_ace_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_ace() As AggregateParameter 
			Get
				If _UsrCad_ace_W Is Nothing Then
					_UsrCad_ace_W = TearOff.UsrCad_ace
				End If
				Return _UsrCad_ace_W
			End Get
		End Property

		Public ReadOnly Property DataCad_ace() As AggregateParameter 
			Get
				If _DataCad_ace_W Is Nothing Then
					_DataCad_ace_W = TearOff.DataCad_ace
				End If
				Return _DataCad_ace_W
			End Get
		End Property

		Private _NumAudc_ace_W As AggregateParameter = Nothing
		Private _Empresa_ace_W As AggregateParameter = Nothing
		Private _Ano_ace_W As AggregateParameter = Nothing
		Private _NumMsc_ace_W As AggregateParameter = Nothing
		Private _UsrCad_ace_W As AggregateParameter = Nothing
		Private _DataCad_ace_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate fields and flushes the Query's aggregate list together, so
		''' the next access starts from an empty set.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumAudc_ace_W = Nothing
		_Empresa_ace_W = Nothing
		_Ano_ace_W = Nothing
		_NumMsc_ace_W = Nothing
		_UsrCad_ace_W = Nothing
		_DataCad_ace_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' Lazily created on first use and reused afterwards, like Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing
	#End Region	

		
	''' <summary>
	''' Builds a positional INSERT from the six parameters that CreateParameters appends. The column
	''' order in the SQL is the order those parameters were appended.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New Command()
        Dim strFields As New System.Text.StringBuilder
        Dim strValues As New System.Text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		' The column name is the parameter name with "@" removed, and each value is a "?"
		' placeholder. The result is
		' "[NumAudc_ace],[Empresa_ace],[Ano_ace],[NumMsc_ace],[UsrCad_ace],[DataCad_ace]" and
		' "?,?,?,?,?,?".
		For Each p As Parameter In cmd.Parameters
			strFields.Append("[" & p.Name.Replace("@", "") & "],")
			strValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. The builders are never empty here
		' because CreateParameters always appends six parameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strFields.ToString(0, strFields.Length - 1), strValues.ToString(0, strValues.Length - 1))

		Return cmd

	End Function
	
	''' <summary>
	''' Uses the same six parameters as the insert. The SET and WHERE text comes from the base
	''' GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)
		
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function
	
	''' <summary>
	''' Only the four key parameters are appended, in key order Ano, Empresa, NumAudc, NumMsc, which
	''' matches GetPrimaryKeyFields and LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim cmd As Command = New Command()
		Dim strSQL As New System.Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_AuditoriaContabilEmpresa.Parameters.Ano_ace)
	cmd.Parameters.Append(_AuditoriaContabilEmpresa.Parameters.Empresa_ace)
	cmd.Parameters.Append(_AuditoriaContabilEmpresa.Parameters.NumAudc_ace)
	cmd.Parameters.Append(_AuditoriaContabilEmpresa.Parameters.NumMsc_ace)
		' The CommandText starts with whatever CriaDeclaracaoParametros returns for these
		' parameters, and the DELETE with the base key condition is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText += 	"DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
		
	End Function	

	''' <summary>
	''' Parameters.X builds a new Parameter object on every read, so each command gets its own
	''' instances. Changing the order here changes the column order of the INSERT.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_AuditoriaContabilEmpresa.Parameters.NumAudc_ace)
	cmd.Parameters.Append(_AuditoriaContabilEmpresa.Parameters.Empresa_ace)
	cmd.Parameters.Append(_AuditoriaContabilEmpresa.Parameters.Ano_ace)
	cmd.Parameters.Append(_AuditoriaContabilEmpresa.Parameters.NumMsc_ace)
	cmd.Parameters.Append(_AuditoriaContabilEmpresa.Parameters.UsrCad_ace)
	cmd.Parameters.Append(_AuditoriaContabilEmpresa.Parameters.DataCad_ace)
	
	End Sub

	''' <summary>
	''' The key is composite. A row is identified only by all four values together, for example Ano
	''' 5, Empresa 1, NumAudc 10, NumMsc 2.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Ano_ace", "Empresa_ace", "NumAudc_ace", "NumMsc_ace"}
	End Function
	
	Public Overloads Sub Item(ByVal Index As Integer)
		' An index at or past RowCount moves through every row, leaving the cursor on the last
		' row. An index of zero or below stops at the first row.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Exit Sub
		ElseIf Index <= 0 Then
			Me.Rewind()
			Exit Sub
		End If

		' For an index inside the range, the cursor moves Index times from the first row. With
		' RowCount 5 and Index 3, MoveNext runs three times and lands on the fourth row. With
		' RowCount 0 any index takes the first branch, and its loop from 0 to -2 never runs.
		Me.Rewind()
		For i As Integer = 0 To Index - 1
			Me.MoveNext()
		Next
	End Sub
	
	#Region "JoinCollection Class"
	''' <summary>
	''' Wraps one JoinParameter of the query. The join conditions are stored in that parameter's
	''' JoinConditions dictionary, keyed by column text.
	''' </summary>
	<ComVisible(false)> 
	Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
        <ComVisible(False)> 
		Public class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		''' <summary>
		''' Looks up the column name in JoinConditions first. If a condition is already there it is
		''' returned; otherwise an equality condition tied to the AuditoriaContabilEmpresa table is
		''' created and added. Repeated reads therefore never add duplicates.
		''' </summary>
		Public ReadOnly Property NumAudc_ace() As JoinCondition 
		Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAudc_ace) Then
					Return Me._clause.JoinConditions(ColumnNames.NumAudc_ace)
				else
	
					Dim where As JoinCondition = New JoinCondition(ColumnNames.NumAudc_ace, Parameters.NumAudc_ace, "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilEmpresa")
					Me._clause.AddJoinCondition(where)
	
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property Empresa_ace() As JoinCondition 
		Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ace) Then
					Return Me._clause.JoinConditions(ColumnNames.Empresa_ace)
				else
	
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_ace, Parameters.Empresa_ace, "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilEmpresa")
					Me._clause.AddJoinCondition(where)
	
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property Ano_ace() As JoinCondition 
		Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ano_ace) Then
					Return Me._clause.JoinConditions(ColumnNames.Ano_ace)
				else
	
					Dim where As JoinCondition = New JoinCondition(ColumnNames.Ano_ace, Parameters.Ano_ace, "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilEmpresa")
					Me._clause.AddJoinCondition(where)
	
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property NumMsc_ace() As JoinCondition 
		Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMsc_ace) Then
					Return Me._clause.JoinConditions(ColumnNames.NumMsc_ace)
				else
	
					Dim where As JoinCondition = New JoinCondition(ColumnNames.NumMsc_ace, Parameters.NumMsc_ace, "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilEmpresa")
					Me._clause.AddJoinCondition(where)
	
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property UsrCad_ace() As JoinCondition 
		Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ace) Then
					Return Me._clause.JoinConditions(ColumnNames.UsrCad_ace)
				else
	
					Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_ace, Parameters.UsrCad_ace, "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilEmpresa")
					Me._clause.AddJoinCondition(where)
	
					Return where
				End If
			End Get
		End Property

		Public ReadOnly Property DataCad_ace() As JoinCondition 
		Get
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ace) Then
					Return Me._clause.JoinConditions(ColumnNames.DataCad_ace)
				else
	
					Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_ace, Parameters.DataCad_ace, "", WhereParameter.Operand.Equal, False, Nothing, "AuditoriaContabilEmpresa")
					Me._clause.AddJoinCondition(where)
	
					Return where
				End If
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' This cache only lives as long as this JoinClause. Because JoinsProxy creates a new
		''' JoinClause on each lookup, the dictionary check in TearOff is what keeps the condition
		''' unique.
		''' </summary>
		Public ReadOnly Property NumAudc_ace() As JoinCondition 
			Get
				If _NumAudc_ace_J Is Nothing Then
					_NumAudc_ace_J = TearOff.NumAudc_ace
				End If
				Return _NumAudc_ace_J
			End Get
		End Property

		Public ReadOnly Property Empresa_ace() As JoinCondition 
			Get
				If _Empresa_ace_J Is Nothing Then
					_Empresa_ace_J = TearOff.Empresa_ace
				End If
				Return _Empresa_ace_J
			End Get
		End Property

		Public ReadOnly Property Ano_ace() As JoinCondition 
			Get
				If _Ano_ace_J Is Nothing Then
					_Ano_ace_J = TearOff.Ano_ace
				End If
				Return _Ano_ace_J
			End Get
		End Property

		Public ReadOnly Property NumMsc_ace() As JoinCondition 
			Get
				If _NumMsc_ace_J Is Nothing Then
					_NumMsc_ace_J = TearOff.NumMsc_ace
				End If
				Return _NumMsc_ace_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_ace() As JoinCondition 
			Get
				If _UsrCad_ace_J Is Nothing Then
					_UsrCad_ace_J = TearOff.UsrCad_ace
				End If
				Return _UsrCad_ace_J
			End Get
		End Property

		Public ReadOnly Property DataCad_ace() As JoinCondition 
			Get
				If _DataCad_ace_J Is Nothing Then
					_DataCad_ace_J = TearOff.DataCad_ace
				End If
				Return _DataCad_ace_J
			End Get
		End Property

			''' <summary>
			''' Adds a column of the joined table to the result set. Both of these helpers pass
			''' straight through to the wrapped JoinParameter.
			''' </summary>
			Public Sub AddResultColumn(ColumnName As String)
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			End Sub

			Public Sub ClearResultColumn()
				_joinparameter.ClearResultColumnFromJoinedTable()
			End Sub

		''' <summary>
		''' Empties the shared dictionary and the local caches together, so a later property read
		''' creates a new condition instead of returning a removed one.
		''' </summary>
		Protected Sub ClearJoinConditions() 
			_joinparameter.JoinConditions.Clear()
			_NumAudc_ace_J = Nothing
			_Empresa_ace_J = Nothing
			_Ano_ace_J = Nothing
			_NumMsc_ace_J = Nothing
			_UsrCad_ace_J = Nothing
			_DataCad_ace_J = Nothing
		End Sub
		
		''' <summary>
		''' Adds a join condition on any column, optionally qualified by another join's alias. An
		''' existing condition with the same key is returned unchanged, so the Operand argument only
		''' applies when the condition is first created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim join As JoinCondition 
			Dim ColString As String
			' With no source clause the key is the bare column name. Otherwise it is qualified,
			' for example alias "A2" and "@Ano_ace" give "[A2].[Ano_ace]".
			If FromJoinClause Is Nothing Then
				ColString = ColumnParameter.Name.Replace("@", "")
			Else
				ColString = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(ColString) Then
				join = _joinParameter.JoinConditions(ColString)
			Else
				join = New JoinCondition(ColString, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(join) 
			End If

			Return join
		End Function
		
	Private _NumAudc_ace_J As JoinCondition = Nothing
	Private _Empresa_ace_J As JoinCondition = Nothing
	Private _Ano_ace_J As JoinCondition = Nothing
	Private _NumMsc_ace_J As JoinCondition = Nothing
	Private _UsrCad_ace_J As JoinCondition = Nothing
	Private _DataCad_ace_J As JoinCondition = Nothing

	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter

    End Class
    ''' <summary>
    ''' Indexer over the joins list that wraps the stored JoinParameter for an alias in a new
    ''' JoinClause.
    ''' </summary>
    <ComVisible(False)> 
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' List of all Joins to the same table
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' An alias that is not in the list returns Nothing rather than throwing, so
				' callers must check the result.
				If (MyBase.Contains(JoinedAlias)) Then
					Return new JoinClause(MyBase.Item(JoinedAlias)) 
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

	''' <summary>
	''' The proxy is created once and registered with Query.SetJoins at that moment. After that,
	''' joins added through it are seen by the same Query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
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
	
	#Region "Validação para AddNew, Delete e Alter"
	
    ''' <summary>
    ''' Shared by AddNew, Insert and Alter before any row is touched. Exceptions are rethrown with a
    ''' bare Throw, which keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(objAuditoriaContabilEmpresaInfo As AuditoriaContabilEmpresaInfo)

        Try
            ''--Validações padrões que serão implementadas no alter, no delete e no 
            ''AddNew, caso precise remove a regra, deve-se implementá-la diretamente
            ''no método da classe padrão
            '-------------------------------------------------')

            '''-------------------------------------------------' 
            '''Validação da coluna :UsrCad_ace
            ''' Not Null
            '''-------------------------------------------------'
            '''Validação da coluna :DataCad_ace
            ''' Not Null
            '''-------------------------------------------------'

            ValidaDadosNotNull(objAuditoriaContabilEmpresaInfo)

        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Both Delete overloads call this with the four key values before any deletion. Its body has
    ''' no statements, so at present it never throws.
    ''' </summary>
    Private Sub ValidaDELETE(Ano_ace As Int16, Empresa_ace As Int16, NumAudc_ace As Int32, NumMsc_ace As Int16)

    End Sub

    Private Sub ValidaDadosNotNull(objAuditoriaContabilEmpresaInfo As AuditoriaContabilEmpresaInfo)

        Dim strCamposObrigatorios As String = ""

        ' Collects every missing required column before throwing, so a single exception reports
        ' all of them at once.
        Try

            ''--Verifica se UsrCad_ace é null
            If objAuditoriaContabilEmpresaInfo.UsrCad_ace Is Nothing Then
                ' Only Nothing counts as missing here. An empty string passes this check.
                strCamposObrigatorios = strCamposObrigatorios & "UsrCad_ace,"
            End If

            ''--Verifica se DataCad_ace é null
            If objAuditoriaContabilEmpresaInfo.DataCad_ace = CDate("#12:00:00 AM#") Then
                ' A DataCad_ace equal to the midnight value parsed by CDate is treated as a date
                ' that was never given.
                strCamposObrigatorios = strCamposObrigatorios & "DataCad_ace,"
            End If

            ' The list keeps its trailing comma. For example, if both columns are missing,
            ' "UsrCad_ace,DataCad_ace," is passed as the second argument.
            If Not strCamposObrigatorios = "" Then
                Throw New ExceptionValoresInvalidos("", strCamposObrigatorios)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region
		
	#Region "AddNew Method" 
    ''' <summary>
    ''' Puts the Info values into a row in memory. The row is saved to the database only when the
    ''' base entity saves, not here.
    ''' </summary>
    Public Overloads Sub AddNew(objAuditoriaContabilEmpresaInfo As AuditoriaContabilEmpresaInfo)

        Try

            ValidaDados(objAuditoriaContabilEmpresaInfo)

            ' When rows are already loaded, the cached rows are searched by the Info's key. If a
            ' row is found it becomes the current row and is overwritten below, so the same key is
            ' never added twice in memory.
            If Me.RowCount <> 0 Then

                'Carrega o DataTable no banco
                MyBase.FindByPrimaryKey(objAuditoriaContabilEmpresaInfo)

                'eof siguinica que não existem registros
                If Me.DefaultView.EOF Then
                    ' EOF after the search means no cached row has this key, so a new empty row is
                    ' appended and becomes the current row.
                    MyBase.AddNew()
                End If
            Else
                'Inser um novo registro em memmória
                MyBase.AddNew()
            End If

            ' All six columns are copied onto whichever row is current, whether it was just added
            ' or found by key.
            Me.NumAudc_ace = objAuditoriaContabilEmpresaInfo.NumAudc_ace
            Me.Empresa_ace = objAuditoriaContabilEmpresaInfo.Empresa_ace
            Me.Ano_ace = objAuditoriaContabilEmpresaInfo.Ano_ace
            Me.NumMsc_ace = objAuditoriaContabilEmpresaInfo.NumMsc_ace
            Me.UsrCad_ace = objAuditoriaContabilEmpresaInfo.UsrCad_ace
            Me.DataCad_ace = objAuditoriaContabilEmpresaInfo.DataCad_ace

        Catch ex As Exception
            Throw
        End Try

    End Sub
    #End Region

    #Region "Insert Method"
    ''' <summary>
    ''' Insere um novo Registro
    ''' </summary>
    Public Sub Insert(objAuditoriaContabilEmpresaInfo As AuditoriaContabilEmpresaInfo)

        Try

            ValidaDados(objAuditoriaContabilEmpresaInfo)

            ' Validation runs first, so the base insert is never reached when a required column is
            ' missing.
            MyBase.Insert(objAuditoriaContabilEmpresaInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    #End Region

    #Region "Alter Method"
            '''<summary>
            ''' Altera um registro
    ''' </summary>
    Public Sub Alter(objAuditoriaContabilEmpresaInfo As AuditoriaContabilEmpresaInfo)

        Try

            ValidaDados(objAuditoriaContabilEmpresaInfo)

            ' Alter validates the full Info just like Insert, so UsrCad_ace and DataCad_ace must
            ' be filled even when only other columns change.
            MyBase.Alter(objAuditoriaContabilEmpresaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Delete Method"
    ''' <summary>
    ''' Convenience overload that takes only the key values and delegates to the Info-based Delete.
    ''' </summary>
    Public Sub Delete(Ano_ace As Int16, Empresa_ace As Int16, NumAudc_ace As Int32, NumMsc_ace As Int16)

        Try

            ValidaDELETE(Ano_ace, Empresa_ace, NumAudc_ace, NumMsc_ace)

            Dim oAuditoriaContabilEmpresaInfo As AuditoriaContabilEmpresaInfo

            ' Only the four key columns are set. The other columns keep their defaults, which is
            ' acceptable because the delete path does not call ValidaDados.
            oAuditoriaContabilEmpresaInfo = New AuditoriaContabilEmpresaInfo
            oAuditoriaContabilEmpresaInfo.Ano_ace = Ano_ace
            oAuditoriaContabilEmpresaInfo.Empresa_ace = Empresa_ace
            oAuditoriaContabilEmpresaInfo.NumAudc_ace = NumAudc_ace
            oAuditoriaContabilEmpresaInfo.NumMsc_ace = NumMsc_ace

            Me.Delete(oAuditoriaContabilEmpresaInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row in the database, then removes the matching cached row so the loaded set
    ''' stays in step without a reload.
    ''' </summary>
    Public Sub Delete(objAuditoriaContabilEmpresaInfo As AuditoriaContabilEmpresaInfo)

        Dim objAuditoriaContabilEmpresa As AuditoriaContabilEmpresa

        objAuditoriaContabilEmpresa = New AuditoriaContabilEmpresa

        Try

            ValidaDELETE(objAuditoriaContabilEmpresaInfo.Ano_ace,objAuditoriaContabilEmpresaInfo.Empresa_ace,objAuditoriaContabilEmpresaInfo.NumAudc_ace,objAuditoriaContabilEmpresaInfo.NumMsc_ace)

            ' The database delete runs before the in-memory cleanup. If it throws, the cached rows
            ' are left as they were.
            MyBase.Delete(objAuditoriaContabilEmpresaInfo)

            ' The sort and filter state is saved before FindByPrimaryKey moves the cursor, and
            ' restored at the end, so the caller's view is the same afterwards.
            If Me.RowCount <> 0 Then

                'Grava a ordem e o filtro do datatable.
                Me.ArmazenarPosicaoEFiltro()

                Dim objAuditoriaContabilEmpresaInfoFind As AuditoriaContabilEmpresaInfo

                objAuditoriaContabilEmpresaInfoFind = New AuditoriaContabilEmpresaInfo

                objAuditoriaContabilEmpresaInfoFind.Ano_ace = objAuditoriaContabilEmpresaInfo.Ano_ace
                objAuditoriaContabilEmpresaInfoFind.Empresa_ace = objAuditoriaContabilEmpresaInfo.Empresa_ace
                objAuditoriaContabilEmpresaInfoFind.NumAudc_ace = objAuditoriaContabilEmpresaInfo.NumAudc_ace
                objAuditoriaContabilEmpresaInfoFind.NumMsc_ace = objAuditoriaContabilEmpresaInfo.NumMsc_ace

                ' A new Info holding only the key is used for the search, so the lookup depends on
                ' nothing but the four key values.
                MyBase.FindByPrimaryKey(objAuditoriaContabilEmpresaInfoFind)

                If Not Me.DefaultView.EOF Then
                    ' The delete is accepted at once so the removed row is no longer pending as a
                    ' change. Without this, a later save would try to delete it a second time.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region
	
	#Region "GetInfoData Method" 
	''' <summary>
	''' Retorna um objeto com as informações do registro corrente
	''' </summary>
	''' <returns>ObjectInfo</returns>
	Public Function GetInfoData() As AuditoriaContabilEmpresaInfo
		
		' With the cursor at EOF or BOF, the returned Info keeps its default values rather than
		' throwing. Callers should check the position if they need to tell an empty result apart.
		Dim objAuditoriaContabilEmpresaInfo As AuditoriaContabilEmpresaInfo = New AuditoriaContabilEmpresaInfo

		'---se for eof
		If Not ((Me.DefaultView.EOF) Or (Me.DefaultView.BOF)) Then
			' Copies the current row column by column through the typed properties.
			objAuditoriaContabilEmpresaInfo.NumAudc_ace = Me.NumAudc_ace
			objAuditoriaContabilEmpresaInfo.Empresa_ace = Me.Empresa_ace
			objAuditoriaContabilEmpresaInfo.Ano_ace = Me.Ano_ace
			objAuditoriaContabilEmpresaInfo.NumMsc_ace = Me.NumMsc_ace
			objAuditoriaContabilEmpresaInfo.UsrCad_ace = Me.UsrCad_ace
			objAuditoriaContabilEmpresaInfo.DataCad_ace = Me.DataCad_ace

		End If

		Return objAuditoriaContabilEmpresaInfo
		
	End Function

	#End Region	

	''' <summary>
	''' Each property builds a new ADO parameter on every read. The name, SQL type and size here
	''' decide the column names used in generated INSERT text.
	''' </summary>
	<ComVisible(False)> 
	Public Class Parameters 
		
		''' <summary>
		''' A size of 0 is passed for the fixed-width numeric and date types. Only UsrCad_ace sets a
		''' length.
		''' </summary>
		Public Shared ReadOnly Property NumAudc_ace As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAudc_ace", SqlDbType.Int, 0)
            End Get
        End Property
		
		Public Shared ReadOnly Property Empresa_ace As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ace", SqlDbType.SmallInt, 0)
            End Get
        End Property
		
		Public Shared ReadOnly Property Ano_ace As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ano_ace", SqlDbType.SmallInt, 0)
            End Get
        End Property
		
		Public Shared ReadOnly Property NumMsc_ace As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMsc_ace", SqlDbType.SmallInt, 0)
            End Get
        End Property
		
		Public Shared ReadOnly Property UsrCad_ace As Parameter
            Get
                ' UsrCad_ace is the only variable-length parameter, with a declared size of 8.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ace", SqlDbType.VarChar, 8)
            End Get
        End Property
		
		Public Shared ReadOnly Property DataCad_ace As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ace", SqlDbType.DateTime, 0)
            End Get
        End Property
		
    End Class

	'''***************************************************************************************************************
	#Region "AuditoriaContabilEmpresaColumnNames"

	''' <summary>
	''' With ComClass, COM clients see this type through its ComClass
	''' interface.
	''' </summary>
	<ComClass()>
    Public Class AuditoriaContabilEmpresaColumnNames

        ''' <summary>
        ''' Each read-only property returns the matching ColumnNames constant through
        ''' AuditoriaContabilEmpresa, so COM clients see the same strings .NET callers use.
        ''' </summary>
        Public ReadOnly Property NumAudc_ace() As String
            Get
                Return  AuditoriaContabilEmpresa.ColumnNames.NumAudc_ace
            End Get
            
        End Property       
        
        Public ReadOnly Property Empresa_ace() As String
            Get
                Return  AuditoriaContabilEmpresa.ColumnNames.Empresa_ace
            End Get
            
        End Property       
        
        Public ReadOnly Property Ano_ace() As String
            Get
                Return  AuditoriaContabilEmpresa.ColumnNames.Ano_ace
            End Get
            
        End Property       
        
        Public ReadOnly Property NumMsc_ace() As String
            Get
                Return  AuditoriaContabilEmpresa.ColumnNames.NumMsc_ace
            End Get
            
        End Property       
        
        Public ReadOnly Property UsrCad_ace() As String
            Get
                Return  AuditoriaContabilEmpresa.ColumnNames.UsrCad_ace
            End Get
            
        End Property       
        
        Public ReadOnly Property DataCad_ace() As String
            Get
                Return  AuditoriaContabilEmpresa.ColumnNames.DataCad_ace
            End Get
            
        End Property       
        
    End Class
    #End Region	

	
	'''***************************************************************************************************************
	#Region "Où Vive" 

	''' <summary>
	''' Holds one Field slot per column. Every typed property passes its slot to GetField together
	''' with the column name.
	''' </summary>
	Private Class MyFields
		Public Property NumAudc_ace As Field
		Public Property Empresa_ace As Field
		Public Property Ano_ace As Field
		Public Property NumMsc_ace As Field
		Public Property UsrCad_ace As Field
		Public Property DataCad_ace As Field
	End Class

	''' <summary>
	''' One instance is created per entity and shared by all the typed and string properties.
	''' </summary>
	Private _fields As New MyFields()
	
	#End Region	

End Class
