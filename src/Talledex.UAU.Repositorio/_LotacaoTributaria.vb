' Maps the LotacaoTributaria table onto a recordset-backed entity. Typed and string-form
' properties read and write the current row's columns through the base class, while LoadAll and
' LoadByPrimaryKey fill the recordset from SQL text. Insert and update commands are built from one
' fixed, ordered list of thirteen ADODB parameters, and the delete command from the key parameter
' alone. Where, Aggregate and Joins are created lazily for each entity and register conditions on
' the shared base Query object as their properties are read. AddNew, Insert, Alter and Delete take
' a LotacaoTributariaInfo, check its two required columns first, and keep the loaded rows in step
' with the change. GetInfoData copies the current row back out.
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Being MustInherit, this class is only used through a subclass. Row data lives in the base
''' SqlClientEntity recordset; this class supplies the table name, the column-to-property mapping,
''' the parameter definitions and the command text.
''' </summary>
Public MustInherit Class _LotacaoTributaria
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Every typed property passes its slot, together with the
	''' column name, to GetField.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Stays Nothing until Where is first read, so an entity that never filters builds no clause.
	''' After that the same clause is reused for the entity's lifetime.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on the first read of Aggregate and then reused, in the same way as the where clause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on the first read of Joins, which also hands it to Query.SetJoins. It is kept so
	''' that later reads return the same list the query received.
	''' </summary>
	Private _joins As JoinsProxy = Nothing


#Region "Initialize_Querys"
	Public Sub New() 
		' Every SQL builder in this class and every registered where condition uses QuerySource as
		' the table name. It therefore has to be set here, before any load runs or any command is
		' built.
		Me.QuerySource = "LotacaoTributaria"
	End Sub
#End Region

#Region "AddNew_Overrides"
	Overrides Public Sub AddNew()
		MyBase.AddNew()
	End Sub

#End Region

#Region "LoadAll"

	''' <summary>
	''' Returns LoadFromSql's result for an unfiltered SELECT of the whole table. No parameters are
	''' needed, so the dictionary is passed as Nothing.
	''' </summary>
	Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing
		Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

#End Region

#Region "LoadByPrimaryKey"

	''' <summary>
	''' Loads the rows whose key column equals Num_LotTrib and returns LoadFromSql's result. Any
	''' rows loaded before are governed by what LoadFromSql does with them.
	''' </summary>
	Overridable Function LoadByPrimaryKey(Num_LotTrib As Short) As Boolean

		' Keys are ADODB parameter objects and values are the arguments. The same dictionary feeds
		' both the declaration text and LoadFromSql, so the two stay in step.
		Dim parameters As New ListDictionary()
		' Left empty, so the text after WHERE comes only from GetWherePrimaryKey.
		Dim joinsCriteria As String = ""

		parameters.Add(_LotacaoTributaria.Parameters.Num_LotTrib, Num_LotTrib)

		' The text returned for the parameter dictionary is placed in front of the SELECT, so it
		' comes first within the same command text.
		Dim param As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' With QuerySource set to LotacaoTributaria, this yields the parameter text followed by
		' SELECT * FROM [LotacaoTributaria] WHERE. The key condition is appended on the next line.
		Dim sql As String = param + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & joinsCriteria		
		sql += GetWherePrimaryKey()

		Return Me.LoadFromSql(sql, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function
#End Region

    ''' <summary>
    ''' Returns the COM-visible column-name object. Static keeps colNames alive between calls on
    ''' this instance, so the first call creates the object and later calls return that same one.
    ''' </summary>
    Public Function ColumnNamesCOM() As LotacaoTributariaColumnNames
        ' Starts as Nothing on the first call only; the If below runs its assignment once per
        ' instance.
        Static colNames As LotacaoTributariaColumnNames
        If colNames Is Nothing Then colNames = New LotacaoTributariaColumnNames()
        Return colNames
    End Function

#Region "Properties"
	''' <summary>
	''' The typed accessors read and write the current row through the base helpers. The helper pair
	''' matches the column's declared type: Short for SmallInt, Integer for Int, String for VarChar
	''' and DateTime for DateTime, as the Parameters class declares them.
	''' </summary>
	Public Overridable Property Num_LotTrib As System.Int16
		Get
			' GetField receives both the slot and the column name, and GetShort converts the value
			' of the field it returns.
			Return MyBase.GetShort(MyBase.GetField(fields.Num_LotTrib, ColumnNames.Num_LotTrib))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.Num_LotTrib, ColumnNames.Num_LotTrib), Value)
		End Set
	End Property

	Public Overridable Property EmpObr_LotTrib As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpObr_LotTrib, ColumnNames.EmpObr_LotTrib))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.EmpObr_LotTrib, ColumnNames.EmpObr_LotTrib), Value)
		End Set
	End Property

	''' <summary>
	''' The column is declared VarChar with length 5 in Parameters. Text longer than that is not
	''' trimmed here; what happens on save is left to the database.
	''' </summary>
	Public Overridable Property CodObr_LotTrib As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodObr_LotTrib, ColumnNames.CodObr_LotTrib))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.CodObr_LotTrib, ColumnNames.CodObr_LotTrib), Value)
		End Set
	End Property

	''' <summary>
	''' Date columns go through GetDateTime and SetDateTime. Whether a null value can be read
	''' through this property depends on those helpers, so callers wanting null safety use the s_
	''' form.
	''' </summary>
	Public Overridable Property DataInicio_LotTrib As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_LotTrib, ColumnNames.DataInicio_LotTrib))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_LotTrib, ColumnNames.DataInicio_LotTrib), Value)
		End Set
	End Property

	Public Overridable Property DataTermino_LotTrib As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_LotTrib, ColumnNames.DataTermino_LotTrib))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_LotTrib, ColumnNames.DataTermino_LotTrib), Value)
		End Set
	End Property

	''' <summary>
	''' The column is declared VarChar with length 2 in Parameters.
	''' </summary>
	Public Overridable Property TipoLotacao_LotTrib As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.TipoLotacao_LotTrib, ColumnNames.TipoLotacao_LotTrib))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.TipoLotacao_LotTrib, ColumnNames.TipoLotacao_LotTrib), Value)
		End Set
	End Property

	Public Overridable Property Fpas_LotTrib As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Fpas_LotTrib, ColumnNames.Fpas_LotTrib))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.Fpas_LotTrib, ColumnNames.Fpas_LotTrib), Value)
		End Set
	End Property

	''' <summary>
	''' CodTercs_LotTrib and CodTercsSusp_LotTrib share the same VarChar length of 4.
	''' </summary>
	Public Overridable Property CodTercs_LotTrib As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodTercs_LotTrib, ColumnNames.CodTercs_LotTrib))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.CodTercs_LotTrib, ColumnNames.CodTercs_LotTrib), Value)
		End Set
	End Property

	Public Overridable Property CodTercsSusp_LotTrib As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodTercsSusp_LotTrib, ColumnNames.CodTercsSusp_LotTrib))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.CodTercsSusp_LotTrib, ColumnNames.CodTercsSusp_LotTrib), Value)
		End Set
	End Property

	''' <summary>
	''' Int columns use the Integer helpers, so values cover the full Int32 range. The SmallInt
	''' columns above are limited to Int16.
	''' </summary>
	Public Overridable Property Contratante_LotTrib As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contratante_LotTrib, ColumnNames.Contratante_LotTrib))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Contratante_LotTrib, ColumnNames.Contratante_LotTrib), Value)
		End Set
	End Property

	Public Overridable Property Proprietario_LotTrib As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Proprietario_LotTrib, ColumnNames.Proprietario_LotTrib))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Proprietario_LotTrib, ColumnNames.Proprietario_LotTrib), Value)
		End Set
	End Property

	''' <summary>
	''' One of the two columns ValidaDadosNotNull requires. AddNew(info) and GetInfoData copy it
	''' without a null check.
	''' </summary>
	Public Overridable Property DtAlteracao_LotTrib As System.DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlteracao_LotTrib, ColumnNames.DtAlteracao_LotTrib))
		End Get
		Set(ByVal Value As System.DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtAlteracao_LotTrib, ColumnNames.DtAlteracao_LotTrib), Value)
		End Set
	End Property

	''' <summary>
	''' The other required column, declared VarChar with length 8. A Nothing value in the info makes
	''' validation fail.
	''' </summary>
	Public Overridable Property UsrAlt_LotTrib As System.String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_LotTrib, ColumnNames.UsrAlt_LotTrib))
		End Get
		Set(ByVal Value As System.String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_LotTrib, ColumnNames.UsrAlt_LotTrib), Value)
		End Set
	End Property

	''' <summary>
	''' The string forms pair with the typed properties. A null column reads as an empty string.
	''' Assigning an empty string, or Nothing (VB string equality treats Nothing as empty), sets the
	''' column null instead of storing a value.
	''' </summary>
	Public Overridable Property s_Num_LotTrib As String
		Get
			' The null check comes first, so the conversion helper below is never asked to format
			' a null field.
			If Me.IsColumnNull(ColumnNames.Num_LotTrib) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Num_LotTrib, ColumnNames.Num_LotTrib))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Num_LotTrib)
			Else
				' Non-empty text is converted by SetShortAsString and stored through Num_LotTrib,
				' so it takes the same GetField path as a typed assignment.
				Me.Num_LotTrib = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_EmpObr_LotTrib As String
		Get
			If Me.IsColumnNull(ColumnNames.EmpObr_LotTrib) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpObr_LotTrib, ColumnNames.EmpObr_LotTrib))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.EmpObr_LotTrib)
			Else
				Me.EmpObr_LotTrib = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns, an empty string can never be stored through this property: it always
	''' turns into a null column.
	''' </summary>
	Public Overridable Property s_CodObr_LotTrib As String
		Get
			If Me.IsColumnNull(ColumnNames.CodObr_LotTrib) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodObr_LotTrib, ColumnNames.CodObr_LotTrib))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodObr_LotTrib)
			Else
				Me.CodObr_LotTrib = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Formatting and parsing of date text are left to GetDateTimeAsString and SetDateTimeAsString;
	''' this property only adds the empty-means-null rule.
	''' </summary>
	Public Overridable Property s_DataInicio_LotTrib As String
		Get
			If Me.IsColumnNull(ColumnNames.DataInicio_LotTrib) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_LotTrib, ColumnNames.DataInicio_LotTrib))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataInicio_LotTrib)
			Else
				Me.DataInicio_LotTrib = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataTermino_LotTrib As String
		Get
			If Me.IsColumnNull(ColumnNames.DataTermino_LotTrib) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_LotTrib, ColumnNames.DataTermino_LotTrib))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataTermino_LotTrib)
			Else
				Me.DataTermino_LotTrib = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoLotacao_LotTrib As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoLotacao_LotTrib) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoLotacao_LotTrib, ColumnNames.TipoLotacao_LotTrib))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoLotacao_LotTrib)
			Else
				Me.TipoLotacao_LotTrib = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Fpas_LotTrib As String
		Get
			If Me.IsColumnNull(ColumnNames.Fpas_LotTrib) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Fpas_LotTrib, ColumnNames.Fpas_LotTrib))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Fpas_LotTrib)
			Else
				Me.Fpas_LotTrib = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodTercs_LotTrib As String
		Get
			If Me.IsColumnNull(ColumnNames.CodTercs_LotTrib) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTercs_LotTrib, ColumnNames.CodTercs_LotTrib))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodTercs_LotTrib)
			Else
				Me.CodTercs_LotTrib = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodTercsSusp_LotTrib As String
		Get
			If Me.IsColumnNull(ColumnNames.CodTercsSusp_LotTrib) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTercsSusp_LotTrib, ColumnNames.CodTercsSusp_LotTrib))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CodTercsSusp_LotTrib)
			Else
				Me.CodTercsSusp_LotTrib = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern for Int columns. Non-empty text goes through SetIntegerAsString before reaching
	''' Contratante_LotTrib.
	''' </summary>
	Public Overridable Property s_Contratante_LotTrib As String
		Get
			If Me.IsColumnNull(ColumnNames.Contratante_LotTrib) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contratante_LotTrib, ColumnNames.Contratante_LotTrib))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Contratante_LotTrib)
			Else
				Me.Contratante_LotTrib = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Proprietario_LotTrib As String
		Get
			If Me.IsColumnNull(ColumnNames.Proprietario_LotTrib) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Proprietario_LotTrib, ColumnNames.Proprietario_LotTrib))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Proprietario_LotTrib)
			Else
				Me.Proprietario_LotTrib = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' A null DtAlteracao_LotTrib reads as an empty string here. The typed property and GetInfoData
	''' read it without this check.
	''' </summary>
	Public Overridable Property s_DtAlteracao_LotTrib As String
		Get
			If Me.IsColumnNull(ColumnNames.DtAlteracao_LotTrib) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlteracao_LotTrib, ColumnNames.DtAlteracao_LotTrib))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DtAlteracao_LotTrib)
			Else
				Me.DtAlteracao_LotTrib = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_LotTrib As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_LotTrib) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_LotTrib, ColumnNames.UsrAlt_LotTrib))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_LotTrib)
			Else
				Me.UsrAlt_LotTrib = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Parameters"
	''' <summary>
	''' Each read calls CriaADODBAParameter again with the @-prefixed column name, the SQL type and
	''' a size, rather than storing a result. The size is 0 for SmallInt, Int and DateTime columns,
	''' and the column length for VarChar columns.
	''' </summary>
	<ComVisible(False)> Public Class Parameters 
		
		Public Shared ReadOnly Property Num_LotTrib As UAUADODB.Parameter
			Get
				' The name without its @ is what GetInsertCommand and JoinClause.AddJoinCondition
				' use as a column name, so it has to spell the column exactly.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_LotTrib", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property EmpObr_LotTrib As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpObr_LotTrib", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodObr_LotTrib As UAUADODB.Parameter
			Get
				' VarChar length 5. The other VarChar columns use lengths 2, 4, 4 and 8.
				Return UAUADODBUtil.CriaADODBAParameter("@CodObr_LotTrib", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DataInicio_LotTrib As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_LotTrib", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataTermino_LotTrib As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_LotTrib", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoLotacao_LotTrib As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoLotacao_LotTrib", System.Data.SqlDbType.VarChar, 2)
			End Get
		End Property

		Public Shared ReadOnly Property Fpas_LotTrib As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Fpas_LotTrib", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodTercs_LotTrib As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodTercs_LotTrib", System.Data.SqlDbType.VarChar, 4)
			End Get
		End Property

		Public Shared ReadOnly Property CodTercsSusp_LotTrib As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodTercsSusp_LotTrib", System.Data.SqlDbType.VarChar, 4)
			End Get
		End Property

		Public Shared ReadOnly Property Contratante_LotTrib As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contratante_LotTrib", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Proprietario_LotTrib As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Proprietario_LotTrib", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DtAlteracao_LotTrib As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DtAlteracao_LotTrib", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_LotTrib As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_LotTrib", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Exposes the same names as ColumnNames through instance properties on a COM class.
    ''' ColumnNames itself is marked not COM-visible, and ColumnNamesCOM hands out an instance of
    ''' this class.
    ''' </summary>
    <ComClass()> Public Class LotacaoTributariaColumnNames

        Public ReadOnly Property Num_LotTrib As String
            Get
                Return _LotacaoTributaria.ColumnNames.Num_LotTrib
            End Get
        End Property

        Public ReadOnly Property EmpObr_LotTrib As String
            Get
                Return _LotacaoTributaria.ColumnNames.EmpObr_LotTrib
            End Get
        End Property

        Public ReadOnly Property CodObr_LotTrib As String
            Get
                Return _LotacaoTributaria.ColumnNames.CodObr_LotTrib
            End Get
        End Property

        Public ReadOnly Property DataInicio_LotTrib As String
            Get
                Return _LotacaoTributaria.ColumnNames.DataInicio_LotTrib
            End Get
        End Property

        Public ReadOnly Property DataTermino_LotTrib As String
            Get
                Return _LotacaoTributaria.ColumnNames.DataTermino_LotTrib
            End Get
        End Property

        Public ReadOnly Property TipoLotacao_LotTrib As String
            Get
                Return _LotacaoTributaria.ColumnNames.TipoLotacao_LotTrib
            End Get
        End Property

        Public ReadOnly Property Fpas_LotTrib As String
            Get
                Return _LotacaoTributaria.ColumnNames.Fpas_LotTrib
            End Get
        End Property

        Public ReadOnly Property CodTercs_LotTrib As String
            Get
                Return _LotacaoTributaria.ColumnNames.CodTercs_LotTrib
            End Get
        End Property

        Public ReadOnly Property CodTercsSusp_LotTrib As String
            Get
                Return _LotacaoTributaria.ColumnNames.CodTercsSusp_LotTrib
            End Get
        End Property

        Public ReadOnly Property Contratante_LotTrib As String
            Get
                Return _LotacaoTributaria.ColumnNames.Contratante_LotTrib
            End Get
        End Property

        Public ReadOnly Property Proprietario_LotTrib As String
            Get
                Return _LotacaoTributaria.ColumnNames.Proprietario_LotTrib
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_LotTrib As String
            Get
                Return _LotacaoTributaria.ColumnNames.DtAlteracao_LotTrib
            End Get
        End Property

        Public ReadOnly Property UsrAlt_LotTrib As String
            Get
                Return _LotacaoTributaria.ColumnNames.UsrAlt_LotTrib
            End Get
        End Property

    End Class
	''' <summary>
	''' The single source of column names. Typed properties, string forms, where, aggregate and join
	''' conditions, and the key list all key on these strings.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames 
		
		Public Const Num_LotTrib As String = "Num_LotTrib"
		Public Const EmpObr_LotTrib As String = "EmpObr_LotTrib"
		Public Const CodObr_LotTrib As String = "CodObr_LotTrib"
		Public Const DataInicio_LotTrib As String = "DataInicio_LotTrib"
		Public Const DataTermino_LotTrib As String = "DataTermino_LotTrib"
		Public Const TipoLotacao_LotTrib As String = "TipoLotacao_LotTrib"
		Public Const Fpas_LotTrib As String = "Fpas_LotTrib"
		Public Const CodTercs_LotTrib As String = "CodTercs_LotTrib"
		Public Const CodTercsSusp_LotTrib As String = "CodTercsSusp_LotTrib"
		Public Const Contratante_LotTrib As String = "Contratante_LotTrib"
		Public Const Proprietario_LotTrib As String = "Proprietario_LotTrib"
		Public Const DtAlteracao_LotTrib As String = "DtAlteracao_LotTrib"
		Public Const UsrAlt_LotTrib As String = "UsrAlt_LotTrib"
	End Class
#End Region	

#Region "MyFields - Containment Class"
	''' <summary>
	''' Private, so only this entity touches the slots. It holds one Field per column, in the same
	''' order as ColumnNames.
	''' </summary>
	Private Class MyFields 
		
		Public Property Num_LotTrib As UAUADODB.Field
		Public Property EmpObr_LotTrib As UAUADODB.Field
		Public Property CodObr_LotTrib As UAUADODB.Field
		Public Property DataInicio_LotTrib As UAUADODB.Field
		Public Property DataTermino_LotTrib As UAUADODB.Field
		Public Property TipoLotacao_LotTrib As UAUADODB.Field
		Public Property Fpas_LotTrib As UAUADODB.Field
		Public Property CodTercs_LotTrib As UAUADODB.Field
		Public Property CodTercsSusp_LotTrib As UAUADODB.Field
		Public Property Contratante_LotTrib As UAUADODB.Field
		Public Property Proprietario_LotTrib As UAUADODB.Field
		Public Property DtAlteracao_LotTrib As UAUADODB.Field
		Public Property UsrAlt_LotTrib As UAUADODB.Field
	End Class
#End Region

#Region "WhereClause"
	''' <summary>
	''' Collects equality filters on the entity's Query. The first read of a column property
	''' registers one WhereParameter under QuerySource and caches it. Later reads return the cached
	''' object, so setting its value twice does not add a second condition.
	''' </summary>
	<ComVisible(False)> Public Class WhereClause
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per clause. Its properties register a new condition on every read, unlike
		''' the cached properties below.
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
		''' Example: reading Where.Num_LotTrib twice registers one condition, while reading
		''' Where.TearOff.Num_LotTrib twice registers two.
		''' </summary>
		Public ReadOnly Property Num_LotTrib() As WhereParameter
			Get
				If _Num_LotTrib_W Is Nothing Then
					_Num_LotTrib_W = TearOff.Num_LotTrib
				End If
				Return _Num_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property EmpObr_LotTrib() As WhereParameter
			Get
				If _EmpObr_LotTrib_W Is Nothing Then
					_EmpObr_LotTrib_W = TearOff.EmpObr_LotTrib
				End If
				Return _EmpObr_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property CodObr_LotTrib() As WhereParameter
			Get
				If _CodObr_LotTrib_W Is Nothing Then
					_CodObr_LotTrib_W = TearOff.CodObr_LotTrib
				End If
				Return _CodObr_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_LotTrib() As WhereParameter
			Get
				If _DataInicio_LotTrib_W Is Nothing Then
					_DataInicio_LotTrib_W = TearOff.DataInicio_LotTrib
				End If
				Return _DataInicio_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_LotTrib() As WhereParameter
			Get
				If _DataTermino_LotTrib_W Is Nothing Then
					_DataTermino_LotTrib_W = TearOff.DataTermino_LotTrib
				End If
				Return _DataTermino_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property TipoLotacao_LotTrib() As WhereParameter
			Get
				If _TipoLotacao_LotTrib_W Is Nothing Then
					_TipoLotacao_LotTrib_W = TearOff.TipoLotacao_LotTrib
				End If
				Return _TipoLotacao_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property Fpas_LotTrib() As WhereParameter
			Get
				If _Fpas_LotTrib_W Is Nothing Then
					_Fpas_LotTrib_W = TearOff.Fpas_LotTrib
				End If
				Return _Fpas_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property CodTercs_LotTrib() As WhereParameter
			Get
				If _CodTercs_LotTrib_W Is Nothing Then
					_CodTercs_LotTrib_W = TearOff.CodTercs_LotTrib
				End If
				Return _CodTercs_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property CodTercsSusp_LotTrib() As WhereParameter
			Get
				If _CodTercsSusp_LotTrib_W Is Nothing Then
					_CodTercsSusp_LotTrib_W = TearOff.CodTercsSusp_LotTrib
				End If
				Return _CodTercsSusp_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property Contratante_LotTrib() As WhereParameter
			Get
				If _Contratante_LotTrib_W Is Nothing Then
					_Contratante_LotTrib_W = TearOff.Contratante_LotTrib
				End If
				Return _Contratante_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property Proprietario_LotTrib() As WhereParameter
			Get
				If _Proprietario_LotTrib_W Is Nothing Then
					_Proprietario_LotTrib_W = TearOff.Proprietario_LotTrib
				End If
				Return _Proprietario_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_LotTrib() As WhereParameter
			Get
				If _DtAlteracao_LotTrib_W Is Nothing Then
					_DtAlteracao_LotTrib_W = TearOff.DtAlteracao_LotTrib
				End If
				Return _DtAlteracao_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_LotTrib() As WhereParameter
			Get
				If _UsrAlt_LotTrib_W Is Nothing Then
					_UsrAlt_LotTrib_W = TearOff.UsrAlt_LotTrib
				End If
				Return _UsrAlt_LotTrib_W
			End Get
		End Property

		''' <summary>
		''' Cache slots for the column properties. Nothing means no condition has been registered
		''' through that property since the last reset.
		''' </summary>
		Private _Num_LotTrib_W As WhereParameter = Nothing
		Private _EmpObr_LotTrib_W As WhereParameter = Nothing
		Private _CodObr_LotTrib_W As WhereParameter = Nothing
		Private _DataInicio_LotTrib_W As WhereParameter = Nothing
		Private _DataTermino_LotTrib_W As WhereParameter = Nothing
		Private _TipoLotacao_LotTrib_W As WhereParameter = Nothing
		Private _Fpas_LotTrib_W As WhereParameter = Nothing
		Private _CodTercs_LotTrib_W As WhereParameter = Nothing
		Private _CodTercsSusp_LotTrib_W As WhereParameter = Nothing
		Private _Contratante_LotTrib_W As WhereParameter = Nothing
		Private _Proprietario_LotTrib_W As WhereParameter = Nothing
		Private _DtAlteracao_LotTrib_W As WhereParameter = Nothing
		Private _UsrAlt_LotTrib_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cache slot and flushes the query's where list together. Clearing only one
		''' side would leave cached parameters the query no longer holds, or query conditions that
		''' no property can reach.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_LotTrib_W = Nothing
		_EmpObr_LotTrib_W = Nothing
		_CodObr_LotTrib_W = Nothing
		_DataInicio_LotTrib_W = Nothing
		_DataTermino_LotTrib_W = Nothing
		_TipoLotacao_LotTrib_W = Nothing
		_Fpas_LotTrib_W = Nothing
		_CodTercs_LotTrib_W = Nothing
		_CodTercsSusp_LotTrib_W = Nothing
		_Contratante_LotTrib_W = Nothing
		_Proprietario_LotTrib_W = Nothing
		_DtAlteracao_LotTrib_W = Nothing
		_UsrAlt_LotTrib_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the conditions. TearOffWhereParameter reaches it through
		''' its enclosing clause.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		''' <summary>
		''' Each property builds a WhereParameter from the column name, a parameter from Parameters
		''' and Operand.Equal. It adds the condition to the entity's Query under QuerySource and
		''' returns it for the caller to fill in.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Num_LotTrib() As WhereParameter
			Get
				' The operand is always Equal when the condition is created here.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_LotTrib, Parameters.Num_LotTrib, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpObr_LotTrib() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpObr_LotTrib, Parameters.EmpObr_LotTrib, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodObr_LotTrib() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodObr_LotTrib, Parameters.CodObr_LotTrib, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataInicio_LotTrib() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_LotTrib, Parameters.DataInicio_LotTrib, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataTermino_LotTrib() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_LotTrib, Parameters.DataTermino_LotTrib, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoLotacao_LotTrib() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoLotacao_LotTrib, Parameters.TipoLotacao_LotTrib, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Fpas_LotTrib() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Fpas_LotTrib, Parameters.Fpas_LotTrib, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodTercs_LotTrib() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTercs_LotTrib, Parameters.CodTercs_LotTrib, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodTercsSusp_LotTrib() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTercsSusp_LotTrib, Parameters.CodTercsSusp_LotTrib, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contratante_LotTrib() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Contratante_LotTrib, Parameters.Contratante_LotTrib, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Proprietario_LotTrib() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Proprietario_LotTrib, Parameters.Proprietario_LotTrib, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_LotTrib() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlteracao_LotTrib, Parameters.DtAlteracao_LotTrib, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_LotTrib() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_LotTrib, Parameters.UsrAlt_LotTrib, WhereParameter.Operand.Equal)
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
	''' Mirrors WhereClause for aggregates. The first read of a column property creates an
	''' AggregateParameter and adds it to the Query, and later reads return the same one.
	''' </summary>
	<ComVisible(False)> Public Class AggregateClause
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per clause. As with the where tear-off, its properties add a new aggregate
		''' on every read.
		''' </summary>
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
		''' Example: reading Aggregate.Num_LotTrib twice adds one aggregate parameter to the query,
		''' not two.
		''' </summary>
		Public ReadOnly Property Num_LotTrib() As AggregateParameter
			Get
				If _Num_LotTrib_W Is Nothing Then
					_Num_LotTrib_W = TearOff.Num_LotTrib
				End If
				Return _Num_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property EmpObr_LotTrib() As AggregateParameter
			Get
				If _EmpObr_LotTrib_W Is Nothing Then
					_EmpObr_LotTrib_W = TearOff.EmpObr_LotTrib
				End If
				Return _EmpObr_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property CodObr_LotTrib() As AggregateParameter
			Get
				If _CodObr_LotTrib_W Is Nothing Then
					_CodObr_LotTrib_W = TearOff.CodObr_LotTrib
				End If
				Return _CodObr_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_LotTrib() As AggregateParameter
			Get
				If _DataInicio_LotTrib_W Is Nothing Then
					_DataInicio_LotTrib_W = TearOff.DataInicio_LotTrib
				End If
				Return _DataInicio_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_LotTrib() As AggregateParameter
			Get
				If _DataTermino_LotTrib_W Is Nothing Then
					_DataTermino_LotTrib_W = TearOff.DataTermino_LotTrib
				End If
				Return _DataTermino_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property TipoLotacao_LotTrib() As AggregateParameter
			Get
				If _TipoLotacao_LotTrib_W Is Nothing Then
					_TipoLotacao_LotTrib_W = TearOff.TipoLotacao_LotTrib
				End If
				Return _TipoLotacao_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property Fpas_LotTrib() As AggregateParameter
			Get
				If _Fpas_LotTrib_W Is Nothing Then
					_Fpas_LotTrib_W = TearOff.Fpas_LotTrib
				End If
				Return _Fpas_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property CodTercs_LotTrib() As AggregateParameter
			Get
				If _CodTercs_LotTrib_W Is Nothing Then
					_CodTercs_LotTrib_W = TearOff.CodTercs_LotTrib
				End If
				Return _CodTercs_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property CodTercsSusp_LotTrib() As AggregateParameter
			Get
				If _CodTercsSusp_LotTrib_W Is Nothing Then
					_CodTercsSusp_LotTrib_W = TearOff.CodTercsSusp_LotTrib
				End If
				Return _CodTercsSusp_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property Contratante_LotTrib() As AggregateParameter
			Get
				If _Contratante_LotTrib_W Is Nothing Then
					_Contratante_LotTrib_W = TearOff.Contratante_LotTrib
				End If
				Return _Contratante_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property Proprietario_LotTrib() As AggregateParameter
			Get
				If _Proprietario_LotTrib_W Is Nothing Then
					_Proprietario_LotTrib_W = TearOff.Proprietario_LotTrib
				End If
				Return _Proprietario_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_LotTrib() As AggregateParameter
			Get
				If _DtAlteracao_LotTrib_W Is Nothing Then
					_DtAlteracao_LotTrib_W = TearOff.DtAlteracao_LotTrib
				End If
				Return _DtAlteracao_LotTrib_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_LotTrib() As AggregateParameter
			Get
				If _UsrAlt_LotTrib_W Is Nothing Then
					_UsrAlt_LotTrib_W = TearOff.UsrAlt_LotTrib
				End If
				Return _UsrAlt_LotTrib_W
			End Get
		End Property

		Private _Num_LotTrib_W As AggregateParameter = Nothing
		Private _EmpObr_LotTrib_W As AggregateParameter = Nothing
		Private _CodObr_LotTrib_W As AggregateParameter = Nothing
		Private _DataInicio_LotTrib_W As AggregateParameter = Nothing
		Private _DataTermino_LotTrib_W As AggregateParameter = Nothing
		Private _TipoLotacao_LotTrib_W As AggregateParameter = Nothing
		Private _Fpas_LotTrib_W As AggregateParameter = Nothing
		Private _CodTercs_LotTrib_W As AggregateParameter = Nothing
		Private _CodTercsSusp_LotTrib_W As AggregateParameter = Nothing
		Private _Contratante_LotTrib_W As AggregateParameter = Nothing
		Private _Proprietario_LotTrib_W As AggregateParameter = Nothing
		Private _DtAlteracao_LotTrib_W As AggregateParameter = Nothing
		Private _UsrAlt_LotTrib_W As AggregateParameter = Nothing

		''' <summary>
		''' Must null the cache slots as well as flush the query. Otherwise the next read would
		''' return a parameter the query has already dropped, and nothing new would be registered.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_LotTrib_W = Nothing
		_EmpObr_LotTrib_W = Nothing
		_CodObr_LotTrib_W = Nothing
		_DataInicio_LotTrib_W = Nothing
		_DataTermino_LotTrib_W = Nothing
		_TipoLotacao_LotTrib_W = Nothing
		_Fpas_LotTrib_W = Nothing
		_CodTercs_LotTrib_W = Nothing
		_CodTercsSusp_LotTrib_W = Nothing
		_Contratante_LotTrib_W = Nothing
		_Proprietario_LotTrib_W = Nothing
		_DtAlteracao_LotTrib_W = Nothing
		_UsrAlt_LotTrib_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		''' <summary>
		''' Unlike the where tear-off, aggregates are added without QuerySource; only the column
		''' name and the parameter go into the AggregateParameter.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property Num_LotTrib() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_LotTrib, Parameters.Num_LotTrib)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpObr_LotTrib() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpObr_LotTrib, Parameters.EmpObr_LotTrib)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodObr_LotTrib() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodObr_LotTrib, Parameters.CodObr_LotTrib)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataInicio_LotTrib() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_LotTrib, Parameters.DataInicio_LotTrib)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataTermino_LotTrib() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_LotTrib, Parameters.DataTermino_LotTrib)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoLotacao_LotTrib() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoLotacao_LotTrib, Parameters.TipoLotacao_LotTrib)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Fpas_LotTrib() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Fpas_LotTrib, Parameters.Fpas_LotTrib)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodTercs_LotTrib() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTercs_LotTrib, Parameters.CodTercs_LotTrib)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodTercsSusp_LotTrib() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTercsSusp_LotTrib, Parameters.CodTercsSusp_LotTrib)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contratante_LotTrib() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contratante_LotTrib, Parameters.Contratante_LotTrib)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Proprietario_LotTrib() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Proprietario_LotTrib, Parameters.Proprietario_LotTrib)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_LotTrib() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlteracao_LotTrib, Parameters.DtAlteracao_LotTrib)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_LotTrib() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_LotTrib, Parameters.UsrAlt_LotTrib)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
	End Class
#End Region	

#Region "Properties" 
	''' <summary>
	''' One WhereClause per entity, built on first read and bound to this entity's Query.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' One AggregateClause per entity, built on first read in the same way as Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
#End Region	

	''' <summary>
	''' Builds a positional INSERT from the thirteen parameters CreateParameters appends. Each
	''' parameter adds [name without @] to the column list and one ? to the values list, so the nth
	''' ? binds to the nth column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' A new command is built on each call, so insert commands do not share a parameter
		' collection.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim cmdTextFields As StringBuilder = New StringBuilder()
		Dim cmdTextValues As StringBuilder = New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		Dim p as Parameter		
		' Example: @Num_LotTrib adds [Num_LotTrib], and one ?, placeholder. After all thirteen
		' parameters, both builders end in a comma.
		For Each p In cmd.Parameters
			cmdTextFields.Append("[")
			cmdTextFields.Append(p.Name.Replace("@",""))
			cmdTextFields.Append("],")
			cmdTextValues.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma, which needs at least one parameter;
		' CreateParameters always appends thirteen. The result reads INSERT INTO
		' [LotacaoTributaria] ([Num_LotTrib],...) VALUES (?,...).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cmdTextFields.ToString(0, cmdTextFields.Length - 1), cmdTextValues.ToString(0, cmdTextValues.Length - 1))
		Return cmd
	
	End Function
	
	''' <summary>
	''' Appends all thirteen parameters, then lets GetSQLUpdate build the statement from that
	''' collection. The parameter order here is therefore the order the update text sees.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	
	End Function
	
	''' <summary>
	''' Only the key parameter is appended, matching the single column GetPrimaryKeyFields reports.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmdText As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append( Parameters.Num_LotTrib )
		' The text returned for the command's parameters becomes the start of CommandText, and the
		' DELETE is appended after it on the next line.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		' The condition text comes from GetWherePrimaryKey, just as in LoadByPrimaryKey.
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" + Me.QuerySource + "] WHERE " +Me.GetWherePrimaryKey()		
		Return cmd
	End Function
	
	''' <summary>
	''' The single ordered list shared by the insert and update commands. Adding or moving a column
	''' here changes the INSERT column order and its placeholders at once, and each name has to
	''' match a real column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		cmd.Parameters.Append( Parameters.Num_LotTrib )
		cmd.Parameters.Append( Parameters.EmpObr_LotTrib )
		cmd.Parameters.Append( Parameters.CodObr_LotTrib )
		cmd.Parameters.Append( Parameters.DataInicio_LotTrib )
		cmd.Parameters.Append( Parameters.DataTermino_LotTrib )
		cmd.Parameters.Append( Parameters.TipoLotacao_LotTrib )
		cmd.Parameters.Append( Parameters.Fpas_LotTrib )
		cmd.Parameters.Append( Parameters.CodTercs_LotTrib )
		cmd.Parameters.Append( Parameters.CodTercsSusp_LotTrib )
		cmd.Parameters.Append( Parameters.Contratante_LotTrib )
		cmd.Parameters.Append( Parameters.Proprietario_LotTrib )
		cmd.Parameters.Append( Parameters.DtAlteracao_LotTrib )
		cmd.Parameters.Append( Parameters.UsrAlt_LotTrib )
	End Sub
	
	''' <summary>
	''' The table's key has one column, Num_LotTrib. The delete command appends only that parameter,
	''' which is consistent with this list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim pks As String() = {ColumnNames.Num_LotTrib}
		Return pks
	End Function
	
	''' <summary>
	''' Positions the cursor on zero-based row Index by rewinding and stepping forward. Index 3
	''' rewinds and calls MoveNext three times (counter 2, loop 0 to 2), landing on the fourth row.
	''' An Index at or past RowCount steps RowCount - 1 times, which leaves the cursor on the last
	''' row. An Index of zero or below stays on the first row.
	''' </summary>
	Public Sub Item(Index as Integer)
		' With RowCount 0, any Index of 0 or more lands here. The loop runs from 0 to -2, so it
		' does nothing and only Rewind takes effect.
		If (Index >= MyBase.RowCount) Then
			MyBase.Rewind
			Dim i As Integer
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext
			Next
		Elseif (Index <= 0) Then
			MyBase.Rewind
		Else
			MyBase.Rewind
			Dim counter As Integer = Index - 1
			Dim i As Integer
			For i = 0 To counter
				MyBase.MoveNext
			Next
		End If
	End Sub

	''' <summary>
	''' Created and passed to Query.SetJoins on the first read only, so later reads return the same
	''' list the query holds.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	''' <summary>
	''' Wraps ValidaDadosNotNull. The catch rethrows unchanged, so callers see the original
	''' exception and its stack.
	''' </summary>
	Private Sub ValidaDados(ByVal objLotacaoTributariaInfo As LotacaoTributariaInfo)
		Try
			ValidaDadosNotNull(objLotacaoTributariaInfo)
		catch ex as Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(Num_LotTrib As Int16)
	End Sub

	''' <summary>
	''' Checks only DtAlteracao_LotTrib and UsrAlt_LotTrib; every other column may be null. All
	''' problems are gathered into one exception instead of failing at the first.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objLotacaoTributariaInfo As LotacaoTributariaInfo)
		Dim ColunasNulas As String = ""
		Try
			' A date equal to the value CDate produces for this literal is treated as unset and
			' reported as missing.
			if(Date.Compare(objLotacaoTributariaInfo.DtAlteracao_LotTrib, CDate("#12:00:00 AM#")) = 0) then
				ColunasNulas += "DtAlteracao_LotTrib,"
			end if
			' Only Nothing counts as missing; an empty string passes this check.
			if(objLotacaoTributariaInfo.UsrAlt_LotTrib Is nothing) then
				ColunasNulas += "UsrAlt_LotTrib,"
			end if
			' Names accumulate with a trailing comma. With both columns missing, the second
			' argument is DtAlteracao_LotTrib,UsrAlt_LotTrib,; with one missing, it is that name
			' followed by a comma.
			if(ColunasNulas <> "") then
				Throw New ExceptionValoresInvalidos("", ColunasNulas)						
			end If
		catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates, then either reuses the row with the same key or appends a new one, and copies the
	''' info into it. When rows are loaded, FindByPrimaryKey positions the view. A match leaves the
	''' view on that row, so the assignments below overwrite it rather than create a duplicate key.
	''' </summary>
	Public Overloads Sub AddNew(objLotacaoTributariaInfo As LotacaoTributariaInfo)
		Try
			ValidaDados(objLotacaoTributariaInfo)

			' With nothing loaded there is nothing to search, so a new row is appended directly.
			If(MyBase.RowCount <> 0) Then
				MyBase.FindByPrimaryKey(objLotacaoTributariaInfo)
				' EOF after the search means no loaded row has this key, so a new row is appended.
				' Otherwise the found row stays current and is overwritten.
				If(Me.DefaultView.EOF) Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' The key and EmpObr_LotTrib are copied without a null check. Each nullable column
			' after them copies the info's null state.
			Me.Num_LotTrib = objLotacaoTributariaInfo.Num_LotTrib
			Me.EmpObr_LotTrib = objLotacaoTributariaInfo.EmpObr_LotTrib
			' Checking the info's null flag first keeps a null column null here, rather than
			' reading the info's property and storing that value.
			If(objLotacaoTributariaInfo.IsColumnNull(objLotacaoTributariaInfo.ColumnNames().CodObr_LotTrib)) Then
				MyBase.SetColumnNull(objLotacaoTributariaInfo.ColumnNames().CodObr_LotTrib)
			Else
				Me.CodObr_LotTrib = objLotacaoTributariaInfo.CodObr_LotTrib
			End If
			If(objLotacaoTributariaInfo.IsColumnNull(objLotacaoTributariaInfo.ColumnNames().DataInicio_LotTrib)) Then
				MyBase.SetColumnNull(objLotacaoTributariaInfo.ColumnNames().DataInicio_LotTrib)
			Else
				Me.DataInicio_LotTrib = objLotacaoTributariaInfo.DataInicio_LotTrib
			End If
			If(objLotacaoTributariaInfo.IsColumnNull(objLotacaoTributariaInfo.ColumnNames().DataTermino_LotTrib)) Then
				MyBase.SetColumnNull(objLotacaoTributariaInfo.ColumnNames().DataTermino_LotTrib)
			Else
				Me.DataTermino_LotTrib = objLotacaoTributariaInfo.DataTermino_LotTrib
			End If
			If(objLotacaoTributariaInfo.IsColumnNull(objLotacaoTributariaInfo.ColumnNames().TipoLotacao_LotTrib)) Then
				MyBase.SetColumnNull(objLotacaoTributariaInfo.ColumnNames().TipoLotacao_LotTrib)
			Else
				Me.TipoLotacao_LotTrib = objLotacaoTributariaInfo.TipoLotacao_LotTrib
			End If
			If(objLotacaoTributariaInfo.IsColumnNull(objLotacaoTributariaInfo.ColumnNames().Fpas_LotTrib)) Then
				MyBase.SetColumnNull(objLotacaoTributariaInfo.ColumnNames().Fpas_LotTrib)
			Else
				Me.Fpas_LotTrib = objLotacaoTributariaInfo.Fpas_LotTrib
			End If
			If(objLotacaoTributariaInfo.IsColumnNull(objLotacaoTributariaInfo.ColumnNames().CodTercs_LotTrib)) Then
				MyBase.SetColumnNull(objLotacaoTributariaInfo.ColumnNames().CodTercs_LotTrib)
			Else
				Me.CodTercs_LotTrib = objLotacaoTributariaInfo.CodTercs_LotTrib
			End If
			If(objLotacaoTributariaInfo.IsColumnNull(objLotacaoTributariaInfo.ColumnNames().CodTercsSusp_LotTrib)) Then
				MyBase.SetColumnNull(objLotacaoTributariaInfo.ColumnNames().CodTercsSusp_LotTrib)
			Else
				Me.CodTercsSusp_LotTrib = objLotacaoTributariaInfo.CodTercsSusp_LotTrib
			End If
			If(objLotacaoTributariaInfo.IsColumnNull(objLotacaoTributariaInfo.ColumnNames().Contratante_LotTrib)) Then
				MyBase.SetColumnNull(objLotacaoTributariaInfo.ColumnNames().Contratante_LotTrib)
			Else
				Me.Contratante_LotTrib = objLotacaoTributariaInfo.Contratante_LotTrib
			End If
			If(objLotacaoTributariaInfo.IsColumnNull(objLotacaoTributariaInfo.ColumnNames().Proprietario_LotTrib)) Then
				MyBase.SetColumnNull(objLotacaoTributariaInfo.ColumnNames().Proprietario_LotTrib)
			Else
				Me.Proprietario_LotTrib = objLotacaoTributariaInfo.Proprietario_LotTrib
			End If
				' The two required columns are copied unconditionally, because ValidaDados has
				' already rejected an unset date and a Nothing user.
				Me.DtAlteracao_LotTrib = objLotacaoTributariaInfo.DtAlteracao_LotTrib
			Me.UsrAlt_LotTrib = objLotacaoTributariaInfo.UsrAlt_LotTrib
		catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates before handing the info to the base Insert, so an info missing either required
	''' column never reaches it.
	''' </summary>
	Public Sub Insert(objLotacaoTributariaInfo As LotacaoTributariaInfo)
		Try
			ValidaDados(objLotacaoTributariaInfo)
			MyBase.Insert(objLotacaoTributariaInfo)
		catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same validation as Insert, then the base Alter with the same info.
	''' </summary>
	Public Sub Alter(objLotacaoTributariaInfo As LotacaoTributariaInfo)

		Try
			ValidaDados(objLotacaoTributariaInfo)
			MyBase.Alter(objLotacaoTributariaInfo)
		catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info holding only the key and passes it to the Info overload, so both overloads
	''' delete the same way.
	''' </summary>
	Public Sub  Delete(Num_LotTrib As Int16)
		Try
			' The Info overload calls ValidaDelete again with the same key.
			ValidaDelete(Num_LotTrib)
			Dim objLotacaoTributariaInfoParam As LotacaoTributariaInfo = New LotacaoTributariaInfo()

			objLotacaoTributariaInfoParam.Num_LotTrib = Num_LotTrib

			Delete(objLotacaoTributariaInfoParam)
		catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base first, then removes the same key from the loaded rows so that the
	''' in-memory copy matches.
	''' </summary>
	Public Sub Delete(objLotacaoTributariaInfo As LotacaoTributariaInfo)

		Dim objConsulta As LotacaoTributaria = New LotacaoTributaria()

		Try
			ValidaDelete(objLotacaoTributariaInfo.Num_LotTrib)

			MyBase.Delete(objLotacaoTributariaInfo)
			' With no rows loaded there is no in-memory copy to update.
			If(MyBase.RowCount <> 0) Then

				' Position and filter are saved first because FindByPrimaryKey moves the view.
				' RestaurarPosicaoFiltro puts them back after the row is removed.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim objLotacaoTributaria As LotacaoTributariaInfo
				' A fresh info carrying only the key is used for the lookup, so no other field of
				' the caller's info affects which row is found.
				objLotacaoTributaria = new LotacaoTributariaInfo()
				objLotacaoTributaria.Num_LotTrib = objLotacaoTributariaInfo.Num_LotTrib

				MyBase.FindByPrimaryKey(objLotacaoTributaria)

				' EOF means the key is not among the loaded rows, and then nothing is removed
				' locally.
				If(Not Me.DefaultView.EOF)Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' The acceptance is limited to the current row, matching the single-row Delete
					' just above.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs only on the rows-loaded path, always paired with ArmazenarPosicaoEFiltro
				' above.
				MyBase.RestaurarPosicaoFiltro()
			End If
		catch ex as Exception
			Throw
		End Try

	End Sub
	''' <summary>
	''' Copies the current row into a new LotacaoTributariaInfo, the reverse of AddNew(info).
	''' </summary>
	Public Function GetInfoData() As LotacaoTributariaInfo
		Dim objLotacaoTributariaInfo As LotacaoTributariaInfo = new LotacaoTributariaInfo
		
		' The block is skipped when there is no current row, that is, when the view is at
		' BOF or EOF. Then an info holding default values is returned.
		If(Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF)Then

			' The key and EmpObr_LotTrib are copied with no null check.
			objLotacaoTributariaInfo.Num_LotTrib = Me.Num_LotTrib
			objLotacaoTributariaInfo.EmpObr_LotTrib = Me.EmpObr_LotTrib
			' A null column leaves the info's field at its default.
			If Not MyBase.IsColumnNull("CodObr_LotTrib") Then
				objLotacaoTributariaInfo.CodObr_LotTrib = Me.CodObr_LotTrib
			End If
			' These literal names have to stay equal to the ColumnNames constants, because they
			' are not read from that class.
			If Not MyBase.IsColumnNull("DataInicio_LotTrib") Then
				objLotacaoTributariaInfo.DataInicio_LotTrib = Me.DataInicio_LotTrib
			End If
			If Not MyBase.IsColumnNull("DataTermino_LotTrib") Then
				objLotacaoTributariaInfo.DataTermino_LotTrib = Me.DataTermino_LotTrib
			End If
			If Not MyBase.IsColumnNull("TipoLotacao_LotTrib") Then
				objLotacaoTributariaInfo.TipoLotacao_LotTrib = Me.TipoLotacao_LotTrib
			End If
			If Not MyBase.IsColumnNull("Fpas_LotTrib") Then
				objLotacaoTributariaInfo.Fpas_LotTrib = Me.Fpas_LotTrib
			End If
			If Not MyBase.IsColumnNull("CodTercs_LotTrib") Then
				objLotacaoTributariaInfo.CodTercs_LotTrib = Me.CodTercs_LotTrib
			End If
			If Not MyBase.IsColumnNull("CodTercsSusp_LotTrib") Then
				objLotacaoTributariaInfo.CodTercsSusp_LotTrib = Me.CodTercsSusp_LotTrib
			End If
			If Not MyBase.IsColumnNull("Contratante_LotTrib") Then
				objLotacaoTributariaInfo.Contratante_LotTrib = Me.Contratante_LotTrib
			End If
			If Not MyBase.IsColumnNull("Proprietario_LotTrib") Then
				objLotacaoTributariaInfo.Proprietario_LotTrib = Me.Proprietario_LotTrib
			End If
			' The required columns are copied unconditionally, matching the validation that
			' rejects them when unset.
			objLotacaoTributariaInfo.DtAlteracao_LotTrib = Me.DtAlteracao_LotTrib
			objLotacaoTributariaInfo.UsrAlt_LotTrib = Me.UsrAlt_LotTrib
		 End If
		 Return objLotacaoTributariaInfo
	End Function

