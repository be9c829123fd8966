' Maps the ItensCurvaABC table onto an ADO-backed entity: typed properties and their string twins
' read and write the current row, and nested helper classes build filters, aggregates and joins on
' the base query object. Reads start from LoadAll or LoadByPrimaryKey. Writes go through AddNew,
' Insert, Alter and Delete, which take an ItensCurvaABCInfo object and hand off to the
' SqlClientEntity base; AddNew, Insert and Alter run the not-null checks first. The base is given
' its insert, update and delete commands through overrides that share one parameter list from
' CreateParameters, and that list's order must match the positional '?' markers in the generated
' SQL. The Parameters and ColumnNames classes are the common source of parameter definitions and
' column keys, and the Where, Aggregate and Joins helpers are created lazily so each entity
' registers them with its query only once.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports Microsoft.VisualBasic

''' <summary>
''' Abstract base holding the full column mapping, SQL command construction and query helpers for
''' the table. The concrete ItensCurvaABC type is instantiated elsewhere in this file, inside
''' Delete.
''' </summary>
Public MustInherit Class _ItensCurvaABC
    Inherits SqlClientEntity

#Region "ItensCurvaABC DataEntity"

    ''' <summary>
    ''' QuerySource must be set before any other member runs, because every SQL text, where
    ''' registration and join condition built below reads the table name from it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ItensCurvaABC"
    End Sub

    ''' <summary>
    ''' Passes straight through to the base AddNew. The overload taking an ItensCurvaABCInfo calls
    ''' MyBase.AddNew directly, so it does not go through this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every column of every row in the table, with no parameter collection. The return value
    ''' is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the single row whose identity key equals Num_iabc. The SQL is assembled from three
    ''' pieces: the parameter declaration text, the SELECT with its WHERE keyword, and the key
    ''' condition from the base. The same ListDictionary is then passed to LoadFromSql so the value
    ''' can be bound.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_iabc As Integer) As Boolean

        ' The key for the value is the Parameter object built by Parameters.Num_iabc, so the
        ' dictionary pairs the ADO parameter definition with its value.
        Dim parametros As ListDictionary = New ListDictionary()
        Dim strWherePrimaryKey As String = ""

        parametros.Add(_ItensCurvaABC.Parameters.Num_iabc, Num_iabc)

        ' The SQL text starts with whatever DAL.UAUADODBUtil.CriaDeclaracaoParametros returns for
        ' the dictionary, and the SELECT statement is appended after it.
        Dim strSQL As String = DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' At this point strWherePrimaryKey is still the empty string, so this concatenation
        ' contributes only the table name in brackets and the trailing WHERE keyword.
        strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWherePrimaryKey

        ' The key condition text comes from the base, which receives the key column through
        ' GetPrimaryKeyFields below.
        strWherePrimaryKey = MyBase.GetWherePrimaryKey

        ' Appending the condition after the WHERE keyword completes the statement, for example
        ' "SELECT * FROM [ItensCurvaABC] WHERE " followed by the base's condition.
        strSQL = strSQL + strWherePrimaryKey

        ' adCmdText makes ADO send the assembled string as a batch of text rather than treat it as
        ' a stored procedure name.
        Return MyBase.LoadFromSql(strSQL, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' One Field slot per column. Every typed getter and setter passes its slot to GetField
    ''' together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Returns one shared column-name object per entity, created on the first call and reused on
    ''' later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensCurvaABCColumnNames

        If colComColumns Is Nothing Then
            colComColumns = New ItensCurvaABCColumnNames()
        End If

        Return colComColumns

    End Function
    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until the first call.
    ''' </summary>
    Private colComColumns As ItensCurvaABCColumnNames
#Region "ItensCurvaABCColumnNames"
    ''' <summary>
    ''' The ComClass attribute exposes these read-only properties to COM clients. The ColumnNames
    ''' constants cannot serve that role because their class is marked ComVisible(False).
    ''' </summary>
    <Microsoft.VisualBasic.ComClass> _
    Public Class ItensCurvaABCColumnNames

        ''' <summary>
        ''' Each property in this class returns the matching ColumnNames constant, so both classes
        ''' always agree on the same 14 column names.
        ''' </summary>
        Public ReadOnly Property Num_iabc() As String
            Get
                Return ColumnNames.Num_iabc
            End Get
        End Property

        Public ReadOnly Property NumAbc_iabc() As String
            Get
                Return ColumnNames.NumAbc_iabc
            End Get
        End Property

        Public ReadOnly Property CodUn_iabc() As String
            Get
                Return ColumnNames.CodUn_iabc
            End Get
        End Property

        Public ReadOnly Property CodigoInsumo_iabc() As String
            Get
                Return ColumnNames.CodigoInsumo_iabc
            End Get
        End Property

        Public ReadOnly Property Quantidade_iabc() As String
            Get
                Return ColumnNames.Quantidade_iabc
            End Get
        End Property

        Public ReadOnly Property Preco_iabc() As String
            Get
                Return ColumnNames.Preco_iabc
            End Get
        End Property

        Public ReadOnly Property QuantidadeVinculada_iabc() As String
            Get
                Return ColumnNames.QuantidadeVinculada_iabc
            End Get
        End Property

        Public ReadOnly Property PercentualSimples_iabc() As String
            Get
                Return ColumnNames.PercentualSimples_iabc
            End Get
        End Property

        Public ReadOnly Property PercentualAcumulado_iabc() As String
            Get
                Return ColumnNames.PercentualAcumulado_iabc
            End Get
        End Property

        Public ReadOnly Property QuantidadeImprod_iabc() As String
            Get
                Return ColumnNames.QuantidadeImprod_iabc
            End Get
        End Property

        Public ReadOnly Property PrecoImprod_iabc() As String
            Get
                Return ColumnNames.PrecoImprod_iabc
            End Get
        End Property

        Public ReadOnly Property Total_iabc() As String
            Get
                Return ColumnNames.Total_iabc
            End Get
        End Property

        Public ReadOnly Property QuantValor_iabc() As String
            Get
                Return ColumnNames.QuantValor_iabc
            End Get
        End Property

        Public ReadOnly Property TipoControle_iabc() As String
            Get
                Return ColumnNames.TipoControle_iabc
            End Get
        End Property

    End Class
