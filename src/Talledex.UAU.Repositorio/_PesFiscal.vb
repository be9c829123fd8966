' Maps the PesFiscal table onto an ADO recordset entity built on SqlClientEntity; the table has
' the integer key CodPes_pfis plus ten Boolean or Byte flags. Callers load rows with LoadAll or
' LoadByPrimaryKey, then read and write the current row through typed properties or string-typed
' s_ properties. The class builds the insert, update and delete commands for its base class. The
' names in ColumnNames and PesFiscalColumnNames, the parameters in Parameters, the list in
' CreateParameters and the slots in MyFields all cover the same eleven columns, so a column change
' must be made in every one of them. Where, Aggregate and Joins hand out lazily created helper
' objects that register conditions on the base class's shared Query object. The
' PesFiscalInfo-based AddNew, Insert, Alter and Delete overloads run ValidaDados on writes, and
' Delete also removes the matching row from the loaded recordset.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB


''' <summary>
''' Declared MustInherit, so it is only ever used through a derived class. All SQL it builds targets
''' the table named in QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _PesFiscal
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column for the current recordset. Each typed property passes its
    ''' slot to GetField together with the matching ColumnNames constant, so a slot and its name
    ''' must always travel as a pair.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Where Clause"
    ''' <summary>
    ''' These three are created on first use by Where, Aggregate and Joins and then reused for the
    ''' life of this entity. Conditions registered through them therefore build up on the base Query
    ''' until they are reset or cleared.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' LoadAll, LoadByPrimaryKey, GetInsertCommand, GetDeleteCommand and every where-parameter
    ''' registration read QuerySource. It must therefore hold the table name before any of those
    ''' run.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "PesFiscal"
    End Sub

    ''' <summary>
    ''' The first read creates a single WhereClause bound to this entity, and later reads return
    ''' that same object. Its per-column cache lasts across queries until WhereClauseReset is
    ''' called.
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
    ''' Works like Where: one AggregateClause per entity, created on first read. Its cached
    ''' aggregate parameters last until AggregateClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

	''' <summary>
	''' Supplies the ADO parameter for each column. Each parameter is named '@' plus the exact
	''' column name, because GetInsertCommand and AddJoinCondition strip the '@' to recover the
	''' column. The SqlDbType must match the column: Int for the key, TinyInt for
	''' TipoContribuinteICMS_pfis, and Bit for the rest. Each property read calls the factory again;
	''' no object is stored here.
	''' </summary>
	<ComVisible(False)> Public Class Parameters
		
		''' <summary>
		''' CodPes_pfis is the table's single key column, as GetPrimaryKeyFields shows. It is the
		''' only parameter used by LoadByPrimaryKey and GetDeleteCommand.
		''' </summary>
		Public Shared ReadOnly Property CodPes_pfis() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_pfis", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ReterPIS_pfis() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ReterPIS_pfis", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ReterCOFINS_pfis() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ReterCOFINS_pfis", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ReterIR_pfis() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ReterIR_pfis", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ReterINSS_pfis() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ReterINSS_pfis", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ReterISS_pfis() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ReterISS_pfis", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ReterCSLL_pfis() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ReterCSLL_pfis", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property SubstitutoTributario_pfis() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@SubstitutoTributario_pfis", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property IndDesFolhaCPRB_pfis() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@IndDesFolhaCPRB_pfis", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		''' <summary>
		''' TinyInt pairs with the Byte-typed TipoContribuinteICMS_pfis property and its
		''' GetByte/SetByte accessors. It is the one column here that is neither Int nor Bit.
		''' </summary>
		Public Shared ReadOnly Property TipoContribuinteICMS_pfis() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoContribuinteICMS_pfis", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property ConsumidorFinal_pfis() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ConsumidorFinal_pfis", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
	End Class	
#End Region	

#Region "Properties"

	''' <summary>
	''' Carries the same names as the ColumnNames constants, but as instance properties on a
	''' ComClass that COM callers reach through ColumnNamesCOM. The two lists are separate string
	''' literals and must be edited together.
	''' </summary>
	<ComClass()>
	Public Class PesFiscalColumnNames

        Public ReadOnly Property CodPes_pfis() As String
            Get
                Return "CodPes_pfis"
            End Get
        End Property

        Public ReadOnly Property ReterPIS_pfis() As String
            Get
                Return "ReterPIS_pfis"
            End Get
        End Property

        Public ReadOnly Property ReterCOFINS_pfis() As String
            Get
                Return "ReterCOFINS_pfis"
            End Get
        End Property

        Public ReadOnly Property ReterIR_pfis() As String
            Get
                Return "ReterIR_pfis"
            End Get
        End Property

        Public ReadOnly Property ReterINSS_pfis() As String
            Get
                Return "ReterINSS_pfis"
            End Get
        End Property

        Public ReadOnly Property ReterISS_pfis() As String
            Get
                Return "ReterISS_pfis"
            End Get
        End Property

        Public ReadOnly Property ReterCSLL_pfis() As String
            Get
                Return "ReterCSLL_pfis"
            End Get
        End Property

        Public ReadOnly Property SubstitutoTributario_pfis() As String
            Get
                Return "SubstitutoTributario_pfis"
            End Get
        End Property

        Public ReadOnly Property IndDesFolhaCPRB_pfis() As String
            Get
                Return "IndDesFolhaCPRB_pfis"
            End Get
        End Property

        Public ReadOnly Property TipoContribuinteICMS_pfis() As String
            Get
                Return "TipoContribuinteICMS_pfis"
            End Get
        End Property

        Public ReadOnly Property ConsumidorFinal_pfis() As String
            Get
                Return "ConsumidorFinal_pfis"
            End Get
        End Property

	End Class
#End Region
	''' <summary>
	''' A Static local in an instance method belongs to that instance. The first call on an entity
	''' creates the names object, and every later call on the same entity returns that object.
	''' </summary>
	Public Function ColumnNamesCOM() As _PesFiscal.PesFiscalColumnNames
		Static nomesColunas As _PesFiscal.PesFiscalColumnNames
		If nomesColunas Is Nothing Then
			nomesColunas = New _PesFiscal.PesFiscalColumnNames
		End If
		Return nomesColunas
    End Function

#Region "ColumnNames"
	''' <summary>
	''' These strings are the keys passed to GetField, IsColumnNull, SetColumnNull, WhereParameter,
	''' AggregateParameter, JoinCondition and the primary key list. Const values are copied into
	''' every assembly that uses them, so a renamed column also means rebuilding those callers.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames

        Public Const CodPes_pfis As String = "CodPes_pfis"
        Public Const ReterPIS_pfis As String = "ReterPIS_pfis"
        Public Const ReterCOFINS_pfis As String = "ReterCOFINS_pfis"
        Public Const ReterIR_pfis As String = "ReterIR_pfis"
        Public Const ReterINSS_pfis As String = "ReterINSS_pfis"
        Public Const ReterISS_pfis As String = "ReterISS_pfis"
        Public Const ReterCSLL_pfis As String = "ReterCSLL_pfis"
        Public Const SubstitutoTributario_pfis As String = "SubstitutoTributario_pfis"
        Public Const IndDesFolhaCPRB_pfis As String = "IndDesFolhaCPRB_pfis"
        Public Const TipoContribuinteICMS_pfis As String = "TipoContribuinteICMS_pfis"
        Public Const ConsumidorFinal_pfis As String = "ConsumidorFinal_pfis"

    End Class
