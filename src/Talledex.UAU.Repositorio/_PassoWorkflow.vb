' Maps rows of one table to typed properties and builds the SQL and ADO parameters used to load,
' insert, update and delete rows identified by three key columns. Each column property reads and
' writes through the base entity's GetField and typed Get/Set helpers, and each s_ string variant
' maps empty text to a database null in both directions. The nested Where, Aggregate and Join
' clause types all feed one shared Query object, and each caches the parameter it registered until
' its reset or clear method runs. The AddNew, Insert, Alter and Delete overloads take a
' PassoWorkflowInfo, validate it where required and pass it to the base class; GetInfoData copies
' the current row back into a new info object.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _PassoWorkflow
	Inherits SqlClientEntity

		''' <summary>
		''' Holds one Field slot per column. Every column property below hands its slot, together
		''' with the matching ColumnNames constant, to MyBase.GetField on each read and each write.
		''' The constants must match the column names the loaded recordset returns, because the name
		''' is the only link between a property and its column.
		''' </summary>
		Private fields As MyFields = New MyFields()
		''' <summary>
		''' Stays Nothing until the Where property first runs. After that the same WhereClause, with
		''' its cached parameters, is returned for the rest of this entity's life, so conditions
		''' pile up until WhereClauseReset is called.
		''' </summary>
		Private _whereClause As WhereClause = Nothing
		''' <summary>
		''' Filled lazily by the Aggregate property, like _whereClause. It keeps its cached
		''' AggregateParameter objects until AggregateClauseReset flushes them.
		''' </summary>
		Private _aggregateClause As AggregateClause = Nothing

		Public Sub New()
			' QuerySource is the table name used by every statement this class builds: LoadAll,
			' LoadByPrimaryKey, the insert and delete commands, and the QuerySource argument that
			' each Where parameter is registered under. Changing this one string retargets all of
			' them at once.
			Me.QuerySource = "PassoWorkflow"
		End Sub

		''' <summary>
		''' Only forwards to the base class. The AddNew(PassoWorkflowInfo) overload further down
		''' calls MyBase.AddNew itself and does not go through this override.
		''' </summary>
		Public Overrides Sub AddNew()
			MyBase.AddNew()

		End Sub

        Public Function LoadAll() As Boolean

            ' The statement has no placeholders, so Nothing is passed as the parameter list. This
            ' text does not put brackets around the table name, unlike the key lookup and the
            ' insert and delete commands.
            Dim parameters As ListDictionary = Nothing

            Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

        End Function

		''' <summary>
		''' Loads the rows whose three key columns equal the given values and returns whatever
		''' LoadFromSql reports. The arguments travel only as parameters; none of them is
		''' concatenated into the SQL text.
		''' </summary>
		Public Overridable Function LoadByPrimaryKey(NumPasso_pwf As Int16, NumVcwf_pwf As Int32, NumWorkflow_pwf As Int16) As Boolean

			' The key parameters go in as NumPasso, NumVcwf, NumWorkflow. That is the order of
			' GetPrimaryKeyFields and of the delete command, so all three key-based statements
			' declare their keys in the same sequence.
			Dim parameters As ListDictionary = New ListDictionary()
			Dim wherePrimaryKey As String = ""

			parameters.Add(_PassoWorkflow.Parameters.NumPasso_pwf, NumPasso_pwf)
			parameters.Add(_PassoWorkflow.Parameters.NumVcwf_pwf, NumVcwf_pwf)
			parameters.Add(_PassoWorkflow.Parameters.NumWorkflow_pwf, NumWorkflow_pwf)

			' CriaDeclaracaoParametros builds a text prefix from the dictionary entries. The
			' prefix is placed in front of the SELECT, so the statement and its parameter prefix
			' reach LoadFromSql as one command text, together with the same dictionary.
			Dim cmdParameterString As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
			' At this point wherePrimaryKey is still the empty string, so strSQL ends right after
			' "WHERE ". The key condition arrives only through the concatenation in the Return
			' statement. Dropping that concatenation would leave a dangling WHERE.
			Dim strSQL As String = cmdParameterString + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

			' GetWherePrimaryKey produces the condition on the key columns. It is added after the
			' SELECT text is built, which is why the Return line appends it to strSQL.
			wherePrimaryKey = MyBase.GetWherePrimaryKey()

			Return MyBase.LoadFromSql(strSQL + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

		End Function

		Public Function ColumnNamesCOM() As PassoWorkflowColumnNames

			' A Static local in an instance method is kept per instance in VB. Each entity
			' therefore builds its own PassoWorkflowColumnNames on the first call and returns that
			' same object on every later call.
			Static m_com_column_names As PassoWorkflowColumnNames

			If m_com_column_names Is Nothing Then
				m_com_column_names = New PassoWorkflowColumnNames()
			End If

			Return m_com_column_names

		End Function

#Region "Column Properties"

	''' <summary>
	''' Each typed property follows one pattern: GetField resolves the column from its Field slot
	''' and name, and the matching typed helper converts the value. Int32 here matches the
	''' SqlDbType.Int parameter declared in the Parameters class.
	''' </summary>
	Public Overridable Property NumVcwf_pwf() As Int32

		Get

				Return MyBase.GetInteger(MyBase.GetField(fields.NumVcwf_pwf, ColumnNames.NumVcwf_pwf))

		End Get

		Set(ByVal Value As Int32)

				MyBase.SetInteger(MyBase.GetField(fields.NumVcwf_pwf, ColumnNames.NumVcwf_pwf), Value)

		End Set

	End Property

	''' <summary>
	''' Int16 pairs with the SmallInt parameter. This is one of the three key columns, which are
	''' also used by LoadByPrimaryKey, GetDeleteCommand and both Delete overloads.
	''' </summary>
	Public Overridable Property NumWorkflow_pwf() As Int16

		Get

				Return MyBase.GetShort(MyBase.GetField(fields.NumWorkflow_pwf, ColumnNames.NumWorkflow_pwf))

		End Get

		Set(ByVal Value As Int16)

				MyBase.SetShort(MyBase.GetField(fields.NumWorkflow_pwf, ColumnNames.NumWorkflow_pwf), Value)

		End Set

	End Property

	''' <summary>
	''' A key column held as Int16 (SmallInt). AddNew(info) assigns it before any non-key column, so
	''' the row always has its key first.
	''' </summary>
	Public Overridable Property NumPasso_pwf() As Int16

		Get

				Return MyBase.GetShort(MyBase.GetField(fields.NumPasso_pwf, ColumnNames.NumPasso_pwf))

		End Get

		Set(ByVal Value As Int16)

				MyBase.SetShort(MyBase.GetField(fields.NumPasso_pwf, ColumnNames.NumPasso_pwf), Value)

		End Set

	End Property

	''' <summary>
	''' String column whose parameter is a VarChar of size 8. AddNew(info) and GetInfoData both
	''' treat it as nullable and check IsColumnNull before copying it.
	''' </summary>
	Public Overridable Property UsrResp_pwf() As String

		Get

				Return MyBase.GetString(MyBase.GetField(fields.UsrResp_pwf, ColumnNames.UsrResp_pwf))

		End Get

		Set(ByVal Value As String)

				MyBase.SetString(MyBase.GetField(fields.UsrResp_pwf, ColumnNames.UsrResp_pwf), Value)

		End Set

	End Property

	''' <summary>
	''' VarChar(500) in the Parameters class. ValidaDadosNotNull rejects an info object whose
	''' Obs_pwf is Nothing, so this column is always assigned a value by AddNew(info).
	''' </summary>
	Public Overridable Property Obs_pwf() As String

		Get

				Return MyBase.GetString(MyBase.GetField(fields.Obs_pwf, ColumnNames.Obs_pwf))

		End Get

		Set(ByVal Value As String)

				MyBase.SetString(MyBase.GetField(fields.Obs_pwf, ColumnNames.Obs_pwf), Value)

		End Set

	End Property

	''' <summary>
	''' Byte pairs with the TinyInt parameter. Values are copied as-is; no range or meaning is
	''' enforced here beyond the Byte type.
	''' </summary>
	Public Overridable Property ComEmail_pwf() As Byte

		Get

				Return MyBase.GetByte(MyBase.GetField(fields.ComEmail_pwf, ColumnNames.ComEmail_pwf))

		End Get

		Set(ByVal Value As Byte)

				MyBase.SetByte(MyBase.GetField(fields.ComEmail_pwf, ColumnNames.ComEmail_pwf), Value)

		End Set

	End Property

	Public Overridable Property TempoTermino_pwf() As Int32

		Get

				Return MyBase.GetInteger(MyBase.GetField(fields.TempoTermino_pwf, ColumnNames.TempoTermino_pwf))

		End Get

		Set(ByVal Value As Int32)

				MyBase.SetInteger(MyBase.GetField(fields.TempoTermino_pwf, ColumnNames.TempoTermino_pwf), Value)

		End Set

	End Property

	Public Overridable Property UsrCad_pwf() As String

		Get

				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pwf, ColumnNames.UsrCad_pwf))

		End Get

		Set(ByVal Value As String)

				MyBase.SetString(MyBase.GetField(fields.UsrCad_pwf, ColumnNames.UsrCad_pwf), Value)

		End Set

	End Property

	''' <summary>
	''' DateTime column that ValidaDadosNotNull checks against a fixed Date value before AddNew,
	''' Insert or Alter proceeds.
	''' </summary>
	Public Overridable Property DataCad_pwf() As DateTime

		Get

				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pwf, ColumnNames.DataCad_pwf))

		End Get

		Set(ByVal Value As DateTime)

				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pwf, ColumnNames.DataCad_pwf), Value)

		End Set

	End Property

	''' <summary>
	''' Byte column that AddNew(info) and GetInfoData treat as nullable. When the source is null,
	''' the column is set to null rather than assigned a value.
	''' </summary>
	Public Overridable Property Decisao_pwf() As Byte

		Get

				Return MyBase.GetByte(MyBase.GetField(fields.Decisao_pwf, ColumnNames.Decisao_pwf))

		End Get

		Set(ByVal Value As Byte)

				MyBase.SetByte(MyBase.GetField(fields.Decisao_pwf, ColumnNames.Decisao_pwf), Value)

		End Set

	End Property

	Public Overridable Property VisivelUAUweb_pwf() As Byte

		Get

				Return MyBase.GetByte(MyBase.GetField(fields.VisivelUAUweb_pwf, ColumnNames.VisivelUAUweb_pwf))

		End Get

		Set(ByVal Value As Byte)

				MyBase.SetByte(MyBase.GetField(fields.VisivelUAUweb_pwf, ColumnNames.VisivelUAUweb_pwf), Value)

		End Set

	End Property

	Public Overridable Property ObsCliente_pwf() As String

		Get

				Return MyBase.GetString(MyBase.GetField(fields.ObsCliente_pwf, ColumnNames.ObsCliente_pwf))

		End Get

		Set(ByVal Value As String)

				MyBase.SetString(MyBase.GetField(fields.ObsCliente_pwf, ColumnNames.ObsCliente_pwf), Value)

		End Set

	End Property

	''' <summary>
	''' VarChar of size 25 in the Parameters class. It is also one of the columns that can be null,
	''' and both copy routines check IsColumnNull before copying it.
	''' </summary>
	Public Overridable Property Identificador_pwf() As String

		Get

				Return MyBase.GetString(MyBase.GetField(fields.Identificador_pwf, ColumnNames.Identificador_pwf))

		End Get

		Set(ByVal Value As String)

				MyBase.SetString(MyBase.GetField(fields.Identificador_pwf, ColumnNames.Identificador_pwf), Value)

		End Set

	End Property

	Public Overridable Property MultiplaResposta_pwf() As Byte

		Get

				Return MyBase.GetByte(MyBase.GetField(fields.MultiplaResposta_pwf, ColumnNames.MultiplaResposta_pwf))

		End Get

		Set(ByVal Value As Byte)

				MyBase.SetByte(MyBase.GetField(fields.MultiplaResposta_pwf, ColumnNames.MultiplaResposta_pwf), Value)

		End Set

	End Property

#End Region

#Region "String Property Accessors"


#Region "s_NumVcwf_pwf"

	''' <summary>
	''' The s_ accessors map database null to String.Empty and back. The getter returns "" for a
	''' null column. The setter nulls the column for "", and because VB string equality treats
	''' Nothing as equal to "", a Nothing value also nulls the column. Any other text is converted
	''' by SetIntegerAsString and assigned through the typed property, so "42" stores 42 and reads
	''' back as "42".
	''' </summary>
	Public Overridable Property s_NumVcwf_pwf() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.NumVcwf_pwf) Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVcwf_pwf, ColumnNames.NumVcwf_pwf))

		End Get

		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumVcwf_pwf)
			Else
				' The assignment goes through the NumVcwf_pwf property rather than writing the
				' field directly, so the same GetField path as a typed write is used.
				NumVcwf_pwf = MyBase.SetIntegerAsString(Value)
			End If

		End Set

	End Property