#End Region

    '''<summary>
    ''' Maps to ItensCurvaABC.Num_iabc
    '''</summary>
    Public Overridable Property Num_iabc() As Integer
        Get
            ' Identity key. Insert does not write it: GetInsertCommand leaves it out of the column
            ' list and reads it back through the output parameter.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_iabc, ColumnNames.Num_iabc))
        End Get
        Set
            ' Writing the key only changes the in-memory row. GetDeleteCommand and
            ' LoadByPrimaryKey build their conditions from this column.
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_iabc, ColumnNames.Num_iabc), value)
        End Set
    End Property

    '''<summary>
    ''' Maps to ItensCurvaABC.NumAbc_iabc
    '''</summary>
    Public Overridable Property NumAbc_iabc() As Integer
        Get
            ' Integer column bound as SqlDbType.Int. AddNew(info) copies it from the info object
            ' along with the other non-key columns.
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumAbc_iabc, ColumnNames.NumAbc_iabc))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumAbc_iabc, ColumnNames.NumAbc_iabc), value)
        End Set
    End Property

    '''<summary>
    ''' Maps to ItensCurvaABC.CodUn_iabc
    '''</summary>
    Public Overridable Property CodUn_iabc() As String
        Get
            ' String column bound as VarChar with size 5. ValidaDadosNotNull rejects an info
            ' object whose value here is Nothing.
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodUn_iabc, ColumnNames.CodUn_iabc))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.CodUn_iabc, ColumnNames.CodUn_iabc), value)
        End Set
    End Property

    '''<summary>
    ''' Maps to ItensCurvaABC.CodigoInsumo_iabc
    '''</summary>
    Public Overridable Property CodigoInsumo_iabc() As String
        Get
            ' String column bound as VarChar with size 10. Like CodUn_iabc, it is one of the two
            ' columns the not-null check inspects.
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodigoInsumo_iabc, ColumnNames.CodigoInsumo_iabc))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.CodigoInsumo_iabc, ColumnNames.CodigoInsumo_iabc), value)
        End Set
    End Property

    '''<summary>
    ''' Maps to ItensCurvaABC.Quantidade_iabc
    '''</summary>
    Public Overridable Property Quantidade_iabc() As Double
        Get
            ' Double columns here, from this one through QuantValor_iabc, are bound with
            ' DataTypeEnum.adDouble, except the two percentage columns.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Quantidade_iabc, ColumnNames.Quantidade_iabc))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.Quantidade_iabc, ColumnNames.Quantidade_iabc), value)
        End Set
    End Property

    '''<summary>
    ''' Maps to ItensCurvaABC.Preco_iabc
    '''</summary>
    Public Overridable Property Preco_iabc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Preco_iabc, ColumnNames.Preco_iabc))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.Preco_iabc, ColumnNames.Preco_iabc), value)
        End Set
    End Property

    '''<summary>
    ''' Maps to ItensCurvaABC.QuantidadeVinculada_iabc
    '''</summary>
    Public Overridable Property QuantidadeVinculada_iabc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.QuantidadeVinculada_iabc, ColumnNames.QuantidadeVinculada_iabc))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.QuantidadeVinculada_iabc, ColumnNames.QuantidadeVinculada_iabc), value)
        End Set
    End Property

    '''<summary>
    ''' Maps to ItensCurvaABC.PercentualSimples_iabc
    '''</summary>
    Public Overridable Property PercentualSimples_iabc() As Double
        Get
            ' Read and written as Double, but its parameter is declared with SqlDbType.Float
            ' instead of adDouble. PercentualAcumulado_iabc is the other column declared this way.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PercentualSimples_iabc, ColumnNames.PercentualSimples_iabc))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.PercentualSimples_iabc, ColumnNames.PercentualSimples_iabc), value)
        End Set
    End Property

    '''<summary>
    ''' Maps to ItensCurvaABC.PercentualAcumulado_iabc
    '''</summary>
    Public Overridable Property PercentualAcumulado_iabc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PercentualAcumulado_iabc, ColumnNames.PercentualAcumulado_iabc))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.PercentualAcumulado_iabc, ColumnNames.PercentualAcumulado_iabc), value)
        End Set
    End Property

    '''<summary>
    ''' Maps to ItensCurvaABC.QuantidadeImprod_iabc
    '''</summary>
    Public Overridable Property QuantidadeImprod_iabc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.QuantidadeImprod_iabc, ColumnNames.QuantidadeImprod_iabc))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.QuantidadeImprod_iabc, ColumnNames.QuantidadeImprod_iabc), value)
        End Set
    End Property

    '''<summary>
    ''' Maps to ItensCurvaABC.PrecoImprod_iabc
    '''</summary>
    Public Overridable Property PrecoImprod_iabc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PrecoImprod_iabc, ColumnNames.PrecoImprod_iabc))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.PrecoImprod_iabc, ColumnNames.PrecoImprod_iabc), value)
        End Set
    End Property

    '''<summary>
    ''' Maps to ItensCurvaABC.Total_iabc
    '''</summary>
    Public Overridable Property Total_iabc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Total_iabc, ColumnNames.Total_iabc))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.Total_iabc, ColumnNames.Total_iabc), value)
        End Set
    End Property

    '''<summary>
    ''' Maps to ItensCurvaABC.QuantValor_iabc
    '''</summary>
    Public Overridable Property QuantValor_iabc() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.QuantValor_iabc, ColumnNames.QuantValor_iabc))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(Me.fields.QuantValor_iabc, ColumnNames.QuantValor_iabc), value)
        End Set
    End Property

    '''<summary>
    ''' Maps to ItensCurvaABC.TipoControle_iabc
    '''</summary>
    Public Overridable Property TipoControle_iabc() As Byte
        Get
            ' Byte column bound as SqlDbType.TinyInt, so values outside 0 to 255 cannot be held by
            ' this property.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoControle_iabc, ColumnNames.TipoControle_iabc))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoControle_iabc, ColumnNames.TipoControle_iabc), value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the key. A database NULL reads as String.Empty, and String.Empty writes a
    ''' NULL. Any other text is converted by the base before it is stored through the typed
    ''' property. All 14 s_ properties follow this same pattern.
    ''' </summary>
    Public Overridable Property s_Num_iabc() As String
        Get
            ' Checking for NULL first avoids reading a NULL column through GetIntegerAsString.
            If Me.IsColumnNull(ColumnNames.Num_iabc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_iabc, ColumnNames.Num_iabc))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' here also sets the column to NULL.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_iabc)
            Else
                ' Assigning through Me.Num_iabc sends the converted value down the same GetField
                ' and SetInteger path as a direct typed assignment.
                Me.Num_iabc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumAbc_iabc() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumAbc_iabc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumAbc_iabc, ColumnNames.NumAbc_iabc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumAbc_iabc)
            Else
                Me.NumAbc_iabc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this text column the empty-string rule means an empty code cannot be stored through this
    ''' property. Assigning "" writes NULL, and a NULL reads back as "".
    ''' </summary>
    Public Overridable Property s_CodUn_iabc() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodUn_iabc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodUn_iabc, ColumnNames.CodUn_iabc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodUn_iabc)
            Else
                Me.CodUn_iabc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodigoInsumo_iabc() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodigoInsumo_iabc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodigoInsumo_iabc, ColumnNames.CodigoInsumo_iabc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodigoInsumo_iabc)
            Else
                Me.CodigoInsumo_iabc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: assigning "" sets Quantidade_iabc to NULL, and reading afterwards returns "".
    ''' Assigning a numeric string passes it through SetDoubleAsString before it reaches the Double
    ''' property.
    ''' </summary>
    Public Overridable Property s_Quantidade_iabc() As String
        Get
            If Me.IsColumnNull(ColumnNames.Quantidade_iabc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Quantidade_iabc, ColumnNames.Quantidade_iabc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Quantidade_iabc)
            Else
                Me.Quantidade_iabc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Preco_iabc() As String
        Get
            If Me.IsColumnNull(ColumnNames.Preco_iabc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Preco_iabc, ColumnNames.Preco_iabc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Preco_iabc)
            Else
                Me.Preco_iabc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_QuantidadeVinculada_iabc() As String
        Get
            If Me.IsColumnNull(ColumnNames.QuantidadeVinculada_iabc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.QuantidadeVinculada_iabc, ColumnNames.QuantidadeVinculada_iabc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.QuantidadeVinculada_iabc)
            Else
                Me.QuantidadeVinculada_iabc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PercentualSimples_iabc() As String
        Get
            If Me.IsColumnNull(ColumnNames.PercentualSimples_iabc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PercentualSimples_iabc, ColumnNames.PercentualSimples_iabc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PercentualSimples_iabc)
            Else
                Me.PercentualSimples_iabc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PercentualAcumulado_iabc() As String
        Get
            If Me.IsColumnNull(ColumnNames.PercentualAcumulado_iabc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PercentualAcumulado_iabc, ColumnNames.PercentualAcumulado_iabc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PercentualAcumulado_iabc)
            Else
                Me.PercentualAcumulado_iabc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_QuantidadeImprod_iabc() As String
        Get
            If Me.IsColumnNull(ColumnNames.QuantidadeImprod_iabc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.QuantidadeImprod_iabc, ColumnNames.QuantidadeImprod_iabc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.QuantidadeImprod_iabc)
            Else
                Me.QuantidadeImprod_iabc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PrecoImprod_iabc() As String
        Get
            If Me.IsColumnNull(ColumnNames.PrecoImprod_iabc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PrecoImprod_iabc, ColumnNames.PrecoImprod_iabc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.PrecoImprod_iabc)
            Else
                Me.PrecoImprod_iabc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Total_iabc() As String
        Get
            If Me.IsColumnNull(ColumnNames.Total_iabc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Total_iabc, ColumnNames.Total_iabc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Total_iabc)
            Else
                Me.Total_iabc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_QuantValor_iabc() As String
        Get
            If Me.IsColumnNull(ColumnNames.QuantValor_iabc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.QuantValor_iabc, ColumnNames.QuantValor_iabc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.QuantValor_iabc)
            Else
                Me.QuantValor_iabc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The string is converted by SetByteAsString, so its result must fit the Byte property, which
    ''' is bound as TinyInt.
    ''' </summary>
    Public Overridable Property s_TipoControle_iabc() As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoControle_iabc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoControle_iabc, ColumnNames.TipoControle_iabc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoControle_iabc)
            Else
                Me.TipoControle_iabc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Plain holder for one Field per column. Only the instance in the fields member is used,
    ''' passed to GetField together with the column name.
    ''' </summary>
    Private Class MyFields
        Public Property Num_iabc As Field
        Public Property NumAbc_iabc As Field
        Public Property CodUn_iabc As Field
        Public Property CodigoInsumo_iabc As Field
        Public Property Quantidade_iabc As Field
        Public Property Preco_iabc As Field
        Public Property QuantidadeVinculada_iabc As Field
        Public Property PercentualSimples_iabc As Field
        Public Property PercentualAcumulado_iabc As Field
        Public Property QuantidadeImprod_iabc As Field
        Public Property PrecoImprod_iabc As Field
        Public Property Total_iabc As Field
        Public Property QuantValor_iabc As Field
        Public Property TipoControle_iabc As Field
    End Class

    ''' <summary>
    ''' Stays Nothing until Where is first read, so an entity that never filters creates no
    ''' WhereClause.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' The first read builds a WhereClause bound to this entity. Every later read returns the same
    ''' instance, so its cached where parameters persist until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Lazily created counterpart of _whereClause for aggregate parameters.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Same lazy pattern as Where. The AggregateClause keeps its own per-column cache and registers
    ''' its parameters on this entity's query.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds the INSERT for a new row. Every non-key column is listed with a positional '?'
    ''' placeholder, and the identity value is returned through the last parameter by SELECT ... =
    ''' SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New CommandClass
        Dim strCmdStart As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim strCmdEnd As System.Text.StringBuilder = New System.Text.StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters appends the 13 value parameters first and Num_iabc last. ADO binds '?'
        ' markers by position, so this order is what lines the placeholders up with their values.
        Me.CreateParameters(cmd)

        ' Walks the parameters in collection order, so the column list and the placeholder list
        ' are built in that same order.
        For Each p As Parameter In cmd.Parameters

            ' The key is skipped here because it is an identity column. It appears in the text
            ' only as the final '?' of the SELECT.
            If (p.Name = Parameters.Num_iabc.Name) Then
                Continue For
            End If

            ' Produces "[NumAbc_iabc]," and so on. Replace removes every '@' from the parameter
            ' name, so the column name must equal the parameter name without that prefix.
            strCmdStart.Append("[")
            strCmdStart.Append(p.Name.Replace("@", ""))
            strCmdStart.Append("],")

            ' One "?," per listed column, so 13 columns give 26 characters.
            strCmdEnd.Append("?,")
        Next

        ' The key parameter from the command's own collection, looked up by name, is the one
        ' switched to output so the SELECT can assign it.
        Dim paramIdentity As Parameter = New ParameterClass()
        paramIdentity = cmd.Parameters(Parameters.Num_iabc.Name)
        ' With output direction, the value from SCOPE_IDENTITY() comes back through this parameter
        ' after the command runs.
        paramIdentity.Direction = ParameterDirectionEnum.adParamOutput

        ' The ToString calls drop the trailing comma. For the placeholders, 26 characters are cut
        ' to 25, giving "?,?,...,?" with 13 markers. The result reads "INSERT INTO [ItensCurvaABC]
        ' ([NumAbc_iabc],...,[TipoControle_iabc]) VALUES (?,...,?)  SELECT ? = SCOPE_IDENTITY()".
        ' The trim requires at least one non-key column, which CreateParameters supplies.
        cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            New Object() {Me.QuerySource, _
                        strCmdStart.ToString(0, strCmdStart.Length - 1), _
                        strCmdEnd.ToString(0, strCmdEnd.Length - 1), _
                        "?" _
            })

        ' The command is returned without a connection or values. Binding and execution are left
        ' to the caller in the base.
        Return cmd
    End Function

    ''' <summary>
    ''' Builds the UPDATE from the same ordered parameter list that the insert uses, with Num_iabc
    ''' last.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Gives the base an ordered parameter collection to build its SQL text from.
        Me.CreateParameters(cmd)

        ' The statement text comes from the base GetSQLUpdate, built from this command's parameter
        ' collection, so a column missing from CreateParameters is also missing from the UPDATE.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Builds a DELETE whose only parameter is the key, with the parameter declaration text placed
    ''' before the statement.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

        Dim strWherePrimaryKey As String
        Dim fieldSC As System.Text.StringBuilder = New System.Text.StringBuilder

        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The key is the command's only parameter, so the condition from GetWherePrimaryKey must
        ' reference only that one column.
        cmd.Parameters.Append(Parameters.Num_iabc)
        ' The command text starts with what DAL.UAUADODBUtil.CriaDeclaracaoParametros returns for
        ' this command, and the DELETE is appended below.
        cmd.CommandText = DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' Read after the parameter has been appended and the text started. The order between this
        ' call and the previous line has no effect on the resulting string.
        strWherePrimaryKey = MyBase.GetWherePrimaryKey


        ' Example result: the declaration text followed by "DELETE FROM [ItensCurvaABC] WHERE "
        ' and the base's key condition.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + strWherePrimaryKey

        Return cmd

    End Function

    ''' <summary>
    ''' Shared by the insert and update commands. The order of the appends is part of the contract
    ''' with the positional '?' markers, so adding a column means inserting it before the key, not
    ''' after it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' The 13 non-key columns go in table order. GetInsertCommand emits its column list and
        ' placeholders in exactly this order.
        cmd.Parameters.Append(Parameters.NumAbc_iabc)
        cmd.Parameters.Append(Parameters.CodUn_iabc)
        cmd.Parameters.Append(Parameters.CodigoInsumo_iabc)
        cmd.Parameters.Append(Parameters.Quantidade_iabc)
        cmd.Parameters.Append(Parameters.Preco_iabc)
        cmd.Parameters.Append(Parameters.QuantidadeVinculada_iabc)
        cmd.Parameters.Append(Parameters.PercentualSimples_iabc)
        cmd.Parameters.Append(Parameters.PercentualAcumulado_iabc)
        cmd.Parameters.Append(Parameters.QuantidadeImprod_iabc)
        cmd.Parameters.Append(Parameters.PrecoImprod_iabc)
        cmd.Parameters.Append(Parameters.Total_iabc)
        cmd.Parameters.Append(Parameters.QuantValor_iabc)
        cmd.Parameters.Append(Parameters.TipoControle_iabc)

        ' Must stay last: the final '?' in the INSERT text, the SCOPE_IDENTITY target, binds to
        ' the last parameter in the collection.
        cmd.Parameters.Append(Parameters.Num_iabc)

    End Sub

    ''' <summary>
    ''' Single-column key. The base uses it when it builds GetWherePrimaryKey, which
    ''' LoadByPrimaryKey and GetDeleteCommand depend on.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_iabc"}
    End Function

    ''' <summary>
    ''' Names the column whose value the database generates. GetInsertCommand keeps this column out
    ''' of the insert list.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_iabc"
    End Function

    ''' <summary>
    ''' Positions the recordset on a zero-based row by rewinding and stepping forward, so each call
    ''' costs one move per step. Out-of-range indexes are clamped to the first or last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An Index at or beyond RowCount steps RowCount - 1 times from the first row, which
        ' reaches the last row. With an empty set RowCount is 0, the loop does not run and only
        ' Rewind happens.
        If Index >= RowCount Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            ' Example: Index 3 runs the loop for i = 0 to 2, which is three MoveNext calls, and
            ' lands on the fourth row, zero-based index 3.
            Me.Rewind()
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Created on the first read of Joins and then handed to the query once.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Registers the proxy with Query.SetJoins only on the first read. Later reads return the same
    ''' registered instance, so joins added through it reach the query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins is called once per entity, right after the proxy is created.
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property


#Region "Parameters"
    ''' <summary>
    ''' Central parameter definitions. Each property calls CriaADODBAParameter again on every access
    ''' rather than caching a result, and every command, where, aggregate and join builder in this
    ''' file takes its parameters from here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_iabc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_iabc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumAbc_iabc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumAbc_iabc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodUn_iabc As UAUADODB.Parameter
            Get
                ' The size 5 passed here, like the 10 for CodigoInsumo_iabc, sets the VarChar
                ' length the parameter declares.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodUn_iabc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoInsumo_iabc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodigoInsumo_iabc", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Quantidade_iabc As UAUADODB.Parameter
            Get
                ' The adDouble columns use the overload that takes a DataTypeEnum with two extra
                ' numeric arguments. The Int, VarChar, Float and TinyInt columns pass a SqlDbType
                ' with a single size.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Quantidade_iabc", DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Preco_iabc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Preco_iabc", DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property QuantidadeVinculada_iabc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QuantidadeVinculada_iabc", DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property PercentualSimples_iabc As UAUADODB.Parameter
            Get
                ' Declared as SqlDbType.Float with size 0, unlike the adDouble declarations used
                ' by the other Double columns.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PercentualSimples_iabc", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property PercentualAcumulado_iabc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PercentualAcumulado_iabc", SqlDbType.Float, 0)
            End Get
        End Property

        Public Shared ReadOnly Property QuantidadeImprod_iabc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QuantidadeImprod_iabc", DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property PrecoImprod_iabc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@PrecoImprod_iabc", DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Total_iabc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Total_iabc", DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property QuantValor_iabc As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QuantValor_iabc", DataTypeEnum.adDouble, 22, 10)
            End Get
        End Property

        Public Shared ReadOnly Property TipoControle_iabc As UAUADODB.Parameter
            Get
                ' TinyInt matches the Byte type of the TipoControle_iabc property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoControle_iabc", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Column-name constants used as keys by GetField, IsColumnNull, SetColumnNull, the where and
    ''' aggregate parameters and the join-condition dictionary. A rename must change the constant
    ''' here and the parameter name in Parameters together.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const Num_iabc As String = "Num_iabc"
        Public Const NumAbc_iabc As String = "NumAbc_iabc"
        Public Const CodUn_iabc As String = "CodUn_iabc"
        Public Const CodigoInsumo_iabc As String = "CodigoInsumo_iabc"
        Public Const Quantidade_iabc As String = "Quantidade_iabc"
        Public Const Preco_iabc As String = "Preco_iabc"
        Public Const QuantidadeVinculada_iabc As String = "QuantidadeVinculada_iabc"
        Public Const PercentualSimples_iabc As String = "PercentualSimples_iabc"
        Public Const PercentualAcumulado_iabc As String = "PercentualAcumulado_iabc"
        Public Const QuantidadeImprod_iabc As String = "QuantidadeImprod_iabc"
        Public Const PrecoImprod_iabc As String = "PrecoImprod_iabc"
        Public Const Total_iabc As String = "Total_iabc"
        Public Const QuantValor_iabc As String = "QuantValor_iabc"
        Public Const TipoControle_iabc As String = "TipoControle_iabc"

    End Class
#End Region

#Region "WhereClause"
    ''' <summary>
    ''' Fluent builder for equality filters. Each column property registers one WhereParameter on
    ''' the owning entity's query the first time it is read, and hands back that same object until
    ''' WhereClauseReset.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        ''' <summary>
        ''' Uncached factory. Every property read creates and registers a fresh WhereParameter,
        ''' which allows two conditions on the same column, for example a lower and an upper bound.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read adds another condition on the column to the query. Reading this property
            ''' twice registers two parameters.
            ''' </summary>
            Public ReadOnly Property Num_iabc() As WhereParameter
                Get
                    ' Every condition starts with the Equal operand. Callers can change the
                    ' operand on the returned object, which is the same object that was
                    ' registered.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_iabc, Parameters.Num_iabc, WhereParameter.Operand.Equal)
                    ' Registration carries the entity's QuerySource, so the condition is attached
                    ' to this table inside the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumAbc_iabc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumAbc_iabc, Parameters.NumAbc_iabc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodUn_iabc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodUn_iabc, Parameters.CodUn_iabc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodigoInsumo_iabc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodigoInsumo_iabc, Parameters.CodigoInsumo_iabc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Quantidade_iabc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Quantidade_iabc, Parameters.Quantidade_iabc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Preco_iabc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Preco_iabc, Parameters.Preco_iabc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property QuantidadeVinculada_iabc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.QuantidadeVinculada_iabc, Parameters.QuantidadeVinculada_iabc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property PercentualSimples_iabc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.PercentualSimples_iabc, Parameters.PercentualSimples_iabc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property PercentualAcumulado_iabc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.PercentualAcumulado_iabc, Parameters.PercentualAcumulado_iabc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property QuantidadeImprod_iabc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.QuantidadeImprod_iabc, Parameters.QuantidadeImprod_iabc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property PrecoImprod_iabc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.PrecoImprod_iabc, Parameters.PrecoImprod_iabc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Total_iabc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Total_iabc, Parameters.Total_iabc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property QuantValor_iabc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.QuantValor_iabc, Parameters.QuantValor_iabc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property TipoControle_iabc() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoControle_iabc, Parameters.TipoControle_iabc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            ''' <summary>
            ''' The parent clause. Its private _entity member is reachable here because this class
            ''' is nested inside it.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