#End Region	

    ''' <summary>
    ''' Every slot starts as Nothing. The slots are only ever passed to MyBase.GetField from the
    ''' typed properties of this class.
    ''' </summary>
    Private Class MyFields
        Public Property CodPes_pfis As UAUADODB.Field
        Public Property ReterPIS_pfis As UAUADODB.Field
        Public Property ReterCOFINS_pfis As UAUADODB.Field
        Public Property ReterIR_pfis As UAUADODB.Field
        Public Property ReterINSS_pfis As UAUADODB.Field
        Public Property ReterISS_pfis As UAUADODB.Field
        Public Property ReterCSLL_pfis As UAUADODB.Field
        Public Property SubstitutoTributario_pfis As UAUADODB.Field
        Public Property IndDesFolhaCPRB_pfis As UAUADODB.Field
        Public Property TipoContribuinteICMS_pfis As UAUADODB.Field
        Public Property ConsumidorFinal_pfis As UAUADODB.Field
    End Class

#Region "StringPropertyNames"

    ''' <summary>
    ''' Keeps the base AddNew behaviour unchanged. Overloads lets the PesFiscalInfo version below
    ''' sit beside it under the same name.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Reads every row and column with plain text SQL and no parameters, ignoring any conditions
    ''' registered through Where. The Boolean result is whatever LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the single row with the given key. The parameter value goes into parametros rather
    ''' than into the SQL text, and only the condition produced by GetWherePrimaryKey is appended to
    ''' the statement.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodPes_pfis As Integer) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = String.Empty
        ' The dictionary key is the Parameter object itself, mapped to the value to bind. The
        ' output of CriaDeclaracaoParametros for this dictionary is placed ahead of the SELECT
        ' text.
        parametros.Add(_PesFiscal.Parameters.CodPes_pfis, CodPes_pfis)
        Dim declaracaoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)


        ' At this point wherePrimaryKey is still empty, so sql ends in "WHERE ". The key condition
        ' is appended in the next steps. For key 42 the final text is the parameter declaration,
        ' then SELECT * FROM [PesFiscal] WHERE, then the base key condition, with 42 supplied
        ' through parametros.
        Dim sql As String = declaracaoParametros & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

        wherePrimaryKey = MyBase.GetWherePrimaryKey()
        sql &= wherePrimaryKey

        Return MyBase.LoadFromSql(sql, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Reads and writes the column on the current row only, through GetField with its MyFields slot
    ''' and column name. Use s_CodPes_pfis when a NULL must be told apart from a stored value.
    ''' </summary>
    Public Overridable Property [CodPes_pfis]() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_pfis, ColumnNames.CodPes_pfis))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPes_pfis, ColumnNames.CodPes_pfis), Value)
        End Set
    End Property

    ''' <summary>
    ''' Follows the same GetField pattern as CodPes_pfis, with GetBoolean and SetBoolean. The other
    ''' Boolean flag properties below repeat it exactly for their own columns.
    ''' </summary>
    Public Overridable Property [ReterPIS_pfis]() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ReterPIS_pfis, ColumnNames.ReterPIS_pfis))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ReterPIS_pfis, ColumnNames.ReterPIS_pfis), Value)
        End Set
    End Property

    Public Overridable Property [ReterCOFINS_pfis]() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ReterCOFINS_pfis, ColumnNames.ReterCOFINS_pfis))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ReterCOFINS_pfis, ColumnNames.ReterCOFINS_pfis), Value)
        End Set
    End Property

    Public Overridable Property [ReterIR_pfis]() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ReterIR_pfis, ColumnNames.ReterIR_pfis))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ReterIR_pfis, ColumnNames.ReterIR_pfis), Value)
        End Set
    End Property

    Public Overridable Property [ReterINSS_pfis]() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ReterINSS_pfis, ColumnNames.ReterINSS_pfis))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ReterINSS_pfis, ColumnNames.ReterINSS_pfis), Value)
        End Set
    End Property

    Public Overridable Property [ReterISS_pfis]() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ReterISS_pfis, ColumnNames.ReterISS_pfis))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ReterISS_pfis, ColumnNames.ReterISS_pfis), Value)
        End Set
    End Property

    Public Overridable Property [ReterCSLL_pfis]() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ReterCSLL_pfis, ColumnNames.ReterCSLL_pfis))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ReterCSLL_pfis, ColumnNames.ReterCSLL_pfis), Value)
        End Set
    End Property

    Public Overridable Property [SubstitutoTributario_pfis]() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.SubstitutoTributario_pfis, ColumnNames.SubstitutoTributario_pfis))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.SubstitutoTributario_pfis, ColumnNames.SubstitutoTributario_pfis), Value)
        End Set
    End Property

    Public Overridable Property [IndDesFolhaCPRB_pfis]() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.IndDesFolhaCPRB_pfis, ColumnNames.IndDesFolhaCPRB_pfis))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.IndDesFolhaCPRB_pfis, ColumnNames.IndDesFolhaCPRB_pfis), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Byte type matches the TinyInt parameter, so values range from 0 to 255. Reads go through
    ''' GetByte and writes through SetByte.
    ''' </summary>
    Public Overridable Property [TipoContribuinteICMS_pfis]() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoContribuinteICMS_pfis, ColumnNames.TipoContribuinteICMS_pfis))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoContribuinteICMS_pfis, ColumnNames.TipoContribuinteICMS_pfis), Value)
        End Set
    End Property

    Public Overridable Property [ConsumidorFinal_pfis]() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ConsumidorFinal_pfis, ColumnNames.ConsumidorFinal_pfis))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ConsumidorFinal_pfis, ColumnNames.ConsumidorFinal_pfis), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the key column. A NULL reads back as an empty string, and assigning an empty
    ''' string sets the column to NULL. Nothing also nulls it, because VB string = treats Nothing as
    ''' equal to String.Empty. Any other text is parsed by SetIntegerAsString.
    ''' </summary>
    Public Overridable Property [s_CodPes_pfis]() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodPes_pfis) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_pfis, ColumnNames.CodPes_pfis))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodPes_pfis)
            Else
                ' The parsed value is stored through the Overridable typed property rather than
                ' the field. An override of CodPes_pfis in a derived class therefore also applies
                ' to string writes.
                Me.CodPes_pfis = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
		
	''' <summary>
	''' Same NULL and empty-string rules as s_CodPes_pfis. The text accepted for true and false is
	''' whatever GetBooleanAsString and SetBooleanAsString define. The s_ properties for the other
	''' Boolean flags below follow this one exactly.
	''' </summary>
	Public Overridable Property [s_ReterPIS_pfis]() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ReterPIS_pfis) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ReterPIS_pfis, ColumnNames.ReterPIS_pfis))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ReterPIS_pfis)
            Else
                ' Writes through the Overridable ReterPIS_pfis property, so the same GetField path
                ' serves both the typed and the string forms.
                Me.ReterPIS_pfis = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

	Public Overridable Property [s_ReterCOFINS_pfis]() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ReterCOFINS_pfis) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ReterCOFINS_pfis, ColumnNames.ReterCOFINS_pfis))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ReterCOFINS_pfis)
            Else
                Me.ReterCOFINS_pfis = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

	Public Overridable Property [s_ReterIR_pfis]() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ReterIR_pfis) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ReterIR_pfis, ColumnNames.ReterIR_pfis))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ReterIR_pfis)
            Else
                Me.ReterIR_pfis = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

	Public Overridable Property [s_ReterINSS_pfis]() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ReterINSS_pfis) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ReterINSS_pfis, ColumnNames.ReterINSS_pfis))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ReterINSS_pfis)
            Else
                Me.ReterINSS_pfis = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

	Public Overridable Property [s_ReterISS_pfis]() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ReterISS_pfis) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ReterISS_pfis, ColumnNames.ReterISS_pfis))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ReterISS_pfis)
            Else
                Me.ReterISS_pfis = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

	Public Overridable Property [s_ReterCSLL_pfis]() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ReterCSLL_pfis) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ReterCSLL_pfis, ColumnNames.ReterCSLL_pfis))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ReterCSLL_pfis)
            Else
                Me.ReterCSLL_pfis = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

	Public Overridable Property [s_SubstitutoTributario_pfis]() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.SubstitutoTributario_pfis) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.SubstitutoTributario_pfis, ColumnNames.SubstitutoTributario_pfis))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.SubstitutoTributario_pfis)
            Else
                Me.SubstitutoTributario_pfis = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

	Public Overridable Property [s_IndDesFolhaCPRB_pfis]() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IndDesFolhaCPRB_pfis) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.IndDesFolhaCPRB_pfis, ColumnNames.IndDesFolhaCPRB_pfis))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.IndDesFolhaCPRB_pfis)
            Else
                Me.IndDesFolhaCPRB_pfis = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

	''' <summary>
	''' Text is parsed by SetByteAsString before the Byte property is set. Handling of text outside
	''' 0 to 255 is left to that helper.
	''' </summary>
	Public Overridable Property [s_TipoContribuinteICMS_pfis]() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoContribuinteICMS_pfis) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoContribuinteICMS_pfis, ColumnNames.TipoContribuinteICMS_pfis))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoContribuinteICMS_pfis)
            Else
                Me.TipoContribuinteICMS_pfis = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

	Public Overridable Property [s_ConsumidorFinal_pfis]() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ConsumidorFinal_pfis) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ConsumidorFinal_pfis, ColumnNames.ConsumidorFinal_pfis))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ConsumidorFinal_pfis)
            Else
                Me.ConsumidorFinal_pfis = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property


