' Maps the FuncaoEmpresa table, keyed by the pair CodEmp_FunEmp and NumFunc_FunEmp, onto the
' inherited SqlClientEntity recordset. Typed and string properties read and write the current
' row's columns through GetField. Where, Aggregate and Joins hand out lazily built helper objects
' whose per-column members register conditions on the entity's shared Query object.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build command text from UAUADODB
' Parameter objects that come from the nested Parameters factory, in the order CreateParameters
' appends them. The FuncaoEmpresaInfo-based AddNew, Insert and Alter run ValidaDados before their
' work, and the info-based Delete also removes the matching row from the loaded view after the
' base delete.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports UAUADODB
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Marked MustInherit, so it is only used through a derived type; the info-based Delete
''' instantiates the FuncaoEmpresa type directly.
''' </summary>
Public MustInherit Class _FuncaoEmpresa
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column; every typed property passes its slot to GetField
	''' together with the matching column name constant.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' QuerySource is the table name used by every SQL string built here and by each WHERE
		' parameter registered through the Where clause, so it must be set before any load or
		' command is built.
		Me.QuerySource = "FuncaoEmpresa"
	End Sub

	''' <summary>
	''' Only forwards to the base. The info-based AddNew overload calls MyBase.AddNew directly, so
	''' an override of this method in a derived type is not reached from that overload.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

		
	Public Function LoadAll() As Boolean
	
		Dim parametros As ListDictionary = Nothing
		
    	
		' Passes Nothing as the parameter list, since the statement has no placeholders and
		' selects every column of every row.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Returns the result of LoadFromSql for a single-row lookup on the composite key; both key
	''' values travel as parameters rather than being written into the SQL text.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Byval CodEmp_FunEmp As Short, Byval NumFunc_FunEmp As Int32) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim wch As string = ""

		' The dictionary keys are Parameter objects from the Parameters factory and the values are
		' the key values to bind; CodEmp_FunEmp goes in first, matching the column order of
		' GetPrimaryKeyFields.
		parametros.Add(_FuncaoEmpresa.Parameters.CodEmp_FunEmp, CodEmp_FunEmp)
		parametros.Add(_FuncaoEmpresa.Parameters.NumFunc_FunEmp, NumFunc_FunEmp)

		' CriaDeclaracaoParametros turns the dictionary into a text prefix that the SELECT is
		' appended to, so the declaration part precedes the query in the single command string.
		Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' wch is still empty when it is concatenated here, so this line ends the text at "WHERE "
		' and the key condition is supplied only by the later concatenation.
		strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wch
		' GetWherePrimaryKey produces the WHERE condition for the key columns that
		' GetPrimaryKeyFields lists.
		wch = MyBase.GetWherePrimaryKey()

		' The final statement is the declaration prefix, then "SELECT * FROM [FuncaoEmpresa] WHERE
		' ", then the key condition.
		Return MyBase.LoadFromSql(strSQL + wch, parametros, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Backing field for ColumnNamesCOM; stays Nothing until the first call.
	''' </summary>
	private tt As FuncaoEmpresaColumnNames

	''' <summary>
	''' Created once on first call and reused afterwards, so every call on the same entity returns
	''' the same FuncaoEmpresaColumnNames instance.
	''' </summary>
	Public Function ColumnNamesCOM() As FuncaoEmpresaColumnNames 
		If tt is nothing Then 
			tt = new FuncaoEmpresaColumnNames() 
		End if 
		Return tt 
	End Function 

#Region "Properties"
	''' <summary>
	''' Each typed property reads or writes the current row only; GetField resolves the column from
	''' the MyFields slot and the column name, and the Get/Set helpers do the type conversion to and
	''' from Int32, Short, DateTime, Byte or String.
	''' </summary>
	Public Overridable Property NumFunc_FunEmp() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumFunc_FunEmp, ColumnNames.NumFunc_FunEmp))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumFunc_FunEmp, ColumnNames.NumFunc_FunEmp), Value)
		End Set
	End Property

	Public Overridable Property CodEmp_FunEmp() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.CodEmp_FunEmp, ColumnNames.CodEmp_FunEmp))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.CodEmp_FunEmp, ColumnNames.CodEmp_FunEmp), Value)
		End Set
	End Property

	Public Overridable Property DataInicio_FunEmp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_FunEmp, ColumnNames.DataInicio_FunEmp))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_FunEmp, ColumnNames.DataInicio_FunEmp), Value)
		End Set
	End Property

	Public Overridable Property DataTermino_FunEmp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_FunEmp, ColumnNames.DataTermino_FunEmp))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_FunEmp, ColumnNames.DataTermino_FunEmp), Value)
		End Set
	End Property

	Public Overridable Property AtInat_FunEmp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.AtInat_FunEmp, ColumnNames.AtInat_FunEmp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.AtInat_FunEmp, ColumnNames.AtInat_FunEmp), Value)
		End Set
	End Property

	Public Overridable Property DataAlt_FunEmp() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_FunEmp, ColumnNames.DataAlt_FunEmp))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_FunEmp, ColumnNames.DataAlt_FunEmp), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_FunEmp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_FunEmp, ColumnNames.UsrAlt_FunEmp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_FunEmp, ColumnNames.UsrAlt_FunEmp), Value)
		End Set
	End Property

	Public Overridable Property Anexos_FunEmp() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_FunEmp, ColumnNames.Anexos_FunEmp))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_FunEmp, ColumnNames.Anexos_FunEmp), Value)
		End Set
	End Property

	Public Overridable Property Descricao_FunEmp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_FunEmp, ColumnNames.Descricao_FunEmp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descricao_FunEmp, ColumnNames.Descricao_FunEmp), Value)
		End Set
	End Property

	Public Overridable Property CodCbo_FunEmp() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCbo_FunEmp, ColumnNames.CodCbo_FunEmp))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodCbo_FunEmp, ColumnNames.CodCbo_FunEmp), Value)
		End Set
	End Property
#End Region

#Region "String Properties"
	''' <summary>
	''' The s_ properties give a text view of each column in which an empty string stands for a
	''' database null, in both directions: a null column reads as String.Empty and setting
	''' String.Empty writes a null.
	''' </summary>
	Public Overridable Property s_NumFunc_FunEmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumFunc_FunEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumFunc_FunEmp, ColumnNames.NumFunc_FunEmp))
			End If
		End Get
		Set(ByVal Value As String)
			' With the VB = operator a Nothing string compares equal to String.Empty, so assigning
			' Nothing also nulls the column instead of reaching the conversion below.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumFunc_FunEmp)
			Else
				' A non-empty value is converted by SetIntegerAsString and then stored through the
				' typed property, so text that does not parse as Int32 fails in that conversion
				' and the column is left unchanged.
				Me.NumFunc_FunEmp = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodEmp_FunEmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodEmp_FunEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.CodEmp_FunEmp, ColumnNames.CodEmp_FunEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodEmp_FunEmp)
			Else
				Me.CodEmp_FunEmp = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataInicio_FunEmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataInicio_FunEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_FunEmp, ColumnNames.DataInicio_FunEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataInicio_FunEmp)
			Else
				' Date text goes through SetDateTimeAsString before the typed setter, so the
				' accepted formats are whatever that helper parses.
				Me.DataInicio_FunEmp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataTermino_FunEmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataTermino_FunEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_FunEmp, ColumnNames.DataTermino_FunEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataTermino_FunEmp)
			Else
				Me.DataTermino_FunEmp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AtInat_FunEmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.AtInat_FunEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_FunEmp, ColumnNames.AtInat_FunEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.AtInat_FunEmp)
			Else
				Me.AtInat_FunEmp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_FunEmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAlt_FunEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_FunEmp, ColumnNames.DataAlt_FunEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataAlt_FunEmp)
			Else
				Me.DataAlt_FunEmp = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_FunEmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAlt_FunEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_FunEmp, ColumnNames.UsrAlt_FunEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrAlt_FunEmp)
			Else
				' For string columns the text still passes through SetStringAsString and the typed
				' setter, so the empty-string-means-null rule also applies here and an empty
				' description cannot be stored through this property.
				Me.UsrAlt_FunEmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_FunEmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_FunEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_FunEmp, ColumnNames.Anexos_FunEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_FunEmp)
			Else
				Me.Anexos_FunEmp = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_FunEmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Descricao_FunEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_FunEmp, ColumnNames.Descricao_FunEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Descricao_FunEmp)
			Else
				Me.Descricao_FunEmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodCbo_FunEmp() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodCbo_FunEmp) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCbo_FunEmp, ColumnNames.CodCbo_FunEmp))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodCbo_FunEmp)
			Else
				Me.CodCbo_FunEmp = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