#Region "Where Methods"
        '''<summary>
        '''	Used to query the database for a set
        '''	of records matching the Where clause.
        '''</summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity whose Query receives every registered condition and whose QuerySource
            ' qualifies them.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily created, and one instance is kept per WhereClause.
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
        ''' Cached access: the first read registers a parameter through TearOff, and later reads
        ''' return that same parameter without adding a duplicate condition. All 14 column
        ''' properties in this class work this way.
        ''' </summary>
        Public ReadOnly Property Num_iabc() As WhereParameter
            Get
                ' A Nothing cache means no condition on this column is registered through the
                ' cached path, either because it was never read or because WhereClauseReset ran.
                If _Num_iabc_W Is Nothing Then
                    _Num_iabc_W = TearOff.Num_iabc
                End If
                Return _Num_iabc_W
            End Get
        End Property

        Public ReadOnly Property NumAbc_iabc() As WhereParameter
            Get
                If _NumAbc_iabc_W Is Nothing Then
                    _NumAbc_iabc_W = TearOff.NumAbc_iabc
                End If
                Return _NumAbc_iabc_W
            End Get
        End Property

        Public ReadOnly Property CodUn_iabc() As WhereParameter
            Get
                If _CodUn_iabc_W Is Nothing Then
                    _CodUn_iabc_W = TearOff.CodUn_iabc
                End If
                Return _CodUn_iabc_W
            End Get
        End Property

        Public ReadOnly Property CodigoInsumo_iabc() As WhereParameter
            Get
                If _CodigoInsumo_iabc_W Is Nothing Then
                    _CodigoInsumo_iabc_W = TearOff.CodigoInsumo_iabc
                End If
                Return _CodigoInsumo_iabc_W
            End Get
        End Property

        Public ReadOnly Property Quantidade_iabc() As WhereParameter
            Get
                If _Quantidade_iabc_W Is Nothing Then
                    _Quantidade_iabc_W = TearOff.Quantidade_iabc
                End If
                Return _Quantidade_iabc_W
            End Get
        End Property

        Public ReadOnly Property Preco_iabc() As WhereParameter
            Get
                If _Preco_iabc_W Is Nothing Then
                    _Preco_iabc_W = TearOff.Preco_iabc
                End If
                Return _Preco_iabc_W
            End Get
        End Property

        Public ReadOnly Property QuantidadeVinculada_iabc() As WhereParameter
            Get
                If _QuantidadeVinculada_iabc_W Is Nothing Then
                    _QuantidadeVinculada_iabc_W = TearOff.QuantidadeVinculada_iabc
                End If
                Return _QuantidadeVinculada_iabc_W
            End Get
        End Property

        Public ReadOnly Property PercentualSimples_iabc() As WhereParameter
            Get
                If _PercentualSimples_iabc_W Is Nothing Then
                    _PercentualSimples_iabc_W = TearOff.PercentualSimples_iabc
                End If
                Return _PercentualSimples_iabc_W
            End Get
        End Property

        Public ReadOnly Property PercentualAcumulado_iabc() As WhereParameter
            Get
                If _PercentualAcumulado_iabc_W Is Nothing Then
                    _PercentualAcumulado_iabc_W = TearOff.PercentualAcumulado_iabc
                End If
                Return _PercentualAcumulado_iabc_W
            End Get
        End Property

        Public ReadOnly Property QuantidadeImprod_iabc() As WhereParameter
            Get
                If _QuantidadeImprod_iabc_W Is Nothing Then
                    _QuantidadeImprod_iabc_W = TearOff.QuantidadeImprod_iabc
                End If
                Return _QuantidadeImprod_iabc_W
            End Get
        End Property

        Public ReadOnly Property PrecoImprod_iabc() As WhereParameter
            Get
                If _PrecoImprod_iabc_W Is Nothing Then
                    _PrecoImprod_iabc_W = TearOff.PrecoImprod_iabc
                End If
                Return _PrecoImprod_iabc_W
            End Get
        End Property

        Public ReadOnly Property Total_iabc() As WhereParameter
            Get
                If _Total_iabc_W Is Nothing Then
                    _Total_iabc_W = TearOff.Total_iabc
                End If
                Return _Total_iabc_W
            End Get
        End Property

        Public ReadOnly Property QuantValor_iabc() As WhereParameter
            Get
                If _QuantValor_iabc_W Is Nothing Then
                    _QuantValor_iabc_W = TearOff.QuantValor_iabc
                End If
                Return _QuantValor_iabc_W
            End Get
        End Property

        Public ReadOnly Property TipoControle_iabc() As WhereParameter
            Get
                If _TipoControle_iabc_W Is Nothing Then
                    _TipoControle_iabc_W = TearOff.TipoControle_iabc
                End If
                Return _TipoControle_iabc_W
            End Get
        End Property


        ''' <summary>
        ''' Both steps are needed. Flushing only the query would leave cached objects that are no
        ''' longer registered, so the next read would not register again; clearing only the caches
        ''' would leave the old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_iabc_W = Nothing
            _NumAbc_iabc_W = Nothing
            _CodUn_iabc_W = Nothing
            _CodigoInsumo_iabc_W = Nothing
            _Quantidade_iabc_W = Nothing
            _Preco_iabc_W = Nothing
            _QuantidadeVinculada_iabc_W = Nothing
            _PercentualSimples_iabc_W = Nothing
            _PercentualAcumulado_iabc_W = Nothing
            _QuantidadeImprod_iabc_W = Nothing
            _PrecoImprod_iabc_W = Nothing
            _Total_iabc_W = Nothing
            _QuantValor_iabc_W = Nothing
            _TipoControle_iabc_W = Nothing
            ' Removes every where parameter from the query, including ones added through TearOff,
            ' not just the 14 cached here.
            _entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' One cache per column, filled on first read and cleared by WhereClauseReset.
        ''' </summary>
        Private _Num_iabc_W As WhereParameter = Nothing
        Private _NumAbc_iabc_W As WhereParameter = Nothing
        Private _CodUn_iabc_W As WhereParameter = Nothing
        Private _CodigoInsumo_iabc_W As WhereParameter = Nothing
        Private _Quantidade_iabc_W As WhereParameter = Nothing
        Private _Preco_iabc_W As WhereParameter = Nothing
        Private _QuantidadeVinculada_iabc_W As WhereParameter = Nothing
        Private _PercentualSimples_iabc_W As WhereParameter = Nothing
        Private _PercentualAcumulado_iabc_W As WhereParameter = Nothing
        Private _QuantidadeImprod_iabc_W As WhereParameter = Nothing
        Private _PrecoImprod_iabc_W As WhereParameter = Nothing
        Private _Total_iabc_W As WhereParameter = Nothing
        Private _QuantValor_iabc_W As WhereParameter = Nothing
        Private _TipoControle_iabc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Typed as BusinessEntity so the clause reaches only Query and QuerySource through it.
        ''' </summary>
        Private _entity As BusinessEntity