#End Region

#Region "s_NumWorkflow_pwf"

	''' <summary>
	''' Same null-mapping pattern for an Int16 column. The text is converted by SetShortAsString
	''' before it is assigned through NumWorkflow_pwf.
	''' </summary>
	Public Overridable Property s_NumWorkflow_pwf() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.NumWorkflow_pwf) Then
				Return String.Empty
			End If

			Return MyBase.GetShortAsString(MyBase.GetField(fields.NumWorkflow_pwf, ColumnNames.NumWorkflow_pwf))

		End Get

		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumWorkflow_pwf)
			Else
				NumWorkflow_pwf = MyBase.SetShortAsString(Value)
			End If

		End Set

	End Property

#End Region

#Region "s_NumPasso_pwf"

	Public Overridable Property s_NumPasso_pwf() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.NumPasso_pwf) Then
				Return String.Empty
			End If

			Return MyBase.GetShortAsString(MyBase.GetField(fields.NumPasso_pwf, ColumnNames.NumPasso_pwf))

		End Get

		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumPasso_pwf)
			Else
				NumPasso_pwf = MyBase.SetShortAsString(Value)
			End If

		End Set

	End Property

#End Region

#Region "s_UsrResp_pwf"

	''' <summary>
	''' For a string column the conversion pair is GetStringAsString and SetStringAsString. Empty
	''' text still becomes a null, so "" can never be stored as an empty string through this
	''' accessor.
	''' </summary>
	Public Overridable Property s_UsrResp_pwf() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.UsrResp_pwf) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrResp_pwf, ColumnNames.UsrResp_pwf))

		End Get

		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrResp_pwf)
			Else
				UsrResp_pwf = MyBase.SetStringAsString(Value)
			End If

		End Set

	End Property

#End Region

#Region "s_Obs_pwf"

	Public Overridable Property s_Obs_pwf() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.Obs_pwf) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_pwf, ColumnNames.Obs_pwf))

		End Get

		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Obs_pwf)
			Else
				Obs_pwf = MyBase.SetStringAsString(Value)
			End If

		End Set

	End Property

#End Region

#Region "s_ComEmail_pwf"

	Public Overridable Property s_ComEmail_pwf() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.ComEmail_pwf) Then
				Return String.Empty
			End If

			Return MyBase.GetByteAsString(MyBase.GetField(fields.ComEmail_pwf, ColumnNames.ComEmail_pwf))

		End Get

		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ComEmail_pwf)
			Else
				ComEmail_pwf = MyBase.SetByteAsString(Value)
			End If

		End Set

	End Property

#End Region

#Region "s_TempoTermino_pwf"

	Public Overridable Property s_TempoTermino_pwf() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.TempoTermino_pwf) Then
				Return String.Empty
			End If

			Return MyBase.GetIntegerAsString(MyBase.GetField(fields.TempoTermino_pwf, ColumnNames.TempoTermino_pwf))

		End Get

		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.TempoTermino_pwf)
			Else
				TempoTermino_pwf = MyBase.SetIntegerAsString(Value)
			End If

		End Set

	End Property

#End Region

#Region "s_UsrCad_pwf"

	Public Overridable Property s_UsrCad_pwf() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.UsrCad_pwf) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pwf, ColumnNames.UsrCad_pwf))

		End Get

		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.UsrCad_pwf)
			Else
				UsrCad_pwf = MyBase.SetStringAsString(Value)
			End If

		End Set

	End Property

#End Region

#Region "s_DataCad_pwf"

	''' <summary>
	''' Date text goes through GetDateTimeAsString and SetDateTimeAsString. Any parsing rules or
	''' failures come from those helpers; this accessor only handles the empty-text case itself.
	''' </summary>
	Public Overridable Property s_DataCad_pwf() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.DataCad_pwf) Then
				Return String.Empty
			End If

			Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pwf, ColumnNames.DataCad_pwf))

		End Get

		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_pwf)
			Else
				DataCad_pwf = MyBase.SetDateTimeAsString(Value)
			End If

		End Set

	End Property

#End Region

#Region "s_Decisao_pwf"

	''' <summary>
	''' Byte column handled by GetByteAsString and SetByteAsString, with "" mapped to a database
	''' null.
	''' </summary>
	Public Overridable Property s_Decisao_pwf() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.Decisao_pwf) Then
				Return String.Empty
			End If

			Return MyBase.GetByteAsString(MyBase.GetField(fields.Decisao_pwf, ColumnNames.Decisao_pwf))

		End Get

		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Decisao_pwf)
			Else
				Decisao_pwf = MyBase.SetByteAsString(Value)
			End If

		End Set

	End Property

#End Region

#Region "s_VisivelUAUweb_pwf"

	Public Overridable Property s_VisivelUAUweb_pwf() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.VisivelUAUweb_pwf) Then
				Return String.Empty
			End If

			Return MyBase.GetByteAsString(MyBase.GetField(fields.VisivelUAUweb_pwf, ColumnNames.VisivelUAUweb_pwf))

		End Get

		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.VisivelUAUweb_pwf)
			Else
				VisivelUAUweb_pwf = MyBase.SetByteAsString(Value)
			End If

		End Set

	End Property

#End Region

#Region "s_ObsCliente_pwf"

	Public Overridable Property s_ObsCliente_pwf() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.ObsCliente_pwf) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsCliente_pwf, ColumnNames.ObsCliente_pwf))

		End Get

		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ObsCliente_pwf)
			Else
				ObsCliente_pwf = MyBase.SetStringAsString(Value)
			End If

		End Set

	End Property

#End Region

#Region "s_Identificador_pwf"

	Public Overridable Property s_Identificador_pwf() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.Identificador_pwf) Then
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(MyBase.GetField(fields.Identificador_pwf, ColumnNames.Identificador_pwf))

		End Get

		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Identificador_pwf)
			Else
				Identificador_pwf = MyBase.SetStringAsString(Value)
			End If

		End Set

	End Property

#End Region

#Region "s_MultiplaResposta_pwf"

	''' <summary>
	''' Last of the s_ accessors; it follows the same null-mapping rule as the rest.
	''' </summary>
	Public Overridable Property s_MultiplaResposta_pwf() As String

		Get

			If MyBase.IsColumnNull(ColumnNames.MultiplaResposta_pwf) Then
				Return String.Empty
			End If

			Return MyBase.GetByteAsString(MyBase.GetField(fields.MultiplaResposta_pwf, ColumnNames.MultiplaResposta_pwf))

		End Get

		Set(ByVal Value As String)

			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.MultiplaResposta_pwf)
			Else
				MultiplaResposta_pwf = MyBase.SetByteAsString(Value)
			End If

		End Set

	End Property