#End Region

#Region "Where Clause"
	''' <summary>
	''' Builds WHERE conditions for this entity. Each column has two access paths: the plain
	''' property, which is cached, and the TearOff property, which adds a fresh condition every time
	''' it is read.
	''' </summary>
	<ComVisibleAttribute(false)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The tear-off object is created on first use and kept for the life of this WhereClause;
		''' it holds only a back reference, so one instance is enough.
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
		<ComVisibleAttribute(false)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read of a tear-off property creates a new WhereParameter with the Equal
			''' operand and registers it on the entity's Query under QuerySource; reading the same
			''' column twice, e.g. for a range, gives two independent conditions.
			''' </summary>
			Public ReadOnly Property NumFunc_FunEmp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumFunc_FunEmp, Parameters.NumFunc_FunEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CodEmp_FunEmp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodEmp_FunEmp, Parameters.CodEmp_FunEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataInicio_FunEmp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataInicio_FunEmp, Parameters.DataInicio_FunEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataTermino_FunEmp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataTermino_FunEmp, Parameters.DataTermino_FunEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property AtInat_FunEmp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.AtInat_FunEmp, Parameters.AtInat_FunEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataAlt_FunEmp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataAlt_FunEmp, Parameters.DataAlt_FunEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrAlt_FunEmp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_FunEmp, Parameters.UsrAlt_FunEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Anexos_FunEmp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Anexos_FunEmp, Parameters.Anexos_FunEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property Descricao_FunEmp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Descricao_FunEmp, Parameters.Descricao_FunEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CodCbo_FunEmp() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodCbo_FunEmp, Parameters.CodCbo_FunEmp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
					Return whereParam
				End Get
			End Property


			''' <summary>
			''' Back reference used to reach the owning entity's Query and QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' The first read fetches a condition through the tear-off, which registers it, and caches
		''' it; later reads return the same object without registering again, so setting its value
		''' and operand configures that single condition.
		''' </summary>
		Public ReadOnly Property NumFunc_FunEmp() As WhereParameter 
			Get
				If _NumFunc_FunEmp_W Is Nothing Then
					_NumFunc_FunEmp_W = TearOff.NumFunc_FunEmp
				End If
				Return _NumFunc_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEmp_FunEmp() As WhereParameter 
			Get
				If _CodEmp_FunEmp_W Is Nothing Then
					_CodEmp_FunEmp_W = TearOff.CodEmp_FunEmp
				End If
				Return _CodEmp_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_FunEmp() As WhereParameter 
			Get
				If _DataInicio_FunEmp_W Is Nothing Then
					_DataInicio_FunEmp_W = TearOff.DataInicio_FunEmp
				End If
				Return _DataInicio_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_FunEmp() As WhereParameter 
			Get
				If _DataTermino_FunEmp_W Is Nothing Then
					_DataTermino_FunEmp_W = TearOff.DataTermino_FunEmp
				End If
				Return _DataTermino_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property AtInat_FunEmp() As WhereParameter 
			Get
				If _AtInat_FunEmp_W Is Nothing Then
					_AtInat_FunEmp_W = TearOff.AtInat_FunEmp
				End If
				Return _AtInat_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_FunEmp() As WhereParameter 
			Get
				If _DataAlt_FunEmp_W Is Nothing Then
					_DataAlt_FunEmp_W = TearOff.DataAlt_FunEmp
				End If
				Return _DataAlt_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_FunEmp() As WhereParameter 
			Get
				If _UsrAlt_FunEmp_W Is Nothing Then
					_UsrAlt_FunEmp_W = TearOff.UsrAlt_FunEmp
				End If
				Return _UsrAlt_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property Anexos_FunEmp() As WhereParameter 
			Get
				If _Anexos_FunEmp_W Is Nothing Then
					_Anexos_FunEmp_W = TearOff.Anexos_FunEmp
				End If
				Return _Anexos_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property Descricao_FunEmp() As WhereParameter 
			Get
				If _Descricao_FunEmp_W Is Nothing Then
					_Descricao_FunEmp_W = TearOff.Descricao_FunEmp
				End If
				Return _Descricao_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property CodCbo_FunEmp() As WhereParameter 
			Get
				If _CodCbo_FunEmp_W Is Nothing Then
					_CodCbo_FunEmp_W = TearOff.CodCbo_FunEmp
				End If
				Return _CodCbo_FunEmp_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches for the plain properties; all start as Nothing and are cleared
		''' together by WhereClauseReset.
		''' </summary>
		Private _NumFunc_FunEmp_W As WhereParameter = Nothing
		Private _CodEmp_FunEmp_W As WhereParameter = Nothing
		Private _DataInicio_FunEmp_W As WhereParameter = Nothing
		Private _DataTermino_FunEmp_W As WhereParameter = Nothing
		Private _AtInat_FunEmp_W As WhereParameter = Nothing
		Private _DataAlt_FunEmp_W As WhereParameter = Nothing
		Private _UsrAlt_FunEmp_W As WhereParameter = Nothing
		Private _Anexos_FunEmp_W As WhereParameter = Nothing
		Private _Descricao_FunEmp_W As WhereParameter = Nothing
		Private _CodCbo_FunEmp_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached conditions and also flushes the Query's WHERE parameters. Doing only
		''' one of the two would leave either stale cached objects that are no longer registered, or
		''' registered conditions with no cached handle.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumFunc_FunEmp_W = Nothing
			_CodEmp_FunEmp_W = Nothing
			_DataInicio_FunEmp_W = Nothing
			_DataTermino_FunEmp_W = Nothing
			_AtInat_FunEmp_W = Nothing
			_DataAlt_FunEmp_W = Nothing
			_UsrAlt_FunEmp_W = Nothing
			_Anexos_FunEmp_W = Nothing
			_Descricao_FunEmp_W = Nothing
			_CodCbo_FunEmp_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class	

	''' <summary>
	''' Created on first access with this entity as owner and reused afterwards, so conditions built
	''' through separate reads of Where accumulate on the same Query.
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
	''' Same pattern as WhereClause, but each column yields an AggregateParameter registered through
	''' AddAggregateParameter, which takes no QuerySource argument.
	''' </summary>
	<ComVisibleAttribute(false)> _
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

		Private _tearOff As TearOffAggregateParameter
		<ComVisibleAttribute(false)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' A new AggregateParameter is created and added to the Query on every read of a
			''' tear-off property, so repeated reads add repeated aggregates over the column.
			''' </summary>
			Public ReadOnly Property NumFunc_FunEmp() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumFunc_FunEmp, Parameters.NumFunc_FunEmp)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property CodEmp_FunEmp() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodEmp_FunEmp, Parameters.CodEmp_FunEmp)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DataInicio_FunEmp() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_FunEmp, Parameters.DataInicio_FunEmp)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DataTermino_FunEmp() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_FunEmp, Parameters.DataTermino_FunEmp)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property AtInat_FunEmp() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_FunEmp, Parameters.AtInat_FunEmp)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property DataAlt_FunEmp() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_FunEmp, Parameters.DataAlt_FunEmp)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property UsrAlt_FunEmp() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_FunEmp, Parameters.UsrAlt_FunEmp)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Anexos_FunEmp() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_FunEmp, Parameters.Anexos_FunEmp)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property Descricao_FunEmp() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_FunEmp, Parameters.Descricao_FunEmp)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property

			Public ReadOnly Property CodCbo_FunEmp() As AggregateParameter
				Get
					Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodCbo_FunEmp, Parameters.CodCbo_FunEmp)
					Me._clause._entity.Query.AddAggregateParameter(aggParam)
					Return aggParam
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' Cached on first read like the WHERE properties; the backing fields reuse the _W suffix
		''' even though they hold aggregate parameters.
		''' </summary>
		Public ReadOnly Property NumFunc_FunEmp() As AggregateParameter 
			Get
				If _NumFunc_FunEmp_W Is Nothing Then
					_NumFunc_FunEmp_W = TearOff.NumFunc_FunEmp
				End If
				Return _NumFunc_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property CodEmp_FunEmp() As AggregateParameter 
			Get
				If _CodEmp_FunEmp_W Is Nothing Then
					_CodEmp_FunEmp_W = TearOff.CodEmp_FunEmp
				End If
				Return _CodEmp_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_FunEmp() As AggregateParameter 
			Get
				If _DataInicio_FunEmp_W Is Nothing Then
					_DataInicio_FunEmp_W = TearOff.DataInicio_FunEmp
				End If
				Return _DataInicio_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_FunEmp() As AggregateParameter 
			Get
				If _DataTermino_FunEmp_W Is Nothing Then
					_DataTermino_FunEmp_W = TearOff.DataTermino_FunEmp
				End If
				Return _DataTermino_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property AtInat_FunEmp() As AggregateParameter 
			Get
				If _AtInat_FunEmp_W Is Nothing Then
					_AtInat_FunEmp_W = TearOff.AtInat_FunEmp
				End If
				Return _AtInat_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_FunEmp() As AggregateParameter 
			Get
				If _DataAlt_FunEmp_W Is Nothing Then
					_DataAlt_FunEmp_W = TearOff.DataAlt_FunEmp
				End If
				Return _DataAlt_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_FunEmp() As AggregateParameter 
			Get
				If _UsrAlt_FunEmp_W Is Nothing Then
					_UsrAlt_FunEmp_W = TearOff.UsrAlt_FunEmp
				End If
				Return _UsrAlt_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property Anexos_FunEmp() As AggregateParameter 
			Get
				If _Anexos_FunEmp_W Is Nothing Then
					_Anexos_FunEmp_W = TearOff.Anexos_FunEmp
				End If
				Return _Anexos_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property Descricao_FunEmp() As AggregateParameter 
			Get
				If _Descricao_FunEmp_W Is Nothing Then
					_Descricao_FunEmp_W = TearOff.Descricao_FunEmp
				End If
				Return _Descricao_FunEmp_W
			End Get
		End Property

		Public ReadOnly Property CodCbo_FunEmp() As AggregateParameter 
			Get
				If _CodCbo_FunEmp_W Is Nothing Then
					_CodCbo_FunEmp_W = TearOff.CodCbo_FunEmp
				End If
				Return _CodCbo_FunEmp_W
			End Get
		End Property

		Private _NumFunc_FunEmp_W As AggregateParameter = Nothing
		Private _CodEmp_FunEmp_W As AggregateParameter = Nothing
		Private _DataInicio_FunEmp_W As AggregateParameter = Nothing
		Private _DataTermino_FunEmp_W As AggregateParameter = Nothing
		Private _AtInat_FunEmp_W As AggregateParameter = Nothing
		Private _DataAlt_FunEmp_W As AggregateParameter = Nothing
		Private _UsrAlt_FunEmp_W As AggregateParameter = Nothing
		Private _Anexos_FunEmp_W As AggregateParameter = Nothing
		Private _Descricao_FunEmp_W As AggregateParameter = Nothing
		Private _CodCbo_FunEmp_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears every cached aggregate and then flushes the Query's aggregate list, keeping the
		''' caches and the registered parameters in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumFunc_FunEmp_W = Nothing
		_CodEmp_FunEmp_W = Nothing
		_DataInicio_FunEmp_W = Nothing
		_DataTermino_FunEmp_W = Nothing
		_AtInat_FunEmp_W = Nothing
		_DataAlt_FunEmp_W = Nothing
		_UsrAlt_FunEmp_W = Nothing
		_Anexos_FunEmp_W = Nothing
		_Descricao_FunEmp_W = Nothing
		_CodCbo_FunEmp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
    End Class	

	''' <summary>
	''' Lazily created once per entity, so aggregates added through different reads of Aggregate
	''' collect on the same Query.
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
	''' Builds a positional INSERT whose column list and placeholder list both come from one pass
	''' over the parameters CreateParameters appended, so column order and "?" order always agree.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim strName As New StringBuilder
		Dim strNameValues As New StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		' Each parameter name loses its "@" to become the column name, e.g. "@NumFunc_FunEmp"
		' becomes "[NumFunc_FunEmp],", and one "?," placeholder is added per parameter.
		For Each param As UAUADODB.Parameter In cmd.Parameters
		  strName.Append("[")
		  strName.Append(param.Name.Replace("@", "")) 
		  strName.Append("],") 
		  strNameValues.Append("?,")

		Next

		 ' ToString(0, Length - 1) drops the trailing comma: with the ten parameters the text
		 ' becomes "([NumFunc_FunEmp],...,[CodCbo_FunEmp]) VALUES (?,?,?,?,?,?,?,?,?,?)". An empty
		 ' parameter list would make the length -1 and throw, but CreateParameters always appends
		 ' ten.
		 cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strName.ToString(0, strName.Length - 1), strNameValues.ToString(0, strNameValues.Length - 1))

		Return cmd
		
	End Function	

	''' <summary>
	''' Appends the same ten parameters as the insert and lets GetSQLUpdate derive the UPDATE text
	''' from that collection, so the parameter order here is the order the base method sees.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()

		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function	
	
	''' <summary>
	''' The DELETE binds only the two key parameters; no other column is sent.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim whereStr As New StringBuilder
		
		Dim cmd As UAUADODB.Command = New UAUADODB.Command

		cmd.CommandType = CommandTypeEnum.adCmdText

		' CodEmp_FunEmp is appended before NumFunc_FunEmp, the same order as GetPrimaryKeyFields,
		' which the key condition built from those fields relies on.
		cmd.Parameters.Append(Parameters.CodEmp_FunEmp) 
		cmd.Parameters.Append(Parameters.NumFunc_FunEmp) 

		' The declaration prefix is built from the command's own parameters, and the DELETE is
		' then appended to that text, mirroring the text built in LoadByPrimaryKey.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd	
		
	End Function	

	''' <summary>
	''' Fixes the column order used by the insert and update commands; adding a column means adding
	''' its parameter here as well as in Parameters and ColumnNames.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.NumFunc_FunEmp) 
		cmd.Parameters.Append(Parameters.CodEmp_FunEmp) 
		cmd.Parameters.Append(Parameters.DataInicio_FunEmp) 
		cmd.Parameters.Append(Parameters.DataTermino_FunEmp) 
		cmd.Parameters.Append(Parameters.AtInat_FunEmp) 
		cmd.Parameters.Append(Parameters.DataAlt_FunEmp) 
		cmd.Parameters.Append(Parameters.UsrAlt_FunEmp) 
		cmd.Parameters.Append(Parameters.Anexos_FunEmp) 
		cmd.Parameters.Append(Parameters.Descricao_FunEmp) 
		cmd.Parameters.Append(Parameters.CodCbo_FunEmp) 

	End Sub	
	
	''' <summary>
	''' The key is the pair CodEmp_FunEmp then NumFunc_FunEmp; GetWherePrimaryKey uses this list,
	''' and the delete command and LoadByPrimaryKey add their parameters in the same order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() 		 {ColumnNames.CodEmp_FunEmp, ColumnNames.NumFunc_FunEmp}
	End Function

	''' <summary>
	''' Moves to a zero-based Index, counted from the row Rewind leaves current. Index 0 or below
	''' stays there, and Index 2 makes two MoveNext calls. An Index at or past RowCount makes
	''' RowCount - 1 moves: RowCount 3 with Index 5 gives two moves, which from the first row
	''' reaches the last one.
	''' </summary>
	Public Sub Item(Index as Integer)
		' With no rows, Index 0 still lands here because 0 >= 0; the loop then runs from 0 to -2,
		' makes no moves, and only Rewind happens.
		If (Index >= RowCount) then
			Rewind
			For i As Integer = 0 To RowCount-2
				MoveNext
			Next
		ElseIf (Index <= 0) then
			Rewind
		Else
			Rewind
			For i As Integer = 0 To Index-1
				MoveNext
			Next
		End If
	End Sub

#Region "Joins"
	''' <summary>
	''' The proxy is created on first access and handed to the Query once through SetJoins; later
	''' reads return the same proxy, so joins added through it stay attached to this entity's Query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing
#End Region

		#Region "Validação dos dados"
		''' <summary>
		''' Runs the not-null checks and rethrows any exception unchanged; the bare Throw keeps the
		''' original stack trace.
		''' </summary>
		Private Sub ValidaDados(ByVal objFuncaoEmpresaInfo As FuncaoEmpresaInfo)
	
			Try
				ValidaDadosNotNull(objFuncaoEmpresaInfo)
			Catch ex As Exception
				
				Throw
			End Try
			
		End Sub
		
		Private Sub ValidaDELETE(ByVal CodEmp_FunEmp as Short ,ByVal NumFunc_FunEmp as Int32)

		End Sub
		
		''' <summary>
		''' Collects the names of failing columns into one comma-terminated text so a single
		''' exception can report them all; only DataInicio_FunEmp is checked.
		''' </summary>
		Private Sub ValidaDadosNotNull(ByVal objFuncaoEmpresaInfo As FuncaoEmpresaInfo)

			Dim sMsgValor As String = ""
			
			Try
				' DataInicio_FunEmp is compared with the literal, and on a match its name is
				' added, giving "DataInicio_FunEmp,".
				If objFuncaoEmpresaInfo.DataInicio_FunEmp = "#12:00:00 AM#"	Then 
					sMsgValor = sMsgValor & "DataInicio_FunEmp" & ","
				End If
		
     			
				' Any collected name raises ExceptionValoresInvalidos with an empty first argument
				' and the name list as the second; with no names the method returns quietly.
				If (sMsgValor <> "") Then Throw New ExceptionValoresInvalidos("", sMsgValor)	
			
			Catch ex As Exception
	 	 		
				Throw
	 	 		
			End Try

		End Sub	
		#End Region

		#Region "AddNew"
		''' <summary>
		''' Método responsável por adicionar novos regitros. 
		''' </summary>
		''' <param name="objFuncaoEmpresaInfo">Objeto que carrega os dados que serão adicionados.</param>
		''' <remarks></remarks>
		Public Overloads Sub AddNew(ByVal objFuncaoEmpresaInfo As FuncaoEmpresaInfo)

			' Validation runs before any row is added or changed, so a failing DataInicio_FunEmp
			' leaves the loaded rows untouched.
			Try
				
			ValidaDados(objFuncaoEmpresaInfo)
			
				' Verifica se a tabela não está vazia.
				If Me.RowCount <> 0 Then
					' Localiza o registro com a chave primária.
					Me.FindByPrimaryKey(objFuncaoEmpresaInfo)
					' A key that is not found leaves the view at EOF, so a new row is appended;
					' when the key is found that row stays current and the assignments below
					' overwrite it in place instead of creating a duplicate.
					If Me.DefaultView.EOF Then
						' Inclui um novo registro.
						MyBase.AddNew()
					End If
				Else
					' Inclui um novo registro.
					MyBase.AddNew()
				End If
				
		 					 ' The two key columns, DataInicio_FunEmp and AtInat_FunEmp are copied
		 					 ' unconditionally; the other columns are checked for null on the info
		 					 ' object first.
		 					 Me.NumFunc_FunEmp  = objFuncaoEmpresaInfo.NumFunc_FunEmp   	
		 					 Me.CodEmp_FunEmp  = objFuncaoEmpresaInfo.CodEmp_FunEmp   	
		 					 Me.DataInicio_FunEmp  = objFuncaoEmpresaInfo.DataInicio_FunEmp   	
		 	' When the info object's column is null the current row's column is set to null
		 	' explicitly, so an overwritten existing row does not keep its old value.
		 	If objFuncaoEmpresaInfo.IsColumnNull(objFuncaoEmpresaInfo.ColumnNames().DataTermino_FunEmp) Then
		SetColumnNull(objFuncaoEmpresaInfo.ColumnNames().DataTermino_FunEmp)
				Else
			Me.DataTermino_FunEmp = objFuncaoEmpresaInfo.DataTermino_FunEmp
			 	End If

		 					 Me.AtInat_FunEmp  = objFuncaoEmpresaInfo.AtInat_FunEmp   	
		 	If objFuncaoEmpresaInfo.IsColumnNull(objFuncaoEmpresaInfo.ColumnNames().DataAlt_FunEmp) Then
		SetColumnNull(objFuncaoEmpresaInfo.ColumnNames().DataAlt_FunEmp)
				Else
			Me.DataAlt_FunEmp = objFuncaoEmpresaInfo.DataAlt_FunEmp
			 	End If

		 	If objFuncaoEmpresaInfo.IsColumnNull(objFuncaoEmpresaInfo.ColumnNames().UsrAlt_FunEmp) Then
		SetColumnNull(objFuncaoEmpresaInfo.ColumnNames().UsrAlt_FunEmp)
				Else
			Me.UsrAlt_FunEmp = objFuncaoEmpresaInfo.UsrAlt_FunEmp
			 	End If

		 	If objFuncaoEmpresaInfo.IsColumnNull(objFuncaoEmpresaInfo.ColumnNames().Anexos_FunEmp) Then
		SetColumnNull(objFuncaoEmpresaInfo.ColumnNames().Anexos_FunEmp)
				Else
			Me.Anexos_FunEmp = objFuncaoEmpresaInfo.Anexos_FunEmp
			 	End If

		 	If objFuncaoEmpresaInfo.IsColumnNull(objFuncaoEmpresaInfo.ColumnNames().Descricao_FunEmp) Then
		SetColumnNull(objFuncaoEmpresaInfo.ColumnNames().Descricao_FunEmp)
				Else
			Me.Descricao_FunEmp = objFuncaoEmpresaInfo.Descricao_FunEmp
			 	End If

		 	If objFuncaoEmpresaInfo.IsColumnNull(objFuncaoEmpresaInfo.ColumnNames().CodCbo_FunEmp) Then
		SetColumnNull(objFuncaoEmpresaInfo.ColumnNames().CodCbo_FunEmp)
				Else
			Me.CodCbo_FunEmp = objFuncaoEmpresaInfo.CodCbo_FunEmp
			 	End If

			Catch ex As Exception
			
			Throw
			
			End Try		
			
		End Sub 
		#End Region
		
		#Region "Insert"
		''' <summary>
		''' Método responsável por gravar novos regitros. 
		''' </summary>
		''' <param name="objFuncaoEmpresaInfo">Objeto que carrega os dados que serão inseridos.</param>
		''' <remarks></remarks>
		Public Overloads Sub Insert(ByVal objFuncaoEmpresaInfo As FuncaoEmpresaInfo)


			Try
					
			' Validation happens here before the base Insert is handed the info object, so an
			' invalid DataInicio_FunEmp never reaches the base call.
			ValidaDados(objFuncaoEmpresaInfo)
				MyBase.Insert(objFuncaoEmpresaInfo)
			
			Catch ex As Exception
			
			Throw
			
			End Try		
			
		End Sub 
		#End Region
		
		#Region "Alter"
		''' <summary>
		''' Método responsável por alterar um registro existente. 
		''' </summary>
		''' <param name="objFuncaoEmpresaInfo">Objeto que carrega os dados que serão alterados.</param>
		''' <remarks></remarks>
		Public Overloads Sub Alter(ByVal objFuncaoEmpresaInfo As FuncaoEmpresaInfo)

			Try
			
			' Same validation as Insert; the base Alter receives the info object only if it
			' passes.
			ValidaDados(objFuncaoEmpresaInfo)
				MyBase.Alter(objFuncaoEmpresaInfo)
 				
			Catch ex As Exception
			
			Throw
			
			End Try		
		
		End Sub
		#End Region
		
	#Region "Delete"
		''' <summary>
		''' Método responsável por excluir um registro.
		''' </summary>
		''' <param name="CodEmp_FunEmp">Chave primária.</param>
		''' <param name="NumFunc_FunEmp">Chave primária.</param>
		''' <remarks></remarks>

		Public Overloads Sub Delete(ByVal CodEmp_FunEmp as Short ,ByVal NumFunc_FunEmp as Int32)

			Try
			
			ValidaDELETE(CodEmp_FunEmp,NumFunc_FunEmp)
			
		    ' Only the two key fields are filled in; the other overload uses just these values to
		    ' locate the row.
		    Dim FuncaoEmpresaInfo As New FuncaoEmpresaInfo
			
			FuncaoEmpresaInfo.CodEmp_FunEmp = CodEmp_FunEmp
			FuncaoEmpresaInfo.NumFunc_FunEmp = NumFunc_FunEmp
			
			Delete(FuncaoEmpresaInfo)
			
			Catch ex As Exception
			
			Throw
			
			End Try		
		  
		End Sub
		#End Region
		
		#Region "Delete"
  		 ''' <summary>
		  ''' Método responsável por excluir um registro.
		  ''' </summary>
		  ''' <param name="objFuncaoEmpresaInfo">Chave primária.</param>
		  ''' <remarks></remarks>
		Public Overloads Sub Delete(ByVal objFuncaoEmpresaInfo As FuncaoEmpresaInfo)
			Dim ObjFuncaoEmpresa As FuncaoEmpresa = New FuncaoEmpresa
			Try
			
 			ValidaDELETE(objFuncaoEmpresaInfo.CodEmp_FunEmp,objFuncaoEmpresaInfo.NumFunc_FunEmp)
			
				' The base delete runs first; the code below only updates the loaded view and does
				' not run if the base call throws.
				MyBase.Delete(objFuncaoEmpresaInfo)
			
			' With no loaded rows there is nothing to keep in step, so the position and filter
			' handling is skipped.
			If Me.RowCount <> 0 Then
			' Saves the current position and filter because FindByPrimaryKey below moves the view;
			' RestaurarPosicaoFiltro puts them back once the row is removed.
			Me.ArmazenarPosicaoEFiltro()
 				Dim FuncaoEmpresa As New FuncaoEmpresaInfo()
			

				FuncaoEmpresa.CodEmp_FunEmp = objFuncaoEmpresaInfo.CodEmp_FunEmp
				FuncaoEmpresa.NumFunc_FunEmp = objFuncaoEmpresaInfo.NumFunc_FunEmp

			' Searches with a key-only info object built from the argument's two key values.
			Me.FindByPrimaryKey(FuncaoEmpresa)
				If Me.DefaultView.EOF = False Then
					' Removes the found row from the view and accepts that change for the current
					' row.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not the key was found, so the caller's position and filter come
				' back either way.
				Me.RestaurarPosicaoFiltro() 
			End If
				
			Catch ex As Exception
			
			Throw
			
			End Try		
		
		End Sub
		#End Region
		
		#Region "GetInfoData"	
    ''' <summary>
    ''' Copies the current row into a new FuncaoEmpresaInfo; null columns are skipped, so those
    ''' fields keep the defaults FuncaoEmpresaInfo gives them.
    ''' </summary>
    Public Function GetInfoData() As FuncaoEmpresaInfo

      Dim objFuncaoEmpresaInfo As New FuncaoEmpresaInfo()
	
    	' True unless the view is at BOF or EOF, where there is no current row. In that case the
    	' returned object keeps all its defaults.
    	If (Not Me.DefaultView.EOF) AndAlso Not (Me.DefaultView.BOF) Then
    	
    	' The key columns, DataInicio_FunEmp and AtInat_FunEmp are read without a null check,
    	' matching the columns AddNew copies unconditionally.
    	objFuncaoEmpresaInfo.NumFunc_FunEmp = Me.NumFunc_FunEmp
    	objFuncaoEmpresaInfo.CodEmp_FunEmp = Me.CodEmp_FunEmp
    	objFuncaoEmpresaInfo.DataInicio_FunEmp = Me.DataInicio_FunEmp
			If Not Me.IsColumnNull(ColumnNames.DataTermino_FunEmp) Then
    	objFuncaoEmpresaInfo.DataTermino_FunEmp = Me.DataTermino_FunEmp
			End If
    	objFuncaoEmpresaInfo.AtInat_FunEmp = Me.AtInat_FunEmp
			If Not Me.IsColumnNull(ColumnNames.DataAlt_FunEmp) Then
    	objFuncaoEmpresaInfo.DataAlt_FunEmp = Me.DataAlt_FunEmp
			End If
			If Not Me.IsColumnNull(ColumnNames.UsrAlt_FunEmp) Then
    	objFuncaoEmpresaInfo.UsrAlt_FunEmp = Me.UsrAlt_FunEmp
			End If
			If Not Me.IsColumnNull(ColumnNames.Anexos_FunEmp) Then
    	objFuncaoEmpresaInfo.Anexos_FunEmp = Me.Anexos_FunEmp
			End If
			If Not Me.IsColumnNull(ColumnNames.Descricao_FunEmp) Then
    	objFuncaoEmpresaInfo.Descricao_FunEmp = Me.Descricao_FunEmp
			End If
			If Not Me.IsColumnNull(ColumnNames.CodCbo_FunEmp) Then
    	objFuncaoEmpresaInfo.CodCbo_FunEmp = Me.CodCbo_FunEmp
			End If
		End If    	
	
    	Return objFuncaoEmpresaInfo
    	
    End Function	
