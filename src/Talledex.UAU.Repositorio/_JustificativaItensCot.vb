' Maps rows of the JustificativaItensCot table onto a SqlClientEntity. Typed and string-typed
' properties read and write the current row. LoadAll and LoadByPrimaryKey fill the entity, and the
' Get*Command overrides build the ADO commands the base class runs to persist rows. The nested
' Where, Aggregate and Join builders register per-column conditions on the shared MyBase.Query
' object, and each builder caches the condition it creates until its reset method drops it.
' AddNew, Insert, Alter, Delete and GetInfoData move values between a JustificativaItensCotInfo
' and the entity, and the writing ones validate first. The key is the pair
' NumJustificativaPadrao_jus and Num_jus, and the database generates Num_jus as the identity.
#Region "Imports"
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
#End Region

''' <summary>
''' Must be inherited, so callers work through a concrete subclass. Every SQL text it builds reads
''' the table name from QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _JustificativaItensCot
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Each builder is created on the first read of Where, Aggregate or Joins and then kept for the
    ''' life of the entity, so conditions added through it accumulate on the same Query object until
    ''' they are reset or flushed.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing
#End Region


    Public Sub New()
        ' QuerySource has to be set before any load or command build, because LoadAll,
        ' LoadByPrimaryKey, the insert and delete commands and the where tear-offs all read it
        ' when they run.
        QuerySource = "JustificativaItensCot"
    End Sub

    Public Overrides Sub AddNew()
        ' Adds a blank row through the base class with no defaults of its own. The overload
        ' further down that takes an info object decides whether to add a row or reuse a matching
        ' one.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property hands its slot, together with the
    ''' column name, to MyBase.GetField on every access.
    ''' </summary>
    Private fields As MyFields = New MyFields()


    Public Function LoadAll() As Boolean

        ' Loads every row and column of the table with plain SQL text and no parameters. Here the
        ' table name is appended without brackets, unlike the other statements in this class.
        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource)
    End Function

    ''' <summary>
    ''' Loads the row whose composite key matches the two arguments. Both values travel as
    ''' parameters in a ListDictionary instead of being spliced into the SQL. The WHERE predicate
    ''' comes from MyBase.GetWherePrimaryKey. Returns whatever MyBase.LoadFromSql returns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumJustificativaPadrao_jus As Integer, ByVal Num_jus As Integer) As Boolean


        Dim dicParametros As New System.Collections.Specialized.ListDictionary

        Dim strSql As String = ""

        ' The keys are Parameter objects from the Parameters class, so their names carry the @
        ' prefix, as in @Num_jus. The values are the method arguments. These two are the only
        ' entries, matching the two columns listed by GetPrimaryKeyFields.
        dicParametros.Add(_JustificativaItensCot.Parameters.Num_jus, Num_jus)
        dicParametros.Add(_JustificativaItensCot.Parameters.NumJustificativaPadrao_jus, NumJustificativaPadrao_jus)


        ' The text built from the dictionary is placed in front of the SELECT in the final
        ' statement, and the same dictionary is passed again to LoadFromSql with the values.
        Dim strDeclaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(dicParametros)

        ' strSql is still empty here, so this line adds only the SELECT and the WHERE keyword. The
        ' predicate is attached at the LoadFromSql call.
        strDeclaracao = strDeclaracao + "SELECT * FROM [" + QuerySource + "] WHERE " + strSql

        ' This value is joined to strDeclaracao, which already ends in WHERE, only when the query
        ' is sent, so the final text reads declaration, SELECT, WHERE, predicate.
        strSql = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(strDeclaracao + strSql, dicParametros)

    End Function

    Private _columnNamesCom As JustificativaItensCotColumnNames

    Public Function ColumnNamesCOM() As JustificativaItensCotColumnNames
        ' Created on the first call and reused afterwards, so every caller of ColumnNamesCOM gets
        ' the same instance.
        If _columnNamesCom Is Nothing Then
            _columnNamesCom = New JustificativaItensCotColumnNames()
        End If
        Return _columnNamesCom
    End Function

#Region "Properties"
    ''' <summary>
    ''' Typed accessors for the current row. Each one resolves the column's Field through
    ''' MyBase.GetField with its cached slot and the column name, then converts with the matching
    ''' Get or Set helper. The .NET type follows the SQL type declared in Parameters: Int becomes
    ''' Integer, SmallInt becomes Short, VarChar becomes String, Bit becomes Boolean, TinyInt
    ''' becomes Byte and DateTime stays DateTime. A null column is handed to the base helper as is.
    ''' Where nulls can occur, test IsColumnNull or use the s_ properties.
    ''' </summary>
    Public Overridable Property Num_jus() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_jus, "Num_jus"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_jus, "Num_jus"), value)
        End Set
    End Property

    ''' <summary>
    ''' Short because Parameters declares this column SmallInt. Change both together if the column
    ''' type changes.
    ''' </summary>
    Public Overridable Property Empresa_jus() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_jus, "Empresa_jus"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_jus, "Empresa_jus"), value)
        End Set
    End Property

    ''' <summary>
    ''' Parameters declares this column VarChar with size 5, so the parameter definition has to be
    ''' widened along with the column.
    ''' </summary>
    Public Overridable Property Obra_jus() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_jus, "Obra_jus"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_jus, "Obra_jus"), value)
        End Set
    End Property

    ''' <summary>
    ''' Declared VarChar size 10 in Parameters.Insumo_jus.
    ''' </summary>
    Public Overridable Property Insumo_jus() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Insumo_jus, "Insumo_jus"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Insumo_jus, "Insumo_jus"), value)
        End Set
    End Property

    ''' <summary>
    ''' Treated as nullable: AddNew and GetInfoData test IsColumnNull on it before copying it.
    ''' </summary>
    Public Overridable Property NumPedido_jus() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumPedido_jus, "NumPedido_jus"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumPedido_jus, "NumPedido_jus"), value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable in the same way as NumPedido_jus, and Short because the parameter is SmallInt.
    ''' </summary>
    Public Overridable Property ItemPed_jus() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.ItemPed_jus, "ItemPed_jus"))
        End Get
        Set(ByVal value As Short)
            MyBase.SetShort(MyBase.GetField(fields.ItemPed_jus, "ItemPed_jus"), value)
        End Set
    End Property

    ''' <summary>
    ''' Bit column. AddNew and GetInfoData copy it without a null test, unlike the nullable columns.
    ''' </summary>
    Public Overridable Property TipoItem_jus() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.TipoItem_jus, "TipoItem_jus"))
        End Get
        Set(ByVal value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.TipoItem_jus, "TipoItem_jus"), value)
        End Set
    End Property

    ''' <summary>
    ''' VarChar size 250. It is one of the columns AddNew sets to null when the info object marks it
    ''' null.
    ''' </summary>
    Public Overridable Property Justificativa_jus() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Justificativa_jus, "Justificativa_jus"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Justificativa_jus, "Justificativa_jus"), value)
        End Set
    End Property

    ''' <summary>
    ''' TinyInt mapped to Byte, so values range from 0 to 255. It is copied to and from info objects
    ''' without a null test.
    ''' </summary>
    Public Overridable Property Tipo_jus() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_jus, "Tipo_jus"))
        End Get
        Set(ByVal value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_jus, "Tipo_jus"), value)
        End Set
    End Property

    ''' <summary>
    ''' ValidaDadosNotNull rejects an info object whose value equals the midnight literal it builds,
    ''' so writes through the info methods must fill this column.
    ''' </summary>
    Public Overridable Property DataCad_jus() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_jus, "DataCad_jus"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_jus, "DataCad_jus"), value)
        End Set
    End Property

    ''' <summary>
    ''' VarChar size 8. ValidaDadosNotNull rejects Nothing here, but an empty string passes that
    ''' check.
    ''' </summary>
    Public Overridable Property UsrCad_jus() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_jus, "UsrCad_jus"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_jus, "UsrCad_jus"), value)
        End Set
    End Property

    ''' <summary>
    ''' One half of the composite key. GetPrimaryKeyFields lists it before Num_jus.
    ''' </summary>
    Public Overridable Property NumJustificativaPadrao_jus() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumJustificativaPadrao_jus, "NumJustificativaPadrao_jus"))
        End Get
        Set(ByVal value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumJustificativaPadrao_jus, "NumJustificativaPadrao_jus"), value)
        End Set
    End Property
