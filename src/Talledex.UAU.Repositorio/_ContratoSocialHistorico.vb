' Maps the ContratoSocialHistorico table onto an ADODB-backed entity built on SqlClientEntity:
' typed and string properties read and write the columns of the current row, while LoadAll and
' LoadByPrimaryKey fill the row set from SQL text. WhereClause, AggregateClause and JoinClause
' turn a chosen column into a WhereParameter, AggregateParameter or JoinCondition registered on
' the inherited Query, and all of them draw on the shared ColumnNames and Parameters tables so
' that names and types agree. The command generators build INSERT, UPDATE and DELETE commands,
' with the column order fixed in CreateParameters. The Info-based AddNew, Insert, Alter and Delete
' run the not-null checks before calling the base class, and Delete also removes the matching row
' from the loaded recordset.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' Holds rows of ContratoSocialHistorico, keyed by Empresa_csh and NumHist_csh. Field access,
''' where, aggregate and join builders, and validation all work on that row set.
''' </summary>
Public MustInherit Class _ContratoSocialHistorico
	Inherits UAU.DAL.SqlClientEntity

	''' <summary>
	''' Each property returns the ADODB parameter for one column, named "@" plus the column name.
	''' Type and size here must match the column, for example VarChar 8 for UsrCad_csh and VarChar
	''' 500 for Descricao_csh.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class Parameters

		''' <summary>
		''' The factory is called again on every read, so nothing is cached here. Each caller gets
		''' the parameter from that call. Size 0 is passed for each non-text column in this class.
		''' Only the two VarChar columns give a length.
		''' </summary>
		Public Shared ReadOnly Property NumHist_csh As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumHist_csh", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' SmallInt matches the Int16 used by the typed Empresa_csh property and by the key
		''' arguments of LoadByPrimaryKey and Delete.
		''' </summary>
		Public Shared ReadOnly Property Empresa_csh As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_csh", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' The length 500 is the only size given for this column in this class.
		''' </summary>
		Public Shared ReadOnly Property Descricao_csh As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_csh", System.Data.SqlDbType.VarChar, 500)
			End Get
		End Property

		''' <summary>
		''' Int, like NumHist_csh, matching the Int32 typed property.
		''' </summary>
		Public Shared ReadOnly Property AlteracaoContratual_csh As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AlteracaoContratual_csh", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' DataRegistro_csh and DataCad_csh are the two DateTime columns. Both are passed with size
		''' 0.
		''' </summary>
		Public Shared ReadOnly Property DataRegistro_csh As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataRegistro_csh", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		''' <summary>
		''' This is the only parameter built from an ADODB DataTypeEnum value instead of a
		''' SqlDbType, and the only one with a fourth argument, the Short literal 6S.
		''' </summary>
		Public Shared ReadOnly Property ValTotalContrato_csh As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValTotalContrato_csh", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
			End Get
		End Property

		''' <summary>
		''' Length 8 must hold whatever UsrCad_csh stores, because this parameter is used for
		''' inserts and updates of that column.
		''' </summary>
		Public Shared ReadOnly Property UsrCad_csh As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_csh", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		''' <summary>
		''' Same shape as DataRegistro_csh.
		''' </summary>
		Public Shared ReadOnly Property DataCad_csh As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_csh", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
	
	''' <summary>
	''' These names must equal the table's column names. Join conditions are keyed by them, and
	''' where and aggregate parameters use them as the column.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public class ColumnNames		
		''' <summary>
		''' Where and aggregate parameters, and the tear-off join conditions, take their column from
		''' these constants. The string literals in ContratoSocialHistoricoColumnNames must stay
		''' equal to them.
		''' </summary>
		Public Const NumHist_csh As String = "NumHist_csh"
		Public Const Empresa_csh As String = "Empresa_csh"
		Public Const Descricao_csh As String = "Descricao_csh"
		Public Const AlteracaoContratual_csh As String = "AlteracaoContratual_csh"
		Public Const DataRegistro_csh As String = "DataRegistro_csh"
		Public Const ValTotalContrato_csh As String = "ValTotalContrato_csh"
		Public Const UsrCad_csh As String = "UsrCad_csh"
		Public Const DataCad_csh As String = "DataCad_csh"

	End Class


    ''' <summary>
    ''' QuerySource is set before any other member can read it. Where, aggregate and command code
    ''' all take the table name from it.
    ''' </summary>
    Public Sub New()
        ' This table name is used by every statement built in this class, and by the where and
        ' aggregate parameters added to the query.
        MyBase.QuerySource = "ContratoSocialHistorico"
    End Sub

    ''' <summary>
    ''' Kept as a separate override so that the Info overload of AddNew further down sits beside it,
    ''' and both reach MyBase.AddNew.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns whatever LoadFromSql reports for the load.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Nothing is passed as the parameter list because the statement has no placeholders.
        Dim parametros As ListDictionary = Nothing
        ' No parameters and no WHERE, so every row of the table is loaded. The table name is not
        ' bracketed here, unlike the other statements.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Both key parts are required. The parameters are added as NumHist_csh, then Empresa_csh.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_csh As System.Int16, ByVal NumHist_csh As System.Int32) As Boolean

        ' The dictionary is keyed by the Parameter objects and holds the argument values.
        ' CriaDeclaracaoParametros and LoadFromSql both read it.
        Dim parametros As ListDictionary = New ListDictionary()
        ' Starts empty and is filled only after the SELECT text below has been built.
        Dim wherePrimaryKey As String = ""

        ' NumHist_csh is added first, the same order GetDeleteCommand uses for its key parameters.
        parametros.Add(_ContratoSocialHistorico.Parameters.NumHist_csh, NumHist_csh)
        parametros.Add(_ContratoSocialHistorico.Parameters.Empresa_csh, Empresa_csh)


        ' The declarations built from the parameters come before the SELECT in the same command
        ' text.
        Dim SQL As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' At this point wherePrimaryKey is still empty, so this text ends with "WHERE ". The
        ' condition is concatenated in the LoadFromSql call further down.
        SQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey

        ' Taken from the base class. GetDeleteCommand uses the same call, so loading and deleting
        ' by key use the same condition text.
        wherePrimaryKey = GetWherePrimaryKey()

        ' The final text is the parameter declarations, then "SELECT * FROM
        ' [ContratoSocialHistorico] WHERE ", then the key condition, run as plain command text.
        Return MyBase.LoadFromSql(SQL & wherePrimaryKey, parametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Created on first call and then reused. ColumnNames is hidden from COM, so COM callers read
    ''' the same names through the properties of this class instead.
    ''' </summary>
    Public Function ColumnNamesCOM() As _ContratoSocialHistorico.ContratoSocialHistoricoColumnNames
        ' The first call stores the instance in mg, and later calls return it.
        If (mg Is Nothing) Then
            mg = New _ContratoSocialHistorico.ContratoSocialHistoricoColumnNames
        End If

        Return mg
    End Function

    ''' <summary>
    ''' Exposed to COM. Each property returns the literal column name, matching the constant of the
    ''' same name in ColumnNames.
    ''' </summary>
    <ComClass()>
    Public class ContratoSocialHistoricoColumnNames

		''' <summary>
		''' ComClassAttribute needs a public constructor without parameters so that COM clients can
		''' create the class.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Each getter returns a fixed literal. Renaming a column means changing the literal here,
		''' the constant in ColumnNames and the parameter name together.
		''' </summary>
		Public ReadOnly Property NumHist_csh As String
			Get
				Return "NumHist_csh"
			End Get
		End Property

		Public ReadOnly Property Empresa_csh As String
			Get
				Return "Empresa_csh"
			End Get
		End Property

		Public ReadOnly Property Descricao_csh As String
			Get
				Return "Descricao_csh"
			End Get
		End Property

		Public ReadOnly Property AlteracaoContratual_csh As String
			Get
				Return "AlteracaoContratual_csh"
			End Get
		End Property

		Public ReadOnly Property DataRegistro_csh As String
			Get
				Return "DataRegistro_csh"
			End Get
		End Property

		Public ReadOnly Property ValTotalContrato_csh As String
			Get
				Return "ValTotalContrato_csh"
			End Get
		End Property

		Public ReadOnly Property UsrCad_csh As String
			Get
				Return "UsrCad_csh"
			End Get
		End Property

		Public ReadOnly Property DataCad_csh As String
			Get
				Return "DataCad_csh"
			End Get
		End Property

	End Class

	''' <summary>
	''' Stays Nothing until ColumnNamesCOM is first called, then holds the one instance that method
	''' returns.
	''' </summary>
	Private mg As  _ContratoSocialHistorico.ContratoSocialHistoricoColumnNames = Nothing
	''' <summary>
	''' One Field slot per column, passed to GetField together with the column name by the typed
	''' properties below.
	''' </summary>
	Private Class MyFields				
		''' <summary>
		''' Each slot starts as Nothing. The typed property of the same name hands it to GetField
		''' along with the column name.
		''' </summary>
		Public Property NumHist_csh As UAUADODB.Field		
		Public Property Empresa_csh As UAUADODB.Field		
		Public Property Descricao_csh As UAUADODB.Field		
		Public Property AlteracaoContratual_csh As UAUADODB.Field		
		Public Property DataRegistro_csh As UAUADODB.Field		
		Public Property ValTotalContrato_csh As UAUADODB.Field		
		Public Property UsrCad_csh As UAUADODB.Field		
		Public Property DataCad_csh As UAUADODB.Field		
	End Class
	''' <summary>
	''' Each entity instance has its own set of slots, created with the entity.
	''' </summary>
	Private fields As MyFields = new MyFields()

	''' <summary>
	''' Reads and writes go to the current row of the recordset. GetField resolves the column, and
	''' GetInteger or SetInteger converts the value.
	''' </summary>
	Public Overridable Property NumHist_csh As System.Int32
		Get
			Return Me.GetInteger(Me.GetField(fields.NumHist_csh, "NumHist_csh"))
		End Get
		Set
			Me.SetInteger(Me.GetField(fields.NumHist_csh, "NumHist_csh"), Value)
		End Set
	End Property

	''' <summary>
	''' Int16 here matches the SmallInt parameter and the Int16 key arguments elsewhere in the
	''' class.
	''' </summary>
	Public Overridable Property Empresa_csh As System.Int16
		Get
			Return Me.GetShort(Me.GetField(fields.Empresa_csh, "Empresa_csh"))
		End Get
		Set
			Me.SetShort(Me.GetField(fields.Empresa_csh, "Empresa_csh"), Value)
		End Set
	End Property

	''' <summary>
	''' Both getter and setter work on the raw value. The rule that turns "" into null belongs only
	''' to s_Descricao_csh.
	''' </summary>
	Public Overridable Property Descricao_csh As System.String
		Get
			Return Me.GetString(Me.GetField(fields.Descricao_csh, "Descricao_csh"))
		End Get
		Set
			Me.SetString(Me.GetField(fields.Descricao_csh, "Descricao_csh"), Value)
		End Set
	End Property

	''' <summary>
	''' Same access path as NumHist_csh, through the AlteracaoContratual_csh slot.
	''' </summary>
	Public Overridable Property AlteracaoContratual_csh As System.Int32
		Get
			Return Me.GetInteger(Me.GetField(fields.AlteracaoContratual_csh, "AlteracaoContratual_csh"))
		End Get
		Set
			Me.SetInteger(Me.GetField(fields.AlteracaoContratual_csh, "AlteracaoContratual_csh"), Value)
		End Set
	End Property

	''' <summary>
	''' Through this typed property a null column cannot be told apart from a value.
	''' s_DataRegistro_csh and IsColumnNull check for null first.
	''' </summary>
	Public Overridable Property DataRegistro_csh As System.DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataRegistro_csh, "DataRegistro_csh"))
		End Get
		Set
			Me.SetDateTime(Me.GetField(fields.DataRegistro_csh, "DataRegistro_csh"), Value)
		End Set
	End Property

	''' <summary>
	''' Double, matching the adDouble parameter built for this column.
	''' </summary>
	Public Overridable Property ValTotalContrato_csh As System.Double
		Get
			Return Me.GetDouble(Me.GetField(fields.ValTotalContrato_csh, "ValTotalContrato_csh"))
		End Get
		Set
			Me.SetDouble(Me.GetField(fields.ValTotalContrato_csh, "ValTotalContrato_csh"), Value)
		End Set
	End Property

	''' <summary>
	''' The value written here must fit the VarChar 8 parameter when the row is saved.
	''' </summary>
	Public Overridable Property UsrCad_csh As System.String
		Get
			Return Me.GetString(Me.GetField(fields.UsrCad_csh, "UsrCad_csh"))
		End Get
		Set
			Me.SetString(Me.GetField(fields.UsrCad_csh, "UsrCad_csh"), Value)
		End Set
	End Property

	''' <summary>
	''' ValidaDadosNotNull treats the default DateTime as missing for this column, so Info-based
	''' saves need a real date here.
	''' </summary>
	Public Overridable Property DataCad_csh As System.DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataCad_csh, "DataCad_csh"))
		End Get
		Set
			Me.SetDateTime(Me.GetField(fields.DataCad_csh, "DataCad_csh"), Value)
		End Set
	End Property

	''' <summary>
	''' An empty string stands for null in both directions. A null column reads as "", and assigning
	''' "" sets the column to null instead of parsing it.
	''' </summary>
	Public Overridable Property s_NumHist_csh As System.String
		Get
			' The null test runs before the conversion, so GetIntegerAsString is reached only when
			' the column holds a value.
			If Me.IsColumnNull("NumHist_csh") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumHist_csh, "NumHist_csh"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull("NumHist_csh")
			Else
				' The parsed value goes through the typed NumHist_csh setter, so it reaches the
				' column by the same SetInteger path as a direct assignment.
				Me.NumHist_csh = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same empty-means-null rule as s_NumHist_csh, converting through the Int16 helpers.
	''' </summary>
	Public Overridable Property s_Empresa_csh As System.String
		Get
			If Me.IsColumnNull("Empresa_csh") Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(Me.GetField(fields.Empresa_csh, "Empresa_csh"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull("Empresa_csh")
			Else
				' The text must convert to an Int16, because the result is assigned to the Int16
				' typed property.
				Me.Empresa_csh = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_csh As System.String
		Get
			If Me.IsColumnNull("Descricao_csh") Then
				Return String.Empty
			Else
				' A stored empty string and a null column both read back as "" through this
				' getter.
				Return Me.GetStringAsString(Me.GetField(fields.Descricao_csh, "Descricao_csh"))
			End If
		End Get
		Set
			' Assigning "" stores null, not an empty description. Through this property an empty
			' text cannot be kept apart from a missing one.
			If String.Empty = Value Then
				Me.SetColumnNull("Descricao_csh")
			Else
				Me.Descricao_csh = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the same pattern as s_NumHist_csh, through the AlteracaoContratual_csh slot.
	''' </summary>
	Public Overridable Property s_AlteracaoContratual_csh As System.String
		Get
			If Me.IsColumnNull("AlteracaoContratual_csh") Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.AlteracaoContratual_csh, "AlteracaoContratual_csh"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull("AlteracaoContratual_csh")
			Else
				' The converted Int32 is assigned through the typed property, not written to the
				' field directly.
				Me.AlteracaoContratual_csh = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Dates travel as text here. GetDateTimeAsString formats the value on read, and
	''' SetDateTimeAsString converts the text back on write.
	''' </summary>
	Public Overridable Property s_DataRegistro_csh As System.String
		Get
			If Me.IsColumnNull("DataRegistro_csh") Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataRegistro_csh, "DataRegistro_csh"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull("DataRegistro_csh")
			Else
				' Non-empty text is converted by SetDateTimeAsString before it reaches the typed
				' DateTime setter.
				Me.DataRegistro_csh = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The Double column travels as text through GetDoubleAsString and SetDoubleAsString.
	''' </summary>
	Public Overridable Property s_ValTotalContrato_csh As System.String
		Get
			If Me.IsColumnNull("ValTotalContrato_csh") Then
				Return String.Empty
			Else
				Return Me.GetDoubleAsString(Me.GetField(fields.ValTotalContrato_csh, "ValTotalContrato_csh"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull("ValTotalContrato_csh")
			Else
				' Only the empty string is treated as null. Any other text goes to
				' SetDoubleAsString for conversion.
				Me.ValTotalContrato_csh = Me.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_csh As System.String
		Get
			If Me.IsColumnNull("UsrCad_csh") Then
				Return String.Empty
			Else
				' As with s_Descricao_csh, a stored "" and a null both read back as "".
				Return Me.GetStringAsString(Me.GetField(fields.UsrCad_csh, "UsrCad_csh"))
			End If
		End Get
		Set
			' Same rule as s_Descricao_csh: "" is stored as null.
			If String.Empty = Value Then
				Me.SetColumnNull("UsrCad_csh")
			Else
				Me.UsrCad_csh = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Null handling is the same as s_DataRegistro_csh.
	''' </summary>
	Public Overridable Property s_DataCad_csh As System.String
		Get
			If Me.IsColumnNull("DataCad_csh") Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_csh, "DataCad_csh"))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull("DataCad_csh")
			Else
				' The converted date goes through the typed DataCad_csh setter.
				Me.DataCad_csh = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

    ''' <summary>
    ''' Created on first read and then reused, so all conditions added through Where for this entity
    ''' go to the same WhereClause and its caches.
    ''' </summary>
    Public ReadOnly Property Where() As _ContratoSocialHistorico.WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New _ContratoSocialHistorico.WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
    ''' <summary>
    ''' Stays Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As _ContratoSocialHistorico.WhereClause = Nothing

    ''' <summary>
    ''' Same lazy pattern as Where: one AggregateClause per entity, created on first read.
    ''' </summary>
    Public ReadOnly Property Aggregate() As _ContratoSocialHistorico.AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New _ContratoSocialHistorico.AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
    ''' <summary>
    ''' Stays Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As _ContratoSocialHistorico.AggregateClause = Nothing

    #Region "Where Clause"
    ''' <summary>
    ''' Builds where conditions for this table. The cached properties add each column at most once,
    ''' and TearOff adds a new condition on every read.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Builds a fresh condition on each read. The WhereClause properties use it to fill their
        ''' caches.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public class TearOffWhereParameter

            ''' <summary>
            ''' The clause gives access to the entity whose Query and QuerySource receive the
            ''' conditions.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        

            ''' <summary>
            ''' Every read creates a new Equals condition and adds it to the entity's query. Reading
            ''' the same column twice through TearOff adds two conditions on that column.
            ''' </summary>
            Public ReadOnly Property NumHist_csh() As WhereParameter
                Get
                    ' The condition pairs the column name from ColumnNames with the typed
                    ' parameter from Parameters and compares them with Equal.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumHist_csh, Parameters.NumHist_csh, WhereParameter.Operand.Equal)
                    ' Registered under the entity's QuerySource, so the condition is tied to the
                    ' ContratoSocialHistorico table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    ' The same object that was registered is returned, so a caller setting its
                    ' value changes the condition already in the query.
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Empresa_csh() As WhereParameter
                Get
                    ' Same steps as NumHist_csh, with the SmallInt Empresa_csh parameter.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Empresa_csh, Parameters.Empresa_csh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Descricao_csh() As WhereParameter
                Get
                    ' Same steps, with the VarChar 500 parameter.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Descricao_csh, Parameters.Descricao_csh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property AlteracaoContratual_csh() As WhereParameter
                Get
                    ' Same steps, for the AlteracaoContratual_csh column.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.AlteracaoContratual_csh, Parameters.AlteracaoContratual_csh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataRegistro_csh() As WhereParameter
                Get
                    ' Same steps, with the DateTime parameter for DataRegistro_csh.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataRegistro_csh, Parameters.DataRegistro_csh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ValTotalContrato_csh() As WhereParameter
                Get
                    ' Same steps, with the adDouble parameter.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ValTotalContrato_csh, Parameters.ValTotalContrato_csh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property UsrCad_csh() As WhereParameter
                Get
                    ' Same steps, with the VarChar 8 parameter.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrCad_csh, Parameters.UsrCad_csh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DataCad_csh() As WhereParameter
                Get
                    ' Same steps, for DataCad_csh.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataCad_csh, Parameters.DataCad_csh, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property


            ''' <summary>
            ''' Set once in the constructor. Every property goes through it to reach the entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class
        #End Region	

        ''' <summary>
        ''' The nested tear-off reads _entity.Query and _entity.QuerySource through this field. A
        ''' WhereClause must therefore be built with the entity it filters.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        ''' <summary>
        ''' The first read adds one condition through TearOff and caches it. Later reads return the
        ''' cached object without adding more. Reading Where.NumHist_csh three times leaves one
        ''' condition in the query, while reading TearOff.NumHist_csh three times leaves three.
        ''' </summary>
        Public ReadOnly Property NumHist_csh() As WhereParameter 
            Get
                If _NumHist_csh_W Is Nothing Then
                    _NumHist_csh_W = TearOff.NumHist_csh
                End If
                Return _NumHist_csh_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as NumHist_csh, for Empresa_csh.
        ''' </summary>
        Public ReadOnly Property Empresa_csh() As WhereParameter 
            Get
                If _Empresa_csh_W Is Nothing Then
                    _Empresa_csh_W = TearOff.Empresa_csh
                End If
                Return _Empresa_csh_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for Descricao_csh.
        ''' </summary>
        Public ReadOnly Property Descricao_csh() As WhereParameter 
            Get
                If _Descricao_csh_W Is Nothing Then
                    _Descricao_csh_W = TearOff.Descricao_csh
                End If
                Return _Descricao_csh_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for AlteracaoContratual_csh.
        ''' </summary>
        Public ReadOnly Property AlteracaoContratual_csh() As WhereParameter 
            Get
                If _AlteracaoContratual_csh_W Is Nothing Then
                    _AlteracaoContratual_csh_W = TearOff.AlteracaoContratual_csh
                End If
                Return _AlteracaoContratual_csh_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for DataRegistro_csh.
        ''' </summary>
        Public ReadOnly Property DataRegistro_csh() As WhereParameter 
            Get
                If _DataRegistro_csh_W Is Nothing Then
                    _DataRegistro_csh_W = TearOff.DataRegistro_csh
                End If
                Return _DataRegistro_csh_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for ValTotalContrato_csh.
        ''' </summary>
        Public ReadOnly Property ValTotalContrato_csh() As WhereParameter 
            Get
                If _ValTotalContrato_csh_W Is Nothing Then
                    _ValTotalContrato_csh_W = TearOff.ValTotalContrato_csh
                End If
                Return _ValTotalContrato_csh_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for UsrCad_csh.
        ''' </summary>
        Public ReadOnly Property UsrCad_csh() As WhereParameter 
            Get
                If _UsrCad_csh_W Is Nothing Then
                    _UsrCad_csh_W = TearOff.UsrCad_csh
                End If
                Return _UsrCad_csh_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for DataCad_csh.
        ''' </summary>
        Public ReadOnly Property DataCad_csh() As WhereParameter 
            Get
                If _DataCad_csh_W Is Nothing Then
                    _DataCad_csh_W = TearOff.DataCad_csh
                End If
                Return _DataCad_csh_W
            End Get
        End Property


        ''' <summary>
        ''' One cache per column. Each is Nothing until its property is read and again after
        ''' WhereClauseReset.
        ''' </summary>
        Private _NumHist_csh_W As WhereParameter = Nothing
        Private _Empresa_csh_W As WhereParameter = Nothing
        Private _Descricao_csh_W As WhereParameter = Nothing
        Private _AlteracaoContratual_csh_W As WhereParameter = Nothing
        Private _DataRegistro_csh_W As WhereParameter = Nothing
        Private _ValTotalContrato_csh_W As WhereParameter = Nothing
        Private _UsrCad_csh_W As WhereParameter = Nothing
        Private _DataCad_csh_W As WhereParameter = Nothing

        ''' <summary>
        ''' The cached parameters and the query's where list are cleared together. Clearing only one
        ''' side would leave a cached parameter that is no longer in the query, or a condition in
        ''' the query that has no cached parameter.
        ''' </summary>
        Public Sub WhereClauseReset()

        ' Once a cache is cleared, the next property read goes back through TearOff and adds a new
        ' condition.
        _NumHist_csh_W = Nothing
        _Empresa_csh_W = Nothing
        _Descricao_csh_W = Nothing
        _AlteracaoContratual_csh_W = Nothing
        _DataRegistro_csh_W = Nothing
        _ValTotalContrato_csh_W = Nothing
        _UsrCad_csh_W = Nothing
        _DataCad_csh_W = Nothing
            ' After the flush the query holds no where conditions, including any added through
            ' TearOff alone.
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' One tear-off per clause, created on first use and bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class
    #End Region	

    #Region "Aggregate Clause"
    ''' <summary>
    ''' Same structure as WhereClause, but the parameters go to the query's aggregate list. That
    ''' list takes no table name.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' The entity supplies the Query whose aggregate list this clause fills.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "TearOff's"
        <ComVisibleAttribute(False)>
        Public class TearOffAggregateParameter

            ''' <summary>
            ''' Holds the owning clause, and through it the entity.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        ''' <summary>
        ''' Every read adds a new aggregate parameter to the query.
        ''' </summary>
        public ReadOnly Property NumHist_csh() As AggregateParameter
            Get
                ' The aggregate parameter takes only the column name and the typed parameter. No
                ' operand is involved, unlike the where conditions.
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumHist_csh, Parameters.NumHist_csh)
                ' Added to the query on each read, with no check for an existing aggregate on the
                ' same column.
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        public ReadOnly Property Empresa_csh() As AggregateParameter
            Get
                ' Same steps, for Empresa_csh.
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_csh, Parameters.Empresa_csh)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        public ReadOnly Property Descricao_csh() As AggregateParameter
            Get
                ' Same steps, for Descricao_csh.
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_csh, Parameters.Descricao_csh)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        public ReadOnly Property AlteracaoContratual_csh() As AggregateParameter
            Get
                ' Same steps, for AlteracaoContratual_csh.
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.AlteracaoContratual_csh, Parameters.AlteracaoContratual_csh)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        public ReadOnly Property DataRegistro_csh() As AggregateParameter
            Get
                ' Same steps, for DataRegistro_csh.
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataRegistro_csh, Parameters.DataRegistro_csh)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        public ReadOnly Property ValTotalContrato_csh() As AggregateParameter
            Get
                ' Same steps, for ValTotalContrato_csh.
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ValTotalContrato_csh, Parameters.ValTotalContrato_csh)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        public ReadOnly Property UsrCad_csh() As AggregateParameter
            Get
                ' Same steps, for UsrCad_csh.
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_csh, Parameters.UsrCad_csh)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property

        public ReadOnly Property DataCad_csh() As AggregateParameter
            Get
                ' Same steps, for DataCad_csh.
                Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_csh, Parameters.DataCad_csh)
                Me._clause._entity.Query.AddAggregateParameter(parametro)
                Return parametro
            End Get
        End Property


            Private _clause as AggregateClause
        End Class
        #End Region	

        ''' <summary>
        ''' The first read adds one aggregate through TearOff, and later reads return it. Repeated
        ''' reads of Aggregate.NumHist_csh leave a single aggregate on that column.
        ''' </summary>
        Public ReadOnly Property NumHist_csh() As AggregateParameter 
            Get
                If _NumHist_csh_W Is Nothing Then
                    _NumHist_csh_W = TearOff.NumHist_csh
                End If
                Return _NumHist_csh_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for Empresa_csh.
        ''' </summary>
        Public ReadOnly Property Empresa_csh() As AggregateParameter 
            Get
                If _Empresa_csh_W Is Nothing Then
                    _Empresa_csh_W = TearOff.Empresa_csh
                End If
                Return _Empresa_csh_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for Descricao_csh.
        ''' </summary>
        Public ReadOnly Property Descricao_csh() As AggregateParameter 
            Get
                If _Descricao_csh_W Is Nothing Then
                    _Descricao_csh_W = TearOff.Descricao_csh
                End If
                Return _Descricao_csh_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for AlteracaoContratual_csh.
        ''' </summary>
        Public ReadOnly Property AlteracaoContratual_csh() As AggregateParameter 
            Get
                If _AlteracaoContratual_csh_W Is Nothing Then
                    _AlteracaoContratual_csh_W = TearOff.AlteracaoContratual_csh
                End If
                Return _AlteracaoContratual_csh_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for DataRegistro_csh.
        ''' </summary>
        Public ReadOnly Property DataRegistro_csh() As AggregateParameter 
            Get
                If _DataRegistro_csh_W Is Nothing Then
                    _DataRegistro_csh_W = TearOff.DataRegistro_csh
                End If
                Return _DataRegistro_csh_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for ValTotalContrato_csh.
        ''' </summary>
        Public ReadOnly Property ValTotalContrato_csh() As AggregateParameter 
            Get
                If _ValTotalContrato_csh_W Is Nothing Then
                    _ValTotalContrato_csh_W = TearOff.ValTotalContrato_csh
                End If
                Return _ValTotalContrato_csh_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for UsrCad_csh.
        ''' </summary>
        Public ReadOnly Property UsrCad_csh() As AggregateParameter 
            Get
                If _UsrCad_csh_W Is Nothing Then
                    _UsrCad_csh_W = TearOff.UsrCad_csh
                End If
                Return _UsrCad_csh_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for DataCad_csh.
        ''' </summary>
        Public ReadOnly Property DataCad_csh() As AggregateParameter 
            Get
                If _DataCad_csh_W Is Nothing Then
                    _DataCad_csh_W = TearOff.DataCad_csh
                End If
                Return _DataCad_csh_W
            End Get
        End Property


        ''' <summary>
        ''' These caches have the same names as the WhereClause ones but belong to AggregateClause,
        ''' so resetting one clause leaves the other alone.
        ''' </summary>
        Private _NumHist_csh_W As AggregateParameter = Nothing
        Private _Empresa_csh_W As AggregateParameter = Nothing
        Private _Descricao_csh_W As AggregateParameter = Nothing
        Private _AlteracaoContratual_csh_W As AggregateParameter = Nothing
        Private _DataRegistro_csh_W As AggregateParameter = Nothing
        Private _ValTotalContrato_csh_W As AggregateParameter = Nothing
        Private _UsrCad_csh_W As AggregateParameter = Nothing
        Private _DataCad_csh_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and the query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumHist_csh_W = Nothing
        _Empresa_csh_W = Nothing
        _Descricao_csh_W = Nothing
        _AlteracaoContratual_csh_W = Nothing
        _DataRegistro_csh_W = Nothing
        _ValTotalContrato_csh_W = Nothing
        _UsrCad_csh_W = Nothing
        _DataCad_csh_W = Nothing
            ' After this the query has no aggregate parameters, whichever property or tear-off
            ' added them.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Created on first read and bound to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    End Class
    #End Region	

#Region "Command Generators"
    ''' <summary>
    ''' Builds the INSERT for the current row from the eight parameters appended by
    ''' CreateParameters. Every column is listed, including both key fields.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim fields As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim values As System.Text.StringBuilder = New System.Text.StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The parameters have to be on the command before the loop, which reads their names to
        ' build the column list.
        Me.CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        ' One bracketed column and one "?" are added for each parameter, in append order.
        For Each p In cmd.Parameters
            fields.Append("[")
            ' The column name is the parameter name with "@" removed, so each parameter name must
            ' equal its column name after that prefix.
            fields.Append(p.Name.Replace("@", ""))
            fields.Append("],")
            ' Each placeholder is "?" with no name, so values are matched only by position.
            values.Append("?,")

        Next

        ' Columns and "?" placeholders are paired by position, so the order in CreateParameters
        ' sets which value goes to which column. ToString(0, Length - 1) drops the trailing comma.
        ' With eight parameters this gives "[NumHist_csh],...,[DataCad_csh]" and
        ' "?,?,?,?,?,?,?,?".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1))

        ' The command has no connection set here. Only its type, parameters and text are filled
        ' in.
        Return cmd

    End Function

    ''' <summary>
    ''' The SET and WHERE text comes from the base class's GetSQLUpdate, given the full parameter
    ''' collection, key fields included.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType =UAUADODB.CommandTypeEnum.adCmdText

        ' The update uses the same eight parameters, in the order set by CreateParameters.
        Me.CreateParameters(cmd)

        ' GetSQLUpdate receives the parameters in the order CreateParameters appended them.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, NumHist_csh then Empresa_csh, the same order
    ''' LoadByPrimaryKey uses.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim whereSql As New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType =UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.NumHist_csh)

        cmd.Parameters.Append(Parameters.Empresa_csh)


        ' This overload takes the command itself. As in LoadByPrimaryKey, the declarations come
        ' before the statement in a single command text.
        cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The condition comes from GetWherePrimaryKey, so it matches the condition used when
        ' loading by key.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The append order is the column order of the INSERT and the parameter order given to
    ''' GetSQLUpdate. Values are bound by position, so reordering these lines changes which value
    ''' goes to which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	' The key fields NumHist_csh and Empresa_csh come first, followed by the data columns.
	cmd.Parameters.Append(Parameters.NumHist_csh)
	cmd.Parameters.Append(Parameters.Empresa_csh)
	cmd.Parameters.Append(Parameters.Descricao_csh)
	cmd.Parameters.Append(Parameters.AlteracaoContratual_csh)
	cmd.Parameters.Append(Parameters.DataRegistro_csh)
	cmd.Parameters.Append(Parameters.ValTotalContrato_csh)
	cmd.Parameters.Append(Parameters.UsrCad_csh)
	cmd.Parameters.Append(Parameters.DataCad_csh)
    End Sub

	
    ''' <summary>
    ''' The key is Empresa_csh plus NumHist_csh. A row is identified only by both fields together.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
	
	' Both names must match ColumnNames entries and the typed properties, since the base class
	' looks up key values by these strings.
	Return New String() {
			"Empresa_csh",
			"NumHist_csh"}
    End Function