#End Region


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the shared Query. Each direct column property creates its
    ''' WhereParameter once and then returns the cached one until WhereClauseReset. Each TearOff
    ''' property creates and registers a new parameter on every read. So reading Where.NumPasso_pwf
    ''' twice adds one condition, while reading Where.TearOff.NumPasso_pwf twice adds two.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created on first use and reused afterwards. It is only a factory:
        ''' it holds no parameters of its own, and everything it creates is stored in the entity's
        ''' Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter

            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get

        End Property


        ''' <summary>
        ''' Reaches the entity through _clause._entity. A nested class may read the private members
        ''' of its containing class, which is what lets this work without a public accessor.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


        Public ReadOnly Property NumVcwf_pwf() As WhereParameter
            Get
                ' Every condition defaults to Operand.Equal. It is registered with the Query under
                ' the entity's QuerySource before it is returned. The caller gets back the same
                ' object the Query holds, so a value or operand set on it afterwards applies to
                ' the registered condition.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVcwf_pwf, Parameters.NumVcwf_pwf, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumWorkflow_pwf() As WhereParameter
            Get
                ' Same construction for NumWorkflow_pwf: the column name and its typed Parameter
                ' are paired. The parameter's SqlDbType (SmallInt) comes from the Parameters
                ' class.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumWorkflow_pwf, Parameters.NumWorkflow_pwf, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumPasso_pwf() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPasso_pwf, Parameters.NumPasso_pwf, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrResp_pwf() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrResp_pwf, Parameters.UsrResp_pwf, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Obs_pwf() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_pwf, Parameters.Obs_pwf, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ComEmail_pwf() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ComEmail_pwf, Parameters.ComEmail_pwf, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TempoTermino_pwf() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.TempoTermino_pwf, Parameters.TempoTermino_pwf, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_pwf() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pwf, Parameters.UsrCad_pwf, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_pwf() As WhereParameter
            Get
                ' The DateTime parameter is created the same way as the others. Only the
                ' Parameters definition distinguishes a date filter from a numeric or text one.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pwf, Parameters.DataCad_pwf, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Decisao_pwf() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Decisao_pwf, Parameters.Decisao_pwf, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property VisivelUAUweb_pwf() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.VisivelUAUweb_pwf, Parameters.VisivelUAUweb_pwf, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property ObsCliente_pwf() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsCliente_pwf, Parameters.ObsCliente_pwf, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Identificador_pwf() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Identificador_pwf, Parameters.Identificador_pwf, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property MultiplaResposta_pwf() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.MultiplaResposta_pwf, Parameters.MultiplaResposta_pwf, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The cached variant gets its parameter from TearOff on the first read, so it is
        ''' registered exactly once. Later reads return the stored object, whose value the caller
        ''' can change without adding another condition.
        ''' </summary>
        Public ReadOnly Property NumVcwf_pwf() As WhereParameter
            Get
                If _NumVcwf_pwf_W Is Nothing Then
                    _NumVcwf_pwf_W = TearOff.NumVcwf_pwf
                End If
                Return _NumVcwf_pwf_W
            End Get
        End Property


        Public ReadOnly Property NumWorkflow_pwf() As WhereParameter
            Get
                If _NumWorkflow_pwf_W Is Nothing Then
                    _NumWorkflow_pwf_W = TearOff.NumWorkflow_pwf
                End If
                Return _NumWorkflow_pwf_W
            End Get
        End Property


        Public ReadOnly Property NumPasso_pwf() As WhereParameter
            Get
                If _NumPasso_pwf_W Is Nothing Then
                    _NumPasso_pwf_W = TearOff.NumPasso_pwf
                End If
                Return _NumPasso_pwf_W
            End Get
        End Property


        Public ReadOnly Property UsrResp_pwf() As WhereParameter
            Get
                If _UsrResp_pwf_W Is Nothing Then
                    _UsrResp_pwf_W = TearOff.UsrResp_pwf
                End If
                Return _UsrResp_pwf_W
            End Get
        End Property


        Public ReadOnly Property Obs_pwf() As WhereParameter
            Get
                If _Obs_pwf_W Is Nothing Then
                    _Obs_pwf_W = TearOff.Obs_pwf
                End If
                Return _Obs_pwf_W
            End Get
        End Property


        Public ReadOnly Property ComEmail_pwf() As WhereParameter
            Get
                If _ComEmail_pwf_W Is Nothing Then
                    _ComEmail_pwf_W = TearOff.ComEmail_pwf
                End If
                Return _ComEmail_pwf_W
            End Get
        End Property


        Public ReadOnly Property TempoTermino_pwf() As WhereParameter
            Get
                If _TempoTermino_pwf_W Is Nothing Then
                    _TempoTermino_pwf_W = TearOff.TempoTermino_pwf
                End If
                Return _TempoTermino_pwf_W
            End Get
        End Property


        Public ReadOnly Property UsrCad_pwf() As WhereParameter
            Get
                If _UsrCad_pwf_W Is Nothing Then
                    _UsrCad_pwf_W = TearOff.UsrCad_pwf
                End If
                Return _UsrCad_pwf_W
            End Get
        End Property


        Public ReadOnly Property DataCad_pwf() As WhereParameter
            Get
                If _DataCad_pwf_W Is Nothing Then
                    _DataCad_pwf_W = TearOff.DataCad_pwf
                End If
                Return _DataCad_pwf_W
            End Get
        End Property


        Public ReadOnly Property Decisao_pwf() As WhereParameter
            Get
                If _Decisao_pwf_W Is Nothing Then
                    _Decisao_pwf_W = TearOff.Decisao_pwf
                End If
                Return _Decisao_pwf_W
            End Get
        End Property


        Public ReadOnly Property VisivelUAUweb_pwf() As WhereParameter
            Get
                If _VisivelUAUweb_pwf_W Is Nothing Then
                    _VisivelUAUweb_pwf_W = TearOff.VisivelUAUweb_pwf
                End If
                Return _VisivelUAUweb_pwf_W
            End Get
        End Property


        Public ReadOnly Property ObsCliente_pwf() As WhereParameter
            Get
                If _ObsCliente_pwf_W Is Nothing Then
                    _ObsCliente_pwf_W = TearOff.ObsCliente_pwf
                End If
                Return _ObsCliente_pwf_W
            End Get
        End Property


        Public ReadOnly Property Identificador_pwf() As WhereParameter
            Get
                If _Identificador_pwf_W Is Nothing Then
                    _Identificador_pwf_W = TearOff.Identificador_pwf
                End If
                Return _Identificador_pwf_W
            End Get
        End Property


        Public ReadOnly Property MultiplaResposta_pwf() As WhereParameter
            Get
                If _MultiplaResposta_pwf_W Is Nothing Then
                    _MultiplaResposta_pwf_W = TearOff.MultiplaResposta_pwf
                End If
                Return _MultiplaResposta_pwf_W
            End Get
        End Property


		''' <summary>
		''' One cache slot per column, each Nothing until its property is first read.
		''' WhereClauseReset sets them all back to Nothing.
		''' </summary>
		Private _NumVcwf_pwf_W As WhereParameter = Nothing
		Private _NumWorkflow_pwf_W As WhereParameter = Nothing
		Private _NumPasso_pwf_W As WhereParameter = Nothing
		Private _UsrResp_pwf_W As WhereParameter = Nothing
		Private _Obs_pwf_W As WhereParameter = Nothing
		Private _ComEmail_pwf_W As WhereParameter = Nothing
		Private _TempoTermino_pwf_W As WhereParameter = Nothing
		Private _UsrCad_pwf_W As WhereParameter = Nothing
		Private _DataCad_pwf_W As WhereParameter = Nothing
		Private _Decisao_pwf_W As WhereParameter = Nothing
		Private _VisivelUAUweb_pwf_W As WhereParameter = Nothing
		Private _ObsCliente_pwf_W As WhereParameter = Nothing
		Private _Identificador_pwf_W As WhereParameter = Nothing
		Private _MultiplaResposta_pwf_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears both sides of the state together. If only the caches were cleared, the old
        ''' parameters would stay in the Query while new reads registered duplicates. If only the
        ''' Query were flushed, the cached properties would keep handing out parameters the Query no
        ''' longer contains.
        ''' </summary>
        Public Sub WhereClauseReset()

		_NumVcwf_pwf_W = Nothing
		_NumWorkflow_pwf_W = Nothing
		_NumPasso_pwf_W = Nothing
		_UsrResp_pwf_W = Nothing
		_Obs_pwf_W = Nothing
		_ComEmail_pwf_W = Nothing
		_TempoTermino_pwf_W = Nothing
		_UsrCad_pwf_W = Nothing
		_DataCad_pwf_W = Nothing
		_Decisao_pwf_W = Nothing
		_VisivelUAUweb_pwf_W = Nothing
		_ObsCliente_pwf_W = Nothing
		_Identificador_pwf_W = Nothing
		_MultiplaResposta_pwf_W = Nothing
		' Flushing happens after the caches are cleared, so the next read of a column property
		' registers a new parameter with the emptied Query.
		Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The BusinessEntity whose Query receives every parameter this clause and its tear-off
        ''' create. It is set once in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

    End Class

    ''' <summary>
    ''' Creates the WhereClause on first access and passes this entity to it, so the clause and the
    ''' entity share one Query.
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
    ''' Registers AggregateParameter objects with the Query. It uses the same caching as
    ''' WhereClause: direct properties register once until AggregateClauseReset, and each TearOff
    ''' read registers a new parameter. Unlike the where parameters, AddAggregateParameter receives
    ''' no QuerySource argument.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The factory is created once per AggregateClause and shared by all the cached column
        ''' properties below.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter

            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get

        End Property


        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


		Public ReadOnly Property NumVcwf_pwf() As AggregateParameter
			Get
				' The local is named where but holds an AggregateParameter. It pairs the column
				' name with its typed Parameter and is added to the Query's aggregate list before
				' it is returned.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVcwf_pwf, Parameters.NumVcwf_pwf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumWorkflow_pwf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumWorkflow_pwf, Parameters.NumWorkflow_pwf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumPasso_pwf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPasso_pwf, Parameters.NumPasso_pwf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrResp_pwf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrResp_pwf, Parameters.UsrResp_pwf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obs_pwf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_pwf, Parameters.Obs_pwf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ComEmail_pwf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ComEmail_pwf, Parameters.ComEmail_pwf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TempoTermino_pwf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TempoTermino_pwf, Parameters.TempoTermino_pwf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_pwf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pwf, Parameters.UsrCad_pwf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_pwf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pwf, Parameters.DataCad_pwf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Decisao_pwf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Decisao_pwf, Parameters.Decisao_pwf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property VisivelUAUweb_pwf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.VisivelUAUweb_pwf, Parameters.VisivelUAUweb_pwf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ObsCliente_pwf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsCliente_pwf, Parameters.ObsCliente_pwf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Identificador_pwf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Identificador_pwf, Parameters.Identificador_pwf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property MultiplaResposta_pwf() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MultiplaResposta_pwf, Parameters.MultiplaResposta_pwf)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause As AggregateClause
		End Class


        ''' <summary>
        ''' Returns the cached aggregate parameter. It calls TearOff only on the first read, so the
        ''' Query gets one entry for this column per reset cycle.
        ''' </summary>
        Public ReadOnly Property NumVcwf_pwf() As AggregateParameter
            Get
                If _NumVcwf_pwf_W Is Nothing Then
                    _NumVcwf_pwf_W = TearOff.NumVcwf_pwf
                End If
                Return _NumVcwf_pwf_W
            End Get
        End Property

        Public ReadOnly Property NumWorkflow_pwf() As AggregateParameter
            Get
                If _NumWorkflow_pwf_W Is Nothing Then
                    _NumWorkflow_pwf_W = TearOff.NumWorkflow_pwf
                End If
                Return _NumWorkflow_pwf_W
            End Get
        End Property

        Public ReadOnly Property NumPasso_pwf() As AggregateParameter
            Get
                If _NumPasso_pwf_W Is Nothing Then
                    _NumPasso_pwf_W = TearOff.NumPasso_pwf
                End If
                Return _NumPasso_pwf_W
            End Get
        End Property

        Public ReadOnly Property UsrResp_pwf() As AggregateParameter
            Get
                If _UsrResp_pwf_W Is Nothing Then
                    _UsrResp_pwf_W = TearOff.UsrResp_pwf
                End If
                Return _UsrResp_pwf_W
            End Get
        End Property

        Public ReadOnly Property Obs_pwf() As AggregateParameter
            Get
                If _Obs_pwf_W Is Nothing Then
                    _Obs_pwf_W = TearOff.Obs_pwf
                End If
                Return _Obs_pwf_W
            End Get
        End Property

        Public ReadOnly Property ComEmail_pwf() As AggregateParameter
            Get
                If _ComEmail_pwf_W Is Nothing Then
                    _ComEmail_pwf_W = TearOff.ComEmail_pwf
                End If
                Return _ComEmail_pwf_W
            End Get
        End Property

        Public ReadOnly Property TempoTermino_pwf() As AggregateParameter
            Get
                If _TempoTermino_pwf_W Is Nothing Then
                    _TempoTermino_pwf_W = TearOff.TempoTermino_pwf
                End If
                Return _TempoTermino_pwf_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pwf() As AggregateParameter
            Get
                If _UsrCad_pwf_W Is Nothing Then
                    _UsrCad_pwf_W = TearOff.UsrCad_pwf
                End If
                Return _UsrCad_pwf_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pwf() As AggregateParameter
            Get
                If _DataCad_pwf_W Is Nothing Then
                    _DataCad_pwf_W = TearOff.DataCad_pwf
                End If
                Return _DataCad_pwf_W
            End Get
        End Property

        Public ReadOnly Property Decisao_pwf() As AggregateParameter
            Get
                If _Decisao_pwf_W Is Nothing Then
                    _Decisao_pwf_W = TearOff.Decisao_pwf
                End If
                Return _Decisao_pwf_W
            End Get
        End Property

        Public ReadOnly Property VisivelUAUweb_pwf() As AggregateParameter
            Get
                If _VisivelUAUweb_pwf_W Is Nothing Then
                    _VisivelUAUweb_pwf_W = TearOff.VisivelUAUweb_pwf
                End If
                Return _VisivelUAUweb_pwf_W
            End Get
        End Property

        Public ReadOnly Property ObsCliente_pwf() As AggregateParameter
            Get
                If _ObsCliente_pwf_W Is Nothing Then
                    _ObsCliente_pwf_W = TearOff.ObsCliente_pwf
                End If
                Return _ObsCliente_pwf_W
            End Get
        End Property

        Public ReadOnly Property Identificador_pwf() As AggregateParameter
            Get
                If _Identificador_pwf_W Is Nothing Then
                    _Identificador_pwf_W = TearOff.Identificador_pwf
                End If
                Return _Identificador_pwf_W
            End Get
        End Property

        Public ReadOnly Property MultiplaResposta_pwf() As AggregateParameter
            Get
                If _MultiplaResposta_pwf_W Is Nothing Then
                    _MultiplaResposta_pwf_W = TearOff.MultiplaResposta_pwf
                End If
                Return _MultiplaResposta_pwf_W
            End Get
        End Property

		''' <summary>
		''' Cache slots for the aggregate parameters. They mirror the where cache, and
		''' AggregateClauseReset clears them.
		''' </summary>
		Private _NumVcwf_pwf_W As AggregateParameter = Nothing
		Private _NumWorkflow_pwf_W As AggregateParameter = Nothing
		Private _NumPasso_pwf_W As AggregateParameter = Nothing
		Private _UsrResp_pwf_W As AggregateParameter = Nothing
		Private _Obs_pwf_W As AggregateParameter = Nothing
		Private _ComEmail_pwf_W As AggregateParameter = Nothing
		Private _TempoTermino_pwf_W As AggregateParameter = Nothing
		Private _UsrCad_pwf_W As AggregateParameter = Nothing
		Private _DataCad_pwf_W As AggregateParameter = Nothing
		Private _Decisao_pwf_W As AggregateParameter = Nothing
		Private _VisivelUAUweb_pwf_W As AggregateParameter = Nothing
		Private _ObsCliente_pwf_W As AggregateParameter = Nothing
		Private _Identificador_pwf_W As AggregateParameter = Nothing
		Private _MultiplaResposta_pwf_W As AggregateParameter = Nothing

        ''' <summary>
        ''' As with WhereClauseReset, the caches and the Query's aggregate list must be cleared
        ''' together, or the next reads would duplicate entries or return parameters the Query no
        ''' longer holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumVcwf_pwf_W = Nothing
        _NumWorkflow_pwf_W = Nothing
        _NumPasso_pwf_W = Nothing
        _UsrResp_pwf_W = Nothing
        _Obs_pwf_W = Nothing
        _ComEmail_pwf_W = Nothing
        _TempoTermino_pwf_W = Nothing
        _UsrCad_pwf_W = Nothing
        _DataCad_pwf_W = Nothing
        _Decisao_pwf_W = Nothing
        _VisivelUAUweb_pwf_W = Nothing
        _ObsCliente_pwf_W = Nothing
        _Identificador_pwf_W = Nothing
        _MultiplaResposta_pwf_W = Nothing
        ' Flushed after the caches are cleared, so the Query ends empty and every cache slot is
        ' Nothing.
        Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

    End Class

    ''' <summary>
    ''' Lazily creates the AggregateClause bound to this entity and returns the same one on every
    ''' later read.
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

#Region "Insert, Update, Delete"

    Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()
		Dim sqlInsColumn As System.Text.StringBuilder = New System.Text.StringBuilder
		Dim sqlInsValue As System.Text.StringBuilder = New System.Text.StringBuilder

		cmd.CommandType = CommandTypeEnum.adCmdText

		' CreateParameters fixes both the parameter order and the column order of the insert text,
		' so reordering it reorders the two lists together.
		CreateParameters(cmd)

		For Each param As Parameter In cmd.Parameters

			sqlInsColumn.Append("[")
			' Stripping "@" turns each parameter name into its column name. This depends on every
			' name in the Parameters class being "@" followed by the exact column name.
			sqlInsColumn.Append(param.Name.Replace("@", ""))
			sqlInsColumn.Append("],")

			sqlInsValue.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
		' appends fourteen parameters, so neither builder is empty and the length is never below
		' zero. The two trailing spaces stay in the command text.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlInsColumn.ToString(0, sqlInsColumn.Length - 1), sqlInsValue.ToString(0, sqlInsValue.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' The UPDATE text comes from the base class's GetSQLUpdate, built from the same fourteen
	''' parameters that the insert command uses.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' The delete command carries only the three key parameters, in the order NumPasso, NumVcwf,
	''' NumWorkflow, which matches GetPrimaryKeyFields. The text is the CriaDeclaracaoParametros
	''' prefix for the command followed by the DELETE with the base key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command


		Dim sqlString As New System.Text.StringBuilder

		Dim cmd As Command = New CommandClass()

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.NumPasso_pwf)
		cmd.Parameters.Append(Parameters.NumVcwf_pwf)
		cmd.Parameters.Append(Parameters.NumWorkflow_pwf)

		' The prefix is taken from the command after its parameters are appended, so it covers
		' exactly those three.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd

	End Function

	''' <summary>
	''' Appends all fourteen column parameters, starting with NumVcwf, NumWorkflow and NumPasso,
	''' unlike the key order used by LoadByPrimaryKey and the delete command. Each read of a
	''' Parameters property calls CriaADODBAParameter again, so each command gets its own Parameter
	''' objects rather than shared ones.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.NumVcwf_pwf)
		cmd.Parameters.Append(Parameters.NumWorkflow_pwf)
		cmd.Parameters.Append(Parameters.NumPasso_pwf)
		cmd.Parameters.Append(Parameters.UsrResp_pwf)
		cmd.Parameters.Append(Parameters.Obs_pwf)
		cmd.Parameters.Append(Parameters.ComEmail_pwf)
		cmd.Parameters.Append(Parameters.TempoTermino_pwf)
		cmd.Parameters.Append(Parameters.UsrCad_pwf)
		cmd.Parameters.Append(Parameters.DataCad_pwf)
		cmd.Parameters.Append(Parameters.Decisao_pwf)
		cmd.Parameters.Append(Parameters.VisivelUAUweb_pwf)
		cmd.Parameters.Append(Parameters.ObsCliente_pwf)
		cmd.Parameters.Append(Parameters.Identificador_pwf)
		cmd.Parameters.Append(Parameters.MultiplaResposta_pwf)

	End Sub

	''' <summary>
	''' The three key column names, in the same order as the key parameters of LoadByPrimaryKey and
	''' GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String() {"NumPasso_pwf", "NumVcwf_pwf", "NumWorkflow_pwf"}

	End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Index 0 or a
    ''' negative value lands on the first row. Index 2 rewinds and moves twice, reaching the third
    ''' row. An Index at or beyond RowCount steps RowCount - 1 times, which leaves the cursor on the
    ''' last row. Every call restarts from the first row, so the cost grows with Index.
    ''' </summary>
    Public Sub Item(Index As Integer)
        ' With RowCount 0, every Index of 0 or more takes this branch. The loop from 0 To -2 then
        ' runs no times, so only Rewind happens.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Wraps one JoinParameter. Per-column properties cache their JoinCondition in the _J fields,
    ''' and the tear-off looks conditions up by column name in JoinConditions before adding any.
    ''' Repeated reads therefore reuse one condition instead of adding duplicates, unlike the where
    ''' tear-off.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is built from the wrapped JoinParameter itself, not from this wrapper, so
        ''' conditions it adds stay in the JoinParameter even when a new JoinClause wraps the same
        ''' join.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter

            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get

        End Property


        ''' <summary>
        ''' Forwards to the JoinParameter, which lists the joined table's column to include in the
        ''' result. ClearResultColumn empties that list.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes the conditions from the JoinParameter and sets the cached condition fields of
        ''' this wrapper back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumVcwf_pwf_J = Nothing
            Me._NumWorkflow_pwf_J = Nothing
            Me._NumPasso_pwf_J = Nothing
            Me._UsrResp_pwf_J = Nothing
            Me._Obs_pwf_J = Nothing
            Me._ComEmail_pwf_J = Nothing
            Me._TempoTermino_pwf_J = Nothing
            Me._UsrCad_pwf_J = Nothing
            Me._DataCad_pwf_J = Nothing
            Me._Decisao_pwf_J = Nothing
            Me._VisivelUAUweb_pwf_J = Nothing
            Me._ObsCliente_pwf_J = Nothing
            Me._Identificador_pwf_J = Nothing
            Me._MultiplaResposta_pwf_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim key As String = If(FromJoinClause Is Nothing, ColumnParameter.Name.Replace("@", ""), "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]")
            Dim join As JoinCondition

            ' Checking before adding keeps JoinConditions free of duplicate keys, so calling this
            ' twice for the same column and alias returns one shared condition.
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                join = Me._joinparameter.JoinConditions.Item(key)
            Else
                join = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
            End If

            Return join

        End Function

        ''' <summary>
        ''' Cached per wrapper: the first read goes through TearOff, and later reads return the
        ''' stored condition until ClearJoinConditions sets the slot back to Nothing.
        ''' </summary>
        Public ReadOnly Property NumVcwf_pwf() As JoinCondition
            Get
                If _NumVcwf_pwf_J Is Nothing Then
                    _NumVcwf_pwf_J = TearOff.NumVcwf_pwf
                End If
                Return _NumVcwf_pwf_J
            End Get
        End Property

        Public ReadOnly Property NumWorkflow_pwf() As JoinCondition
            Get
                If _NumWorkflow_pwf_J Is Nothing Then
                    _NumWorkflow_pwf_J = TearOff.NumWorkflow_pwf
                End If
                Return _NumWorkflow_pwf_J
            End Get
        End Property

        Public ReadOnly Property NumPasso_pwf() As JoinCondition
            Get
                If _NumPasso_pwf_J Is Nothing Then
                    _NumPasso_pwf_J = TearOff.NumPasso_pwf
                End If
                Return _NumPasso_pwf_J
            End Get
        End Property

        Public ReadOnly Property UsrResp_pwf() As JoinCondition
            Get
                If _UsrResp_pwf_J Is Nothing Then
                    _UsrResp_pwf_J = TearOff.UsrResp_pwf
                End If
                Return _UsrResp_pwf_J
            End Get
        End Property

        Public ReadOnly Property Obs_pwf() As JoinCondition
            Get
                If _Obs_pwf_J Is Nothing Then
                    _Obs_pwf_J = TearOff.Obs_pwf
                End If
                Return _Obs_pwf_J
            End Get
        End Property

        Public ReadOnly Property ComEmail_pwf() As JoinCondition
            Get
                If _ComEmail_pwf_J Is Nothing Then
                    _ComEmail_pwf_J = TearOff.ComEmail_pwf
                End If
                Return _ComEmail_pwf_J
            End Get
        End Property

        Public ReadOnly Property TempoTermino_pwf() As JoinCondition
            Get
                If _TempoTermino_pwf_J Is Nothing Then
                    _TempoTermino_pwf_J = TearOff.TempoTermino_pwf
                End If
                Return _TempoTermino_pwf_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_pwf() As JoinCondition
            Get
                If _UsrCad_pwf_J Is Nothing Then
                    _UsrCad_pwf_J = TearOff.UsrCad_pwf
                End If
                Return _UsrCad_pwf_J
            End Get
        End Property

        Public ReadOnly Property DataCad_pwf() As JoinCondition
            Get
                If _DataCad_pwf_J Is Nothing Then
                    _DataCad_pwf_J = TearOff.DataCad_pwf
                End If
                Return _DataCad_pwf_J
            End Get
        End Property

        Public ReadOnly Property Decisao_pwf() As JoinCondition
            Get
                If _Decisao_pwf_J Is Nothing Then
                    _Decisao_pwf_J = TearOff.Decisao_pwf
                End If
                Return _Decisao_pwf_J
            End Get
        End Property

        Public ReadOnly Property VisivelUAUweb_pwf() As JoinCondition
            Get
                If _VisivelUAUweb_pwf_J Is Nothing Then
                    _VisivelUAUweb_pwf_J = TearOff.VisivelUAUweb_pwf
                End If
                Return _VisivelUAUweb_pwf_J
            End Get
        End Property

        Public ReadOnly Property ObsCliente_pwf() As JoinCondition
            Get
                If _ObsCliente_pwf_J Is Nothing Then
                    _ObsCliente_pwf_J = TearOff.ObsCliente_pwf
                End If
                Return _ObsCliente_pwf_J
            End Get
        End Property

        Public ReadOnly Property Identificador_pwf() As JoinCondition
            Get
                If _Identificador_pwf_J Is Nothing Then
                    _Identificador_pwf_J = TearOff.Identificador_pwf
                End If
                Return _Identificador_pwf_J
            End Get
        End Property

        Public ReadOnly Property MultiplaResposta_pwf() As JoinCondition
            Get
                If _MultiplaResposta_pwf_J Is Nothing Then
                    _MultiplaResposta_pwf_J = TearOff.MultiplaResposta_pwf
                End If
                Return _MultiplaResposta_pwf_J
            End Get
        End Property

        ''' <summary>
        ''' Looks up or adds the condition for each column in the JoinParameter's JoinConditions,
        ''' keyed by the bare ColumnNames constant.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

        Public ReadOnly Property NumVcwf_pwf() As JoinCondition
            Get
                Dim where As JoinCondition
                ' ColumnNames.NumVcwf_pwf equals Parameters.NumVcwf_pwf's name without "@", which
                ' is the key AddJoinCondition builds when FromJoinClause is Nothing. Both routes
                ' therefore find and share the same condition for this column.
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumVcwf_pwf) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.NumVcwf_pwf)
                Else
                    ' A new condition defaults to Operand.Equal. Its last argument is the table
                    ' name, whereas AddJoinCondition passes Nothing in that position.
                    where = New JoinCondition(ColumnNames.NumVcwf_pwf, Parameters.NumVcwf_pwf, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflow")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property NumWorkflow_pwf() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumWorkflow_pwf) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.NumWorkflow_pwf)
                Else
                    where = New JoinCondition(ColumnNames.NumWorkflow_pwf, Parameters.NumWorkflow_pwf, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflow")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property NumPasso_pwf() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPasso_pwf) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.NumPasso_pwf)
                Else
                    where = New JoinCondition(ColumnNames.NumPasso_pwf, Parameters.NumPasso_pwf, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflow")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrResp_pwf() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrResp_pwf) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.UsrResp_pwf)
                Else
                    where = New JoinCondition(ColumnNames.UsrResp_pwf, Parameters.UsrResp_pwf, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflow")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Obs_pwf() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obs_pwf) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.Obs_pwf)
                Else
                    where = New JoinCondition(ColumnNames.Obs_pwf, Parameters.Obs_pwf, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflow")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property ComEmail_pwf() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.ComEmail_pwf) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.ComEmail_pwf)
                Else
                    where = New JoinCondition(ColumnNames.ComEmail_pwf, Parameters.ComEmail_pwf, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflow")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property TempoTermino_pwf() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.TempoTermino_pwf) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.TempoTermino_pwf)
                Else
                    where = New JoinCondition(ColumnNames.TempoTermino_pwf, Parameters.TempoTermino_pwf, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflow")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_pwf() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_pwf) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_pwf)
                Else
                    where = New JoinCondition(ColumnNames.UsrCad_pwf, Parameters.UsrCad_pwf, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflow")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_pwf() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_pwf) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_pwf)
                Else
                    where = New JoinCondition(ColumnNames.DataCad_pwf, Parameters.DataCad_pwf, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflow")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Decisao_pwf() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Decisao_pwf) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.Decisao_pwf)
                Else
                    where = New JoinCondition(ColumnNames.Decisao_pwf, Parameters.Decisao_pwf, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflow")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property VisivelUAUweb_pwf() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.VisivelUAUweb_pwf) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.VisivelUAUweb_pwf)
                Else
                    where = New JoinCondition(ColumnNames.VisivelUAUweb_pwf, Parameters.VisivelUAUweb_pwf, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflow")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property ObsCliente_pwf() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObsCliente_pwf) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.ObsCliente_pwf)
                Else
                    where = New JoinCondition(ColumnNames.ObsCliente_pwf, Parameters.ObsCliente_pwf, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflow")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Identificador_pwf() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Identificador_pwf) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.Identificador_pwf)
                Else
                    where = New JoinCondition(ColumnNames.Identificador_pwf, Parameters.Identificador_pwf, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflow")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property MultiplaResposta_pwf() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.MultiplaResposta_pwf) Then
                    where = Me._clause.JoinConditions.Item(ColumnNames.MultiplaResposta_pwf)
                Else
                    where = New JoinCondition(ColumnNames.MultiplaResposta_pwf, Parameters.MultiplaResposta_pwf, "", WhereParameter.Operand.Equal, False, Nothing, "PassoWorkflow")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

			Private _clause As JoinParameter
		End Class

		''' <summary>
		''' Cache slots for the per-column join conditions. ClearJoinConditions resets them together
		''' with the JoinParameter's dictionary.
		''' </summary>
		Private _NumVcwf_pwf_J As JoinCondition = Nothing
		Private _NumWorkflow_pwf_J As JoinCondition = Nothing
		Private _NumPasso_pwf_J As JoinCondition = Nothing
		Private _UsrResp_pwf_J As JoinCondition = Nothing
		Private _Obs_pwf_J As JoinCondition = Nothing
		Private _ComEmail_pwf_J As JoinCondition = Nothing
		Private _TempoTermino_pwf_J As JoinCondition = Nothing
		Private _UsrCad_pwf_J As JoinCondition = Nothing
		Private _DataCad_pwf_J As JoinCondition = Nothing
		Private _Decisao_pwf_J As JoinCondition = Nothing
		Private _VisivelUAUweb_pwf_J As JoinCondition = Nothing
		Private _ObsCliente_pwf_J As JoinCondition = Nothing
		Private _Identificador_pwf_J As JoinCondition = Nothing
		Private _MultiplaResposta_pwf_J As JoinCondition = Nothing

        ''' <summary>
        ''' The JoinParameter this wrapper edits. It is fixed by the constructor and shared with the
        ''' tear-off.
        ''' </summary>
        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' Each read of the default property builds a new JoinClause around the stored JoinParameter,
    ''' or returns Nothing when the alias is not present. The _J caches are therefore per wrapper,
    ''' while the conditions themselves live on in the JoinParameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Overloads ReadOnly Default Property Item(JoinedAlias As String) As JoinClause
            Get
                If (Me.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))

                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Created on the first read of Joins and registered with the Query through SetJoins at that
    ''' moment. Later reads return the same proxy, so the Query keeps seeing the joins added through
    ''' it.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins As JoinsProxy
        Get

            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)

            End If

            Return _joins

        End Get
    End Property


#Region "_PassoWorkflow Validate Custom Functions"


	''' <summary>
	''' Delegates to ValidaDadosNotNull. The Catch uses a bare Throw, which rethrows the original
	''' exception with its stack unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objPassoWorkflowInfo As PassoWorkflowInfo)
		Try
            ValidaDadosNotNull(objPassoWorkflowInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal NumPasso_pwf As System.Int16, ByVal NumVcwf_pwf As System.Int32, ByVal NumWorkflow_pwf As System.Int16)
		Try

		Catch ex As Exception
			Throw
		End Try

	End Sub

    ''' <summary>
    ''' Gathers the names of all failing fields into one comma-terminated list and throws a single
    ''' ExceptionValoresInvalidos. For example, an info whose Obs_pwf and UsrCad_pwf are both
    ''' Nothing produces "Obs_pwf,UsrCad_pwf,". Only Is Nothing is tested, so empty strings pass
    ''' this check.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPassoWorkflowInfo As PassoWorkflowInfo)

        Dim mensagemErro As String = ""
        Try

            If (objPassoWorkflowInfo.Obs_pwf Is Nothing) Then
                mensagemErro = mensagemErro + "Obs_pwf,"
            End If

            If (objPassoWorkflowInfo.UsrCad_pwf Is Nothing) Then
                mensagemErro = mensagemErro + "UsrCad_pwf,"
            End If

            ' DataCad_pwf is rejected when it equals the Date converted from this literal text.
            ' Any other date passes.
            If (objPassoWorkflowInfo.DataCad_pwf = CType("#12:00:00 AM#", Date)) Then
                mensagemErro = mensagemErro + "DataCad_pwf,"
            End If

            ' An empty list means every check passed. Otherwise the exception carries the list as
            ' its second argument.
            If (mensagemErro <> "") Then
                Throw New ExceptionValoresInvalidos("", mensagemErro)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


#End Region


#Region "_PassoWorkflow Custom Functions"

    ''' <summary>
    ''' Validates first, then positions on an existing row with the same key when rows are loaded. A
    ''' new row is added only when FindByPrimaryKey leaves the recordset at EOF. If the key already
    ''' exists, the assignments below overwrite the found row instead. With no rows loaded, a new
    ''' row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPassoWorkflowInfo As PassoWorkflowInfo)

        Try
            ValidaDados(objPassoWorkflowInfo)

            If (Me.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objPassoWorkflowInfo)

                If (CType(Me.DefaultView, RecordsetClass).EOF = True) Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' The key columns are copied first, so the row being filled carries its key before the
            ' other columns are set.
            Me.NumVcwf_pwf = objPassoWorkflowInfo.NumVcwf_pwf
            Me.NumWorkflow_pwf = objPassoWorkflowInfo.NumWorkflow_pwf
            Me.NumPasso_pwf = objPassoWorkflowInfo.NumPasso_pwf
            ' Four columns (UsrResp, Decisao, ObsCliente, Identificador) keep a source null as a
            ' null here. The others are copied directly. The column name for SetColumnNull comes
            ' from the info object's ColumnNames.
            If objPassoWorkflowInfo.IsColumnNull(objPassoWorkflowInfo.ColumnNames().UsrResp_pwf) Then
                MyBase.SetColumnNull(objPassoWorkflowInfo.ColumnNames().UsrResp_pwf)
            Else
                Me.UsrResp_pwf = objPassoWorkflowInfo.UsrResp_pwf
            End If
            Me.Obs_pwf = objPassoWorkflowInfo.Obs_pwf
            Me.ComEmail_pwf = objPassoWorkflowInfo.ComEmail_pwf
            Me.TempoTermino_pwf = objPassoWorkflowInfo.TempoTermino_pwf
            Me.UsrCad_pwf = objPassoWorkflowInfo.UsrCad_pwf
            Me.DataCad_pwf = objPassoWorkflowInfo.DataCad_pwf
            If objPassoWorkflowInfo.IsColumnNull(objPassoWorkflowInfo.ColumnNames().Decisao_pwf) Then
                MyBase.SetColumnNull(objPassoWorkflowInfo.ColumnNames().Decisao_pwf)
            Else
                Me.Decisao_pwf = objPassoWorkflowInfo.Decisao_pwf
            End If
            Me.VisivelUAUweb_pwf = objPassoWorkflowInfo.VisivelUAUweb_pwf
            If objPassoWorkflowInfo.IsColumnNull(objPassoWorkflowInfo.ColumnNames().ObsCliente_pwf) Then
                MyBase.SetColumnNull(objPassoWorkflowInfo.ColumnNames().ObsCliente_pwf)
            Else
                Me.ObsCliente_pwf = objPassoWorkflowInfo.ObsCliente_pwf
            End If
            If objPassoWorkflowInfo.IsColumnNull(objPassoWorkflowInfo.ColumnNames().Identificador_pwf) Then
                MyBase.SetColumnNull(objPassoWorkflowInfo.ColumnNames().Identificador_pwf)
            Else
                Me.Identificador_pwf = objPassoWorkflowInfo.Identificador_pwf
            End If
            Me.MultiplaResposta_pwf = objPassoWorkflowInfo.MultiplaResposta_pwf

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' A validation failure throws before MyBase.Insert runs, so nothing is written for an invalid
    ''' info object.
    ''' </summary>
    Public Sub Insert(ByVal objPassoWorkflowInfo As PassoWorkflowInfo)

        Try
            ValidaDados(objPassoWorkflowInfo)
            MyBase.Insert(objPassoWorkflowInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Same guard as Insert: MyBase.Alter is reached only when ValidaDados raises nothing.
    ''' </summary>
    Public Sub Alter(ByVal objPassoWorkflowInfo As PassoWorkflowInfo)

        Try
            ValidaDados(objPassoWorkflowInfo)
            MyBase.Alter(objPassoWorkflowInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Builds an info object holding only the three key values and delegates to Delete(info). That
    ''' overload does not call ValidaDados, so the missing non-key values are never checked.
    ''' </summary>
    Public Overloads Sub Delete(ByVal NumPasso_pwf As System.Int16, ByVal NumVcwf_pwf As System.Int32, ByVal NumWorkflow_pwf As System.Int16)

        Try
            ValidaDELETE(NumPasso_pwf, NumVcwf_pwf, NumWorkflow_pwf)

            Dim objPassoWorkflowInfo As PassoWorkflowInfo = New PassoWorkflowInfo()
            objPassoWorkflowInfo.NumPasso_pwf = NumPasso_pwf
            objPassoWorkflowInfo.NumVcwf_pwf = NumVcwf_pwf
            objPassoWorkflowInfo.NumWorkflow_pwf = NumWorkflow_pwf

            Me.Delete(objPassoWorkflowInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the matching row from the loaded recordset. The
    ''' current position and filter are saved first, because FindByPrimaryKey moves the cursor, and
    ''' restored afterwards. If MyBase.Delete throws, the local recordset is left untouched.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objPassoWorkflowInfo As PassoWorkflowInfo)

        Dim pklocalBD As New PassoWorkflow

        Try
            ValidaDELETE(objPassoWorkflowInfo.NumPasso_pwf, objPassoWorkflowInfo.NumVcwf_pwf, objPassoWorkflowInfo.NumWorkflow_pwf)
            MyBase.Delete(objPassoWorkflowInfo)


            If (Me.RowCount <> 0) Then
                MyBase.ArmazenarPosicaoEFiltro()

                ' A separate info object holds only the key values, so FindByPrimaryKey searches
                ' by key alone.
                Dim pkBDquery As New PassoWorkflowInfo
                pkBDquery.NumPasso_pwf = objPassoWorkflowInfo.NumPasso_pwf
                pkBDquery.NumVcwf_pwf = objPassoWorkflowInfo.NumVcwf_pwf
                pkBDquery.NumWorkflow_pwf = objPassoWorkflowInfo.NumWorkflow_pwf

                MyBase.FindByPrimaryKey(pkBDquery)

                ' Not being at EOF means a matching row was found. Only that row is deleted and
                ' accepted, through adAffectCurrent.
                If (CType(Me.DefaultView, RecordsetClass).EOF <> True) Then
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    Public Function GetInfoData() As PassoWorkflowInfo

        Dim retInfo As New PassoWorkflowInfo

        ' With no current row EOF or BOF is true, and a fresh info object with its own defaults
        ' is returned.
        If (Not CType(Me.DefaultView, RecordsetClass).EOF) AndAlso (Not CType(Me.DefaultView, RecordsetClass).BOF) Then

            retInfo.NumVcwf_pwf = Me.NumVcwf_pwf
            retInfo.NumWorkflow_pwf = Me.NumWorkflow_pwf
            retInfo.NumPasso_pwf = Me.NumPasso_pwf
            ' Nullable columns are copied only when not null. Otherwise retInfo keeps the value
            ' its constructor gave, and the column names are passed as literal strings here.
            If Not Me.IsColumnNull("UsrResp_pwf") Then
                retInfo.UsrResp_pwf = Me.UsrResp_pwf
            End If
            retInfo.Obs_pwf = Me.Obs_pwf
            retInfo.ComEmail_pwf = Me.ComEmail_pwf
            retInfo.TempoTermino_pwf = Me.TempoTermino_pwf
            retInfo.UsrCad_pwf = Me.UsrCad_pwf
            retInfo.DataCad_pwf = Me.DataCad_pwf
            If Not Me.IsColumnNull("Decisao_pwf") Then
                retInfo.Decisao_pwf = Me.Decisao_pwf
            End If
            retInfo.VisivelUAUweb_pwf = Me.VisivelUAUweb_pwf
            If Not Me.IsColumnNull("ObsCliente_pwf") Then
                retInfo.ObsCliente_pwf = Me.ObsCliente_pwf
            End If
            If Not Me.IsColumnNull("Identificador_pwf") Then
                retInfo.Identificador_pwf = Me.Identificador_pwf
            End If
            retInfo.MultiplaResposta_pwf = Me.MultiplaResposta_pwf

        End If
        Return retInfo
    End Function

#End Region

	''' <summary>
	''' Each read builds an ADO parameter from a name, a SqlDbType and a size. The size is 0 for the
	''' fixed-width Int, SmallInt, TinyInt and DateTime types and the declared length for VarChar.
	''' Each name must be "@" plus the exact column name, because the insert command and
	''' AddJoinCondition strip the "@" to get the column.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property NumVcwf_pwf() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVcwf_pwf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumWorkflow_pwf() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumWorkflow_pwf", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumPasso_pwf() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPasso_pwf", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrResp_pwf() As Parameter
			Get
				' VarChar of size 8. UsrCad_pwf uses the same size.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrResp_pwf", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property Obs_pwf() As Parameter
			Get
				' VarChar of size 500, shared with ObsCliente_pwf.
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_pwf", SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property ComEmail_pwf() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ComEmail_pwf", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TempoTermino_pwf() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TempoTermino_pwf", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_pwf() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pwf", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_pwf() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pwf", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Decisao_pwf() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Decisao_pwf", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property VisivelUAUweb_pwf() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@VisivelUAUweb_pwf", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ObsCliente_pwf() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ObsCliente_pwf", SqlDbType.VarChar, 500)
			End Get
		End Property

		Public Shared ReadOnly Property Identificador_pwf() As Parameter
			Get
				' VarChar of size 25, the only text column with this length.
				Return UAUADODBUtil.CriaADODBAParameter("@Identificador_pwf", SqlDbType.VarChar, 25)
			End Get
		End Property

		Public Shared ReadOnly Property MultiplaResposta_pwf() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@MultiplaResposta_pwf", SqlDbType.TinyInt, 0)
			End Get
		End Property


	End Class

#Region "ColumnNames"

    ''' <summary>
    ''' ComClass instance whose read-only properties return the same strings as the ColumnNames
    ''' constants. ColumnNamesCOM hands out one instance per entity. All the other nested types here
    ''' are marked ComVisible(False).
    ''' </summary>
    <ComClass()>
    Public Class PassoWorkflowColumnNames

		Public ReadOnly Property NumVcwf_pwf() As String
			Get
				Return "NumVcwf_pwf"
			End Get
		End Property

		Public ReadOnly Property NumWorkflow_pwf() As String
			Get
				Return "NumWorkflow_pwf"
			End Get
		End Property

		Public ReadOnly Property NumPasso_pwf() As String
			Get
				Return "NumPasso_pwf"
			End Get
		End Property

		Public ReadOnly Property UsrResp_pwf() As String
			Get
				Return "UsrResp_pwf"
			End Get
		End Property

		Public ReadOnly Property Obs_pwf() As String
			Get
				Return "Obs_pwf"
			End Get
		End Property

		Public ReadOnly Property ComEmail_pwf() As String
			Get
				Return "ComEmail_pwf"
			End Get
		End Property

		Public ReadOnly Property TempoTermino_pwf() As String
			Get
				Return "TempoTermino_pwf"
			End Get
		End Property

		Public ReadOnly Property UsrCad_pwf() As String
			Get
				Return "UsrCad_pwf"
			End Get
		End Property

		Public ReadOnly Property DataCad_pwf() As String
			Get
				Return "DataCad_pwf"
			End Get
		End Property

		Public ReadOnly Property Decisao_pwf() As String
			Get
				Return "Decisao_pwf"
			End Get
		End Property

		Public ReadOnly Property VisivelUAUweb_pwf() As String
			Get
				Return "VisivelUAUweb_pwf"
			End Get
		End Property

		Public ReadOnly Property ObsCliente_pwf() As String
			Get
				Return "ObsCliente_pwf"
			End Get
		End Property

		Public ReadOnly Property Identificador_pwf() As String
			Get
				Return "Identificador_pwf"
			End Get
		End Property

		Public ReadOnly Property MultiplaResposta_pwf() As String
			Get
				Return "MultiplaResposta_pwf"
			End Get
		End Property


    End Class

    ''' <summary>
    ''' The constants used as keys for GetField, IsColumnNull, SetColumnNull, WhereParameter,
    ''' AggregateParameter and JoinConditions. Each must equal its Parameters name without "@", or
    ''' the join tear-off and AddJoinCondition would stop sharing conditions.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

		Public Const NumVcwf_pwf As String = "NumVcwf_pwf"
		Public Const NumWorkflow_pwf As String = "NumWorkflow_pwf"
		Public Const NumPasso_pwf As String = "NumPasso_pwf"
		Public Const UsrResp_pwf As String = "UsrResp_pwf"
		Public Const Obs_pwf As String = "Obs_pwf"
		Public Const ComEmail_pwf As String = "ComEmail_pwf"
		Public Const TempoTermino_pwf As String = "TempoTermino_pwf"
		Public Const UsrCad_pwf As String = "UsrCad_pwf"
		Public Const DataCad_pwf As String = "DataCad_pwf"
		Public Const Decisao_pwf As String = "Decisao_pwf"
		Public Const VisivelUAUweb_pwf As String = "VisivelUAUweb_pwf"
		Public Const ObsCliente_pwf As String = "ObsCliente_pwf"
		Public Const Identificador_pwf As String = "Identificador_pwf"
		Public Const MultiplaResposta_pwf As String = "MultiplaResposta_pwf"

    End Class

    ''' <summary>
    ''' Plain holder of one Field reference per column. Only the column properties use it, through
    ''' the fields instance passed to GetField.
    ''' </summary>
    Private Class MyFields

        Public Property NumVcwf_pwf() As Field
            Get
                Return _NumVcwf_pwf
            End Get
            Set(ByVal Value As Field)
                _NumVcwf_pwf = Value
            End Set
        End Property
        Public Property NumWorkflow_pwf() As Field
            Get
                Return _NumWorkflow_pwf
            End Get
            Set(ByVal Value As Field)
                _NumWorkflow_pwf = Value
            End Set
        End Property
        Public Property NumPasso_pwf() As Field
            Get
                Return _NumPasso_pwf
            End Get
            Set(ByVal Value As Field)
                _NumPasso_pwf = Value
            End Set
        End Property
        Public Property UsrResp_pwf() As Field
            Get
                Return _UsrResp_pwf
            End Get
            Set(ByVal Value As Field)
                _UsrResp_pwf = Value
            End Set
        End Property
        Public Property Obs_pwf() As Field
            Get
                Return _Obs_pwf
            End Get
            Set(ByVal Value As Field)
                _Obs_pwf = Value
            End Set
        End Property
        Public Property ComEmail_pwf() As Field
            Get
                Return _ComEmail_pwf
            End Get
            Set(ByVal Value As Field)
                _ComEmail_pwf = Value
            End Set
        End Property
        Public Property TempoTermino_pwf() As Field
            Get
                Return _TempoTermino_pwf
            End Get
            Set(ByVal Value As Field)
                _TempoTermino_pwf = Value
            End Set
        End Property
        Public Property UsrCad_pwf() As Field
            Get
                Return _UsrCad_pwf
            End Get
            Set(ByVal Value As Field)
                _UsrCad_pwf = Value
            End Set
        End Property
        Public Property DataCad_pwf() As Field
            Get
                Return _DataCad_pwf
            End Get
            Set(ByVal Value As Field)
                _DataCad_pwf = Value
            End Set
        End Property
        Public Property Decisao_pwf() As Field
            Get
                Return _Decisao_pwf
            End Get
            Set(ByVal Value As Field)
                _Decisao_pwf = Value
            End Set
        End Property
        Public Property VisivelUAUweb_pwf() As Field
            Get
                Return _VisivelUAUweb_pwf
            End Get
            Set(ByVal Value As Field)
                _VisivelUAUweb_pwf = Value
            End Set
        End Property
        Public Property ObsCliente_pwf() As Field
            Get
                Return _ObsCliente_pwf
            End Get
            Set(ByVal Value As Field)
                _ObsCliente_pwf = Value
            End Set
        End Property
        Public Property Identificador_pwf() As Field
            Get
                Return _Identificador_pwf
            End Get
            Set(ByVal Value As Field)
                _Identificador_pwf = Value
            End Set
        End Property
        Public Property MultiplaResposta_pwf() As Field
            Get
                Return _MultiplaResposta_pwf
            End Get
            Set(ByVal Value As Field)
                _MultiplaResposta_pwf = Value
            End Set
        End Property

        Private _NumVcwf_pwf As Field
        Private _NumWorkflow_pwf As Field
        Private _NumPasso_pwf As Field
        Private _UsrResp_pwf As Field
        Private _Obs_pwf As Field
        Private _ComEmail_pwf As Field
        Private _TempoTermino_pwf As Field
        Private _UsrCad_pwf As Field
        Private _DataCad_pwf As Field
        Private _Decisao_pwf As Field
        Private _VisivelUAUweb_pwf As Field
        Private _ObsCliente_pwf As Field
        Private _Identificador_pwf As Field
        Private _MultiplaResposta_pwf As Field

    End Class

#End Region

  End Class