#End Region

#Region "String Properties"
    ''' <summary>
    ''' Text views of the columns. The getter returns String.Empty for a null column and otherwise
    ''' formats the value through the base helper. The setter stores a database null for
    ''' String.Empty and parses any other text with the matching Set...AsString helper before
    ''' assigning the typed property. For example, s_Num_jus = "" nulls the column and s_Num_jus =
    ''' "42" assigns Num_jus. The VB = operator treats a Nothing string as equal to String.Empty, so
    ''' assigning Nothing also stores null.
    ''' </summary>
    Public Overridable Property s_Num_jus() As String
        Get
            If MyBase.IsColumnNull("Num_jus") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_jus, "Num_jus"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Num_jus")
            Else
                Num_jus = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text is converted by SetShortAsString before the Short-typed Empresa_jus setter runs.
    ''' </summary>
    Public Overridable Property s_Empresa_jus() As String
        Get
            If MyBase.IsColumnNull("Empresa_jus") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_jus, "Empresa_jus"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Empresa_jus")
            Else
                Empresa_jus = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The empty-string rule applies to string columns too. Assigning "" stores a null rather than
    ''' an empty string, and a null reads back as "", so the two states cannot be told apart through
    ''' this property.
    ''' </summary>
    Public Overridable Property s_Obra_jus() As String
        Get
            If MyBase.IsColumnNull("Obra_jus") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_jus, "Obra_jus"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Obra_jus")
            Else
                Obra_jus = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule as s_Obra_jus: an empty string round-trips as a database null.
    ''' </summary>
    Public Overridable Property s_Insumo_jus() As String
        Get
            If MyBase.IsColumnNull("Insumo_jus") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Insumo_jus, "Insumo_jus"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Insumo_jus")
            Else
                Insumo_jus = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text goes through SetIntegerAsString and then the Integer setter, so the base
    ''' helper decides what text is accepted.
    ''' </summary>
    Public Overridable Property s_NumPedido_jus() As String
        Get
            If MyBase.IsColumnNull("NumPedido_jus") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPedido_jus, "NumPedido_jus"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumPedido_jus")
            Else
                NumPedido_jus = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_Empresa_jus, with the Short conversion done by SetShortAsString.
    ''' </summary>
    Public Overridable Property s_ItemPed_jus() As String
        Get
            If MyBase.IsColumnNull("ItemPed_jus") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.ItemPed_jus, "ItemPed_jus"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ItemPed_jus")
            Else
                ItemPed_jus = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean text is formatted and parsed only by the base helpers. Only an empty or Nothing
    ''' value maps to null, so whitespace is passed on to the parser.
    ''' </summary>
    Public Overridable Property s_TipoItem_jus() As String
        Get
            If MyBase.IsColumnNull("TipoItem_jus") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoItem_jus, "TipoItem_jus"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("TipoItem_jus")
            Else
                TipoItem_jus = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading a null Justificativa_jus returns "" and never reaches GetStringAsString.
    ''' </summary>
    Public Overridable Property s_Justificativa_jus() As String
        Get
            If MyBase.IsColumnNull("Justificativa_jus") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Justificativa_jus, "Justificativa_jus"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Justificativa_jus")
            Else
                Justificativa_jus = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte conversion is done by SetByteAsString before the Tipo_jus setter, which holds values
    ''' from 0 to 255.
    ''' </summary>
    Public Overridable Property s_Tipo_jus() As String
        Get
            If MyBase.IsColumnNull("Tipo_jus") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_jus, "Tipo_jus"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Tipo_jus")
            Else
                Tipo_jus = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is formatted and parsed by the base helpers, so the format follows them rather
    ''' than anything set here.
    ''' </summary>
    Public Overridable Property s_DataCad_jus() As String
        Get
            If MyBase.IsColumnNull("DataCad_jus") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_jus, "DataCad_jus"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataCad_jus")
            Else
                DataCad_jus = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning "" nulls UsrCad_jus in the row, a state that ValidaDadosNotNull would reject on an
    ''' info object only if the value were Nothing.
    ''' </summary>
    Public Overridable Property s_UsrCad_jus() As String
        Get
            If MyBase.IsColumnNull("UsrCad_jus") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_jus, "UsrCad_jus"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrCad_jus")
            Else
                UsrCad_jus = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this property stops a key column from being set to null.
    ''' </summary>
    Public Overridable Property s_NumJustificativaPadrao_jus() As String
        Get
            If MyBase.IsColumnNull("NumJustificativaPadrao_jus") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumJustificativaPadrao_jus, "NumJustificativaPadrao_jus"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("NumJustificativaPadrao_jus")
            Else
                NumJustificativaPadrao_jus = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds the WHERE filter for the entity's Query. Each named property creates and registers a
    ''' WhereParameter on its first read and returns the cached one afterwards, so reading
    ''' Where.Obra_jus twice adds a single condition. For a second condition on the same column,
    ''' such as the two ends of a range, read the column through TearOff, which adds a new parameter
    ''' every time. WhereClauseReset drops the caches and flushes the query's where parameters
    ''' together.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            ' The entity supplies both the Query that collects the conditions and the QuerySource
            ' passed with each one.
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' The tear-off object is created once per clause. Only its properties create new
                ' parameters, not the object itself.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Every getter here has a side effect. It builds a new WhereParameter with the Equal
        ''' operand from the ColumnNames constant and a fresh Parameters entry, adds it to the
        ''' owning entity's Query under QuerySource, and returns it so the caller can set its value
        ''' or change its operand. Reading a property twice, even while inspecting it, registers two
        ''' conditions.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_jus() As WhereParameter
                Get
                    ' Example: two reads of TearOff.Num_jus register two separate Num_jus
                    ' conditions on the query.
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Num_jus, Parameters.Num_jus, WhereParameter.Operand.Equal)
                    ' Registration happens before the caller receives the parameter, so a
                    ' condition that is never given a value is still registered.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property

            Public ReadOnly Property Empresa_jus() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Empresa_jus, Parameters.Empresa_jus, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property

            Public ReadOnly Property Obra_jus() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Obra_jus, Parameters.Obra_jus, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property

            Public ReadOnly Property Insumo_jus() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Insumo_jus, Parameters.Insumo_jus, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property

            Public ReadOnly Property NumPedido_jus() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.NumPedido_jus, Parameters.NumPedido_jus, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property

            Public ReadOnly Property ItemPed_jus() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.ItemPed_jus, Parameters.ItemPed_jus, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property

            Public ReadOnly Property TipoItem_jus() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.TipoItem_jus, Parameters.TipoItem_jus, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property

            Public ReadOnly Property Justificativa_jus() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Justificativa_jus, Parameters.Justificativa_jus, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property

            Public ReadOnly Property Tipo_jus() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.Tipo_jus, Parameters.Tipo_jus, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property

            Public ReadOnly Property DataCad_jus() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.DataCad_jus, Parameters.DataCad_jus, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property

            Public ReadOnly Property UsrCad_jus() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.UsrCad_jus, Parameters.UsrCad_jus, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property

            Public ReadOnly Property NumJustificativaPadrao_jus() As WhereParameter
                Get
                    Dim objWhere As WhereParameter = New WhereParameter(ColumnNames.NumJustificativaPadrao_jus, Parameters.NumJustificativaPadrao_jus, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, objWhere)
                    Return objWhere
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning clause, used only to reach its entity's Query and
            ''' QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region ' TearOff's

        ''' <summary>
        ''' Cached form of TearOff.Num_jus. The first read creates and registers the condition, and
        ''' later reads return the same object until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_jus() As WhereParameter
            Get
                If _Num_jus_W Is Nothing Then
                    _Num_jus_W = TearOff.Num_jus
                End If
                Return _Num_jus_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Num_jus: at most one Empresa_jus condition is added through this
        ''' property between resets.
        ''' </summary>
        Public ReadOnly Property Empresa_jus() As WhereParameter
            Get
                If _Empresa_jus_W Is Nothing Then
                    _Empresa_jus_W = TearOff.Empresa_jus
                End If
                Return _Empresa_jus_W
            End Get
        End Property

        Public ReadOnly Property Obra_jus() As WhereParameter
            Get
                If _Obra_jus_W Is Nothing Then
                    _Obra_jus_W = TearOff.Obra_jus
                End If
                Return _Obra_jus_W
            End Get
        End Property

        Public ReadOnly Property Insumo_jus() As WhereParameter
            Get
                If _Insumo_jus_W Is Nothing Then
                    _Insumo_jus_W = TearOff.Insumo_jus
                End If
                Return _Insumo_jus_W
            End Get
        End Property

        Public ReadOnly Property NumPedido_jus() As WhereParameter
            Get
                If _NumPedido_jus_W Is Nothing Then
                    _NumPedido_jus_W = TearOff.NumPedido_jus
                End If
                Return _NumPedido_jus_W
            End Get
        End Property

        Public ReadOnly Property ItemPed_jus() As WhereParameter
            Get
                If _ItemPed_jus_W Is Nothing Then
                    _ItemPed_jus_W = TearOff.ItemPed_jus
                End If
                Return _ItemPed_jus_W
            End Get
        End Property

        ''' <summary>
        ''' A Bit column filter. The operand starts as Equal and can be changed on the returned
        ''' parameter.
        ''' </summary>
        Public ReadOnly Property TipoItem_jus() As WhereParameter
            Get
                If _TipoItem_jus_W Is Nothing Then
                    _TipoItem_jus_W = TearOff.TipoItem_jus
                End If
                Return _TipoItem_jus_W
            End Get
        End Property

        Public ReadOnly Property Justificativa_jus() As WhereParameter
            Get
                If _Justificativa_jus_W Is Nothing Then
                    _Justificativa_jus_W = TearOff.Justificativa_jus
                End If
                Return _Justificativa_jus_W
            End Get
        End Property

        Public ReadOnly Property Tipo_jus() As WhereParameter
            Get
                If _Tipo_jus_W Is Nothing Then
                    _Tipo_jus_W = TearOff.Tipo_jus
                End If
                Return _Tipo_jus_W
            End Get
        End Property

        Public ReadOnly Property DataCad_jus() As WhereParameter
            Get
                If _DataCad_jus_W Is Nothing Then
                    _DataCad_jus_W = TearOff.DataCad_jus
                End If
                Return _DataCad_jus_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_jus() As WhereParameter
            Get
                If _UsrCad_jus_W Is Nothing Then
                    _UsrCad_jus_W = TearOff.UsrCad_jus
                End If
                Return _UsrCad_jus_W
            End Get
        End Property

        ''' <summary>
        ''' The last cached column. The fields below hold one slot per property above.
        ''' </summary>
        Public ReadOnly Property NumJustificativaPadrao_jus() As WhereParameter
            Get
                If _NumJustificativaPadrao_jus_W Is Nothing Then
                    _NumJustificativaPadrao_jus_W = TearOff.NumJustificativaPadrao_jus
                End If
                Return _NumJustificativaPadrao_jus_W
            End Get
        End Property

        ''' <summary>
        ''' Each slot is Nothing until its property is first read. A non-Nothing slot means that
        ''' column's cached condition is already registered on the Query.
        ''' </summary>
        Private _Num_jus_W As WhereParameter = Nothing
        Private _Empresa_jus_W As WhereParameter = Nothing
        Private _Obra_jus_W As WhereParameter = Nothing
        Private _Insumo_jus_W As WhereParameter = Nothing
        Private _NumPedido_jus_W As WhereParameter = Nothing
        Private _ItemPed_jus_W As WhereParameter = Nothing
        Private _TipoItem_jus_W As WhereParameter = Nothing
        Private _Justificativa_jus_W As WhereParameter = Nothing
        Private _Tipo_jus_W As WhereParameter = Nothing
        Private _DataCad_jus_W As WhereParameter = Nothing
        Private _UsrCad_jus_W As WhereParameter = Nothing
        Private _NumJustificativaPadrao_jus_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the caches and the query's where parameters in one step, and both parts are
        ''' needed. Flushing only the query would leave cached parameters that later reads return
        ''' without registering them again. Clearing only the caches would leave old conditions in
        ''' the query. Conditions added through TearOff have no cache slot, so only the flush clears
        ''' them.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_jus_W = Nothing
            _Empresa_jus_W = Nothing
            _Obra_jus_W = Nothing
            _Insumo_jus_W = Nothing
            _NumPedido_jus_W = Nothing
            _ItemPed_jus_W = Nothing
            _TipoItem_jus_W = Nothing
            _Justificativa_jus_W = Nothing
            _Tipo_jus_W = Nothing
            _DataCad_jus_W = Nothing
            _UsrCad_jus_W = Nothing
            _NumJustificativaPadrao_jus_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The entity that owns this clause. _tearOff is built on the first read of TearOff.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created on first access and kept, so every Where read works on the same clause and
            ' its caches.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Counterpart of WhereClause for aggregate columns. The named properties cache one
    ''' AggregateParameter per column, TearOff adds a new one on every read, and
    ''' AggregateClauseReset drops the caches and flushes the query's aggregate parameters. Unlike
    ''' the where path, AddAggregateParameter is not given the QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                ' Built once per clause, like the where tear-off.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each getter builds a new AggregateParameter from the column name and a fresh Parameters
        ''' entry, adds it to the Query and returns it. No operand or function is set here, so the
        ''' caller configures it on the returned object.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_jus() As AggregateParameter
                Get
                    ' Example: reading TearOff.Num_jus three times adds three Num_jus aggregate
                    ' entries.
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Num_jus, Parameters.Num_jus)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property Empresa_jus() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_jus, Parameters.Empresa_jus)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property Obra_jus() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Obra_jus, Parameters.Obra_jus)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property Insumo_jus() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Insumo_jus, Parameters.Insumo_jus)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property NumPedido_jus() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumPedido_jus, Parameters.NumPedido_jus)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property ItemPed_jus() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.ItemPed_jus, Parameters.ItemPed_jus)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property TipoItem_jus() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.TipoItem_jus, Parameters.TipoItem_jus)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property Justificativa_jus() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Justificativa_jus, Parameters.Justificativa_jus)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property Tipo_jus() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_jus, Parameters.Tipo_jus)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property DataCad_jus() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_jus, Parameters.DataCad_jus)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property UsrCad_jus() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_jus, Parameters.UsrCad_jus)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property
            Public ReadOnly Property NumJustificativaPadrao_jus() As AggregateParameter
                Get
                    Dim objAggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumJustificativaPadrao_jus, Parameters.NumJustificativaPadrao_jus)
                    Me._clause._entity.Query.AddAggregateParameter(objAggregate)
                    Return objAggregate
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region ' AggregateParameter TearOff's

        ''' <summary>
        ''' The first read registers a Num_jus aggregate. Later reads return the same parameter
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_jus() As AggregateParameter
            Get
                If _Num_jus_W Is Nothing Then
                    _Num_jus_W = TearOff.Num_jus
                End If
                Return _Num_jus_W
            End Get
        End Property

        Public ReadOnly Property Empresa_jus() As AggregateParameter
            Get
                If _Empresa_jus_W Is Nothing Then
                    _Empresa_jus_W = TearOff.Empresa_jus
                End If
                Return _Empresa_jus_W
            End Get
        End Property

        Public ReadOnly Property Obra_jus() As AggregateParameter
            Get
                If _Obra_jus_W Is Nothing Then
                    _Obra_jus_W = TearOff.Obra_jus
                End If
                Return _Obra_jus_W
            End Get
        End Property

        Public ReadOnly Property Insumo_jus() As AggregateParameter
            Get
                If _Insumo_jus_W Is Nothing Then
                    _Insumo_jus_W = TearOff.Insumo_jus
                End If
                Return _Insumo_jus_W
            End Get
        End Property

        Public ReadOnly Property NumPedido_jus() As AggregateParameter
            Get
                If _NumPedido_jus_W Is Nothing Then
                    _NumPedido_jus_W = TearOff.NumPedido_jus
                End If
                Return _NumPedido_jus_W
            End Get
        End Property

        Public ReadOnly Property ItemPed_jus() As AggregateParameter
            Get
                If _ItemPed_jus_W Is Nothing Then
                    _ItemPed_jus_W = TearOff.ItemPed_jus
                End If
                Return _ItemPed_jus_W
            End Get
        End Property

        Public ReadOnly Property TipoItem_jus() As AggregateParameter
            Get
                If _TipoItem_jus_W Is Nothing Then
                    _TipoItem_jus_W = TearOff.TipoItem_jus
                End If
                Return _TipoItem_jus_W
            End Get
        End Property

        Public ReadOnly Property Justificativa_jus() As AggregateParameter
            Get
                If _Justificativa_jus_W Is Nothing Then
                    _Justificativa_jus_W = TearOff.Justificativa_jus
                End If
                Return _Justificativa_jus_W
            End Get
        End Property

        Public ReadOnly Property Tipo_jus() As AggregateParameter
            Get
                If _Tipo_jus_W Is Nothing Then
                    _Tipo_jus_W = TearOff.Tipo_jus
                End If
                Return _Tipo_jus_W
            End Get
        End Property

        Public ReadOnly Property DataCad_jus() As AggregateParameter
            Get
                If _DataCad_jus_W Is Nothing Then
                    _DataCad_jus_W = TearOff.DataCad_jus
                End If
                Return _DataCad_jus_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_jus() As AggregateParameter
            Get
                If _UsrCad_jus_W Is Nothing Then
                    _UsrCad_jus_W = TearOff.UsrCad_jus
                End If
                Return _UsrCad_jus_W
            End Get
        End Property

        Public ReadOnly Property NumJustificativaPadrao_jus() As AggregateParameter
            Get
                If _NumJustificativaPadrao_jus_W Is Nothing Then
                    _NumJustificativaPadrao_jus_W = TearOff.NumJustificativaPadrao_jus
                End If
                Return _NumJustificativaPadrao_jus_W
            End Get
        End Property

        ''' <summary>
        ''' Aggregate cache slots that mirror the where slots. They are Nothing until their property
        ''' is first read.
        ''' </summary>
        Private _Num_jus_W As AggregateParameter = Nothing
        Private _Empresa_jus_W As AggregateParameter = Nothing
        Private _Obra_jus_W As AggregateParameter = Nothing
        Private _Insumo_jus_W As AggregateParameter = Nothing
        Private _NumPedido_jus_W As AggregateParameter = Nothing
        Private _ItemPed_jus_W As AggregateParameter = Nothing
        Private _TipoItem_jus_W As AggregateParameter = Nothing
        Private _Justificativa_jus_W As AggregateParameter = Nothing
        Private _Tipo_jus_W As AggregateParameter = Nothing
        Private _DataCad_jus_W As AggregateParameter = Nothing
        Private _UsrCad_jus_W As AggregateParameter = Nothing
        Private _NumJustificativaPadrao_jus_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and the query's aggregate list together, for the same reason as
        ''' WhereClauseReset: a cached parameter that has been flushed from the query would not be
        ''' registered again.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_jus_W = Nothing
            _Empresa_jus_W = Nothing
            _Obra_jus_W = Nothing
            _Insumo_jus_W = Nothing
            _NumPedido_jus_W = Nothing
            _ItemPed_jus_W = Nothing
            _TipoItem_jus_W = Nothing
            _Justificativa_jus_W = Nothing
            _Tipo_jus_W = Nothing
            _DataCad_jus_W = Nothing
            _UsrCad_jus_W = Nothing
            _NumJustificativaPadrao_jus_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created once and reused, so aggregates added in separate reads accumulate on the
            ' same clause.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Builds a positional INSERT for every column except Num_jus, followed by a SELECT that writes
    ''' SCOPE_IDENTITY() into the Num_jus parameter. ADO text commands bind ? markers by their
    ''' position in the Parameters collection. The order set by CreateParameters, with Num_jus
    ''' appended last, is what lines up the 11 VALUES markers with the other 11 parameters and the
    ''' final marker with Num_jus.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()
        Dim sbFields As New StringBuilder
        Dim commandText As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Appends all 12 parameters. The column list below is derived from their names, so a new
        ' column only needs to be added to CreateParameters, ahead of Num_jus.
        CreateParameters(cmd)

        For Each p As Parameter In cmd.Parameters

            ' Skips the identity column, whose value comes back from the database. Example: the
            ' first parameter, @Empresa_jus, adds [Empresa_jus], to the field list and ?, to the
            ' marker list once the @ is removed.
            If p.Name <> Parameters.Num_jus.Name Then
                sbFields.Append("[")
                sbFields.Append(p.Name.Replace("@", ""))
                sbFields.Append("],")

                commandText.Append("?,")
            End If

        Next

        Dim p1 As Parameter = New ParameterClass()

        ' Marking Num_jus as output lets the value produced by SCOPE_IDENTITY() be read back from
        ' this parameter after the command runs.
        cmd.Parameters.Item(Parameters.Num_jus.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from both lists. With the current
        ' columns the text is INSERT INTO [JustificativaItensCot] with the 11 bracketed names,
        ' VALUES with 11 markers, then SELECT ? = SCOPE_IDENTITY(). SCOPE_IDENTITY() returns the
        ' identity created in the current scope, so identities generated by triggers on other
        ' tables do not replace it.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", QuerySource, sbFields.ToString(0, sbFields.Length - 1), commandText.ToString(0, commandText.Length - 1), "?")

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same 12 parameters as the insert. The SET and WHERE text comes from
    ''' MyBase.GetSQLUpdate working on that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Carries only the two key parameters, Num_jus and then NumJustificativaPadrao_jus. The
    ''' command text is the declaration built from them followed by a DELETE filtered by
    ''' MyBase.GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim Where As New StringBuilder

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Num_jus)
        cmd.Parameters.Append(Parameters.NumJustificativaPadrao_jus)

        ' Assigning here starts the command text with the declaration. The DELETE is appended to
        ' it on the next line.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Sets the parameter order for insert and update. Num_jus has to stay last because
    ''' GetInsertCommand lines it up with the final ? marker, after the column list it leaves out.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_jus)
        cmd.Parameters.Append(Parameters.Obra_jus)
        cmd.Parameters.Append(Parameters.Insumo_jus)
        cmd.Parameters.Append(Parameters.NumPedido_jus)
        cmd.Parameters.Append(Parameters.ItemPed_jus)
        cmd.Parameters.Append(Parameters.TipoItem_jus)
        cmd.Parameters.Append(Parameters.Justificativa_jus)
        cmd.Parameters.Append(Parameters.Tipo_jus)
        cmd.Parameters.Append(Parameters.DataCad_jus)
        cmd.Parameters.Append(Parameters.UsrCad_jus)
        cmd.Parameters.Append(Parameters.NumJustificativaPadrao_jus)
        cmd.Parameters.Append(Parameters.Num_jus)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The composite key, with NumJustificativaPadrao_jus first, in the form the base class
        ' receives it.
        Return New String() {"NumJustificativaPadrao_jus", "Num_jus"}
    End Function

    Protected Overrides Function GetIdentityField() As String
        ' Num_jus is generated by the database. The insert leaves it out of the column list and
        ' reads it back as an output parameter.
        Return "Num_jus"
    End Function

    ''' <summary>
    ''' Positions the cursor by walking from the first row, because the cursor only exposes
    ''' Rewind and MoveNext here. The cost grows with Index. Example with RowCount = 3: Index 2
    ''' makes two MoveNext calls and lands on the third row. Index 0 or any negative value lands
    ''' on the first row. Index 3 or more makes two MoveNext calls and leaves the cursor on the
    ''' last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An out-of-range index does not raise an error. It moves to the last row.
        If Index >= RowCount Then
            MyBase.Rewind()

            ' With RowCount 0 any Index reaches this branch, and the range 0 To -2 is empty, so
            ' only Rewind runs.
            For i As Integer = 0 To RowCount - 2
                MyBase.MoveNext()
            Next
        Else
            If Index <= 0 Then
                MyBase.Rewind()
            Else
                MyBase.Rewind()

                ' An upper bound of Index - 1 gives exactly Index MoveNext calls from the first
                ' row.
                For i As Integer = 0 To Index - 1
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and adds join conditions and result columns to
    ''' it. The per-column properties return a condition keyed by the bare column name, created when
    ''' missing and cached here. AddJoinCondition builds a condition whose column is qualified by
    ''' another joined table's alias.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' The tear-off receives the JoinParameter itself, not this clause, so conditions
                ' it creates live in the JoinParameter and outlast this wrapper.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property