#End Region	

#Region "Parameters"
	''' <summary>
	''' Shared factory of one UAUADODB.Parameter per column; each name is the column name with an
	''' "@" prefix, which the insert and join code strip off to recover the column name.
	''' </summary>
	<ComVisibleAttribute(false)> _
	Public class Parameters 
		
		Public Shared ReadOnly Property NumFunc_FunEmp As UAUADODB.Parameter
			Get
				' The property calls CriaADODBAParameter on every read instead of holding a stored
				' parameter; the last argument is the size, 0 for the fixed-size types.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumFunc_FunEmp", System.Data.SqlDbType.Int, 0)

			End Get
		End Property

		Public Shared ReadOnly Property CodEmp_FunEmp As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodEmp_FunEmp", System.Data.SqlDbType.SmallInt, 0)

			End Get
		End Property

		Public Shared ReadOnly Property DataInicio_FunEmp As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataInicio_FunEmp", System.Data.SqlDbType.DateTime, 0)

			End Get
		End Property

		Public Shared ReadOnly Property DataTermino_FunEmp As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataTermino_FunEmp", System.Data.SqlDbType.DateTime, 0)

			End Get
		End Property

		Public Shared ReadOnly Property AtInat_FunEmp As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_FunEmp", System.Data.SqlDbType.TinyInt, 0)

			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_FunEmp As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_FunEmp", System.Data.SqlDbType.DateTime, 0)

			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_FunEmp As UAUADODB.Parameter
			Get
				' VarChar parameters carry their size: 8 here, 100 for Descricao_FunEmp and 10 for
				' CodCbo_FunEmp.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_FunEmp", System.Data.SqlDbType.VarChar, 8)

			End Get
		End Property

		Public Shared ReadOnly Property Anexos_FunEmp As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_FunEmp", System.Data.SqlDbType.TinyInt, 0)

			End Get
		End Property

		Public Shared ReadOnly Property Descricao_FunEmp As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_FunEmp", System.Data.SqlDbType.VarChar, 100)

			End Get
		End Property

		Public Shared ReadOnly Property CodCbo_FunEmp As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodCbo_FunEmp", System.Data.SqlDbType.VarChar, 10)

			End Get
		End Property

	End Class
	
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' Exposes the same column names through instance properties on a COM class, since the
	''' constants in ColumnNames sit in a class marked not COM-visible; ColumnNamesCOM returns an
	''' instance of it.
	''' </summary>
	<ComClass()> _
	Public Class FuncaoEmpresaColumnNames

		Public ReadOnly Property NumFunc_FunEmp() As String 
			Get
				Return _FuncaoEmpresa.ColumnNames.NumFunc_FunEmp
			End Get
		End Property

		Public ReadOnly Property CodEmp_FunEmp() As String 
			Get
				Return _FuncaoEmpresa.ColumnNames.CodEmp_FunEmp
			End Get
		End Property

		Public ReadOnly Property DataInicio_FunEmp() As String 
			Get
				Return _FuncaoEmpresa.ColumnNames.DataInicio_FunEmp
			End Get
		End Property

		Public ReadOnly Property DataTermino_FunEmp() As String 
			Get
				Return _FuncaoEmpresa.ColumnNames.DataTermino_FunEmp
			End Get
		End Property

		Public ReadOnly Property AtInat_FunEmp() As String 
			Get
				Return _FuncaoEmpresa.ColumnNames.AtInat_FunEmp
			End Get
		End Property

		Public ReadOnly Property DataAlt_FunEmp() As String 
			Get
				Return _FuncaoEmpresa.ColumnNames.DataAlt_FunEmp
			End Get
		End Property

		Public ReadOnly Property UsrAlt_FunEmp() As String 
			Get
				Return _FuncaoEmpresa.ColumnNames.UsrAlt_FunEmp
			End Get
		End Property

		Public ReadOnly Property Anexos_FunEmp() As String 
			Get
				Return _FuncaoEmpresa.ColumnNames.Anexos_FunEmp
			End Get
		End Property

		Public ReadOnly Property Descricao_FunEmp() As String 
			Get
				Return _FuncaoEmpresa.ColumnNames.Descricao_FunEmp
			End Get
		End Property

		Public ReadOnly Property CodCbo_FunEmp() As String 
			Get
				Return _FuncaoEmpresa.ColumnNames.CodCbo_FunEmp
			End Get
		End Property

	End Class

	''' <summary>
	''' Column name constants used by the typed properties, the WHERE, aggregate and join helpers
	''' and GetPrimaryKeyFields; each value equals its constant's name.
	''' </summary>
	<ComVisibleAttribute(false)> _
	Public Class ColumnNames

		Public Const NumFunc_FunEmp As String = "NumFunc_FunEmp"
		Public Const CodEmp_FunEmp As String = "CodEmp_FunEmp"
		Public Const DataInicio_FunEmp As String = "DataInicio_FunEmp"
		Public Const DataTermino_FunEmp As String = "DataTermino_FunEmp"
		Public Const AtInat_FunEmp As String = "AtInat_FunEmp"
		Public Const DataAlt_FunEmp As String = "DataAlt_FunEmp"
		Public Const UsrAlt_FunEmp As String = "UsrAlt_FunEmp"
		Public Const Anexos_FunEmp As String = "Anexos_FunEmp"
		Public Const Descricao_FunEmp As String = "Descricao_FunEmp"
		Public Const CodCbo_FunEmp As String = "CodCbo_FunEmp"

	End Class
#End Region	

#Region "Fields"
	''' <summary>
	''' Plain holder of one Field per column; the class only stores and returns them, and the entity
	''' keeps a single instance in the fields member.
	''' </summary>
	Private Class MyFields

		Private _NumFunc_FunEmp As UAUADODB.Field
		Private _CodEmp_FunEmp As UAUADODB.Field
		Private _DataInicio_FunEmp As UAUADODB.Field
		Private _DataTermino_FunEmp As UAUADODB.Field
		Private _AtInat_FunEmp As UAUADODB.Field
		Private _DataAlt_FunEmp As UAUADODB.Field
		Private _UsrAlt_FunEmp As UAUADODB.Field
		Private _Anexos_FunEmp As UAUADODB.Field
		Private _Descricao_FunEmp As UAUADODB.Field
		Private _CodCbo_FunEmp As UAUADODB.Field

		Public Property NumFunc_FunEmp() As UAUADODB.Field
			Get
				Return _NumFunc_FunEmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumFunc_FunEmp = Value
			End Set
		End Property

		Public Property CodEmp_FunEmp() As UAUADODB.Field
			Get
				Return _CodEmp_FunEmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodEmp_FunEmp = Value
			End Set
		End Property

		Public Property DataInicio_FunEmp() As UAUADODB.Field
			Get
				Return _DataInicio_FunEmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataInicio_FunEmp = Value
			End Set
		End Property

		Public Property DataTermino_FunEmp() As UAUADODB.Field
			Get
				Return _DataTermino_FunEmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataTermino_FunEmp = Value
			End Set
		End Property

		Public Property AtInat_FunEmp() As UAUADODB.Field
			Get
				Return _AtInat_FunEmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_AtInat_FunEmp = Value
			End Set
		End Property

		Public Property DataAlt_FunEmp() As UAUADODB.Field
			Get
				Return _DataAlt_FunEmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAlt_FunEmp = Value
			End Set
		End Property

		Public Property UsrAlt_FunEmp() As UAUADODB.Field
			Get
				Return _UsrAlt_FunEmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrAlt_FunEmp = Value
			End Set
		End Property

		Public Property Anexos_FunEmp() As UAUADODB.Field
			Get
				Return _Anexos_FunEmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anexos_FunEmp = Value
			End Set
		End Property

		Public Property Descricao_FunEmp() As UAUADODB.Field
			Get
				Return _Descricao_FunEmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Descricao_FunEmp = Value
			End Set
		End Property

		Public Property CodCbo_FunEmp() As UAUADODB.Field
			Get
				Return _CodCbo_FunEmp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodCbo_FunEmp = Value
			End Set
		End Property

	End Class
#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter and adds join conditions on this table's columns to it, through
	''' cached properties, tear-off properties or AddJoinCondition.
	''' </summary>
	<ComVisibleAttribute(false)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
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
		''' Clears the conditions stored on the JoinParameter and also drops the cached ones here,
		''' so a later property read creates a fresh condition instead of returning one no longer in
		''' the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumFunc_FunEmp_J = Nothing
			_CodEmp_FunEmp_J = Nothing
			_DataInicio_FunEmp_J = Nothing
			_DataTermino_FunEmp_J = Nothing
			_AtInat_FunEmp_J = Nothing
			_DataAlt_FunEmp_J = Nothing
			_UsrAlt_FunEmp_J = Nothing
			_Anexos_FunEmp_J = Nothing
			_Descricao_FunEmp_J = Nothing
			_CodCbo_FunEmp_J = Nothing
		End Sub

		''' <summary>
		''' Returns the condition stored under the computed column name, creating and adding it only
		''' when that name is absent; for an existing entry the Operand argument is not applied.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnName As String

			' Without a source clause the key is the bare column name, e.g. "@CodEmp_FunEmp"
			' becomes "CodEmp_FunEmp", the same key the tear-off properties use, so both paths
			' share one entry.
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the name is qualified by that clause's alias: an alias F
				' gives "[F].[CodEmp_FunEmp]", which is a different dictionary key from the bare
				' name.
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' Looking up before adding keeps at most one condition per column name in the
			' JoinConditions dictionary.
			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = _joinparameter.JoinConditions(columnName)
			Else
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condition)
			End If

			Return condition
		End Function

		''' <summary>
		''' Unlike the WHERE and aggregate tear-offs, these properties check JoinConditions first,
		''' so repeated reads return the same condition instead of adding new ones.
		''' </summary>
		<ComVisibleAttribute(false)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumFunc_FunEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					' The dictionary key is the bare column name; a new condition is built with
					' the Equal operand and added only when no condition for the column exists
					' yet.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumFunc_FunEmp) Then
						condition = Me._clause.JoinConditions(ColumnNames.NumFunc_FunEmp)
					Else
						condition = New JoinCondition(ColumnNames.NumFunc_FunEmp, Parameters.NumFunc_FunEmp, "", WhereParameter.Operand.Equal, False, Nothing, "FuncaoEmpresa")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodEmp_FunEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodEmp_FunEmp) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodEmp_FunEmp)
					Else
						condition = New JoinCondition(ColumnNames.CodEmp_FunEmp, Parameters.CodEmp_FunEmp, "", WhereParameter.Operand.Equal, False, Nothing, "FuncaoEmpresa")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataInicio_FunEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_FunEmp) Then
						condition = Me._clause.JoinConditions(ColumnNames.DataInicio_FunEmp)
					Else
						condition = New JoinCondition(ColumnNames.DataInicio_FunEmp, Parameters.DataInicio_FunEmp, "", WhereParameter.Operand.Equal, False, Nothing, "FuncaoEmpresa")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataTermino_FunEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_FunEmp) Then
						condition = Me._clause.JoinConditions(ColumnNames.DataTermino_FunEmp)
					Else
						condition = New JoinCondition(ColumnNames.DataTermino_FunEmp, Parameters.DataTermino_FunEmp, "", WhereParameter.Operand.Equal, False, Nothing, "FuncaoEmpresa")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property AtInat_FunEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_FunEmp) Then
						condition = Me._clause.JoinConditions(ColumnNames.AtInat_FunEmp)
					Else
						condition = New JoinCondition(ColumnNames.AtInat_FunEmp, Parameters.AtInat_FunEmp, "", WhereParameter.Operand.Equal, False, Nothing, "FuncaoEmpresa")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property DataAlt_FunEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_FunEmp) Then
						condition = Me._clause.JoinConditions(ColumnNames.DataAlt_FunEmp)
					Else
						condition = New JoinCondition(ColumnNames.DataAlt_FunEmp, Parameters.DataAlt_FunEmp, "", WhereParameter.Operand.Equal, False, Nothing, "FuncaoEmpresa")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property UsrAlt_FunEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_FunEmp) Then
						condition = Me._clause.JoinConditions(ColumnNames.UsrAlt_FunEmp)
					Else
						condition = New JoinCondition(ColumnNames.UsrAlt_FunEmp, Parameters.UsrAlt_FunEmp, "", WhereParameter.Operand.Equal, False, Nothing, "FuncaoEmpresa")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Anexos_FunEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_FunEmp) Then
						condition = Me._clause.JoinConditions(ColumnNames.Anexos_FunEmp)
					Else
						condition = New JoinCondition(ColumnNames.Anexos_FunEmp, Parameters.Anexos_FunEmp, "", WhereParameter.Operand.Equal, False, Nothing, "FuncaoEmpresa")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property Descricao_FunEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_FunEmp) Then
						condition = Me._clause.JoinConditions(ColumnNames.Descricao_FunEmp)
					Else
						condition = New JoinCondition(ColumnNames.Descricao_FunEmp, Parameters.Descricao_FunEmp, "", WhereParameter.Operand.Equal, False, Nothing, "FuncaoEmpresa")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Public ReadOnly Property CodCbo_FunEmp() As JoinCondition
				Get
					Dim condition As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCbo_FunEmp) Then
						condition = Me._clause.JoinConditions(ColumnNames.CodCbo_FunEmp)
					Else
						condition = New JoinCondition(ColumnNames.CodCbo_FunEmp, Parameters.CodCbo_FunEmp, "", WhereParameter.Operand.Equal, False, Nothing, "FuncaoEmpresa")
						Me._clause.AddJoinCondition(condition)
					End If
					Return condition
				End Get
			End Property

			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' Caches the tear-off result on this JoinClause; because JoinsProxy returns a new
		''' JoinClause on every lookup, the cache lasts only as long as the caller keeps that
		''' wrapper, while the dictionary keeps the condition itself.
		''' </summary>
		Public ReadOnly Property NumFunc_FunEmp() As JoinCondition
			Get
				If _NumFunc_FunEmp_J Is Nothing Then
					_NumFunc_FunEmp_J = TearOff.NumFunc_FunEmp
				End If
				Return _NumFunc_FunEmp_J
			End Get
		End Property

		Public ReadOnly Property CodEmp_FunEmp() As JoinCondition
			Get
				If _CodEmp_FunEmp_J Is Nothing Then
					_CodEmp_FunEmp_J = TearOff.CodEmp_FunEmp
				End If
				Return _CodEmp_FunEmp_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_FunEmp() As JoinCondition
			Get
				If _DataInicio_FunEmp_J Is Nothing Then
					_DataInicio_FunEmp_J = TearOff.DataInicio_FunEmp
				End If
				Return _DataInicio_FunEmp_J
			End Get
		End Property

		Public ReadOnly Property DataTermino_FunEmp() As JoinCondition
			Get
				If _DataTermino_FunEmp_J Is Nothing Then
					_DataTermino_FunEmp_J = TearOff.DataTermino_FunEmp
				End If
				Return _DataTermino_FunEmp_J
			End Get
		End Property

		Public ReadOnly Property AtInat_FunEmp() As JoinCondition
			Get
				If _AtInat_FunEmp_J Is Nothing Then
					_AtInat_FunEmp_J = TearOff.AtInat_FunEmp
				End If
				Return _AtInat_FunEmp_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_FunEmp() As JoinCondition
			Get
				If _DataAlt_FunEmp_J Is Nothing Then
					_DataAlt_FunEmp_J = TearOff.DataAlt_FunEmp
				End If
				Return _DataAlt_FunEmp_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_FunEmp() As JoinCondition
			Get
				If _UsrAlt_FunEmp_J Is Nothing Then
					_UsrAlt_FunEmp_J = TearOff.UsrAlt_FunEmp
				End If
				Return _UsrAlt_FunEmp_J
			End Get
		End Property

		Public ReadOnly Property Anexos_FunEmp() As JoinCondition
			Get
				If _Anexos_FunEmp_J Is Nothing Then
					_Anexos_FunEmp_J = TearOff.Anexos_FunEmp
				End If
				Return _Anexos_FunEmp_J
			End Get
		End Property

		Public ReadOnly Property Descricao_FunEmp() As JoinCondition
			Get
				If _Descricao_FunEmp_J Is Nothing Then
					_Descricao_FunEmp_J = TearOff.Descricao_FunEmp
				End If
				Return _Descricao_FunEmp_J
			End Get
		End Property

		Public ReadOnly Property CodCbo_FunEmp() As JoinCondition
			Get
				If _CodCbo_FunEmp_J Is Nothing Then
					_CodCbo_FunEmp_J = TearOff.CodCbo_FunEmp
				End If
				Return _CodCbo_FunEmp_J
			End Get
		End Property

		Private _NumFunc_FunEmp_J As JoinCondition = Nothing
		Private _CodEmp_FunEmp_J As JoinCondition = Nothing
		Private _DataInicio_FunEmp_J As JoinCondition = Nothing
		Private _DataTermino_FunEmp_J As JoinCondition = Nothing
		Private _AtInat_FunEmp_J As JoinCondition = Nothing
		Private _DataAlt_FunEmp_J As JoinCondition = Nothing
		Private _UsrAlt_FunEmp_J As JoinCondition = Nothing
		Private _Anexos_FunEmp_J As JoinCondition = Nothing
		Private _Descricao_FunEmp_J As JoinCondition = Nothing
		Private _CodCbo_FunEmp_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' List of join parameters that the Query receives through SetJoins; the Shadows indexer below
	''' hides the base Item and returns JoinClause wrappers.
	''' </summary>
	<ComVisibleAttribute(false)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that is not in the list; otherwise it wraps the stored
		''' JoinParameter in a new JoinClause on every call, so the wrapper's caches are not shared
		''' between lookups.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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

End Class