#End Region	

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions column by column. The first read of a column property gets a
    ''' WhereParameter from TearOff, which registers it on the entity's Query with EQUAL, and caches
    ''' it. Reading TearOff directly instead registers a new parameter on every read, which allows
    ''' two conditions on one column.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' The entity is held as a BusinessEntity. Only its Query and QuerySource are used from
        ''' this clause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Only one TearOff object exists per clause; it is created on first read and reused after
        ''' that.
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
		''' Caching means that two reads of this property in a row return one registered condition
		''' rather than adding a second. The other column properties below follow the same rule.
		''' </summary>
		Public ReadOnly Property [CodPes_pfis]() As WhereParameter
			Get
				If _CodPes_pfis_W Is Nothing Then
					_CodPes_pfis_W = TearOff.[CodPes_pfis]
				End If
				Return _CodPes_pfis_W
			End Get
		End Property

		Public ReadOnly Property [ReterPIS_pfis]() As WhereParameter
			Get
				If _ReterPIS_pfis_W Is Nothing Then
					_ReterPIS_pfis_W = TearOff.[ReterPIS_pfis]
				End If
				Return _ReterPIS_pfis_W
			End Get
		End Property

		Public ReadOnly Property [ReterCOFINS_pfis]() As WhereParameter
			Get
				If _ReterCOFINS_pfis_W Is Nothing Then
					_ReterCOFINS_pfis_W = TearOff.[ReterCOFINS_pfis]
				End If
				Return _ReterCOFINS_pfis_W
			End Get
		End Property

		Public ReadOnly Property [ReterIR_pfis]() As WhereParameter
			Get
				If _ReterIR_pfis_W Is Nothing Then
					_ReterIR_pfis_W = TearOff.[ReterIR_pfis]
				End If
				Return _ReterIR_pfis_W
			End Get
		End Property

		Public ReadOnly Property [ReterINSS_pfis]() As WhereParameter
			Get
				If _ReterINSS_pfis_W Is Nothing Then
					_ReterINSS_pfis_W = TearOff.[ReterINSS_pfis]
				End If
				Return _ReterINSS_pfis_W
			End Get
		End Property

		Public ReadOnly Property [ReterISS_pfis]() As WhereParameter
			Get
				If _ReterISS_pfis_W Is Nothing Then
					_ReterISS_pfis_W = TearOff.[ReterISS_pfis]
				End If
				Return _ReterISS_pfis_W
			End Get
		End Property

		Public ReadOnly Property [ReterCSLL_pfis]() As WhereParameter
			Get
				If _ReterCSLL_pfis_W Is Nothing Then
					_ReterCSLL_pfis_W = TearOff.[ReterCSLL_pfis]
				End If
				Return _ReterCSLL_pfis_W
			End Get
		End Property

		Public ReadOnly Property [SubstitutoTributario_pfis]() As WhereParameter
			Get
				If _SubstitutoTributario_pfis_W Is Nothing Then
					_SubstitutoTributario_pfis_W = TearOff.[SubstitutoTributario_pfis]
				End If
				Return _SubstitutoTributario_pfis_W
			End Get
		End Property

		Public ReadOnly Property [IndDesFolhaCPRB_pfis]() As WhereParameter
			Get
				If _IndDesFolhaCPRB_pfis_W Is Nothing Then
					_IndDesFolhaCPRB_pfis_W = TearOff.[IndDesFolhaCPRB_pfis]
				End If
				Return _IndDesFolhaCPRB_pfis_W
			End Get
		End Property

		Public ReadOnly Property [TipoContribuinteICMS_pfis]() As WhereParameter
			Get
				If _TipoContribuinteICMS_pfis_W Is Nothing Then
					_TipoContribuinteICMS_pfis_W = TearOff.[TipoContribuinteICMS_pfis]
				End If
				Return _TipoContribuinteICMS_pfis_W
			End Get
		End Property

		Public ReadOnly Property [ConsumidorFinal_pfis]() As WhereParameter
			Get
				If _ConsumidorFinal_pfis_W Is Nothing Then
					_ConsumidorFinal_pfis_W = TearOff.[ConsumidorFinal_pfis]
				End If
				Return _ConsumidorFinal_pfis_W
			End Get
		End Property


		''' <summary>
		''' Cache of the first registered parameter per column. WhereClauseReset clears them all.
		''' </summary>
		Private _CodPes_pfis_W As WhereParameter = Nothing
		Private _ReterPIS_pfis_W As WhereParameter = Nothing
		Private _ReterCOFINS_pfis_W As WhereParameter = Nothing
		Private _ReterIR_pfis_W As WhereParameter = Nothing
		Private _ReterINSS_pfis_W As WhereParameter = Nothing
		Private _ReterISS_pfis_W As WhereParameter = Nothing
		Private _ReterCSLL_pfis_W As WhereParameter = Nothing
		Private _SubstitutoTributario_pfis_W As WhereParameter = Nothing
		Private _IndDesFolhaCPRB_pfis_W As WhereParameter = Nothing
		Private _TipoContribuinteICMS_pfis_W As WhereParameter = Nothing
		Private _ConsumidorFinal_pfis_W As WhereParameter = Nothing


        ''' <summary>
        ''' Clears both sides together: the cached parameters here and the parameters already
        ''' registered on Query. Flushing only the query would leave cached objects that this clause
        ''' still hands out but Query no longer holds. Clearing only the cache would leave the old
        ''' conditions active in Query.
        ''' </summary>
        Public Sub WhereClauseReset()

		_CodPes_pfis_W = Nothing
		_ReterPIS_pfis_W = Nothing
		_ReterCOFINS_pfis_W = Nothing
		_ReterIR_pfis_W = Nothing
		_ReterINSS_pfis_W = Nothing
		_ReterISS_pfis_W = Nothing
		_ReterCSLL_pfis_W = Nothing
		_SubstitutoTributario_pfis_W = Nothing
		_IndDesFolhaCPRB_pfis_W = Nothing
		_TipoContribuinteICMS_pfis_W = Nothing
		_ConsumidorFinal_pfis_W = Nothing

            Me._entity.Query.FlushWhereParameters()
            
        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Every property read builds a new WhereParameter and registers it. It reaches the entity
        ''' through the enclosing clause's private _entity field, which a nested class may read.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
	
		Public ReadOnly Property [CodPes_pfis]() As WhereParameter
			Get
				' Pairs the column name with a fresh parameter from Parameters and the EQUAL
				' operand. The returned object is the same one added to the query, so the caller
				' shapes the registered condition directly.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[CodPes_pfis], Parameters.[CodPes_pfis], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ReterPIS_pfis]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[ReterPIS_pfis], Parameters.[ReterPIS_pfis], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ReterCOFINS_pfis]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[ReterCOFINS_pfis], Parameters.[ReterCOFINS_pfis], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ReterIR_pfis]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[ReterIR_pfis], Parameters.[ReterIR_pfis], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ReterINSS_pfis]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[ReterINSS_pfis], Parameters.[ReterINSS_pfis], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ReterISS_pfis]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[ReterISS_pfis], Parameters.[ReterISS_pfis], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ReterCSLL_pfis]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[ReterCSLL_pfis], Parameters.[ReterCSLL_pfis], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [SubstitutoTributario_pfis]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[SubstitutoTributario_pfis], Parameters.[SubstitutoTributario_pfis], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [IndDesFolhaCPRB_pfis]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[IndDesFolhaCPRB_pfis], Parameters.[IndDesFolhaCPRB_pfis], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [TipoContribuinteICMS_pfis]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[TipoContribuinteICMS_pfis], Parameters.[TipoContribuinteICMS_pfis], WhereParameter.Operand.EQUAL)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property [ConsumidorFinal_pfis]() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.[ConsumidorFinal_pfis], Parameters.[ConsumidorFinal_pfis], WhereParameter.Operand.EQUAL)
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
    ''' Mirrors WhereClause for aggregate parameters. Each column property caches the first
    ''' AggregateParameter from TearOff, which registers it on Query. The cache fields keep the _W
    ''' suffix even though they hold aggregate parameters.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' One TearOff object per aggregate clause, created on first read and reused after that.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

				''' <summary>
				''' The first read registers an aggregate parameter for the column, and later reads
				''' return that same object until AggregateClauseReset.
				''' </summary>
				Public ReadOnly Property [CodPes_pfis]() As AggregateParameter
					Get
						If _CodPes_pfis_W Is Nothing Then
							_CodPes_pfis_W = TearOff.[CodPes_pfis]
						End If
						Return _CodPes_pfis_W
					End Get
				End Property

				Public ReadOnly Property [ReterPIS_pfis]() As AggregateParameter
					Get
						If _ReterPIS_pfis_W Is Nothing Then
							_ReterPIS_pfis_W = TearOff.[ReterPIS_pfis]
						End If
						Return _ReterPIS_pfis_W
					End Get
				End Property

				Public ReadOnly Property [ReterCOFINS_pfis]() As AggregateParameter
					Get
						If _ReterCOFINS_pfis_W Is Nothing Then
							_ReterCOFINS_pfis_W = TearOff.[ReterCOFINS_pfis]
						End If
						Return _ReterCOFINS_pfis_W
					End Get
				End Property

				Public ReadOnly Property [ReterIR_pfis]() As AggregateParameter
					Get
						If _ReterIR_pfis_W Is Nothing Then
							_ReterIR_pfis_W = TearOff.[ReterIR_pfis]
						End If
						Return _ReterIR_pfis_W
					End Get
				End Property

				Public ReadOnly Property [ReterINSS_pfis]() As AggregateParameter
					Get
						If _ReterINSS_pfis_W Is Nothing Then
							_ReterINSS_pfis_W = TearOff.[ReterINSS_pfis]
						End If
						Return _ReterINSS_pfis_W
					End Get
				End Property

				Public ReadOnly Property [ReterISS_pfis]() As AggregateParameter
					Get
						If _ReterISS_pfis_W Is Nothing Then
							_ReterISS_pfis_W = TearOff.[ReterISS_pfis]
						End If
						Return _ReterISS_pfis_W
					End Get
				End Property

				Public ReadOnly Property [ReterCSLL_pfis]() As AggregateParameter
					Get
						If _ReterCSLL_pfis_W Is Nothing Then
							_ReterCSLL_pfis_W = TearOff.[ReterCSLL_pfis]
						End If
						Return _ReterCSLL_pfis_W
					End Get
				End Property

				Public ReadOnly Property [SubstitutoTributario_pfis]() As AggregateParameter
					Get
						If _SubstitutoTributario_pfis_W Is Nothing Then
							_SubstitutoTributario_pfis_W = TearOff.[SubstitutoTributario_pfis]
						End If
						Return _SubstitutoTributario_pfis_W
					End Get
				End Property

				Public ReadOnly Property [IndDesFolhaCPRB_pfis]() As AggregateParameter
					Get
						If _IndDesFolhaCPRB_pfis_W Is Nothing Then
							_IndDesFolhaCPRB_pfis_W = TearOff.[IndDesFolhaCPRB_pfis]
						End If
						Return _IndDesFolhaCPRB_pfis_W
					End Get
				End Property

				Public ReadOnly Property [TipoContribuinteICMS_pfis]() As AggregateParameter
					Get
						If _TipoContribuinteICMS_pfis_W Is Nothing Then
							_TipoContribuinteICMS_pfis_W = TearOff.[TipoContribuinteICMS_pfis]
						End If
						Return _TipoContribuinteICMS_pfis_W
					End Get
				End Property

				Public ReadOnly Property [ConsumidorFinal_pfis]() As AggregateParameter
					Get
						If _ConsumidorFinal_pfis_W Is Nothing Then
							_ConsumidorFinal_pfis_W = TearOff.[ConsumidorFinal_pfis]
						End If
						Return _ConsumidorFinal_pfis_W
					End Get
				End Property


				Private _CodPes_pfis_W As AggregateParameter = Nothing
				Private _ReterPIS_pfis_W As AggregateParameter = Nothing
				Private _ReterCOFINS_pfis_W As AggregateParameter = Nothing
				Private _ReterIR_pfis_W As AggregateParameter = Nothing
				Private _ReterINSS_pfis_W As AggregateParameter = Nothing
				Private _ReterISS_pfis_W As AggregateParameter = Nothing
				Private _ReterCSLL_pfis_W As AggregateParameter = Nothing
				Private _SubstitutoTributario_pfis_W As AggregateParameter = Nothing
				Private _IndDesFolhaCPRB_pfis_W As AggregateParameter = Nothing
				Private _TipoContribuinteICMS_pfis_W As AggregateParameter = Nothing
				Private _ConsumidorFinal_pfis_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate parameters and the ones registered on Query in the same
        ''' call, for the same reason as WhereClauseReset: the two must not drift apart.
        ''' </summary>
        Public Sub AggregateClauseReset()

		_CodPes_pfis_W = Nothing
		_ReterPIS_pfis_W = Nothing
		_ReterCOFINS_pfis_W = Nothing
		_ReterIR_pfis_W = Nothing
		_ReterINSS_pfis_W = Nothing
		_ReterISS_pfis_W = Nothing
		_ReterCSLL_pfis_W = Nothing
		_SubstitutoTributario_pfis_W = Nothing
		_IndDesFolhaCPRB_pfis_W = Nothing
		_TipoContribuinteICMS_pfis_W = Nothing
		_ConsumidorFinal_pfis_W = Nothing
            Me._entity.Query.FlushAggregateParameters()
            
        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each read creates and registers a new AggregateParameter, so reading the same column
        ''' here twice adds two aggregates.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
			Public ReadOnly Property [CodPes_pfis]() As AggregateParameter
				Get
					' Unlike the where version, no operand is given and no QuerySource is passed
					' to AddAggregateParameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[CodPes_pfis], Parameters.[CodPes_pfis])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [ReterPIS_pfis]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[ReterPIS_pfis], Parameters.[ReterPIS_pfis])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [ReterCOFINS_pfis]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[ReterCOFINS_pfis], Parameters.[ReterCOFINS_pfis])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [ReterIR_pfis]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[ReterIR_pfis], Parameters.[ReterIR_pfis])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [ReterINSS_pfis]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[ReterINSS_pfis], Parameters.[ReterINSS_pfis])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [ReterISS_pfis]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[ReterISS_pfis], Parameters.[ReterISS_pfis])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [ReterCSLL_pfis]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[ReterCSLL_pfis], Parameters.[ReterCSLL_pfis])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [SubstitutoTributario_pfis]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[SubstitutoTributario_pfis], Parameters.[SubstitutoTributario_pfis])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [IndDesFolhaCPRB_pfis]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[IndDesFolhaCPRB_pfis], Parameters.[IndDesFolhaCPRB_pfis])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [TipoContribuinteICMS_pfis]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[TipoContribuinteICMS_pfis], Parameters.[TipoContribuinteICMS_pfis])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property [ConsumidorFinal_pfis]() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.[ConsumidorFinal_pfis], Parameters.[ConsumidorFinal_pfis])
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


            Private _clause as AggregateClause
        End Class
    End Class