#Region "Method for adding columns to resultset from tables being joined"
        ''' <summary>
        ''' Adds a column of the joined table to the result set through the wrapped JoinParameter.
        ''' ClearResultColumn removes every such column.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
#End Region

#Region "Method for adding conditions to join statements"
        ''' <summary>
        ''' Clears the JoinParameter's conditions and also every cached slot, so no property
        ''' afterwards returns a condition that has already been removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_jus_J = Nothing
            Me._Empresa_jus_J = Nothing
            Me._Obra_jus_J = Nothing
            Me._Insumo_jus_J = Nothing
            Me._NumPedido_jus_J = Nothing
            Me._ItemPed_jus_J = Nothing
            Me._TipoItem_jus_J = Nothing
            Me._Justificativa_jus_J = Nothing
            Me._Tipo_jus_J = Nothing
            Me._DataCad_jus_J = Nothing
            Me._UsrCad_jus_J = Nothing
            Me._NumJustificativaPadrao_jus_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for ColumnParameter's column, creating it only if the
        ''' JoinParameter does not already hold one under the same name.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As Global.Talledex.UAU.DAL.JoinCondition
            Dim _columnName As String

            ' With no FromJoinClause the name is the bare column, for example Obra_jus. With a
            ' FromJoinClause whose alias is P it becomes [P].[Obra_jus], so one column compared
            ' against two different tables gives two distinct keys.
            If FromJoinClause Is Nothing Then
                _columnName = ColumnParameter.Name.Replace("@", "")
            Else
                _columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim ac As Global.Talledex.UAU.DAL.JoinCondition

            ' An existing condition is returned unchanged, so an Operand passed on a later call
            ' for the same name has no effect.
            If Me._joinparameter.JoinConditions.ContainsKey(_columnName) Then
                ac = Me._joinparameter.JoinConditions.Item(_columnName)
            Else
                ' New conditions receive an empty string, False and two Nothing values for the
                ' remaining JoinCondition arguments, whereas the tear-off passes the table name as
                ' the last argument.
                ac = New JoinCondition(_columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(ac)
            End If

            Return ac
        End Function
#End Region

        ''' <summary>
        ''' The first read fetches or creates the Num_jus condition through the tear-off, and later
        ''' reads on this JoinClause return the cached one.
        ''' </summary>
        Public ReadOnly Property Num_jus() As JoinCondition
            Get
                If Me._Num_jus_J Is Nothing Then
                    Me._Num_jus_J = Me.TearOff.Num_jus
                End If
                Return Me._Num_jus_J
            End Get
        End Property

        Public ReadOnly Property Empresa_jus() As JoinCondition
            Get
                If Me._Empresa_jus_J Is Nothing Then
                    Me._Empresa_jus_J = Me.TearOff.Empresa_jus
                End If
                Return Me._Empresa_jus_J
            End Get
        End Property

        Public ReadOnly Property Obra_jus() As JoinCondition
            Get
                If Me._Obra_jus_J Is Nothing Then
                    Me._Obra_jus_J = Me.TearOff.Obra_jus
                End If
                Return Me._Obra_jus_J
            End Get
        End Property

        Public ReadOnly Property Insumo_jus() As JoinCondition
            Get
                If Me._Insumo_jus_J Is Nothing Then
                    Me._Insumo_jus_J = Me.TearOff.Insumo_jus
                End If
                Return Me._Insumo_jus_J
            End Get
        End Property

        Public ReadOnly Property NumPedido_jus() As JoinCondition
            Get
                If Me._NumPedido_jus_J Is Nothing Then
                    Me._NumPedido_jus_J = Me.TearOff.NumPedido_jus
                End If
                Return Me._NumPedido_jus_J
            End Get
        End Property

        Public ReadOnly Property ItemPed_jus() As JoinCondition
            Get
                If Me._ItemPed_jus_J Is Nothing Then
                    Me._ItemPed_jus_J = Me.TearOff.ItemPed_jus
                End If
                Return Me._ItemPed_jus_J
            End Get
        End Property

        Public ReadOnly Property TipoItem_jus() As JoinCondition
            Get
                If Me._TipoItem_jus_J Is Nothing Then
                    Me._TipoItem_jus_J = Me.TearOff.TipoItem_jus
                End If
                Return Me._TipoItem_jus_J
            End Get
        End Property

        Public ReadOnly Property Justificativa_jus() As JoinCondition
            Get
                If Me._Justificativa_jus_J Is Nothing Then
                    Me._Justificativa_jus_J = Me.TearOff.Justificativa_jus
                End If
                Return Me._Justificativa_jus_J
            End Get
        End Property

        Public ReadOnly Property Tipo_jus() As JoinCondition
            Get
                If Me._Tipo_jus_J Is Nothing Then
                    Me._Tipo_jus_J = Me.TearOff.Tipo_jus
                End If
                Return Me._Tipo_jus_J
            End Get
        End Property

        Public ReadOnly Property DataCad_jus() As JoinCondition
            Get
                If Me._DataCad_jus_J Is Nothing Then
                    Me._DataCad_jus_J = Me.TearOff.DataCad_jus
                End If
                Return Me._DataCad_jus_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_jus() As JoinCondition
            Get
                If Me._UsrCad_jus_J Is Nothing Then
                    Me._UsrCad_jus_J = Me.TearOff.UsrCad_jus
                End If
                Return Me._UsrCad_jus_J
            End Get
        End Property

        Public ReadOnly Property NumJustificativaPadrao_jus() As JoinCondition
            Get
                If Me._NumJustificativaPadrao_jus_J Is Nothing Then
                    Me._NumJustificativaPadrao_jus_J = Me.TearOff.NumJustificativaPadrao_jus
                End If
                Return Me._NumJustificativaPadrao_jus_J
            End Get
        End Property

        ''' <summary>
        ''' Condition cache slots, reset by ClearJoinConditions. A new JoinClause starts with all of
        ''' them empty.
        ''' </summary>
        Private _Num_jus_J As JoinCondition = Nothing
        Private _Empresa_jus_J As JoinCondition = Nothing
        Private _Obra_jus_J As JoinCondition = Nothing
        Private _Insumo_jus_J As JoinCondition = Nothing
        Private _NumPedido_jus_J As JoinCondition = Nothing
        Private _ItemPed_jus_J As JoinCondition = Nothing
        Private _TipoItem_jus_J As JoinCondition = Nothing
        Private _Justificativa_jus_J As JoinCondition = Nothing
        Private _Tipo_jus_J As JoinCondition = Nothing
        Private _DataCad_jus_J As JoinCondition = Nothing
        Private _UsrCad_jus_J As JoinCondition = Nothing
        Private _NumJustificativaPadrao_jus_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped join entry, which holds the conditions. _tearOff is built on the first read
        ''' of TearOff.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Looks up a column's condition in the JoinParameter by its bare name and creates one only
        ''' when it is missing. Unlike the where and aggregate tear-offs, repeated reads therefore
        ''' return the same condition. New conditions use Equal and pass "JustificativaItensCot" as
        ''' the last JoinCondition argument.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_jus() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    ' The lookup key is the bare column name, the same form AddJoinCondition uses
                    ' when it has no FromJoinClause, so both paths find each other's conditions
                    ' for this table's columns.
                    If Me._clause.JoinConditions.ContainsKey("Num_jus") Then
                        _where = Me._clause.JoinConditions.Item("Num_jus")
                    Else
                        _where = New JoinCondition(ColumnNames.Num_jus, Parameters.Num_jus, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaItensCot")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property Empresa_jus() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Empresa_jus") Then
                        _where = Me._clause.JoinConditions.Item("Empresa_jus")
                    Else
                        _where = New JoinCondition(ColumnNames.Empresa_jus, Parameters.Empresa_jus, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaItensCot")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property Obra_jus() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obra_jus") Then
                        _where = Me._clause.JoinConditions.Item("Obra_jus")
                    Else
                        _where = New JoinCondition(ColumnNames.Obra_jus, Parameters.Obra_jus, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaItensCot")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property Insumo_jus() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Insumo_jus") Then
                        _where = Me._clause.JoinConditions.Item("Insumo_jus")
                    Else
                        _where = New JoinCondition(ColumnNames.Insumo_jus, Parameters.Insumo_jus, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaItensCot")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property NumPedido_jus() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumPedido_jus") Then
                        _where = Me._clause.JoinConditions.Item("NumPedido_jus")
                    Else
                        _where = New JoinCondition(ColumnNames.NumPedido_jus, Parameters.NumPedido_jus, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaItensCot")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property ItemPed_jus() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("ItemPed_jus") Then
                        _where = Me._clause.JoinConditions.Item("ItemPed_jus")
                    Else
                        _where = New JoinCondition(ColumnNames.ItemPed_jus, Parameters.ItemPed_jus, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaItensCot")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property TipoItem_jus() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("TipoItem_jus") Then
                        _where = Me._clause.JoinConditions.Item("TipoItem_jus")
                    Else
                        _where = New JoinCondition(ColumnNames.TipoItem_jus, Parameters.TipoItem_jus, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaItensCot")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property Justificativa_jus() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Justificativa_jus") Then
                        _where = Me._clause.JoinConditions.Item("Justificativa_jus")
                    Else
                        _where = New JoinCondition(ColumnNames.Justificativa_jus, Parameters.Justificativa_jus, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaItensCot")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property Tipo_jus() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Tipo_jus") Then
                        _where = Me._clause.JoinConditions.Item("Tipo_jus")
                    Else
                        _where = New JoinCondition(ColumnNames.Tipo_jus, Parameters.Tipo_jus, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaItensCot")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property DataCad_jus() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_jus") Then
                        _where = Me._clause.JoinConditions.Item("DataCad_jus")
                    Else
                        _where = New JoinCondition(ColumnNames.DataCad_jus, Parameters.DataCad_jus, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaItensCot")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property UsrCad_jus() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_jus") Then
                        _where = Me._clause.JoinConditions.Item("UsrCad_jus")
                    Else
                        _where = New JoinCondition(ColumnNames.UsrCad_jus, Parameters.UsrCad_jus, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaItensCot")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property

            Public ReadOnly Property NumJustificativaPadrao_jus() As JoinCondition
                Get
                    Dim _where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumJustificativaPadrao_jus") Then
                        _where = Me._clause.JoinConditions.Item("NumJustificativaPadrao_jus")
                    Else
                        _where = New JoinCondition(ColumnNames.NumJustificativaPadrao_jus, Parameters.NumJustificativaPadrao_jus, "", WhereParameter.Operand.Equal, False, Nothing, "JustificativaItensCot")
                        Me._clause.AddJoinCondition(_where)
                    End If
                    Return _where
                End Get
            End Property


            ''' <summary>
            ''' The JoinParameter this tear-off reads and writes. It is shared with the JoinClause
            ''' that created it.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region ' JoinParameter TearOff's

    End Class


    ''' <summary>
    ''' Indexes the inherited join list by alias. Each lookup wraps the stored JoinParameter in a
    ''' new JoinClause, so that wrapper's caches start empty while the conditions persist in the
    ''' JoinParameter. An unknown alias returns Nothing rather than raising an error.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class


    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' SetJoins runs only on the first read, when the list is created, so the Query and
            ' this property share one list from then on.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Validation entry point used by AddNew, Insert and Alter. It only runs the not-null checks. A
    ''' bare Throw rethrows the caught exception with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objJustificativaItensCotInfo As JustificativaItensCotInfo)

        Try

            ValidaDadosNotNull(objJustificativaItensCotInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumJustificativaPadrao_jus As Integer, ByVal Num_jus As Integer)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objJustificativaItensCotInfo As JustificativaItensCotInfo)
        ' Collects the name of every failing column so that a single exception reports all of them
        ' instead of stopping at the first.
        Dim ColunasInvalidas As String = ""

        Try


            ' DataCad_jus counts as missing when it equals the midnight value CDate builds from
            ' this literal.
            If objJustificativaItensCotInfo.DataCad_jus = CDate("#12:00:00 AM#") Then
                ColunasInvalidas += "DataCad_jus,"
            End If
            ' Only Nothing fails this check. An empty UsrCad_jus passes.
            If objJustificativaItensCotInfo.UsrCad_jus Is Nothing Then
                ColunasInvalidas += "UsrCad_jus,"
            End If


            ' Example: when both checks fail the text is "DataCad_jus,UsrCad_jus," with its
            ' trailing comma, and it goes to ExceptionValoresInvalidos as the second argument.
            If ColunasInvalidas <> "" Then
                Throw New ExceptionValoresInvalidos("", ColunasInvalidas)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies an info object into the entity's recordset. When rows are loaded, it looks for a row
    ''' with the same key and overwrites it in place. It appends a new row only when no row matches
    ''' or nothing is loaded. Validation runs before any row is touched, so a rejected info object
    ''' leaves the recordset as it was.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objJustificativaItensCotInfo As JustificativaItensCotInfo)

        Try

            ValidaDados(objJustificativaItensCotInfo)

            If MyBase.RowCount <> 0 Then
                ' The search uses the key held in the info object and moves the cursor, either
                ' onto the match or to EOF.
                MyBase.FindByPrimaryKey(objJustificativaItensCotInfo)

                ' EOF after the search means no row has this key. Otherwise the cursor rests on
                ' the match and the assignments below overwrite it.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' A nullable column copies the null marker itself. A null in the info object becomes
            ' SetColumnNull on the row instead of the info object's default value.
            If objJustificativaItensCotInfo.IsColumnNull(objJustificativaItensCotInfo.ColumnNames().Empresa_jus) Then
                MyBase.SetColumnNull(objJustificativaItensCotInfo.ColumnNames().Empresa_jus)
            Else
                Empresa_jus = objJustificativaItensCotInfo.Empresa_jus
            End If

            If objJustificativaItensCotInfo.IsColumnNull(objJustificativaItensCotInfo.ColumnNames().Obra_jus) Then
                MyBase.SetColumnNull(objJustificativaItensCotInfo.ColumnNames().Obra_jus)
            Else
                Obra_jus = objJustificativaItensCotInfo.Obra_jus
            End If

            If objJustificativaItensCotInfo.IsColumnNull(objJustificativaItensCotInfo.ColumnNames().Insumo_jus) Then
                MyBase.SetColumnNull(objJustificativaItensCotInfo.ColumnNames().Insumo_jus)
            Else
                Insumo_jus = objJustificativaItensCotInfo.Insumo_jus
            End If

            If objJustificativaItensCotInfo.IsColumnNull(objJustificativaItensCotInfo.ColumnNames().NumPedido_jus) Then
                MyBase.SetColumnNull(objJustificativaItensCotInfo.ColumnNames().NumPedido_jus)
            Else
                NumPedido_jus = objJustificativaItensCotInfo.NumPedido_jus
            End If

            If objJustificativaItensCotInfo.IsColumnNull(objJustificativaItensCotInfo.ColumnNames().ItemPed_jus) Then
                MyBase.SetColumnNull(objJustificativaItensCotInfo.ColumnNames().ItemPed_jus)
            Else
                ItemPed_jus = objJustificativaItensCotInfo.ItemPed_jus
            End If

            ' TipoItem_jus, Tipo_jus, DataCad_jus, UsrCad_jus and NumJustificativaPadrao_jus are
            ' copied without a null test. Num_jus is not assigned, so a new row keeps whatever the
            ' base AddNew gave it and a matched row keeps its own value.
            TipoItem_jus = objJustificativaItensCotInfo.TipoItem_jus

            If objJustificativaItensCotInfo.IsColumnNull(objJustificativaItensCotInfo.ColumnNames().Justificativa_jus) Then
                MyBase.SetColumnNull(objJustificativaItensCotInfo.ColumnNames().Justificativa_jus)
            Else
                Justificativa_jus = objJustificativaItensCotInfo.Justificativa_jus
            End If

            Tipo_jus = objJustificativaItensCotInfo.Tipo_jus

            DataCad_jus = objJustificativaItensCotInfo.DataCad_jus

            UsrCad_jus = objJustificativaItensCotInfo.UsrCad_jus

            NumJustificativaPadrao_jus = objJustificativaItensCotInfo.NumJustificativaPadrao_jus

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, lets MyBase.Insert write the row, then returns Num_jus as the info object holds
    ''' it after that call. With the insert command above, the new identity comes back through the
    ''' Num_jus output parameter.
    ''' </summary>
    Public Function Insert(ByVal objJustificativaItensCotInfo As JustificativaItensCotInfo) As Integer
        Try
            ValidaDados(objJustificativaItensCotInfo)

            MyBase.Insert(objJustificativaItensCotInfo)

            Return objJustificativaItensCotInfo.Num_jus

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates and then passes the whole info object to MyBase.Alter. The update text comes from
    ''' GetUpdateCommand.
    ''' </summary>
    Public Sub Alter(ByVal objJustificativaItensCotInfo As JustificativaItensCotInfo)

        Try

            ValidaDados(objJustificativaItensCotInfo)

            MyBase.Alter(objJustificativaItensCotInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that holds only the two key values and passes it to the overload
    ''' below, which removes the row in the database and in the loaded recordset.
    ''' </summary>
    Public Sub Delete(ByVal NumJustificativaPadrao_jus As Integer, ByVal Num_jus As Integer)

        Try

            ValidaDELETE(NumJustificativaPadrao_jus, Num_jus)

            Dim objJustificativaItensCotInfo As New JustificativaItensCotInfo
            objJustificativaItensCotInfo.Num_jus = Num_jus
            objJustificativaItensCotInfo.NumJustificativaPadrao_jus = NumJustificativaPadrao_jus

            Delete(objJustificativaItensCotInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database through MyBase.Delete, then removes the same row from the loaded
    ''' recordset so the entity matches the table. The local removal is skipped when nothing is
    ''' loaded or no loaded row has the key.
    ''' </summary>
    Public Sub Delete(ByVal objJustificativaItensCotInfo As JustificativaItensCotInfo)
        Dim objJustificativaItensCot As New JustificativaItensCot

        Try

            ValidaDELETE(objJustificativaItensCotInfo.NumJustificativaPadrao_jus, objJustificativaItensCotInfo.Num_jus)

            MyBase.Delete(objJustificativaItensCotInfo)

            If MyBase.RowCount <> 0 Then

                ' Saves the caller's cursor position and filter before the key search moves the
                ' cursor. RestaurarPosicaoFiltro below puts them back.
                MyBase.ArmazenarPosicaoEFiltro()

                ' The search uses a separate info object that carries only the two key values.
                Dim objJustificativaItensCotInfox As New JustificativaItensCotInfo

                objJustificativaItensCotInfox.Num_jus = objJustificativaItensCotInfo.Num_jus
                objJustificativaItensCotInfox.NumJustificativaPadrao_jus = objJustificativaItensCotInfo.NumJustificativaPadrao_jus

                MyBase.FindByPrimaryKey(objJustificativaItensCotInfox)

                If Not DefaultView.EOF Then
                    ' AffectEnum.adAffectCurrent limits both the delete and AcceptChanges to the
                    ' current row and leaves the other rows alone.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new JustificativaItensCotInfo. Nullable columns that are null
    ''' are not copied, so the info object keeps its own default for them.
    ''' </summary>
    Public Function GetInfoData() As JustificativaItensCotInfo

        Dim objInfo As New JustificativaItensCotInfo


        ' False when there is no current row, that is, when the view is at BOF or EOF. Then
        ' an info object with every value left at its default is returned.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then

            ' Num_jus is copied without a null test because it is the identity key.
            objInfo.Num_jus = Num_jus

            If Not IsColumnNull("Empresa_jus") Then
                objInfo.Empresa_jus = Empresa_jus
            End If

            If Not IsColumnNull("Obra_jus") Then
                objInfo.Obra_jus = Obra_jus
            End If

            If Not IsColumnNull("Insumo_jus") Then
                objInfo.Insumo_jus = Insumo_jus
            End If

            If Not IsColumnNull("NumPedido_jus") Then
                objInfo.NumPedido_jus = NumPedido_jus
            End If

            If Not IsColumnNull("ItemPed_jus") Then
                objInfo.ItemPed_jus = ItemPed_jus
            End If

            ' Bit, TinyInt, DateTime, user and key columns are read directly. Only the columns
            ' tested above are treated as nullable.
            objInfo.TipoItem_jus = TipoItem_jus

            If Not IsColumnNull("Justificativa_jus") Then
                objInfo.Justificativa_jus = Justificativa_jus
            End If

            objInfo.Tipo_jus = Tipo_jus

            objInfo.DataCad_jus = DataCad_jus

            objInfo.UsrCad_jus = UsrCad_jus

            objInfo.NumJustificativaPadrao_jus = NumJustificativaPadrao_jus

        End If

        Return objInfo

    End Function