#End Region

        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Counterpart of WhereClause for aggregate parameters. The cached column properties register
    ''' one AggregateParameter per column until AggregateClauseReset, and TearOff registers a new
    ''' one on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause


        ''' <summary>
        ''' Stores the entity whose Query receives the aggregate parameters.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily created, with one instance per AggregateClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers through TearOff, and later reads reuse the cached parameter, so
        ''' a column is aggregated once through this path.
        ''' </summary>
        Public ReadOnly Property Num_iabc() As AggregateParameter
            Get
                If _Num_iabc_W Is Nothing Then
                    _Num_iabc_W = TearOff.Num_iabc
                End If
                Return _Num_iabc_W
            End Get
        End Property

        Public ReadOnly Property NumAbc_iabc() As AggregateParameter
            Get
                If _NumAbc_iabc_W Is Nothing Then
                    _NumAbc_iabc_W = TearOff.NumAbc_iabc
                End If
                Return _NumAbc_iabc_W
            End Get
        End Property

        Public ReadOnly Property CodUn_iabc() As AggregateParameter
            Get
                If _CodUn_iabc_W Is Nothing Then
                    _CodUn_iabc_W = TearOff.CodUn_iabc
                End If
                Return _CodUn_iabc_W
            End Get
        End Property

        Public ReadOnly Property CodigoInsumo_iabc() As AggregateParameter
            Get
                If _CodigoInsumo_iabc_W Is Nothing Then
                    _CodigoInsumo_iabc_W = TearOff.CodigoInsumo_iabc
                End If
                Return _CodigoInsumo_iabc_W
            End Get
        End Property

        Public ReadOnly Property Quantidade_iabc() As AggregateParameter
            Get
                If _Quantidade_iabc_W Is Nothing Then
                    _Quantidade_iabc_W = TearOff.Quantidade_iabc
                End If
                Return _Quantidade_iabc_W
            End Get
        End Property

        Public ReadOnly Property Preco_iabc() As AggregateParameter
            Get
                If _Preco_iabc_W Is Nothing Then
                    _Preco_iabc_W = TearOff.Preco_iabc
                End If
                Return _Preco_iabc_W
            End Get
        End Property

        Public ReadOnly Property QuantidadeVinculada_iabc() As AggregateParameter
            Get
                If _QuantidadeVinculada_iabc_W Is Nothing Then
                    _QuantidadeVinculada_iabc_W = TearOff.QuantidadeVinculada_iabc
                End If
                Return _QuantidadeVinculada_iabc_W
            End Get
        End Property

        Public ReadOnly Property PercentualSimples_iabc() As AggregateParameter
            Get
                If _PercentualSimples_iabc_W Is Nothing Then
                    _PercentualSimples_iabc_W = TearOff.PercentualSimples_iabc
                End If
                Return _PercentualSimples_iabc_W
            End Get
        End Property

        Public ReadOnly Property PercentualAcumulado_iabc() As AggregateParameter
            Get
                If _PercentualAcumulado_iabc_W Is Nothing Then
                    _PercentualAcumulado_iabc_W = TearOff.PercentualAcumulado_iabc
                End If
                Return _PercentualAcumulado_iabc_W
            End Get
        End Property

        Public ReadOnly Property QuantidadeImprod_iabc() As AggregateParameter
            Get
                If _QuantidadeImprod_iabc_W Is Nothing Then
                    _QuantidadeImprod_iabc_W = TearOff.QuantidadeImprod_iabc
                End If
                Return _QuantidadeImprod_iabc_W
            End Get
        End Property

        Public ReadOnly Property PrecoImprod_iabc() As AggregateParameter
            Get
                If _PrecoImprod_iabc_W Is Nothing Then
                    _PrecoImprod_iabc_W = TearOff.PrecoImprod_iabc
                End If
                Return _PrecoImprod_iabc_W
            End Get
        End Property

        Public ReadOnly Property Total_iabc() As AggregateParameter
            Get
                If _Total_iabc_W Is Nothing Then
                    _Total_iabc_W = TearOff.Total_iabc
                End If
                Return _Total_iabc_W
            End Get
        End Property

        Public ReadOnly Property QuantValor_iabc() As AggregateParameter
            Get
                If _QuantValor_iabc_W Is Nothing Then
                    _QuantValor_iabc_W = TearOff.QuantValor_iabc
                End If
                Return _QuantValor_iabc_W
            End Get
        End Property

        Public ReadOnly Property TipoControle_iabc() As AggregateParameter
            Get
                If _TipoControle_iabc_W Is Nothing Then
                    _TipoControle_iabc_W = TearOff.TipoControle_iabc
                End If
                Return _TipoControle_iabc_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the 14 caches and then flushes the query's aggregate list, for the same reason as
        ''' WhereClauseReset: both sides must be emptied together.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_iabc_W = Nothing
            _NumAbc_iabc_W = Nothing
            _CodUn_iabc_W = Nothing
            _CodigoInsumo_iabc_W = Nothing
            _Quantidade_iabc_W = Nothing
            _Preco_iabc_W = Nothing
            _QuantidadeVinculada_iabc_W = Nothing
            _PercentualSimples_iabc_W = Nothing
            _PercentualAcumulado_iabc_W = Nothing
            _QuantidadeImprod_iabc_W = Nothing
            _PrecoImprod_iabc_W = Nothing
            _Total_iabc_W = Nothing
            _QuantValor_iabc_W = Nothing
            _TipoControle_iabc_W = Nothing
            ' Also removes aggregates added through TearOff.
            _entity.Query.FlushAggregateParameters()

        End Sub

        Private _Num_iabc_W As AggregateParameter = Nothing
        Private _NumAbc_iabc_W As AggregateParameter = Nothing
        Private _CodUn_iabc_W As AggregateParameter = Nothing
        Private _CodigoInsumo_iabc_W As AggregateParameter = Nothing
        Private _Quantidade_iabc_W As AggregateParameter = Nothing
        Private _Preco_iabc_W As AggregateParameter = Nothing
        Private _QuantidadeVinculada_iabc_W As AggregateParameter = Nothing
        Private _PercentualSimples_iabc_W As AggregateParameter = Nothing
        Private _PercentualAcumulado_iabc_W As AggregateParameter = Nothing
        Private _QuantidadeImprod_iabc_W As AggregateParameter = Nothing
        Private _PrecoImprod_iabc_W As AggregateParameter = Nothing
        Private _Total_iabc_W As AggregateParameter = Nothing
        Private _QuantValor_iabc_W As AggregateParameter = Nothing
        Private _TipoControle_iabc_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Uncached factory. Each read builds a new AggregateParameter from the column name and its
        ''' parameter definition and adds it to the query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_iabc() As AggregateParameter
                Get
                    ' Unlike the where factory, no operand is given, and the column name and
                    ' parameter are the only inputs.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_iabc, Parameters.Num_iabc)
                    ' Registered without the QuerySource, unlike where parameters.
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property NumAbc_iabc() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumAbc_iabc, Parameters.NumAbc_iabc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CodUn_iabc() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodUn_iabc, Parameters.CodUn_iabc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CodigoInsumo_iabc() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodigoInsumo_iabc, Parameters.CodigoInsumo_iabc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Quantidade_iabc() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Quantidade_iabc, Parameters.Quantidade_iabc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Preco_iabc() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Preco_iabc, Parameters.Preco_iabc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property QuantidadeVinculada_iabc() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.QuantidadeVinculada_iabc, Parameters.QuantidadeVinculada_iabc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property PercentualSimples_iabc() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.PercentualSimples_iabc, Parameters.PercentualSimples_iabc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property PercentualAcumulado_iabc() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.PercentualAcumulado_iabc, Parameters.PercentualAcumulado_iabc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property QuantidadeImprod_iabc() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.QuantidadeImprod_iabc, Parameters.QuantidadeImprod_iabc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property PrecoImprod_iabc() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.PrecoImprod_iabc, Parameters.PrecoImprod_iabc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property Total_iabc() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Total_iabc, Parameters.Total_iabc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property QuantValor_iabc() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.QuantValor_iabc, Parameters.QuantValor_iabc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property TipoControle_iabc() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoControle_iabc, Parameters.TipoControle_iabc)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class
#End Region