#Region "JoinClause - Inner Class for Joins"

#Region "JoinClause Inner Class - " 
	''' <summary>
	''' Wraps one JoinParameter and offers a condition property for each column, plus helpers for
	''' the joined table's result columns.
	''' </summary>
	<ComVisible(False)> Public Class JoinClause

#Region "ColumnsEnum" 
	''' <summary>
	''' Each property looks up its bare column name in the parameter's JoinConditions. An existing
	''' condition is returned; otherwise a new one on LotacaoTributaria with Operand.Equal is added,
	''' so a repeated read returns the condition stored under that name.
	''' </summary>
	<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		

		Public ReadOnly Property Num_LotTrib() As JoinCondition
			Get
			' The key here is the bare column name. A condition that AddJoinCondition stored under
			' a qualified name such as [LT].[Num_LotTrib] is not matched by this check.
			if (_clause.JoinConditions.ContainsKey(ColumnNames.Num_LotTrib)) then
				return _clause.JoinConditions(ColumnNames.Num_LotTrib)
			else
				' Besides the column, parameter and operand, this passes an empty string, False
				' and Nothing; their meaning lies in JoinCondition.
				Dim mParam As JoinCondition = New JoinCondition(ColumnNames.Num_LotTrib, Parameters.Num_LotTrib, "", WhereParameter.Operand.Equal, False, Nothing, "LotacaoTributaria")
				_clause.AddJoinCondition(mParam)
				return mParam
			End if
			End Get
		End Property


		Public ReadOnly Property EmpObr_LotTrib() As JoinCondition
			Get
			if (_clause.JoinConditions.ContainsKey(ColumnNames.EmpObr_LotTrib)) then
				return _clause.JoinConditions(ColumnNames.EmpObr_LotTrib)
			else
				Dim mParam As JoinCondition = New JoinCondition(ColumnNames.EmpObr_LotTrib, Parameters.EmpObr_LotTrib, "", WhereParameter.Operand.Equal, False, Nothing, "LotacaoTributaria")
				_clause.AddJoinCondition(mParam)
				return mParam
			End if
			End Get
		End Property


		Public ReadOnly Property CodObr_LotTrib() As JoinCondition
			Get
			if (_clause.JoinConditions.ContainsKey(ColumnNames.CodObr_LotTrib)) then
				return _clause.JoinConditions(ColumnNames.CodObr_LotTrib)
			else
				Dim mParam As JoinCondition = New JoinCondition(ColumnNames.CodObr_LotTrib, Parameters.CodObr_LotTrib, "", WhereParameter.Operand.Equal, False, Nothing, "LotacaoTributaria")
				_clause.AddJoinCondition(mParam)
				return mParam
			End if
			End Get
		End Property


		Public ReadOnly Property DataInicio_LotTrib() As JoinCondition
			Get
			if (_clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_LotTrib)) then
				return _clause.JoinConditions(ColumnNames.DataInicio_LotTrib)
			else
				Dim mParam As JoinCondition = New JoinCondition(ColumnNames.DataInicio_LotTrib, Parameters.DataInicio_LotTrib, "", WhereParameter.Operand.Equal, False, Nothing, "LotacaoTributaria")
				_clause.AddJoinCondition(mParam)
				return mParam
			End if
			End Get
		End Property


		Public ReadOnly Property DataTermino_LotTrib() As JoinCondition
			Get
			if (_clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_LotTrib)) then
				return _clause.JoinConditions(ColumnNames.DataTermino_LotTrib)
			else
				Dim mParam As JoinCondition = New JoinCondition(ColumnNames.DataTermino_LotTrib, Parameters.DataTermino_LotTrib, "", WhereParameter.Operand.Equal, False, Nothing, "LotacaoTributaria")
				_clause.AddJoinCondition(mParam)
				return mParam
			End if
			End Get
		End Property


		Public ReadOnly Property TipoLotacao_LotTrib() As JoinCondition
			Get
			if (_clause.JoinConditions.ContainsKey(ColumnNames.TipoLotacao_LotTrib)) then
				return _clause.JoinConditions(ColumnNames.TipoLotacao_LotTrib)
			else
				Dim mParam As JoinCondition = New JoinCondition(ColumnNames.TipoLotacao_LotTrib, Parameters.TipoLotacao_LotTrib, "", WhereParameter.Operand.Equal, False, Nothing, "LotacaoTributaria")
				_clause.AddJoinCondition(mParam)
				return mParam
			End if
			End Get
		End Property


		Public ReadOnly Property Fpas_LotTrib() As JoinCondition
			Get
			if (_clause.JoinConditions.ContainsKey(ColumnNames.Fpas_LotTrib)) then
				return _clause.JoinConditions(ColumnNames.Fpas_LotTrib)
			else
				Dim mParam As JoinCondition = New JoinCondition(ColumnNames.Fpas_LotTrib, Parameters.Fpas_LotTrib, "", WhereParameter.Operand.Equal, False, Nothing, "LotacaoTributaria")
				_clause.AddJoinCondition(mParam)
				return mParam
			End if
			End Get
		End Property


		Public ReadOnly Property CodTercs_LotTrib() As JoinCondition
			Get
			if (_clause.JoinConditions.ContainsKey(ColumnNames.CodTercs_LotTrib)) then
				return _clause.JoinConditions(ColumnNames.CodTercs_LotTrib)
			else
				Dim mParam As JoinCondition = New JoinCondition(ColumnNames.CodTercs_LotTrib, Parameters.CodTercs_LotTrib, "", WhereParameter.Operand.Equal, False, Nothing, "LotacaoTributaria")
				_clause.AddJoinCondition(mParam)
				return mParam
			End if
			End Get
		End Property


		Public ReadOnly Property CodTercsSusp_LotTrib() As JoinCondition
			Get
			if (_clause.JoinConditions.ContainsKey(ColumnNames.CodTercsSusp_LotTrib)) then
				return _clause.JoinConditions(ColumnNames.CodTercsSusp_LotTrib)
			else
				Dim mParam As JoinCondition = New JoinCondition(ColumnNames.CodTercsSusp_LotTrib, Parameters.CodTercsSusp_LotTrib, "", WhereParameter.Operand.Equal, False, Nothing, "LotacaoTributaria")
				_clause.AddJoinCondition(mParam)
				return mParam
			End if
			End Get
		End Property


		Public ReadOnly Property Contratante_LotTrib() As JoinCondition
			Get
			if (_clause.JoinConditions.ContainsKey(ColumnNames.Contratante_LotTrib)) then
				return _clause.JoinConditions(ColumnNames.Contratante_LotTrib)
			else
				Dim mParam As JoinCondition = New JoinCondition(ColumnNames.Contratante_LotTrib, Parameters.Contratante_LotTrib, "", WhereParameter.Operand.Equal, False, Nothing, "LotacaoTributaria")
				_clause.AddJoinCondition(mParam)
				return mParam
			End if
			End Get
		End Property


		Public ReadOnly Property Proprietario_LotTrib() As JoinCondition
			Get
			if (_clause.JoinConditions.ContainsKey(ColumnNames.Proprietario_LotTrib)) then
				return _clause.JoinConditions(ColumnNames.Proprietario_LotTrib)
			else
				Dim mParam As JoinCondition = New JoinCondition(ColumnNames.Proprietario_LotTrib, Parameters.Proprietario_LotTrib, "", WhereParameter.Operand.Equal, False, Nothing, "LotacaoTributaria")
				_clause.AddJoinCondition(mParam)
				return mParam
			End if
			End Get
		End Property


		Public ReadOnly Property DtAlteracao_LotTrib() As JoinCondition
			Get
			if (_clause.JoinConditions.ContainsKey(ColumnNames.DtAlteracao_LotTrib)) then
				return _clause.JoinConditions(ColumnNames.DtAlteracao_LotTrib)
			else
				Dim mParam As JoinCondition = New JoinCondition(ColumnNames.DtAlteracao_LotTrib, Parameters.DtAlteracao_LotTrib, "", WhereParameter.Operand.Equal, False, Nothing, "LotacaoTributaria")
				_clause.AddJoinCondition(mParam)
				return mParam
			End if
			End Get
		End Property


		Public ReadOnly Property UsrAlt_LotTrib() As JoinCondition
			Get
			if (_clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_LotTrib)) then
				return _clause.JoinConditions(ColumnNames.UsrAlt_LotTrib)
			else
				Dim mParam As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_LotTrib, Parameters.UsrAlt_LotTrib, "", WhereParameter.Operand.Equal, False, Nothing, "LotacaoTributaria")
				_clause.AddJoinCondition(mParam)
				return mParam
			End if
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
#End Region	

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		
		''' <summary>
		''' Created once per JoinClause, around the same JoinParameter the clause holds.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Passes the column straight to the JoinParameter's list of result columns from the joined
		''' table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and the cache slots together. Otherwise a cached property would
		''' keep returning a condition the dictionary no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_LotTrib_J = Nothing
			Me._EmpObr_LotTrib_J = Nothing
			Me._CodObr_LotTrib_J = Nothing
			Me._DataInicio_LotTrib_J = Nothing
			Me._DataTermino_LotTrib_J = Nothing
			Me._TipoLotacao_LotTrib_J = Nothing
			Me._Fpas_LotTrib_J = Nothing
			Me._CodTercs_LotTrib_J = Nothing
			Me._CodTercsSusp_LotTrib_J = Nothing
			Me._Contratante_LotTrib_J = Nothing
			Me._Proprietario_LotTrib_J = Nothing
			Me._DtAlteracao_LotTrib_J = Nothing
			Me._UsrAlt_LotTrib_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim mJoinCondition As JoinCondition
			Dim mColumnName As String
			If FromJoinClause Is Nothing Then
				 mColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				mColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' An existing key is returned as is, so Operand only takes effect when the condition
			' is first created.
			If Me._joinparameter.JoinConditions.ContainsKey(mColumnName) Then
				mJoinCondition = Me._joinparameter.JoinConditions(mColumnName)
			Else
				' The last argument is Nothing here, whereas the tear-off properties pass
				' LotacaoTributaria.
				mJoinCondition = New JoinCondition(mColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(mJoinCondition)
			End If
			Return mJoinCondition
		End Function
		
		''' <summary>
		''' Cache slots for the column properties. Because JoinsProxy builds a new JoinClause on
		''' each lookup, they last only as long as one wrapper, while the conditions themselves stay
		''' in JoinConditions.
		''' </summary>
		Private _Num_LotTrib_J As JoinCondition = Nothing
		Private _EmpObr_LotTrib_J As JoinCondition = Nothing
		Private _CodObr_LotTrib_J As JoinCondition = Nothing
		Private _DataInicio_LotTrib_J As JoinCondition = Nothing
		Private _DataTermino_LotTrib_J As JoinCondition = Nothing
		Private _TipoLotacao_LotTrib_J As JoinCondition = Nothing
		Private _Fpas_LotTrib_J As JoinCondition = Nothing
		Private _CodTercs_LotTrib_J As JoinCondition = Nothing
		Private _CodTercsSusp_LotTrib_J As JoinCondition = Nothing
		Private _Contratante_LotTrib_J As JoinCondition = Nothing
		Private _Proprietario_LotTrib_J As JoinCondition = Nothing
		Private _DtAlteracao_LotTrib_J As JoinCondition = Nothing
		Private _UsrAlt_LotTrib_J As JoinCondition = Nothing
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter
	
		Public ReadOnly Property Num_LotTrib() As JoinCondition
			Get
				If _Num_LotTrib_J Is Nothing Then _Num_LotTrib_J = TearOff.Num_LotTrib
				Return _Num_LotTrib_J
			End Get
		End Property

		Public ReadOnly Property EmpObr_LotTrib() As JoinCondition
			Get
				If _EmpObr_LotTrib_J Is Nothing Then _EmpObr_LotTrib_J = TearOff.EmpObr_LotTrib
				Return _EmpObr_LotTrib_J
			End Get
		End Property

		Public ReadOnly Property CodObr_LotTrib() As JoinCondition
			Get
				If _CodObr_LotTrib_J Is Nothing Then _CodObr_LotTrib_J = TearOff.CodObr_LotTrib
				Return _CodObr_LotTrib_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_LotTrib() As JoinCondition
			Get
				If _DataInicio_LotTrib_J Is Nothing Then _DataInicio_LotTrib_J = TearOff.DataInicio_LotTrib
				Return _DataInicio_LotTrib_J
			End Get
		End Property

		Public ReadOnly Property DataTermino_LotTrib() As JoinCondition
			Get
				If _DataTermino_LotTrib_J Is Nothing Then _DataTermino_LotTrib_J = TearOff.DataTermino_LotTrib
				Return _DataTermino_LotTrib_J
			End Get
		End Property

		Public ReadOnly Property TipoLotacao_LotTrib() As JoinCondition
			Get
				If _TipoLotacao_LotTrib_J Is Nothing Then _TipoLotacao_LotTrib_J = TearOff.TipoLotacao_LotTrib
				Return _TipoLotacao_LotTrib_J
			End Get
		End Property

		Public ReadOnly Property Fpas_LotTrib() As JoinCondition
			Get
				If _Fpas_LotTrib_J Is Nothing Then _Fpas_LotTrib_J = TearOff.Fpas_LotTrib
				Return _Fpas_LotTrib_J
			End Get
		End Property

		Public ReadOnly Property CodTercs_LotTrib() As JoinCondition
			Get
				If _CodTercs_LotTrib_J Is Nothing Then _CodTercs_LotTrib_J = TearOff.CodTercs_LotTrib
				Return _CodTercs_LotTrib_J
			End Get
		End Property

		Public ReadOnly Property CodTercsSusp_LotTrib() As JoinCondition
			Get
				If _CodTercsSusp_LotTrib_J Is Nothing Then _CodTercsSusp_LotTrib_J = TearOff.CodTercsSusp_LotTrib
				Return _CodTercsSusp_LotTrib_J
			End Get
		End Property

		Public ReadOnly Property Contratante_LotTrib() As JoinCondition
			Get
				If _Contratante_LotTrib_J Is Nothing Then _Contratante_LotTrib_J = TearOff.Contratante_LotTrib
				Return _Contratante_LotTrib_J
			End Get
		End Property

		Public ReadOnly Property Proprietario_LotTrib() As JoinCondition
			Get
				If _Proprietario_LotTrib_J Is Nothing Then _Proprietario_LotTrib_J = TearOff.Proprietario_LotTrib
				Return _Proprietario_LotTrib_J
			End Get
		End Property

		Public ReadOnly Property DtAlteracao_LotTrib() As JoinCondition
			Get
				If _DtAlteracao_LotTrib_J Is Nothing Then _DtAlteracao_LotTrib_J = TearOff.DtAlteracao_LotTrib
				Return _DtAlteracao_LotTrib_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_LotTrib() As JoinCondition
			Get
				If _UsrAlt_LotTrib_J Is Nothing Then _UsrAlt_LotTrib_J = TearOff.UsrAlt_LotTrib
				Return _UsrAlt_LotTrib_J
			End Get
		End Property


	End Class
#End Region	
#End Region

#Region "JoinsProxy"
	''' <summary>
	''' An alias-keyed list of joins whose indexer wraps the stored JoinParameter in a JoinClause.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy 
		Inherits ListJoinsParameter
		''' <summary>
		''' Returns Nothing for an unknown alias. Each call builds a new JoinClause, so two lookups
		''' of the same alias give different wrappers over the same JoinParameter.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					return new JoinClause(MyBase.Item(JoinedAlias))
				else
					return Nothing
				End If
			End Get
		End Property


	End Class
#End Region	

End Class