#Region "Parameters"
    ''' <summary>
    ''' Parameter factories. Each property calls UAUADODBUtil.CriaADODBAParameter on every access
    ''' with the @-prefixed name, the SQL type and a size, and nothing is stored here. Fixed-width
    ''' types pass size 0, and the VarChar columns pass their lengths of 5, 10, 250 and 8.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property Num_jus() As Parameter
            Get
                ' The @ in the name is removed by GetInsertCommand to derive the column name, so a
                ' parameter name and its column name must differ only by that prefix.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_jus", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_jus() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_jus", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_jus() As Parameter
            Get
                ' Size 5 matches the width this class gives Obra_jus. Change it together with the
                ' column.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_jus", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property Insumo_jus() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Insumo_jus", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property NumPedido_jus() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumPedido_jus", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ItemPed_jus() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ItemPed_jus", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoItem_jus() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoItem_jus", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Justificativa_jus() As Parameter
            Get
                ' The largest text column, at 250 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@Justificativa_jus", System.Data.SqlDbType.VarChar, 250)
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_jus() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_jus", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_jus() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_jus", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_jus() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_jus", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property NumJustificativaPadrao_jus() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumJustificativaPadrao_jus", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
    End Class
#End Region

#Region "JustificativaItensCotColumnNames"
    ''' <summary>
    ''' Exposed through ComClass, so COM clients, which cannot see the ComVisible(False) ColumnNames
    ''' constants, read the same names through instance properties. ColumnNamesCOM hands out one
    ''' shared instance.
    ''' </summary>
    <ComClass()> _
    Public Class JustificativaItensCotColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Num_jus() As String
            Get
                Return "Num_jus"
            End Get
        End Property
        Public ReadOnly Property Empresa_jus() As String
            Get
                Return "Empresa_jus"
            End Get
        End Property
        Public ReadOnly Property Obra_jus() As String
            Get
                Return "Obra_jus"
            End Get
        End Property
        Public ReadOnly Property Insumo_jus() As String
            Get
                Return "Insumo_jus"
            End Get
        End Property
        Public ReadOnly Property NumPedido_jus() As String
            Get
                Return "NumPedido_jus"
            End Get
        End Property
        Public ReadOnly Property ItemPed_jus() As String
            Get
                Return "ItemPed_jus"
            End Get
        End Property
        Public ReadOnly Property TipoItem_jus() As String
            Get
                Return "TipoItem_jus"
            End Get
        End Property
        Public ReadOnly Property Justificativa_jus() As String
            Get
                Return "Justificativa_jus"
            End Get
        End Property
        Public ReadOnly Property Tipo_jus() As String
            Get
                Return "Tipo_jus"
            End Get
        End Property
        Public ReadOnly Property DataCad_jus() As String
            Get
                Return "DataCad_jus"
            End Get
        End Property
        Public ReadOnly Property UsrCad_jus() As String
            Get
                Return "UsrCad_jus"
            End Get
        End Property
        Public ReadOnly Property NumJustificativaPadrao_jus() As String
            Get
                Return "NumJustificativaPadrao_jus"
            End Get
        End Property
    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Compile-time column names used by the where, aggregate and join tear-offs. Each value must
    ''' match a Parameters name without its @ prefix.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_jus As String = "Num_jus"
        Public Const Empresa_jus As String = "Empresa_jus"
        Public Const Obra_jus As String = "Obra_jus"
        Public Const Insumo_jus As String = "Insumo_jus"
        Public Const NumPedido_jus As String = "NumPedido_jus"
        Public Const ItemPed_jus As String = "ItemPed_jus"
        Public Const TipoItem_jus As String = "TipoItem_jus"
        Public Const Justificativa_jus As String = "Justificativa_jus"
        Public Const Tipo_jus As String = "Tipo_jus"
        Public Const DataCad_jus As String = "DataCad_jus"
        Public Const UsrCad_jus As String = "UsrCad_jus"
        Public Const NumJustificativaPadrao_jus As String = "NumJustificativaPadrao_jus"

    End Class