#End Region	

    ''' <summary>
    ''' The column list and the placeholder list come from the same loop over the command's
    ''' parameters, so they always have the same length and order. With the eleven parameters from
    ''' CreateParameters, the text becomes INSERT INTO [PesFiscal]
    ''' ([CodPes_pfis],[ReterPIS_pfis],…,[ConsumidorFinal_pfis]) VALUES (?,?,…,?) with eleven
    ''' question marks, matched to the parameters by position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New Command()
        Dim fieldNames As StringBuilder = New StringBuilder
        Dim parameterNames As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        For Each param As UAUADODB.Parameter In cmd.Parameters
            fieldNames.Append("[")
            ' Removing the '@' from the parameter name gives the column name. This is why every
            ' Parameters name must be '@' followed by the exact column name.
            fieldNames.Append(param.Name.Replace("@", ""))
            fieldNames.Append("],")
            parameterNames.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma that the loop leaves. An empty list
        ' would give a length of -1 here, but CreateParameters always appends eleven parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, fieldNames.ToString(0, fieldNames.Length - 1), parameterNames.ToString(0, parameterNames.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same eleven parameters as the insert, and the base class builds the UPDATE text
    ''' from them. Adding a column to CreateParameters therefore changes both statements.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function
	
    ''' <summary>
    ''' Only the key parameter is appended, so the statement can match rows by CodPes_pfis and
    ''' nothing else. The declaration built from the command's parameters comes first, followed by
    ''' DELETE FROM [PesFiscal] WHERE and the base key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim fieldValues As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.CodPes_pfis)
        ' CommandText is assigned here and then extended with &=, so the parameter declaration
        ' always comes before the DELETE text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' The append order here sets the order of the columns and '?' placeholders in
    ''' GetInsertCommand. Values are therefore matched by this sequence, and a reordering changes
    ''' which column each placeholder fills.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.CodPes_pfis)
        cmd.Parameters.Append(Parameters.ReterPIS_pfis)
        cmd.Parameters.Append(Parameters.ReterCOFINS_pfis)
        cmd.Parameters.Append(Parameters.ReterIR_pfis)
        cmd.Parameters.Append(Parameters.ReterINSS_pfis)
        cmd.Parameters.Append(Parameters.ReterISS_pfis)
        cmd.Parameters.Append(Parameters.ReterCSLL_pfis)
        cmd.Parameters.Append(Parameters.SubstitutoTributario_pfis)
        cmd.Parameters.Append(Parameters.IndDesFolhaCPRB_pfis)
        cmd.Parameters.Append(Parameters.TipoContribuinteICMS_pfis)
        cmd.Parameters.Append(Parameters.ConsumidorFinal_pfis)
    End Sub

    ''' <summary>
    ''' Dim _keys(0) gives an upper bound of 0, so the array holds exactly one element: the single
    ''' key column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim _keys(0) As String
        _keys(0) = ColumnNames.CodPes_pfis
        Return _keys
    End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. Index
	''' 0 or below gives the first row. Index at or above RowCount steps RowCount - 1 times, to the
	''' last row. Example: with RowCount 5, Index 2 makes two MoveNext calls and lands on the third
	''' row, and Index 9 makes four.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' When RowCount is 0, any Index of 0 or more takes this branch, and the loop from 0 to -2
		' runs no times, so only Rewind is called. A negative Index with no rows takes the next
		' branch, which also only rewinds.
		If Index >= Me.RowCount Then
			Me.Rewind()
			' An upper bound of RowCount - 2 gives RowCount - 1 steps from the first row, which
			' lands on the last row rather than past it.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next i
		ElseIf Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			' An upper bound of Index - 1 gives exactly Index steps. Index 1, for example, moves
			' once, from the first row to the second.
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next i
		End If

	End Sub
	
	
	''' <summary>
	''' SetJoins is called only when the proxy is first created, so the base Query keeps one proxy
	''' for this entity. Later reads return it without registering it again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Runs before every PesFiscalInfo-based write in AddNew, Insert and Alter. Throw with no
    ''' argument rethrows the caught exception unchanged, keeping its original stack trace; the same
    ''' Try/Throw pattern appears in the methods below.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPesFiscalInfo As PesFiscalInfo)
        Try
            ValidaDadosNotNull(objPesFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodPes_pfis As Integer)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objPesFiscalInfo As PesFiscalInfo)
        Dim mensagem As String = ""
        Try
            If mensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", mensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Acts as an upsert on the loaded recordset. When rows are loaded, FindByPrimaryKey is tried
    ''' first, and a new row is added only if that leaves the view at EOF; otherwise the matching
    ''' row becomes current and is overwritten. With no rows loaded, a row is always added. All
    ''' eleven values are then copied onto whichever row is current.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPesFiscalInfo As PesFiscalInfo)
        Try
            ValidaDados(objPesFiscalInfo)
            ' Searching is skipped when no rows are loaded, so a RowCount of zero goes straight to
            ' a new row.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objPesFiscalInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' On a row found by FindByPrimaryKey, writing the key again stores the same value that
            ' was matched. On a new row it sets the key for the first time.
            Me.CodPes_pfis = objPesFiscalInfo.CodPes_pfis
            Me.ReterPIS_pfis = objPesFiscalInfo.ReterPIS_pfis
            Me.ReterCOFINS_pfis = objPesFiscalInfo.ReterCOFINS_pfis
            Me.ReterIR_pfis = objPesFiscalInfo.ReterIR_pfis
            Me.ReterINSS_pfis = objPesFiscalInfo.ReterINSS_pfis
            Me.ReterISS_pfis = objPesFiscalInfo.ReterISS_pfis
            Me.ReterCSLL_pfis = objPesFiscalInfo.ReterCSLL_pfis
            Me.SubstitutoTributario_pfis = objPesFiscalInfo.SubstitutoTributario_pfis
            Me.IndDesFolhaCPRB_pfis = objPesFiscalInfo.IndDesFolhaCPRB_pfis
            Me.TipoContribuinteICMS_pfis = objPesFiscalInfo.TipoContribuinteICMS_pfis
            Me.ConsumidorFinal_pfis = objPesFiscalInfo.ConsumidorFinal_pfis
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so a validation exception stops the write before the base Insert is
    ''' reached.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objPesFiscalInfo As PesFiscalInfo)
        Try
            ValidaDados(objPesFiscalInfo)
            MyBase.Insert(objPesFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: ValidaDados, then the base Alter with the same info object.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objPesFiscalInfo As PesFiscalInfo)
        Try
            ValidaDados(objPesFiscalInfo)
            MyBase.Alter(objPesFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the key in an otherwise default PesFiscalInfo and delegates, so both Delete overloads
    ''' share one path. Only CodPes_pfis matters, because the delete command binds only that
    ''' parameter.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodPes_pfis As Integer)
        Try
            ValidaDELETE(CodPes_pfis)
            Dim objPesFiscalInfo As PesFiscalInfo = New PesFiscalInfo()
            objPesFiscalInfo.CodPes_pfis = CodPes_pfis
            Delete(objPesFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base Delete, the same row is also removed from the loaded recordset so the
    ''' in-memory view matches the table. Position and filter are saved first because
    ''' FindByPrimaryKey moves the cursor. They are restored whether or not a matching row was
    ''' loaded, but not when an exception is thrown in between.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objPesFiscalInfo As PesFiscalInfo)
        Dim objPesFiscal As PesFiscal = New PesFiscal()
        Try
            ValidaDELETE(objPesFiscalInfo.CodPes_pfis)
            MyBase.Delete(objPesFiscalInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a fresh info object that holds only the key, so the other values
                ' of the caller's object play no part in finding the row.
                Dim objInfo As PesFiscalInfo = New PesFiscalInfo()
                objInfo.CodPes_pfis = objPesFiscalInfo.CodPes_pfis
                MyBase.FindByPrimaryKey(objInfo)
                If Not Me.DefaultView.EOF Then
                    ' Both calls use adAffectCurrent, so only the found record is deleted from the
                    ' view and passed to AcceptChanges; other records in the recordset are not
                    ' touched.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Copies the current row into a new PesFiscalInfo. Every value is an Integer, Boolean or Byte,
	''' so later edits to the entity do not change the returned object.
	''' </summary>
	Public Function GetInfoData() As PesFiscalInfo
		Dim entity As New PesFiscalInfo
		' This is false when the view is at BOF or EOF, i.e. when there is no current row. In
		' that case the returned info keeps all default values, such as CodPes_pfis 0 and every
		' flag False.
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then

			entity.[CodPes_pfis] = Me.[CodPes_pfis]
			entity.[ReterPIS_pfis] = Me.[ReterPIS_pfis]
			entity.[ReterCOFINS_pfis] = Me.[ReterCOFINS_pfis]
			entity.[ReterIR_pfis] = Me.[ReterIR_pfis]
			entity.[ReterINSS_pfis] = Me.[ReterINSS_pfis]
			entity.[ReterISS_pfis] = Me.[ReterISS_pfis]
			entity.[ReterCSLL_pfis] = Me.[ReterCSLL_pfis]
			entity.[SubstitutoTributario_pfis] = Me.[SubstitutoTributario_pfis]
			entity.[IndDesFolhaCPRB_pfis] = Me.[IndDesFolhaCPRB_pfis]
			entity.[TipoContribuinteICMS_pfis] = Me.[TipoContribuinteICMS_pfis]
			entity.[ConsumidorFinal_pfis] = Me.[ConsumidorFinal_pfis]


		End If
		Return entity
	End Function


    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. The join conditions live in that parameter's
    ''' JoinConditions dictionary, keyed by column text, and this wrapper only caches references to
    ''' them. JoinsProxy builds a new wrapper on every lookup, so it is the dictionary that keeps
    ''' conditions stable, not these caches.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
		
		Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
        ''' <summary>
        ''' One TearOffJoinParameter per wrapper, created on first read and pointing at the same
        ''' JoinParameter.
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
        ''' Passes the column name straight to the JoinParameter; ClearResultColumn removes every
        ''' result column added this way.
        ''' </summary>
        Public Sub AddResultColumn(byVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        
        ''' <summary>
        ''' Empties the shared dictionary and the cached references together. Clearing only the
        ''' dictionary would leave cached conditions that are no longer part of the join but are
        ''' still returned by the column properties.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()            
            Me._CodPes_pfis_J = Nothing
            Me._ReterPIS_pfis_J = Nothing
            Me._ReterCOFINS_pfis_J = Nothing
            Me._ReterIR_pfis_J = Nothing
            Me._ReterINSS_pfis_J = Nothing
            Me._ReterISS_pfis_J = Nothing
            Me._ReterCSLL_pfis_J = Nothing
            Me._SubstitutoTributario_pfis_J = Nothing
            Me._IndDesFolhaCPRB_pfis_J = Nothing
            Me._TipoContribuinteICMS_pfis_J = Nothing
            Me._ConsumidorFinal_pfis_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.EQUAL) as JoinCondition
			
            dim AliasOrTableName As String
            if FromJoinClause Is Nothing then
                AliasOrTableName = ColumnParameter.Name.Replace("@","")
            else
                AliasOrTableName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            end If

            Dim result As JoinCondition = Nothing
            ' A repeated key never adds a second entry. The first condition stored under that text
            ' stays in force with its original operand.
            if Me._joinparameter.JoinConditions.ContainsKey(AliasOrTableName) then
                result = Me._joinparameter.JoinConditions(AliasOrTableName)
            else
                ' Built with empty text and Nothing as the last argument, where the TearOff
                ' properties pass "PesFiscal". The requested operand is used only here, when the
                ' condition is new.
                result = New JoinCondition(AliasOrTableName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(result)
            end If
            Return result
        End Function
		
			''' <summary>
			''' Caches the condition from TearOff for this wrapper. A new wrapper for the same alias
			''' finds the same condition again through the dictionary.
			''' </summary>
			Public ReadOnly Property [CodPes_pfis]() As JoinCondition
                Get
                    If _CodPes_pfis_J Is Nothing Then
                        _CodPes_pfis_J = TearOff.[CodPes_pfis]
                    End If
                    Return _CodPes_pfis_J
                End Get
            End Property

			Public ReadOnly Property [ReterPIS_pfis]() As JoinCondition
                Get
                    If _ReterPIS_pfis_J Is Nothing Then
                        _ReterPIS_pfis_J = TearOff.[ReterPIS_pfis]
                    End If
                    Return _ReterPIS_pfis_J
                End Get
            End Property

			Public ReadOnly Property [ReterCOFINS_pfis]() As JoinCondition
                Get
                    If _ReterCOFINS_pfis_J Is Nothing Then
                        _ReterCOFINS_pfis_J = TearOff.[ReterCOFINS_pfis]
                    End If
                    Return _ReterCOFINS_pfis_J
                End Get
            End Property

			Public ReadOnly Property [ReterIR_pfis]() As JoinCondition
                Get
                    If _ReterIR_pfis_J Is Nothing Then
                        _ReterIR_pfis_J = TearOff.[ReterIR_pfis]
                    End If
                    Return _ReterIR_pfis_J
                End Get
            End Property

			Public ReadOnly Property [ReterINSS_pfis]() As JoinCondition
                Get
                    If _ReterINSS_pfis_J Is Nothing Then
                        _ReterINSS_pfis_J = TearOff.[ReterINSS_pfis]
                    End If
                    Return _ReterINSS_pfis_J
                End Get
            End Property

			Public ReadOnly Property [ReterISS_pfis]() As JoinCondition
                Get
                    If _ReterISS_pfis_J Is Nothing Then
                        _ReterISS_pfis_J = TearOff.[ReterISS_pfis]
                    End If
                    Return _ReterISS_pfis_J
                End Get
            End Property

			Public ReadOnly Property [ReterCSLL_pfis]() As JoinCondition
                Get
                    If _ReterCSLL_pfis_J Is Nothing Then
                        _ReterCSLL_pfis_J = TearOff.[ReterCSLL_pfis]
                    End If
                    Return _ReterCSLL_pfis_J
                End Get
            End Property

			Public ReadOnly Property [SubstitutoTributario_pfis]() As JoinCondition
                Get
                    If _SubstitutoTributario_pfis_J Is Nothing Then
                        _SubstitutoTributario_pfis_J = TearOff.[SubstitutoTributario_pfis]
                    End If
                    Return _SubstitutoTributario_pfis_J
                End Get
            End Property

			Public ReadOnly Property [IndDesFolhaCPRB_pfis]() As JoinCondition
                Get
                    If _IndDesFolhaCPRB_pfis_J Is Nothing Then
                        _IndDesFolhaCPRB_pfis_J = TearOff.[IndDesFolhaCPRB_pfis]
                    End If
                    Return _IndDesFolhaCPRB_pfis_J
                End Get
            End Property

			Public ReadOnly Property [TipoContribuinteICMS_pfis]() As JoinCondition
                Get
                    If _TipoContribuinteICMS_pfis_J Is Nothing Then
                        _TipoContribuinteICMS_pfis_J = TearOff.[TipoContribuinteICMS_pfis]
                    End If
                    Return _TipoContribuinteICMS_pfis_J
                End Get
            End Property

			Public ReadOnly Property [ConsumidorFinal_pfis]() As JoinCondition
                Get
                    If _ConsumidorFinal_pfis_J Is Nothing Then
                        _ConsumidorFinal_pfis_J = TearOff.[ConsumidorFinal_pfis]
                    End If
                    Return _ConsumidorFinal_pfis_J
                End Get
            End Property


				Private _CodPes_pfis_J As JoinCondition = Nothing
				Private _ReterPIS_pfis_J As JoinCondition = Nothing
				Private _ReterCOFINS_pfis_J As JoinCondition = Nothing
				Private _ReterIR_pfis_J As JoinCondition = Nothing
				Private _ReterINSS_pfis_J As JoinCondition = Nothing
				Private _ReterISS_pfis_J As JoinCondition = Nothing
				Private _ReterCSLL_pfis_J As JoinCondition = Nothing
				Private _SubstitutoTributario_pfis_J As JoinCondition = Nothing
				Private _IndDesFolhaCPRB_pfis_J As JoinCondition = Nothing
				Private _TipoContribuinteICMS_pfis_J As JoinCondition = Nothing
				Private _ConsumidorFinal_pfis_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Looks up or adds one condition per column in the JoinParameter's dictionary, keyed by
        ''' column name. Repeated reads, and new JoinClause wrappers over the same JoinParameter,
        ''' therefore share one condition per column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

			Public ReadOnly Property [CodPes_pfis]() As JoinCondition
				Get
                    Dim AliasOrTableName As String = ColumnNames.[CodPes_pfis]
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(AliasOrTableName) Then
                        where = Me._clause.JoinConditions(AliasOrTableName)
                    Else
					    ' Each condition created here uses EQUAL and passes "PesFiscal" as its
					    ' last argument. An existing key is returned as it is, whatever operand it
					    ' was created with.
					    where = New JoinCondition(ColumnNames.[CodPes_pfis], Parameters.[CodPes_pfis], "", WhereParameter.Operand.EQUAL, False, Nothing, "PesFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where					
				End Get
			End Property

			Public ReadOnly Property [ReterPIS_pfis]() As JoinCondition
				Get
                    Dim AliasOrTableName As String = ColumnNames.[ReterPIS_pfis]
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(AliasOrTableName) Then
                        where = Me._clause.JoinConditions(AliasOrTableName)
                    Else
					    where = New JoinCondition(ColumnNames.[ReterPIS_pfis], Parameters.[ReterPIS_pfis], "", WhereParameter.Operand.EQUAL, False, Nothing, "PesFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where					
				End Get
			End Property

			Public ReadOnly Property [ReterCOFINS_pfis]() As JoinCondition
				Get
                    Dim AliasOrTableName As String = ColumnNames.[ReterCOFINS_pfis]
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(AliasOrTableName) Then
                        where = Me._clause.JoinConditions(AliasOrTableName)
                    Else
					    where = New JoinCondition(ColumnNames.[ReterCOFINS_pfis], Parameters.[ReterCOFINS_pfis], "", WhereParameter.Operand.EQUAL, False, Nothing, "PesFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where					
				End Get
			End Property

			Public ReadOnly Property [ReterIR_pfis]() As JoinCondition
				Get
                    Dim AliasOrTableName As String = ColumnNames.[ReterIR_pfis]
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(AliasOrTableName) Then
                        where = Me._clause.JoinConditions(AliasOrTableName)
                    Else
					    where = New JoinCondition(ColumnNames.[ReterIR_pfis], Parameters.[ReterIR_pfis], "", WhereParameter.Operand.EQUAL, False, Nothing, "PesFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where					
				End Get
			End Property

			Public ReadOnly Property [ReterINSS_pfis]() As JoinCondition
				Get
                    Dim AliasOrTableName As String = ColumnNames.[ReterINSS_pfis]
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(AliasOrTableName) Then
                        where = Me._clause.JoinConditions(AliasOrTableName)
                    Else
					    where = New JoinCondition(ColumnNames.[ReterINSS_pfis], Parameters.[ReterINSS_pfis], "", WhereParameter.Operand.EQUAL, False, Nothing, "PesFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where					
				End Get
			End Property

			Public ReadOnly Property [ReterISS_pfis]() As JoinCondition
				Get
                    Dim AliasOrTableName As String = ColumnNames.[ReterISS_pfis]
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(AliasOrTableName) Then
                        where = Me._clause.JoinConditions(AliasOrTableName)
                    Else
					    where = New JoinCondition(ColumnNames.[ReterISS_pfis], Parameters.[ReterISS_pfis], "", WhereParameter.Operand.EQUAL, False, Nothing, "PesFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where					
				End Get
			End Property

			Public ReadOnly Property [ReterCSLL_pfis]() As JoinCondition
				Get
                    Dim AliasOrTableName As String = ColumnNames.[ReterCSLL_pfis]
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(AliasOrTableName) Then
                        where = Me._clause.JoinConditions(AliasOrTableName)
                    Else
					    where = New JoinCondition(ColumnNames.[ReterCSLL_pfis], Parameters.[ReterCSLL_pfis], "", WhereParameter.Operand.EQUAL, False, Nothing, "PesFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where					
				End Get
			End Property

			Public ReadOnly Property [SubstitutoTributario_pfis]() As JoinCondition
				Get
                    Dim AliasOrTableName As String = ColumnNames.[SubstitutoTributario_pfis]
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(AliasOrTableName) Then
                        where = Me._clause.JoinConditions(AliasOrTableName)
                    Else
					    where = New JoinCondition(ColumnNames.[SubstitutoTributario_pfis], Parameters.[SubstitutoTributario_pfis], "", WhereParameter.Operand.EQUAL, False, Nothing, "PesFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where					
				End Get
			End Property

			Public ReadOnly Property [IndDesFolhaCPRB_pfis]() As JoinCondition
				Get
                    Dim AliasOrTableName As String = ColumnNames.[IndDesFolhaCPRB_pfis]
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(AliasOrTableName) Then
                        where = Me._clause.JoinConditions(AliasOrTableName)
                    Else
					    where = New JoinCondition(ColumnNames.[IndDesFolhaCPRB_pfis], Parameters.[IndDesFolhaCPRB_pfis], "", WhereParameter.Operand.EQUAL, False, Nothing, "PesFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where					
				End Get
			End Property

			Public ReadOnly Property [TipoContribuinteICMS_pfis]() As JoinCondition
				Get
                    Dim AliasOrTableName As String = ColumnNames.[TipoContribuinteICMS_pfis]
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(AliasOrTableName) Then
                        where = Me._clause.JoinConditions(AliasOrTableName)
                    Else
					    where = New JoinCondition(ColumnNames.[TipoContribuinteICMS_pfis], Parameters.[TipoContribuinteICMS_pfis], "", WhereParameter.Operand.EQUAL, False, Nothing, "PesFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where					
				End Get
			End Property

			Public ReadOnly Property [ConsumidorFinal_pfis]() As JoinCondition
				Get
                    Dim AliasOrTableName As String = ColumnNames.[ConsumidorFinal_pfis]
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey(AliasOrTableName) Then
                        where = Me._clause.JoinConditions(AliasOrTableName)
                    Else
					    where = New JoinCondition(ColumnNames.[ConsumidorFinal_pfis], Parameters.[ConsumidorFinal_pfis], "", WhereParameter.Operand.EQUAL, False, Nothing, "PesFiscal")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where					
				End Get
			End Property


            Private _clause as JoinParameter
        End Class
    End Class


    ''' <summary>
    ''' Registered once on Query by the Joins property. Its default indexer finds joined tables by
    ''' alias.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter
    	
		''' <summary>
		''' Returns Nothing for an unknown alias, so callers must check the result before use. Each
		''' call builds a new JoinClause whose cached fields start empty, but they resolve to the
		''' same stored conditions through the JoinParameter's dictionary.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get
			If MyBase.Contains(JoinedAlias) Then
				Return new JoinClause(MyBase.Item(JoinedAlias))
			End If
			Return Nothing
		End Get
		End Property

        
    End Class
    
End Class