#End Region

#Region "Busisness Extension"
    ''' <summary>
    ''' Moves the recordset cursor to a zero-based row, clamping Index to the first or last row.
    ''' With an empty recordset, Index 0 takes the first branch. Rewind runs and the loop from 0 to
    ''' -2 does not execute.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' If Index is RowCount or more, the cursor moves RowCount - 1 times from the first row
        ' and ends on the last row. With 3 rows and Index 5, that is two MoveNext calls.
        If Index >= MyBase.RowCount Then
            ' Every branch starts from Rewind, so the result does not depend on where the cursor
            ' was before.
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Index 0 and any negative Index both land on the first row.
            MyBase.Rewind()
        Else
            ' For 0 < Index < RowCount the loop runs Index times, which leaves the cursor on the
            ' zero-based row Index. Index 2 gives two MoveNext calls and lands on the third row.
            MyBase.Rewind()
            ' Index is passed ByVal, so the caller's variable is not changed by this decrement.
            Index = Index - 1
            For i As Integer = 0 To Index
                MyBase.MoveNext()
            Next
        End If

    End Sub
#End Region

#Region "Joins"
	
    ''' <summary>
    ''' The same JoinsProxy instance is returned on every read for this entity.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created and registered with the query only on the first read. Later
            ' reads return that same instance, so joins added through it stay attached to the
            ' query.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Keeps the join list of ListJoinsParameter and shadows Item so that lookups by alias return
    ''' this table's JoinClause wrapper.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Each read wraps the stored JoinParameter in a new JoinClause, so the cached _J fields do
        ''' not survive between reads of Item. Duplicate conditions are still avoided because
        ''' TearOffJoinParameter first looks the column up in JoinConditions. Returns Nothing when
        ''' no join has that alias.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' The alias check runs before indexing, so an unknown alias returns Nothing
                ' instead of reaching the base indexer.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and adds the typed column conditions of this table to it. Result
    ''' columns can be added and cleared here, and conditions removed with the protected
    ''' ClearJoinConditions.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' Looks up or creates conditions directly in the wrapped JoinParameter's JoinConditions,
        ''' keyed by column name.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public class TearOffJoinParameter		

            Public Sub New(ByVal clause as JoinParameter)
                Me._clause = clause
            End Sub

		
            ''' <summary>
            ''' An existing condition for the column is reused. A new one compares with Equals
            ''' against this table, "ContratoSocialHistorico".
            ''' </summary>
            Public ReadOnly Property NumHist_csh() As JoinCondition
                Get
                    ' The lookup key is the bare column name. That is the same key
                    ' AddJoinCondition builds when it gets no FromJoinClause, so both paths can
                    ' return the same condition.
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumHist_csh) Then
                        condicao = _clause.JoinConditions(ColumnNames.NumHist_csh)
                    Else
                        ' The last argument names this table. AddJoinCondition passes Nothing in
                        ' that position.
                        condicao = New JoinCondition(ColumnNames.NumHist_csh, Parameters.NumHist_csh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialHistorico")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Empresa_csh() As JoinCondition
                Get
                    ' Same lookup-or-create steps, keyed by "Empresa_csh".
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_csh) Then
                        condicao = _clause.JoinConditions(ColumnNames.Empresa_csh)
                    Else
                        condicao = New JoinCondition(ColumnNames.Empresa_csh, Parameters.Empresa_csh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialHistorico")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Descricao_csh() As JoinCondition
                Get
                    ' Same steps, keyed by "Descricao_csh".
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_csh) Then
                        condicao = _clause.JoinConditions(ColumnNames.Descricao_csh)
                    Else
                        condicao = New JoinCondition(ColumnNames.Descricao_csh, Parameters.Descricao_csh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialHistorico")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property AlteracaoContratual_csh() As JoinCondition
                Get
                    ' Same steps, keyed by "AlteracaoContratual_csh".
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AlteracaoContratual_csh) Then
                        condicao = _clause.JoinConditions(ColumnNames.AlteracaoContratual_csh)
                    Else
                        condicao = New JoinCondition(ColumnNames.AlteracaoContratual_csh, Parameters.AlteracaoContratual_csh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialHistorico")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property DataRegistro_csh() As JoinCondition
                Get
                    ' Same steps, keyed by "DataRegistro_csh".
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataRegistro_csh) Then
                        condicao = _clause.JoinConditions(ColumnNames.DataRegistro_csh)
                    Else
                        condicao = New JoinCondition(ColumnNames.DataRegistro_csh, Parameters.DataRegistro_csh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialHistorico")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ValTotalContrato_csh() As JoinCondition
                Get
                    ' Same steps, keyed by "ValTotalContrato_csh".
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValTotalContrato_csh) Then
                        condicao = _clause.JoinConditions(ColumnNames.ValTotalContrato_csh)
                    Else
                        condicao = New JoinCondition(ColumnNames.ValTotalContrato_csh, Parameters.ValTotalContrato_csh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialHistorico")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property UsrCad_csh() As JoinCondition
                Get
                    ' Same steps, keyed by "UsrCad_csh".
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_csh) Then
                        condicao = _clause.JoinConditions(ColumnNames.UsrCad_csh)
                    Else
                        condicao = New JoinCondition(ColumnNames.UsrCad_csh, Parameters.UsrCad_csh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialHistorico")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property DataCad_csh() As JoinCondition
                Get
                    ' Same steps, keyed by "DataCad_csh".
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_csh) Then
                        condicao = _clause.JoinConditions(ColumnNames.DataCad_csh)
                    Else
                        condicao = New JoinCondition(ColumnNames.DataCad_csh, Parameters.DataCad_csh, "", WhereParameter.Operand.Equal, False, Nothing, "ContratoSocialHistorico")
                        _clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property


            Private _clause as JoinParameter
        End Class

        ''' <summary>
        ''' The JoinParameter is usually the one stored under an alias in JoinsProxy. Conditions and
        ''' result columns added here change that stored join.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
        ''' <summary>
        ''' Forwards the column name to the wrapped join as a result column from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears only the result columns. Join conditions are left in place.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition of this join, including those created through the tear-off or
        ''' AddJoinCondition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary and the _J caches are cleared together. Otherwise a cached property
            ' would go on returning a condition that is no longer in JoinConditions.
            _joinparameter.JoinConditions.Clear()
            _NumHist_csh_J = Nothing
            _Empresa_csh_J = Nothing
            _Descricao_csh_J = Nothing
            _AlteracaoContratual_csh_J = Nothing
            _DataRegistro_csh_J = Nothing
            _ValTotalContrato_csh_J = Nothing
            _UsrCad_csh_J = Nothing
            _DataCad_csh_J = Nothing
        End Sub

        ''' <summary>
        ''' Operand is used only when a new condition is created. If the key already exists, the
        ''' stored condition comes back with its original operand.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condicao As JoinCondition
            Dim key as string
            If FromJoinClause Is Nothing then
            ' With no FromJoinClause the key is the parameter name without "@". For "@Empresa_csh"
            ' that gives "Empresa_csh", the same key the tear-off uses.
            key = ColumnParameter.Name.Replace("@","")
            else
            ' With a FromJoinClause whose alias is "X", the parameter "@Empresa_csh" gives the key
            ' "[X].[Empresa_csh]". This keeps it apart from a bare "Empresa_csh" condition.
            key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(key) Then
                condicao = _joinparameter.JoinConditions(key)
            Else
                ' Unlike the tear-off conditions, this one gets Nothing as its table argument and
                ' uses the caller's operand.
                condicao = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing,nothing)
                _joinparameter.AddJoinCondition(condicao)
            End If

            Return condicao
        End Function

        ''' <summary>
        ''' Within one JoinClause instance, the first read fetches the condition through TearOff and
        ''' later reads return the cached object.
        ''' </summary>
        Public ReadOnly Property NumHist_csh() As JoinCondition 
            Get
                If _NumHist_csh_J Is Nothing Then
                    _NumHist_csh_J = TearOff.NumHist_csh
                End If
                Return _NumHist_csh_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for Empresa_csh.
        ''' </summary>
        Public ReadOnly Property Empresa_csh() As JoinCondition 
            Get
                If _Empresa_csh_J Is Nothing Then
                    _Empresa_csh_J = TearOff.Empresa_csh
                End If
                Return _Empresa_csh_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for Descricao_csh.
        ''' </summary>
        Public ReadOnly Property Descricao_csh() As JoinCondition 
            Get
                If _Descricao_csh_J Is Nothing Then
                    _Descricao_csh_J = TearOff.Descricao_csh
                End If
                Return _Descricao_csh_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for AlteracaoContratual_csh.
        ''' </summary>
        Public ReadOnly Property AlteracaoContratual_csh() As JoinCondition 
            Get
                If _AlteracaoContratual_csh_J Is Nothing Then
                    _AlteracaoContratual_csh_J = TearOff.AlteracaoContratual_csh
                End If
                Return _AlteracaoContratual_csh_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for DataRegistro_csh.
        ''' </summary>
        Public ReadOnly Property DataRegistro_csh() As JoinCondition 
            Get
                If _DataRegistro_csh_J Is Nothing Then
                    _DataRegistro_csh_J = TearOff.DataRegistro_csh
                End If
                Return _DataRegistro_csh_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for ValTotalContrato_csh.
        ''' </summary>
        Public ReadOnly Property ValTotalContrato_csh() As JoinCondition 
            Get
                If _ValTotalContrato_csh_J Is Nothing Then
                    _ValTotalContrato_csh_J = TearOff.ValTotalContrato_csh
                End If
                Return _ValTotalContrato_csh_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for UsrCad_csh.
        ''' </summary>
        Public ReadOnly Property UsrCad_csh() As JoinCondition 
            Get
                If _UsrCad_csh_J Is Nothing Then
                    _UsrCad_csh_J = TearOff.UsrCad_csh
                End If
                Return _UsrCad_csh_J
            End Get
        End Property

        ''' <summary>
        ''' Same caching, for DataCad_csh.
        ''' </summary>
        Public ReadOnly Property DataCad_csh() As JoinCondition 
            Get
                If _DataCad_csh_J Is Nothing Then
                    _DataCad_csh_J = TearOff.DataCad_csh
                End If
                Return _DataCad_csh_J
            End Get
        End Property

        ''' <summary>
        ''' These caches are Nothing after construction and after ClearJoinConditions.
        ''' </summary>
        Private _NumHist_csh_J As JoinCondition = Nothing
        Private _Empresa_csh_J As JoinCondition = Nothing
        Private _Descricao_csh_J As JoinCondition = Nothing
        Private _AlteracaoContratual_csh_J As JoinCondition = Nothing
        Private _DataRegistro_csh_J As JoinCondition = Nothing
        Private _ValTotalContrato_csh_J As JoinCondition = Nothing
        Private _UsrCad_csh_J As JoinCondition = Nothing
        Private _DataCad_csh_J As JoinCondition = Nothing

        ''' <summary>
        ''' Set once in the constructor. TearOff, AddJoinCondition and the result-column methods all
        ''' work on it.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Built from the same JoinParameter that this clause wraps, so conditions it adds land in
        ''' that join.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

    End Class