#End Region

#Region "MyFields Class"
    ''' <summary>
    ''' Per-entity holder of Field slots, one per column. The typed properties pass the slot and the
    ''' column name to MyBase.GetField on every access. Nothing in this class assigns the slots.
    ''' </summary>
    Private Class MyFields
        Public Property Num_jus() As Field
            Get
                Return Me._Num_jus
            End Get
            Set(ByVal value As Field)

                Me._Num_jus = value
            End Set
        End Property
        Public Property Empresa_jus() As Field
            Get
                Return Me._Empresa_jus
            End Get
            Set(ByVal value As Field)

                Me._Empresa_jus = value
            End Set
        End Property
        Public Property Obra_jus() As Field
            Get
                Return Me._Obra_jus
            End Get
            Set(ByVal value As Field)

                Me._Obra_jus = value
            End Set
        End Property
        Public Property Insumo_jus() As Field
            Get
                Return Me._Insumo_jus
            End Get
            Set(ByVal value As Field)

                Me._Insumo_jus = value
            End Set
        End Property
        Public Property NumPedido_jus() As Field
            Get
                Return Me._NumPedido_jus
            End Get
            Set(ByVal value As Field)

                Me._NumPedido_jus = value
            End Set
        End Property
        Public Property ItemPed_jus() As Field
            Get
                Return Me._ItemPed_jus
            End Get
            Set(ByVal value As Field)

                Me._ItemPed_jus = value
            End Set
        End Property
        Public Property TipoItem_jus() As Field
            Get
                Return Me._TipoItem_jus
            End Get
            Set(ByVal value As Field)

                Me._TipoItem_jus = value
            End Set
        End Property
        Public Property Justificativa_jus() As Field
            Get
                Return Me._Justificativa_jus
            End Get
            Set(ByVal value As Field)

                Me._Justificativa_jus = value
            End Set
        End Property
        Public Property Tipo_jus() As Field
            Get
                Return Me._Tipo_jus
            End Get
            Set(ByVal value As Field)

                Me._Tipo_jus = value
            End Set
        End Property
        Public Property DataCad_jus() As Field
            Get
                Return Me._DataCad_jus
            End Get
            Set(ByVal value As Field)

                Me._DataCad_jus = value
            End Set
        End Property
        Public Property UsrCad_jus() As Field
            Get
                Return Me._UsrCad_jus
            End Get
            Set(ByVal value As Field)

                Me._UsrCad_jus = value
            End Set
        End Property
        Public Property NumJustificativaPadrao_jus() As Field
            Get
                Return Me._NumJustificativaPadrao_jus
            End Get
            Set(ByVal value As Field)

                Me._NumJustificativaPadrao_jus = value
            End Set
        End Property


        Private _Num_jus As Field
        Private _Empresa_jus As Field
        Private _Obra_jus As Field
        Private _Insumo_jus As Field
        Private _NumPedido_jus As Field
        Private _ItemPed_jus As Field
        Private _TipoItem_jus As Field
        Private _Justificativa_jus As Field
        Private _Tipo_jus As Field
        Private _DataCad_jus As Field
        Private _UsrCad_jus As Field
        Private _NumJustificativaPadrao_jus As Field

    End Class
#End Region

End Class