#Region "JoinClause Class"
    ''' <summary>
    ''' Wraps a JoinParameter held by the query and exposes one join condition per column of this
    ''' table. The conditions live in the JoinParameter's dictionary keyed by column name, so any
    ''' wrapper over the same JoinParameter finds them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

#Region "TearOffs"
        ''' <summary>
        ''' Find-or-create factory. Unlike the where and aggregate tear-offs it does not duplicate:
        ''' it returns the existing condition for a column if the dictionary already holds one.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Receives the JoinParameter directly, not the JoinClause, so lookups go straight to
            ''' the shared dictionary.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Returns the condition stored under "Num_iabc", creating and storing it on first use.
            ''' All 14 properties here follow this pattern.
            ''' </summary>
            Public ReadOnly Property Num_iabc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    ' The dictionary key is the bare column name. That is also the key
                    ' AddJoinCondition uses when no other join clause is given.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_iabc) Then
                        jc = _clause.JoinConditions(ColumnNames.Num_iabc)
                    Else
                        ' A new condition uses the Equal operand, an empty string and Nothing for
                        ' two of its arguments, and names this table, "ItensCurvaABC", as its last
                        ' argument.
                        jc = New JoinCondition(ColumnNames.Num_iabc, Parameters.Num_iabc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCurvaABC")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property NumAbc_iabc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumAbc_iabc) Then
                        jc = _clause.JoinConditions(ColumnNames.NumAbc_iabc)
                    Else
                        jc = New JoinCondition(ColumnNames.NumAbc_iabc, Parameters.NumAbc_iabc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCurvaABC")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property CodUn_iabc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodUn_iabc) Then
                        jc = _clause.JoinConditions(ColumnNames.CodUn_iabc)
                    Else
                        jc = New JoinCondition(ColumnNames.CodUn_iabc, Parameters.CodUn_iabc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCurvaABC")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property CodigoInsumo_iabc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodigoInsumo_iabc) Then
                        jc = _clause.JoinConditions(ColumnNames.CodigoInsumo_iabc)
                    Else
                        jc = New JoinCondition(ColumnNames.CodigoInsumo_iabc, Parameters.CodigoInsumo_iabc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCurvaABC")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Quantidade_iabc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Quantidade_iabc) Then
                        jc = _clause.JoinConditions(ColumnNames.Quantidade_iabc)
                    Else
                        jc = New JoinCondition(ColumnNames.Quantidade_iabc, Parameters.Quantidade_iabc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCurvaABC")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Preco_iabc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Preco_iabc) Then
                        jc = _clause.JoinConditions(ColumnNames.Preco_iabc)
                    Else
                        jc = New JoinCondition(ColumnNames.Preco_iabc, Parameters.Preco_iabc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCurvaABC")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property QuantidadeVinculada_iabc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.QuantidadeVinculada_iabc) Then
                        jc = _clause.JoinConditions(ColumnNames.QuantidadeVinculada_iabc)
                    Else
                        jc = New JoinCondition(ColumnNames.QuantidadeVinculada_iabc, Parameters.QuantidadeVinculada_iabc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCurvaABC")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property PercentualSimples_iabc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PercentualSimples_iabc) Then
                        jc = _clause.JoinConditions(ColumnNames.PercentualSimples_iabc)
                    Else
                        jc = New JoinCondition(ColumnNames.PercentualSimples_iabc, Parameters.PercentualSimples_iabc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCurvaABC")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property PercentualAcumulado_iabc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PercentualAcumulado_iabc) Then
                        jc = _clause.JoinConditions(ColumnNames.PercentualAcumulado_iabc)
                    Else
                        jc = New JoinCondition(ColumnNames.PercentualAcumulado_iabc, Parameters.PercentualAcumulado_iabc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCurvaABC")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property QuantidadeImprod_iabc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.QuantidadeImprod_iabc) Then
                        jc = _clause.JoinConditions(ColumnNames.QuantidadeImprod_iabc)
                    Else
                        jc = New JoinCondition(ColumnNames.QuantidadeImprod_iabc, Parameters.QuantidadeImprod_iabc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCurvaABC")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property PrecoImprod_iabc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.PrecoImprod_iabc) Then
                        jc = _clause.JoinConditions(ColumnNames.PrecoImprod_iabc)
                    Else
                        jc = New JoinCondition(ColumnNames.PrecoImprod_iabc, Parameters.PrecoImprod_iabc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCurvaABC")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property Total_iabc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Total_iabc) Then
                        jc = _clause.JoinConditions(ColumnNames.Total_iabc)
                    Else
                        jc = New JoinCondition(ColumnNames.Total_iabc, Parameters.Total_iabc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCurvaABC")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property QuantValor_iabc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.QuantValor_iabc) Then
                        jc = _clause.JoinConditions(ColumnNames.QuantValor_iabc)
                    Else
                        jc = New JoinCondition(ColumnNames.QuantValor_iabc, Parameters.QuantValor_iabc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCurvaABC")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property

            Public ReadOnly Property TipoControle_iabc() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoControle_iabc) Then
                        jc = _clause.JoinConditions(ColumnNames.TipoControle_iabc)
                    Else
                        jc = New JoinCondition(ColumnNames.TipoControle_iabc, Parameters.TipoControle_iabc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensCurvaABC")
                        _clause.AddJoinCondition(jc)
                    End If
                    Return jc
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Keeps the JoinParameter that the conditions, result columns and tear-off all act on.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Lazily created over the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' Built from the stored JoinParameter, so the tear-off shares its condition
                    ' dictionary with this wrapper.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name straight to AddResultColumnFromJoinedTable on the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears the result-column list held by the JoinParameter and leaves the join conditions
        ''' untouched.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the conditions stored in the JoinParameter. The condition fields cached by this
        ''' wrapper are also set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_iabc_J = Nothing
            _NumAbc_iabc_J = Nothing
            _CodUn_iabc_J = Nothing
            _CodigoInsumo_iabc_J = Nothing
            _Quantidade_iabc_J = Nothing
            _Preco_iabc_J = Nothing
            _QuantidadeVinculada_iabc_J = Nothing
            _PercentualSimples_iabc_J = Nothing
            _PercentualAcumulado_iabc_J = Nothing
            _QuantidadeImprod_iabc_J = Nothing
            _PrecoImprod_iabc_J = Nothing
            _Total_iabc_J = Nothing
            _QuantValor_iabc_J = Nothing
            _TipoControle_iabc_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or finds a condition keyed by a column expression. Without FromJoinClause the key
        ''' is the bare column name; with one, it is the other join's alias and the column in
        ''' brackets. If the key exists, the stored condition is returned and the Operand argument
        ''' is ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim JoinAlias As String

            ' A Nothing FromJoinClause means the column is referenced by its bare name.
            ' ColumnParameter must not be Nothing, since its Name is read on both branches.
            If FromJoinClause Is Nothing Then
                JoinAlias = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: a FromJoinClause with JoinedAlias "T1" and the parameter "@Num_iabc"
                ' gives "[T1].[Num_iabc]".
                JoinAlias = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim jc As JoinCondition

            ' Duplicate keys are not added twice. A second call with the same alias and column
            ' returns the first condition unchanged.
            If _joinparameter.JoinConditions.ContainsKey(JoinAlias) Then
                jc = _joinparameter.JoinConditions(JoinAlias)
            Else
                ' Unlike the tear-off, the new condition passes Nothing as its last argument
                ' instead of the table name, and uses the caller's operand.
                jc = New JoinCondition(JoinAlias, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        ''' <summary>
        ''' Cached on this wrapper after the first read. The tear-off would find the same condition
        ''' in the dictionary anyway, so the cache saves only the lookup.
        ''' </summary>
        Public ReadOnly Property Num_iabc() As JoinCondition
            Get
                If _Num_iabc_J Is Nothing Then
                    _Num_iabc_J = TearOff.Num_iabc
                End If
                Return _Num_iabc_J
            End Get
        End Property

        Public ReadOnly Property NumAbc_iabc() As JoinCondition
            Get
                If _NumAbc_iabc_J Is Nothing Then
                    _NumAbc_iabc_J = TearOff.NumAbc_iabc
                End If
                Return _NumAbc_iabc_J
            End Get
        End Property

        Public ReadOnly Property CodUn_iabc() As JoinCondition
            Get
                If _CodUn_iabc_J Is Nothing Then
                    _CodUn_iabc_J = TearOff.CodUn_iabc
                End If
                Return _CodUn_iabc_J
            End Get
        End Property

        Public ReadOnly Property CodigoInsumo_iabc() As JoinCondition
            Get
                If _CodigoInsumo_iabc_J Is Nothing Then
                    _CodigoInsumo_iabc_J = TearOff.CodigoInsumo_iabc
                End If
                Return _CodigoInsumo_iabc_J
            End Get
        End Property

        Public ReadOnly Property Quantidade_iabc() As JoinCondition
            Get
                If _Quantidade_iabc_J Is Nothing Then
                    _Quantidade_iabc_J = TearOff.Quantidade_iabc
                End If
                Return _Quantidade_iabc_J
            End Get
        End Property

        Public ReadOnly Property Preco_iabc() As JoinCondition
            Get
                If _Preco_iabc_J Is Nothing Then
                    _Preco_iabc_J = TearOff.Preco_iabc
                End If
                Return _Preco_iabc_J
            End Get
        End Property

        Public ReadOnly Property QuantidadeVinculada_iabc() As JoinCondition
            Get
                If _QuantidadeVinculada_iabc_J Is Nothing Then
                    _QuantidadeVinculada_iabc_J = TearOff.QuantidadeVinculada_iabc
                End If
                Return _QuantidadeVinculada_iabc_J
            End Get
        End Property

        Public ReadOnly Property PercentualSimples_iabc() As JoinCondition
            Get
                If _PercentualSimples_iabc_J Is Nothing Then
                    _PercentualSimples_iabc_J = TearOff.PercentualSimples_iabc
                End If
                Return _PercentualSimples_iabc_J
            End Get
        End Property

        Public ReadOnly Property PercentualAcumulado_iabc() As JoinCondition
            Get
                If _PercentualAcumulado_iabc_J Is Nothing Then
                    _PercentualAcumulado_iabc_J = TearOff.PercentualAcumulado_iabc
                End If
                Return _PercentualAcumulado_iabc_J
            End Get
        End Property

        Public ReadOnly Property QuantidadeImprod_iabc() As JoinCondition
            Get
                If _QuantidadeImprod_iabc_J Is Nothing Then
                    _QuantidadeImprod_iabc_J = TearOff.QuantidadeImprod_iabc
                End If
                Return _QuantidadeImprod_iabc_J
            End Get
        End Property

        Public ReadOnly Property PrecoImprod_iabc() As JoinCondition
            Get
                If _PrecoImprod_iabc_J Is Nothing Then
                    _PrecoImprod_iabc_J = TearOff.PrecoImprod_iabc
                End If
                Return _PrecoImprod_iabc_J
            End Get
        End Property

        Public ReadOnly Property Total_iabc() As JoinCondition
            Get
                If _Total_iabc_J Is Nothing Then
                    _Total_iabc_J = TearOff.Total_iabc
                End If
                Return _Total_iabc_J
            End Get
        End Property

        Public ReadOnly Property QuantValor_iabc() As JoinCondition
            Get
                If _QuantValor_iabc_J Is Nothing Then
                    _QuantValor_iabc_J = TearOff.QuantValor_iabc
                End If
                Return _QuantValor_iabc_J
            End Get
        End Property

        Public ReadOnly Property TipoControle_iabc() As JoinCondition
            Get
                If _TipoControle_iabc_J Is Nothing Then
                    _TipoControle_iabc_J = TearOff.TipoControle_iabc
                End If
                Return _TipoControle_iabc_J
            End Get
        End Property


        ''' <summary>
        ''' Per-wrapper caches. They are not shared between JoinClause objects built over the same
        ''' JoinParameter, but those objects still find the same conditions through the dictionary.
        ''' </summary>
        Private _Num_iabc_J As JoinCondition = Nothing
        Private _NumAbc_iabc_J As JoinCondition = Nothing
        Private _CodUn_iabc_J As JoinCondition = Nothing
        Private _CodigoInsumo_iabc_J As JoinCondition = Nothing
        Private _Quantidade_iabc_J As JoinCondition = Nothing
        Private _Preco_iabc_J As JoinCondition = Nothing
        Private _QuantidadeVinculada_iabc_J As JoinCondition = Nothing
        Private _PercentualSimples_iabc_J As JoinCondition = Nothing
        Private _PercentualAcumulado_iabc_J As JoinCondition = Nothing
        Private _QuantidadeImprod_iabc_J As JoinCondition = Nothing
        Private _PrecoImprod_iabc_J As JoinCondition = Nothing
        Private _Total_iabc_J As JoinCondition = Nothing
        Private _QuantValor_iabc_J As JoinCondition = Nothing
        Private _TipoControle_iabc_J As JoinCondition = Nothing

        ''' <summary>
        ''' The only state that outlives this wrapper. Conditions and result columns are stored
        ''' here.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class
#End Region

#Region "JoinsProxy"
    ''' <summary>
    ''' List of join parameters registered with the query through the Joins property, with an
    ''' alias-based indexer that returns a typed wrapper.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Looks up a join by its alias. A missing alias returns Nothing instead of throwing, so
        ''' callers must check the result.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on each call, so cached conditions on one returned
                    ' wrapper are not seen by the next. The stored conditions are still shared
                    ' through the JoinParameter.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' Returned when Contains reports no join with this alias.
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Entry point for the checks run by AddNew, Insert and Alter. Any exception from the not-null
    ''' check propagates to the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(objItensCurvaABCInfo As ItensCurvaABCInfo)
        Try
            ValidaDadosNotNull(objItensCurvaABCInfo)
        Catch x As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Método valida se pode ser excluido ou não
    ''' </summary>
    Private Sub ValidaDELETE(Num_iabc As Integer)
    End Sub

    ''' <summary>
    ''' valida se esta sendo passado valor nulo aonde a tabela não permite
    ''' </summary>
    Private Sub ValidaDadosNotNull(objItensCurvaABCInfo As ItensCurvaABCInfo)
        ' Collects the offending column names, each followed by a comma, so all failures are
        ' reported in one exception instead of stopping at the first.
        Dim ValoresInvalidos As String = ""

        Try
            ' Only the two string columns are tested for Nothing. An empty string passes this
            ' check.
            If objItensCurvaABCInfo.CodUn_iabc Is Nothing Then
                ValoresInvalidos += "CodUn_iabc,"
            End If
            If objItensCurvaABCInfo.CodigoInsumo_iabc Is Nothing Then
                ValoresInvalidos += "CodigoInsumo_iabc,"
            End If

            ' Example: with both values Nothing the message part is
            ' "CodUn_iabc,CodigoInsumo_iabc,", with its trailing comma kept, passed as the second
            ' argument of ExceptionValoresInvalidos.
            If ValoresInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", ValoresInvalidos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Prepares a row in memory from the info object: it updates the loaded row with the same key
    ''' if there is one, or else appends a new row. Nothing is sent to the database here.
    ''' </summary>
    Public Overloads Sub AddNew(objItensCurvaABCInfo As ItensCurvaABCInfo)
        Try
            ' Validation runs before the recordset is touched, so a rejected info object leaves
            ' the cursor and rows as they were.
            ValidaDados(objItensCurvaABCInfo)

            ' With no rows loaded there is nothing to search, so a new row is added straight away.
            If (Me.RowCount <> 0) Then
                'verifica se já existe esta chave, se já existe ele vai alterar
                MyBase.FindByPrimaryKey(objItensCurvaABCInfo)
                ' EOF after the search means no loaded row has the key, so a new row is appended.
                ' Otherwise the found row stays current and is overwritten by the assignments
                ' below.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            ' Num_iabc is not copied. A row appended here gets its key through the insert
            ' command's identity output, and a found row keeps the key it already has.
            Me.NumAbc_iabc = objItensCurvaABCInfo.NumAbc_iabc
            Me.CodUn_iabc = objItensCurvaABCInfo.CodUn_iabc
            Me.CodigoInsumo_iabc = objItensCurvaABCInfo.CodigoInsumo_iabc
            Me.Quantidade_iabc = objItensCurvaABCInfo.Quantidade_iabc
            Me.Preco_iabc = objItensCurvaABCInfo.Preco_iabc
            Me.QuantidadeVinculada_iabc = objItensCurvaABCInfo.QuantidadeVinculada_iabc
            Me.PercentualSimples_iabc = objItensCurvaABCInfo.PercentualSimples_iabc
            Me.PercentualAcumulado_iabc = objItensCurvaABCInfo.PercentualAcumulado_iabc
            Me.QuantidadeImprod_iabc = objItensCurvaABCInfo.QuantidadeImprod_iabc
            Me.PrecoImprod_iabc = objItensCurvaABCInfo.PrecoImprod_iabc
            Me.Total_iabc = objItensCurvaABCInfo.Total_iabc
            Me.QuantValor_iabc = objItensCurvaABCInfo.QuantValor_iabc
            Me.TipoControle_iabc = objItensCurvaABCInfo.TipoControle_iabc

        Catch x As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the not-null checks, passes the info object to the base Insert and returns the Num_iabc
    ''' the info object holds once that call has finished.
    ''' </summary>
    Public Function Insert(objItensCurvaABCInfo As ItensCurvaABCInfo) As Integer
        Try
            ValidaDados(objItensCurvaABCInfo)

            ' The database write is done by the base, using the command from GetInsertCommand.
            MyBase.Insert(objItensCurvaABCInfo)

            ' The returned key is read from the info object, so it is only as current as the value
            ' the base insert leaves there.
            Return objItensCurvaABCInfo.Num_iabc
        Catch x As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Runs the same not-null checks as Insert and passes the info object to the base Alter.
    ''' </summary>
    Public Sub Alter(objItensCurvaABCInfo As ItensCurvaABCInfo)
        Try
            ValidaDados(objItensCurvaABCInfo)
            MyBase.Alter(objItensCurvaABCInfo)
        Catch x As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Sobrecarga para DELETAR que recebe somente a chave primaria da tabela
    ''' </summary>
    Public Sub Delete(Num_iabc As Integer)
        Try
            ValidaDELETE(Num_iabc)

            ' Only the key is set on this object. The other overload needs nothing more to delete
            ' both the database row and the loaded row.
            Dim objItensCurvaABCInfo As ItensCurvaABCInfo = New ItensCurvaABCInfo

            objItensCurvaABCInfo.Num_iabc = Num_iabc

            ' Routed through the overload taking an info object, so both entry points share the
            ' database delete and the in-memory sync.
            Me.Delete(objItensCurvaABCInfo)

        Catch x As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base and then removes the matching loaded row,
    ''' if any, so the recordset stays consistent with the table.
    ''' </summary>
    Public Sub Delete(objItensCurvaABCInfo As ItensCurvaABCInfo)
        Dim objDataEntity As ItensCurvaABC = New ItensCurvaABC()
        Try
            ValidaDELETE(objItensCurvaABCInfo.Num_iabc)

            ' The database delete comes first. If it throws, the loaded rows are left untouched.
            MyBase.Delete(objItensCurvaABCInfo)

            ' With no rows loaded there is nothing to sync, and the position calls are skipped.
            If (Me.RowCount <> 0) Then
                ' Paired with RestaurarPosicaoFiltro at the end of this block. The search and the
                ' local row delete happen between the two calls.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objItensCurvaABCInfoNew As ItensCurvaABCInfo = New ItensCurvaABCInfo

                objItensCurvaABCInfoNew.Num_iabc = objItensCurvaABCInfo.Num_iabc

                ' A fresh info object carrying only the key is used for the search, so the search
                ' matches on Num_iabc alone.
                MyBase.FindByPrimaryKey(objItensCurvaABCInfoNew)

                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' EOF after the search means the row was not loaded, so only the database
                    ' delete applies. adAffectCurrent limits the delete to the found row.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    ' Accepting the change for the current row removes it from the pending edits,
                    ' so a later save through the base does not issue the delete a second time.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a loaded row was found, undoing the
                ' MyBase.ArmazenarPosicaoEFiltro call made above.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch x As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies every column of the current row, key included, into a new ItensCurvaABCInfo through
    ''' the typed getters.
    ''' </summary>
    Public Function GetInfoData() As ItensCurvaABCInfo
        Dim objItensCurvaABCInfo As ItensCurvaABCInfo = New ItensCurvaABCInfo

        ' With no current row, where the recordset is at BOF or EOF, no field is read and the
        ' returned object keeps its default values.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            ' Reads go through the typed properties, so each value arrives already converted to
            ' Integer, String, Double or Byte.
            objItensCurvaABCInfo.Num_iabc = Me.Num_iabc
            objItensCurvaABCInfo.NumAbc_iabc = Me.NumAbc_iabc
            objItensCurvaABCInfo.CodUn_iabc = Me.CodUn_iabc
            objItensCurvaABCInfo.CodigoInsumo_iabc = Me.CodigoInsumo_iabc
            objItensCurvaABCInfo.Quantidade_iabc = Me.Quantidade_iabc
            objItensCurvaABCInfo.Preco_iabc = Me.Preco_iabc
            objItensCurvaABCInfo.QuantidadeVinculada_iabc = Me.QuantidadeVinculada_iabc
            objItensCurvaABCInfo.PercentualSimples_iabc = Me.PercentualSimples_iabc
            objItensCurvaABCInfo.PercentualAcumulado_iabc = Me.PercentualAcumulado_iabc
            objItensCurvaABCInfo.QuantidadeImprod_iabc = Me.QuantidadeImprod_iabc
            objItensCurvaABCInfo.PrecoImprod_iabc = Me.PrecoImprod_iabc
            objItensCurvaABCInfo.Total_iabc = Me.Total_iabc
            objItensCurvaABCInfo.QuantValor_iabc = Me.QuantValor_iabc
            objItensCurvaABCInfo.TipoControle_iabc = Me.TipoControle_iabc
        End If

        Return objItensCurvaABCInfo

    End Function

#End Region
End Class