#End Region	

#Region "Validacao e Manutencao"

    ''' <summary>
    ''' Validation is limited to the not-null checks. The Catch only rethrows.
    ''' </summary>
    Private Sub ValidaDados(ByVal objContratoSocialHistoricoInfo As ContratoSocialHistoricoInfo)
        ' Called first by AddNew, Insert and Alter, so their other steps run only after the
        ' not-null checks pass.
        Try
            ValidaDadosNotNull(objContratoSocialHistoricoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Called by both Delete overloads with only the two key fields, before anything is removed.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Empresa_csh As System.Int16, ByVal NumHist_csh As System.Int32)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objContratoSocialHistoricoInfo As ContratoSocialHistoricoInfo)
        ' All missing fields are collected before throwing, each followed by a comma, for example
        ' "Descricao_csh,UsrCad_csh,". Only Nothing is rejected. An empty string passes, and the
        ' other fields are not checked here.
        Dim camposInvalidos As String = ""
        Try
            ' This check and the one below test for Nothing on the two text fields, so an empty
            ' string passes.
            If objContratoSocialHistoricoInfo.Descricao_csh Is Nothing Then
                camposInvalidos &= "Descricao_csh,"
            End If
            If objContratoSocialHistoricoInfo.UsrCad_csh Is Nothing Then
                camposInvalidos &= "UsrCad_csh,"
            End If
            ' A VB date literal holding only a time means 1 January of year 1 at midnight, which
            ' is the default DateTime. An unset DataCad_csh therefore counts as missing.
            If objContratoSocialHistoricoInfo.DataCad_csh = #12:00:00 AM# Then
                camposInvalidos &= "DataCad_csh,"
            End If
            If camposInvalidos <> "" Then
                ' The first argument is an empty string. The second carries the comma-terminated
                ' list of missing fields.
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads an Info into the recordset without touching the database. It either reuses the loaded
    ''' row with the same key or appends a new one, then copies every field onto the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objContratoSocialHistoricoInfo As ContratoSocialHistoricoInfo)
        Try
            ValidaDados(objContratoSocialHistoricoInfo)
            ' On an empty recordset there is nothing to search. Otherwise FindByPrimaryKey
            ' positions on a row with the same key. When one is found, the assignments below
            ' overwrite that row instead of adding a second row with the same key.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objContratoSocialHistoricoInfo)
                ' EOF after the search means no loaded row has this key, so a new row is appended.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' All later assignments go to the current row, whether that is the row found by key or
            ' the one just added.
            Me.NumHist_csh = objContratoSocialHistoricoInfo.NumHist_csh
            Me.Empresa_csh = objContratoSocialHistoricoInfo.Empresa_csh
            Me.Descricao_csh = objContratoSocialHistoricoInfo.Descricao_csh
            ' AlteracaoContratual_csh and DataRegistro_csh keep a null from the Info as a null
            ' column. The other fields are always copied as values.
            If objContratoSocialHistoricoInfo.IsColumnNull(objContratoSocialHistoricoInfo.ColumnNames().AlteracaoContratual_csh) Then
                MyBase.SetColumnNull(objContratoSocialHistoricoInfo.ColumnNames().AlteracaoContratual_csh)
            Else
                Me.AlteracaoContratual_csh = objContratoSocialHistoricoInfo.AlteracaoContratual_csh
            End If
            If objContratoSocialHistoricoInfo.IsColumnNull(objContratoSocialHistoricoInfo.ColumnNames().DataRegistro_csh) Then
                MyBase.SetColumnNull(objContratoSocialHistoricoInfo.ColumnNames().DataRegistro_csh)
            Else
                Me.DataRegistro_csh = objContratoSocialHistoricoInfo.DataRegistro_csh
            End If
            ' ValTotalContrato_csh, UsrCad_csh and DataCad_csh are copied as values, without the
            ' null check used for the two fields above.
            Me.ValTotalContrato_csh = objContratoSocialHistoricoInfo.ValTotalContrato_csh
            Me.UsrCad_csh = objContratoSocialHistoricoInfo.UsrCad_csh
            Me.DataCad_csh = objContratoSocialHistoricoInfo.DataCad_csh
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation comes first, and any exception passes to the caller unchanged through the
    ''' rethrowing Catch.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objContratoSocialHistoricoInfo As ContratoSocialHistoricoInfo)
        Try
            ' Required fields are checked before the base class runs the insert, so an Info
            ' missing any of them raises ExceptionValoresInvalidos and the insert is not
            ' attempted.
            ValidaDados(objContratoSocialHistoricoInfo)
            ' The base class receives the whole Info, not the recordset's current row.
            MyBase.Insert(objContratoSocialHistoricoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Alter(ByVal objContratoSocialHistoricoInfo As ContratoSocialHistoricoInfo)
        Try
            ' Same check as Insert, run before the base class alters the row.
            ValidaDados(objContratoSocialHistoricoInfo)
            ' As with Insert, the whole Info is passed to the base class.
            MyBase.Alter(objContratoSocialHistoricoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload that builds an Info from the key and passes it to the Info overload.
    ''' That overload does both the base deletion and the removal from the loaded rows.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_csh As System.Int16, ByVal NumHist_csh As System.Int32)
        Try
            ValidaDELETE(Empresa_csh, NumHist_csh)
            ' Only the two key fields are set on this Info before it is passed to the other Delete
            ' overload.
            Dim objInfo As ContratoSocialHistoricoInfo = New ContratoSocialHistoricoInfo()
            objInfo.NumHist_csh = NumHist_csh
            objInfo.Empresa_csh = Empresa_csh
            ' Resolves to the Info overload, so the database deletion and the recordset cleanup
            ' both happen through it.
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objContratoSocialHistoricoInfo As ContratoSocialHistoricoInfo)
        Dim objContratoSocialHistorico As New ContratoSocialHistorico()
        Try
            ValidaDELETE(objContratoSocialHistoricoInfo.Empresa_csh, objContratoSocialHistoricoInfo.NumHist_csh)
            ' This runs before the recordset is changed. If the base deletion throws, the rethrow
            ' skips the cleanup and the loaded rows are left as they were.
            MyBase.Delete(objContratoSocialHistoricoInfo)
            ' Rows are looked up and removed only when something is loaded. Position and filter
            ' are saved first because FindByPrimaryKey moves the cursor, and they are restored
            ' afterwards.
            If MyBase.RowCount <> 0 Then
                ' Runs only when rows are loaded, and is paired with RestaurarPosicaoFiltro after
                ' the search.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses an Info that holds only the two key fields.
                Dim objInfo As ContratoSocialHistoricoInfo = New ContratoSocialHistoricoInfo()
                objInfo.NumHist_csh = objContratoSocialHistoricoInfo.NumHist_csh
                objInfo.Empresa_csh = objContratoSocialHistoricoInfo.Empresa_csh
                ' The search uses only the two key fields, so the other values of the caller's
                ' Info play no part in the match.
                MyBase.FindByPrimaryKey(objInfo)
                If Not Me.DefaultView.EOF Then
                    ' Deletion and acceptance both use adAffectCurrent, so only the row found by
                    ' key is touched.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Accepts the change for the current row only, right after that row was
                    ' deleted.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Restores the saved position and filter whether or not a matching row was found.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info. With no current row, the Info is returned with the
    ''' defaults it got at construction.
    ''' </summary>
    Public Function GetInfoData() As ContratoSocialHistoricoInfo
        Dim objInfo As ContratoSocialHistoricoInfo = New ContratoSocialHistoricoInfo()
        ' This holds unless EOF or BOF is set, which happens when there is no current row. Then
        ' the returned Info keeps its defaults. Otherwise the values come from the current row.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Each value is read through the typed properties, so any conversion done by
            ' GetInteger, GetString and the others applies.
            objInfo.NumHist_csh = Me.NumHist_csh
            objInfo.Empresa_csh = Me.Empresa_csh
            objInfo.Descricao_csh = Me.Descricao_csh
            If Not MyBase.IsColumnNull("AlteracaoContratual_csh") Then
                objInfo.AlteracaoContratual_csh = Me.AlteracaoContratual_csh
            End If
            ' A null column here leaves the Info field at its default value.
            If Not MyBase.IsColumnNull("DataRegistro_csh") Then
                objInfo.DataRegistro_csh = Me.DataRegistro_csh
            End If
            ' The last three fields are copied without a null check, unlike
            ' AlteracaoContratual_csh and DataRegistro_csh above.
            objInfo.ValTotalContrato_csh = Me.ValTotalContrato_csh
            objInfo.UsrCad_csh = Me.UsrCad_csh
            objInfo.DataCad_csh = Me.DataCad_csh
        End If
        Return objInfo
    End Function

#End Region

End Class
