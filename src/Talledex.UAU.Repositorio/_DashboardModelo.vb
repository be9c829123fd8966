' Maps the DashboardModelo table onto an abstract entity built on SqlClientEntity. It provides
' typed and string-form column properties, loading by key, builders for the insert, update and
' delete commands, and save and delete methods that take a DashboardModeloInfo object. The table
' name, the ColumnNames constants and the Parameters names must all agree as strings, because the
' insert text strips "@" from parameter names and every where, aggregate and join condition pairs
' a ColumnNames constant with a Parameters factory. The Where, Aggregate and Joins properties each
' create one helper on first use, and the helpers register conditions on the entity's Query as
' column properties are read. Save methods validate first and then call the base class. Delete
' also removes the matching loaded row while keeping the caller's cursor and filter.
#Region "Namespaces usados."
Imports System.Data
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

#End Region

''' <summary>
''' Abstract, so it is used through a concrete subclass. Each column appears in many places here:
''' MyFields, the typed and s_ properties, Parameters, ColumnNames, DashboardModeloColumnNames,
''' CreateParameters, AddNew, GetInfoData and the where, aggregate and join helpers. Adding or
''' renaming a column means changing all of them in step, or the positional insert and the condition
''' keys stop matching.
''' </summary>
Public MustInherit Class _DashboardModelo
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Construtor padrão. "

    ''' <summary>
    ''' QuerySource is the table name used in every SQL statement built by this class.
    ''' </summary>
    Public Sub New()
        ' Must be set before any load, command or condition is built. LoadAll, LoadByPrimaryKey,
        ' GetInsertCommand, GetDeleteCommand and the where tearoff all read it at call time.
        Me.QuerySource = "DashboardModelo"
    End Sub

#End Region

#Region "Métodos para selecionar dados. "

    ''' <summary>
    ''' Adds a blank row through the base class. The AddNew(DashboardModeloInfo) overload below
    ''' calls MyBase.AddNew directly, so a subclass that overrides this method does not change what
    ''' that overload does.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter and no parameters, passing Nothing where
    ''' LoadByPrimaryKey passes its dictionary. The Boolean is whatever LoadFromSql returns. The
    ''' Where, Aggregate and Joins settings are not part of this text.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, Nothing, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns the result of LoadFromSql. The key is passed as a named parameter and never
    ''' concatenated into the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_dashmod As Integer) As Boolean
        ' Maps each Parameter object to its value. The same dictionary yields the declaration text
        ' and is then handed to LoadFromSql with the finished statement.
        Dim dc As New Collections.Specialized.ListDictionary
        Dim sqlWhere As String = ""

        ' The key is a new Parameter instance from Parameters.Num_dashmod, and the value is the
        ' requested key.
        dc.Add(Parameters.Num_dashmod, Num_dashmod)
        Dim sqlDeclaracaoParametros As String = UAUADODBUtil.CriaDeclaracaoParametros(dc)
        ' At this point sqlWhere is still empty, so the text ends in "WHERE ". The primary-key
        ' condition is appended in the LoadFromSql call below, after the parameter
        ' declarations from CriaDeclaracaoParametros.
        Dim sql As String = sqlDeclaracaoParametros & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
        sqlWhere = MyBase.GetWherePrimaryKey()
        ' Example: for key 7, dc holds one entry, @Num_dashmod with value 7. The text sent is the
        ' declaration prefix, then SELECT * FROM [DashboardModelo] WHERE, then the key condition
        ' from GetWherePrimaryKey.
        Return MyBase.LoadFromSql(sql & sqlWhere, dc, CommandTypeEnum.adCmdText)
    End Function

#End Region

#Region "Métodos gerados para COM. "

    ''' <summary>
    ''' Nothing until ColumnNamesCOM is first called. It is then kept, so every later call hands COM
    ''' clients the same instance.
    ''' </summary>
    Private MyColumnNames As DashboardModeloColumnNames

    'Rotina usada apenas para Criar uma instancia de "DashboardModeloColumnNames" porque o método normal de "New" gera problemas. 
    Public Function ColumnNamesCOM() As DashboardModeloColumnNames
        If MyColumnNames Is Nothing Then
            MyColumnNames = New DashboardModeloColumnNames
        End If

        Return MyColumnNames
    End Function


#End Region

#Region "Propriedades de Dados. "

    ''' <summary>
    ''' One Field slot per column. Each slot starts as Nothing and is passed, together with the
    ''' column name string, to GetField in every typed and s_ accessor below.
    ''' </summary>
    Private Class MyFields
        Private _Num_dashmod As Field
        Private _NumEtc_dashmod As Field
        Private _NumCons_dashmod As Field
        Private _NumEcg_dashmod As Field
        Private _IntExtCons_dashmod As Field
        Private _IntExtEstrut_dashmod As Field
        Private _Descricao_dashmod As Field
        Private _Xml_dashmod As Field


        Public Property Num_dashmod() As Field
            Get
                Return _Num_dashmod
            End Get

            Set(ByVal value As Field)
                _Num_dashmod = value
            End Set
        End Property

        Public Property NumEtc_dashmod() As Field
            Get
                Return _NumEtc_dashmod
            End Get

            Set(ByVal value As Field)
                _NumEtc_dashmod = value
            End Set
        End Property

        Public Property NumCons_dashmod() As Field
            Get
                Return _NumCons_dashmod
            End Get

            Set(ByVal value As Field)
                _NumCons_dashmod = value
            End Set
        End Property

        Public Property NumEcg_dashmod() As Field
            Get
                Return _NumEcg_dashmod
            End Get

            Set(ByVal value As Field)
                _NumEcg_dashmod = value
            End Set
        End Property

        Public Property IntExtCons_dashmod() As Field
            Get
                Return _IntExtCons_dashmod
            End Get

            Set(ByVal value As Field)
                _IntExtCons_dashmod = value
            End Set
        End Property

        Public Property IntExtEstrut_dashmod() As Field
            Get
                Return _IntExtEstrut_dashmod
            End Get

            Set(ByVal value As Field)
                _IntExtEstrut_dashmod = value
            End Set
        End Property

        Public Property Descricao_dashmod() As Field
            Get
                Return _Descricao_dashmod
            End Get

            Set(ByVal value As Field)
                _Descricao_dashmod = value
            End Set
        End Property

        Public Property Xml_dashmod() As Field
            Get
                Return _Xml_dashmod
            End Get

            Set(ByVal value As Field)
                _Xml_dashmod = value
            End Set
        End Property


    End Class

    ''' <summary>
    ''' One MyFields per entity, shared by the typed and s_ properties, so both forms of a column go
    ''' through the same Field slot.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Integer view of the key column, read and written through GetInteger and SetInteger on its
    ''' Field slot. NULL handling is left to those base-class calls. Use s_Num_dashmod when NULL
    ''' must be told apart from zero, since that getter returns "" for NULL.
    ''' </summary>
    Public Overridable Property Num_dashmod() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_dashmod, "Num_dashmod"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_dashmod, "Num_dashmod"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Same accessor pattern as Num_dashmod. This column is not in GetPrimaryKeyFields, so changing
    ''' it does not affect which row FindByPrimaryKey, LoadByPrimaryKey or the delete command
    ''' targets.
    ''' </summary>
    Public Overridable Property NumEtc_dashmod() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEtc_dashmod, "NumEtc_dashmod"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumEtc_dashmod, "NumEtc_dashmod"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Plain integer column with the same accessor pattern. It is bound as Int by
    ''' Parameters.NumCons_dashmod.
    ''' </summary>
    Public Overridable Property NumCons_dashmod() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCons_dashmod, "NumCons_dashmod"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCons_dashmod, "NumCons_dashmod"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Plain integer column with the same accessor pattern. It is bound as Int by
    ''' Parameters.NumEcg_dashmod.
    ''' </summary>
    Public Overridable Property NumEcg_dashmod() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEcg_dashmod, "NumEcg_dashmod"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumEcg_dashmod, "NumEcg_dashmod"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Byte property backed by a TinyInt parameter, so only values from 0 to 255 fit.
    ''' </summary>
    Public Overridable Property IntExtCons_dashmod() As Byte
        Get
            ' Read through GetByte. The property type is VB's unsigned Byte, matching the TinyInt
            ' parameter.
            Return MyBase.GetByte(MyBase.GetField(fields.IntExtCons_dashmod, "IntExtCons_dashmod"))
        End Get
        Set(ByVal Value As Byte)
            ' Because Value is a Byte, any out-of-range number (negative, or above 255) fails at
            ' the caller's conversion before SetByte runs.
            MyBase.SetByte(MyBase.GetField(fields.IntExtCons_dashmod, "IntExtCons_dashmod"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Same 0 to 255 Byte range as IntExtCons_dashmod. Both columns are bound as TinyInt in
    ''' Parameters.
    ''' </summary>
    Public Overridable Property IntExtEstrut_dashmod() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IntExtEstrut_dashmod, "IntExtEstrut_dashmod"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IntExtEstrut_dashmod, "IntExtEstrut_dashmod"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Bound as VarChar with size 250 by Parameters.Descricao_dashmod. ValidaDadosNotNull requires
    ''' this member to be non-Nothing on the info object before AddNew, Insert or Alter proceed.
    ''' </summary>
    Public Overridable Property Descricao_dashmod() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_dashmod, "Descricao_dashmod"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_dashmod, "Descricao_dashmod"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Stored through an NText parameter and required non-Nothing by ValidaDadosNotNull. This class
    ''' holds the text only as a String and neither parses nor checks it as XML.
    ''' </summary>
    Public Overridable Property Xml_dashmod() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Xml_dashmod, "Xml_dashmod"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Xml_dashmod, "Xml_dashmod"), Value)
        End Set
    End Property

    Public Overridable Property s_Num_dashmod() As String
        Get
            ' The null check comes first, so a NULL column never reaches GetIntegerAsString. The
            ' string form therefore returns "" where the typed property would have to produce an
            ' Integer.
            If MyBase.IsColumnNull(ColumnNames.Num_dashmod) Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(MyBase.GetField(fields.Num_dashmod, "Num_dashmod"))
        End Get
        Set(ByVal Value As String)
            ' An empty string sets the column to NULL rather than storing "". Since the getter
            ' returns "" for NULL, NULL and empty read back the same through these s_
            ' properties.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_dashmod)
            Else
                ' A non-empty string is converted by SetIntegerAsString and then written through
                ' the typed Num_dashmod property, so it follows the same path as a direct
                ' assignment. Example: "42" stores 42. A single space is not String.Empty, so it
                ' goes to the converter rather than becoming NULL.
                Me.Num_dashmod = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String form of NumEtc_dashmod with the same rules as s_Num_dashmod: NULL reads as "", and ""
    ''' writes NULL.
    ''' </summary>
    Public Overridable Property s_NumEtc_dashmod() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumEtc_dashmod) Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(MyBase.GetField(fields.NumEtc_dashmod, "NumEtc_dashmod"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumEtc_dashmod)
            Else
                ' Converted text goes through the typed property, so it ends up in the same Field
                ' slot as an Integer assignment.
                Me.NumEtc_dashmod = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String form of NumCons_dashmod. NULL and "" are treated the same way as in the other s_
    ''' properties.
    ''' </summary>
    Public Overridable Property s_NumCons_dashmod() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCons_dashmod) Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(MyBase.GetField(fields.NumCons_dashmod, "NumCons_dashmod"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumCons_dashmod)
            Else
                Me.NumCons_dashmod = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String form of NumEcg_dashmod. NULL and "" are treated the same way as in the other s_
    ''' properties.
    ''' </summary>
    Public Overridable Property s_NumEcg_dashmod() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumEcg_dashmod) Then
                Return String.Empty
            End If
            Return Me.GetIntegerAsString(MyBase.GetField(fields.NumEcg_dashmod, "NumEcg_dashmod"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumEcg_dashmod)
            Else
                Me.NumEcg_dashmod = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String form of a Byte column. NULL reads as "", and "" writes NULL.
    ''' </summary>
    Public Overridable Property s_IntExtCons_dashmod() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IntExtCons_dashmod) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(MyBase.GetField(fields.IntExtCons_dashmod, "IntExtCons_dashmod"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.IntExtCons_dashmod)
            Else
                ' The converted value is assigned to a Byte property, so the text must name a
                ' number from 0 to 255. "255" fits, while "256" or "-1" cannot be stored as a
                ' Byte.
                Me.IntExtCons_dashmod = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' String form of IntExtEstrut_dashmod, with the same Byte range and NULL rules as
    ''' s_IntExtCons_dashmod.
    ''' </summary>
    Public Overridable Property s_IntExtEstrut_dashmod() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.IntExtEstrut_dashmod) Then
                Return String.Empty
            End If
            Return Me.GetByteAsString(MyBase.GetField(fields.IntExtEstrut_dashmod, "IntExtEstrut_dashmod"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.IntExtEstrut_dashmod)
            Else
                Me.IntExtEstrut_dashmod = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Because "" is stored as NULL, this property cannot save an empty description.
    ''' ValidaDadosNotNull does not see it that way, since it checks only for Nothing on the
    ''' info object.
    ''' </summary>
    Public Overridable Property s_Descricao_dashmod() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descricao_dashmod) Then
                Return String.Empty
            End If
            ' GetStringAsString is used even though the column is already a String, which keeps
            ' every s_ getter on the same base-class path.
            Return Me.GetStringAsString(MyBase.GetField(fields.Descricao_dashmod, "Descricao_dashmod"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Descricao_dashmod)
            Else
                ' This class does not check length here. The value reaches a VarChar parameter
                ' sized 250 unchanged.
                Me.Descricao_dashmod = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' As with the description, "" becomes NULL here rather than an empty XML string.
    ''' </summary>
    Public Overridable Property s_Xml_dashmod() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Xml_dashmod) Then
                Return String.Empty
            End If
            ' Reads the NText column as a String. A NULL column has already returned "" above.
            Return Me.GetStringAsString(MyBase.GetField(fields.Xml_dashmod, "Xml_dashmod"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Xml_dashmod)
            Else
                ' The text is stored as given, with no XML check. An empty string never gets here,
                ' because it becomes NULL.
                Me.Xml_dashmod = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


#End Region

#Region "Propriedades where. "

    ''' <summary>
    ''' Created on first access and then kept, so conditions set through Where accumulate on
    ''' this entity until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' The clause keeps a reference to this entity, so its column properties can reach
                ' Query and QuerySource when they register conditions.
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
    ''' <summary>
    ''' Assigned only inside the Where getter, so WhereClauseReset always acts on the same instance
    ''' that Where returns.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Propriedades Agregadas. "

    ''' <summary>
    ''' Created once per entity and kept, so aggregates accumulate until AggregateClauseReset is
    ''' called.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' The clause needs this entity to reach Query, where its aggregate parameters are
                ' registered.
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
    ''' <summary>
    ''' Assigned only in the Aggregate getter, so AggregateClauseReset clears the same instance that
    ''' Aggregate returns.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

#End Region

#Region "Métodos para criar Comandos. "

    ''' <summary>
    ''' Builds a positional INSERT over every parameter in CreateParameters, so each insert writes
    ''' all eight columns, the key included. Example: the text becomes INSERT INTO [DashboardModelo]
    ''' ([Num_dashmod],[NumEtc_dashmod],[NumCons_dashmod],[NumEcg_dashmod],[IntExtCons_dashmod],[IntExtEstrut_dashmod],[Descricao_dashmod],[Xml_dashmod])
    ''' VALUES (?,?,?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As New Command
        Dim sqlFields As New StringBuilder
        Dim sqlValues As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        ' Column names are taken from the parameter names with "@" removed, so each parameter
        ' name must match its column exactly. The "?" placeholders bind by position, so
        ' CreateParameters fixes the binding order.
        For Each p As Parameter In cmd.Parameters
            sqlFields.Append("[")
            sqlFields.Append(p.Name.Replace("@", ""))
            sqlFields.Append("],")
            ' Each pass leaves a trailing comma in both builders. The format call drops it by
            ' taking Length - 1 characters. An empty parameter list would make that -1 and throw,
            ' but CreateParameters always appends eight parameters.
            sqlValues.Append("?,")
        Next

        'Ajusta as SQLs removendo a ultima virgula.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' The update binds all eight parameters in CreateParameters order. The statement text
    ''' itself comes from GetSQLUpdate over that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As New Command

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' GetSQLUpdate takes the filled parameter collection as its only input from this method,
        ' so it must run after CreateParameters.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlFields As New StringBuilder
        Dim cmd As New Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Only the key parameter is bound, because a delete needs nothing but the row
        ' identity. The declaration text is built from this one parameter before the DELETE
        ' statement is appended to it.
        cmd.Parameters.Append(Parameters.Num_dashmod)
        ' Here the declaration helper is given the command itself, whereas LoadByPrimaryKey passes
        ' a ListDictionary. Its result becomes the start of CommandText.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd
            ' The &= keeps the declaration text first. The key condition comes from
            ' GetWherePrimaryKey, the same call LoadByPrimaryKey uses, so loads and deletes pick
            ' rows by the same rule.
            .CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        End With

        Return cmd
    End Function
    ''' <summary>
    ''' This order is the positional order of the "?" placeholders in the insert command.
    ''' Reordering, adding or removing a line here changes which value lands in which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        ' The key comes first. GetUpdateCommand builds its text from this same collection, so a
        ' change in order here affects updates as well as inserts.
        cmd.Parameters.Append(Parameters.Num_dashmod)
        cmd.Parameters.Append(Parameters.NumEtc_dashmod)
        cmd.Parameters.Append(Parameters.NumCons_dashmod)
        cmd.Parameters.Append(Parameters.NumEcg_dashmod)
        cmd.Parameters.Append(Parameters.IntExtCons_dashmod)
        cmd.Parameters.Append(Parameters.IntExtEstrut_dashmod)
        cmd.Parameters.Append(Parameters.Descricao_dashmod)
        cmd.Parameters.Append(Parameters.Xml_dashmod)

    End Sub

#End Region

#Region "Métodos Primary Key. "

    ''' <summary>
    ''' Num_dashmod alone identifies a row. The delete command binds only this parameter, and
    ''' LoadByPrimaryKey supplies only it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The string must equal ColumnNames.Num_dashmod. A second key column would also have to be
        ' bound in GetDeleteCommand and supplied by LoadByPrimaryKey, since each binds only
        ' Num_dashmod.
        Return New String() {"Num_dashmod"}
    End Function

#End Region

#Region "Métodos de Navegação. "

    'Coloca os dados no item passado por parâmetro
    Public Sub Item(ByVal Index As Integer)
        ' Out-of-range indexes are clamped rather than raising an error. An index at or past
        ' RowCount lands on the last row, and zero or a negative index lands on the first. Example
        ' with RowCount 5: Index 9 rewinds and moves four times to the fifth row, Index 2 moves
        ' twice to the third row, and Index -1 stays on the first row.
        If Index >= MyBase.RowCount Then
            Me.Rewind()
            ' Runs RowCount - 1 times. With RowCount 0, any index of 0 or more comes here and the
            ' loop runs zero times, so an empty set is only rewound.
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            ' Each call rewinds first, so the previous position does not matter and the cost grows
            ' with Index. Positions are zero-based, so Index moves past the first row reach row
            ' number Index.
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "Métodos de Join. "

    ''' <summary>
    ''' Nothing until Joins is first read. After that this one proxy stays registered with Query
    ''' through SetJoins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins only on first access. Later reads
    ''' return that same instance, so joins added through it stay attached to this entity's
    ''' query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

#Region "Métodos usados para salvar dados. "

    ''' <summary>
    ''' The single validation entry point for AddNew, Insert and Alter. It runs only the not-null
    ''' check. A bare Throw rethrows the original exception with its stack trace unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDashboardModeloInfo As DashboardModeloInfo)
        Try
            ValidaDadosNotNull(objDashboardModeloInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_dashmod As Integer)

    End Sub

    ''' <summary>
    ''' Only Descricao_dashmod and Xml_dashmod are required. The check is for Nothing only, so
    ''' an empty string passes. Each missing column name is followed by a comma in the message,
    ''' for example "Descricao_dashmod,Xml_dashmod,". The exception is raised once with every
    ''' missing column listed.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDashboardModeloInfo As DashboardModeloInfo)
        Dim msg As String = ""

        Try
            ' Only Nothing counts as missing, so "" passes. If the info object itself is Nothing,
            ' this first member access raises NullReferenceException instead of the validation
            ' exception.
            If objDashboardModeloInfo.Descricao_dashmod Is Nothing Then
                msg &= "Descricao_dashmod,"
            End If
            If objDashboardModeloInfo.Xml_dashmod Is Nothing Then
                msg &= "Xml_dashmod,"
            End If

            If msg <> "" Then
                ' The empty first argument and the column list, trailing comma included, go to
                ' ExceptionValoresInvalidos. Nothing is thrown when both strings are set.
                Throw New ExceptionValoresInvalidos("", msg)
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs first, so invalid input throws before any row is added or changed. With
    ''' rows loaded, a row with the same key is searched for and overwritten in place, and a new
    ''' row is added only when the search ends at EOF. With no rows loaded, a new row is always
    ''' added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDashboardModeloInfo As DashboardModeloInfo)
        Try
            ValidaDados(objDashboardModeloInfo)

            If MyBase.RowCount <> 0 Then
                ' The whole info object is passed to the search. Its key decides the position, and
                ' EOF afterwards means no loaded row has that key.
                MyBase.FindByPrimaryKey(objDashboardModeloInfo)

                ' Example: with loaded keys 1 and 2, an info object with key 2 overwrites the row
                ' with key 2 in place. Key 3 reaches EOF, so a blank row is added and then filled
                ' by the assignments below.
                If (MyBase.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' All eight columns are overwritten, including the key, so unset members of the
            ' info object replace the row's values with their defaults.
            Me.Num_dashmod = objDashboardModeloInfo.Num_dashmod
            Me.NumEtc_dashmod = objDashboardModeloInfo.NumEtc_dashmod
            Me.NumCons_dashmod = objDashboardModeloInfo.NumCons_dashmod
            Me.NumEcg_dashmod = objDashboardModeloInfo.NumEcg_dashmod
            Me.IntExtCons_dashmod = objDashboardModeloInfo.IntExtCons_dashmod
            Me.IntExtEstrut_dashmod = objDashboardModeloInfo.IntExtEstrut_dashmod
            ' Validation has already rejected Nothing for these two members, so the description
            ' and XML assigned here are never Nothing.
            Me.Descricao_dashmod = objDashboardModeloInfo.Descricao_dashmod
            Me.Xml_dashmod = objDashboardModeloInfo.Xml_dashmod
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the object, then hands it to the base Insert. Unlike AddNew(info), this method
    ''' neither searches nor changes the loaded rows.
    ''' </summary>
    Public Sub Insert(ByVal objDashboardModeloInfo As DashboardModeloInfo)
        Try
            ValidaDados(objDashboardModeloInfo)
            MyBase.Insert(objDashboardModeloInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Applies the same validation as Insert. A failed check throws before MyBase.Alter is reached,
    ''' so nothing is changed.
    ''' </summary>
    Public Sub Alter(ByVal objDashboardModeloInfo As DashboardModeloInfo)
        Try
            ValidaDados(objDashboardModeloInfo)
            MyBase.Alter(objDashboardModeloInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info object carrying only the key, so the delete below depends on Num_dashmod
    ''' alone.
    ''' </summary>
    Public Sub Delete(ByVal Num_dashmod As Integer)
        Try
            ValidaDELETE(Num_dashmod)
            Dim objBusinessInfo As New DashboardModeloInfo
            objBusinessInfo.Num_dashmod = Num_dashmod
            ' Me.Delete resolves to the DashboardModeloInfo overload below, so deleting by key
            ' also runs the cleanup of loaded rows.
            Me.Delete(objBusinessInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the record in the database, then removes the same row from the rows already
    ''' loaded in this entity so the two do not diverge. If nothing is loaded, only the database
    ''' delete runs.
    ''' </summary>
    Public Sub Delete(ByVal objDashboardModeloInfo As DashboardModeloInfo)

        Dim objDashboardModelo As New DashboardModelo

        Try
            ValidaDELETE(objDashboardModeloInfo.Num_dashmod)

            ' The database delete runs before any local lookup. If it throws, the catch rethrows,
            ' and the loaded rows, cursor and filter are left untouched because nothing has been
            ' stored yet.
            MyBase.Delete(objDashboardModeloInfo)

            If MyBase.RowCount <> 0 Then

                ' FindByPrimaryKey moves the cursor and can change the filter. The current
                ' position and filter are stored first and restored at the end, so callers
                ' keep the row and view they had.
                MyBase.ArmazenarPosicaoEFiltro()

                ' A fresh object carrying only the key is searched for, so other members of the
                ' caller's object cannot affect which loaded row is found.
                Dim objFiltroDashboardModeloInfo As New DashboardModeloInfo
                objFiltroDashboardModeloInfo.Num_dashmod = objDashboardModeloInfo.Num_dashmod
                MyBase.FindByPrimaryKey(objFiltroDashboardModeloInfo)

                ' The row may not be in the loaded set, for example when it was loaded through
                ' a different filter. In that case nothing is removed locally.
                If (MyBase.DefaultView.EOF = False) Then
                    MyBase.DefaultView.Delete()
                    ' The acceptance is limited to the current row, the one just deleted
                    ' locally. Pending changes on other loaded rows stay as they were.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs on both branches of the EOF check, so the stored position and filter are
                ' put back whether or not a loaded row was removed.
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Métodos usados para preencher objeto de negócio. "

    ''' <summary>
    ''' Returns a new DashboardModeloInfo on every call. Changes to the returned object do not reach
    ''' the loaded row. Write them back through AddNew(info) or Alter.
    ''' </summary>
    Public Function GetInfoData() As DashboardModeloInfo
        Dim objDashboardModeloInfo As New DashboardModeloInfo

        ' The fields are copied unless BOF or EOF is set, that is, unless the view has no
        ' current row. In that case the returned object carries only its default values, and
        ' a zero key cannot be told apart from a real one.
        If (MyBase.DefaultView.EOF = False AndAlso MyBase.DefaultView.BOF = False) Then
            objDashboardModeloInfo.Num_dashmod = Me.Num_dashmod
            objDashboardModeloInfo.NumEtc_dashmod = Me.NumEtc_dashmod
            objDashboardModeloInfo.NumCons_dashmod = Me.NumCons_dashmod
            objDashboardModeloInfo.NumEcg_dashmod = Me.NumEcg_dashmod
            objDashboardModeloInfo.IntExtCons_dashmod = Me.IntExtCons_dashmod
            objDashboardModeloInfo.IntExtEstrut_dashmod = Me.IntExtEstrut_dashmod
            ' Both string members are copied through the typed properties. The value for a NULL
            ' column is whatever the base-class getter returns, not the "" that the s_ properties
            ' give.
            objDashboardModeloInfo.Descricao_dashmod = Me.Descricao_dashmod
            objDashboardModeloInfo.Xml_dashmod = Me.Xml_dashmod
        End If

        Return objDashboardModeloInfo
    End Function

#End Region


#Region "Classe Parameters do Business. "
    ''' <summary>
    ''' Factory for the ADODB parameter of each column. The "@" prefix on each name is what
    ''' GetInsertCommand and AddJoinCondition strip to get column names, so every name must be "@"
    ''' followed by the ColumnNames constant.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
        ''' <summary>
        ''' Each parameter is built by a call on every read rather than stored, so values set on
        ''' one read do not carry over to the next.
        ''' </summary>
        Public Shared ReadOnly Property Num_dashmod As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_dashmod", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumEtc_dashmod As UAUADODB.Parameter
            Get
                ' Bound as Int, like the key. It appears in inserts, updates and conditions, but
                ' not in deletes.
                Return UAUADODBUtil.CriaADODBAParameter("@NumEtc_dashmod", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumCons_dashmod As UAUADODB.Parameter
            Get
                ' Bound as Int. It is the same factory used by the where, aggregate and join
                ' helpers for this column.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCons_dashmod", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumEcg_dashmod As UAUADODB.Parameter
            Get
                ' Bound as Int. Each read returns a new parameter object.
                Return UAUADODBUtil.CriaADODBAParameter("@NumEcg_dashmod", SqlDbType.Int, 0)
            End Get
        End Property
        ''' <summary>
        ''' TinyInt matches the Byte properties, so values range from 0 to 255.
        ''' </summary>
        Public Shared ReadOnly Property IntExtCons_dashmod As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IntExtCons_dashmod", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property IntExtEstrut_dashmod As UAUADODB.Parameter
            Get
                ' Bound as TinyInt, matching the Byte type of IntExtEstrut_dashmod.
                Return UAUADODBUtil.CriaADODBAParameter("@IntExtEstrut_dashmod", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Descricao_dashmod As UAUADODB.Parameter
            Get
                ' Descricao_dashmod is bound with a size of 250.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_dashmod", SqlDbType.VarChar, 250)
            End Get
        End Property
        Public Shared ReadOnly Property Xml_dashmod As UAUADODB.Parameter
            Get
                ' 1073741823 is 2^30 - 1, the largest character count an NText value can hold.
                Return UAUADODBUtil.CriaADODBAParameter("@Xml_dashmod", SqlDbType.NText, 1073741823)
            End Get
        End Property
    End Class
#End Region

#Region "Classe ColumnNames. "
    ''' <summary>
    ''' Exposes the column names as instance properties for COM clients, which cannot read the
    ''' constants in ColumnNames.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class DashboardModeloColumnNames

        Public ReadOnly Property Num_dashmod As String
            Get
                ' Each getter returns the matching ColumnNames constant, so the COM view and the
                ' constants cannot disagree.
                Return ColumnNames.Num_dashmod
            End Get
        End Property
        Public ReadOnly Property NumEtc_dashmod As String
            Get
                Return ColumnNames.NumEtc_dashmod
            End Get
        End Property
        Public ReadOnly Property NumCons_dashmod As String
            Get
                Return ColumnNames.NumCons_dashmod
            End Get
        End Property
        Public ReadOnly Property NumEcg_dashmod As String
            Get
                Return ColumnNames.NumEcg_dashmod
            End Get
        End Property
        Public ReadOnly Property IntExtCons_dashmod As String
            Get
                Return ColumnNames.IntExtCons_dashmod
            End Get
        End Property
        Public ReadOnly Property IntExtEstrut_dashmod As String
            Get
                Return ColumnNames.IntExtEstrut_dashmod
            End Get
        End Property
        Public ReadOnly Property Descricao_dashmod As String
            Get
                Return ColumnNames.Descricao_dashmod
            End Get
        End Property
        Public ReadOnly Property Xml_dashmod As String
            Get
                Return ColumnNames.Xml_dashmod
            End Get
        End Property


    End Class


    ''' <summary>
    ''' The constants here must match the column names in the table and the parameter names
    ''' without "@", because insert SQL and join keys are built from those strings.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        ''' <summary>
        ''' The only key column, matching the single entry returned by GetPrimaryKeyFields.
        ''' </summary>
        Public Const Num_dashmod As String = "Num_dashmod"
        Public Const NumEtc_dashmod As String = "NumEtc_dashmod"
        Public Const NumCons_dashmod As String = "NumCons_dashmod"
        Public Const NumEcg_dashmod As String = "NumEcg_dashmod"
        Public Const IntExtCons_dashmod As String = "IntExtCons_dashmod"
        Public Const IntExtEstrut_dashmod As String = "IntExtEstrut_dashmod"
        Public Const Descricao_dashmod As String = "Descricao_dashmod"
        Public Const Xml_dashmod As String = "Xml_dashmod"

    End Class
#End Region


#Region "Classe WhereClause. "
    ''' <summary>
    ''' A per-entity set of equality conditions. The first read of a column property creates a
    ''' WhereParameter through TearOff and registers it on the entity's Query. Later reads return
    ''' that cached instance, so set values on what Where returns rather than reading TearOff again.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Typed as BusinessEntity, and only its Query and QuerySource members are used by this
        ''' clause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub



        ''' <summary>
        ''' Created once per clause on first access. The tearoff holds no per-column cache of its
        ''' own.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter = Nothing

        ''' <summary>
        ''' Every property read here builds and registers a new WhereParameter, so reads are not
        ''' idempotent. Example: reading TearOff.Num_dashmod twice adds two conditions on
        ''' Num_dashmod, while reading Where.Num_dashmod twice adds one.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_dashmod() As WhereParameter
                Get
                    ' Pairs the ColumnNames constant with a new Parameters instance. The operand
                    ' starts as Equal.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_dashmod, Parameters.Num_dashmod, WhereParameter.Operand.Equal)
                    ' Registered together with the entity's QuerySource, the table name set in the
                    ' constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumEtc_dashmod() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEtc_dashmod, Parameters.NumEtc_dashmod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumCons_dashmod() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCons_dashmod, Parameters.NumCons_dashmod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumEcg_dashmod() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEcg_dashmod, Parameters.NumEcg_dashmod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property IntExtCons_dashmod() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtCons_dashmod, Parameters.IntExtCons_dashmod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property IntExtEstrut_dashmod() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExtEstrut_dashmod, Parameters.IntExtEstrut_dashmod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Descricao_dashmod() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_dashmod, Parameters.Descricao_dashmod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Xml_dashmod() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Xml_dashmod, Parameters.Xml_dashmod, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference used only to reach the owning clause's _entity.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read registers the condition through TearOff. The cached field then returns
        ''' that registered parameter on every later read.
        ''' </summary>
        Public ReadOnly Property Num_dashmod() As WhereParameter
            Get
                If _Num_dashmod_W Is Nothing Then
                    _Num_dashmod_W = TearOff.Num_dashmod
                End If
                Return _Num_dashmod_W
            End Get
        End Property
        ''' <summary>
        ''' Same caching as Num_dashmod. A condition on this column is registered only after the
        ''' first read.
        ''' </summary>
        Public ReadOnly Property NumEtc_dashmod() As WhereParameter
            Get
                If _NumEtc_dashmod_W Is Nothing Then
                    _NumEtc_dashmod_W = TearOff.NumEtc_dashmod
                End If
                Return _NumEtc_dashmod_W
            End Get
        End Property
        Public ReadOnly Property NumCons_dashmod() As WhereParameter
            Get
                If _NumCons_dashmod_W Is Nothing Then
                    _NumCons_dashmod_W = TearOff.NumCons_dashmod
                End If
                Return _NumCons_dashmod_W
            End Get
        End Property
        Public ReadOnly Property NumEcg_dashmod() As WhereParameter
            Get
                If _NumEcg_dashmod_W Is Nothing Then
                    _NumEcg_dashmod_W = TearOff.NumEcg_dashmod
                End If
                Return _NumEcg_dashmod_W
            End Get
        End Property
        Public ReadOnly Property IntExtCons_dashmod() As WhereParameter
            Get
                If _IntExtCons_dashmod_W Is Nothing Then
                    _IntExtCons_dashmod_W = TearOff.IntExtCons_dashmod
                End If
                Return _IntExtCons_dashmod_W
            End Get
        End Property
        Public ReadOnly Property IntExtEstrut_dashmod() As WhereParameter
            Get
                If _IntExtEstrut_dashmod_W Is Nothing Then
                    _IntExtEstrut_dashmod_W = TearOff.IntExtEstrut_dashmod
                End If
                Return _IntExtEstrut_dashmod_W
            End Get
        End Property
        ''' <summary>
        ''' Compares against a VarChar(250) parameter. It is cached and registered the same way as
        ''' the integer columns.
        ''' </summary>
        Public ReadOnly Property Descricao_dashmod() As WhereParameter
            Get
                If _Descricao_dashmod_W Is Nothing Then
                    _Descricao_dashmod_W = TearOff.Descricao_dashmod
                End If
                Return _Descricao_dashmod_W
            End Get
        End Property
        ''' <summary>
        ''' The condition is built with the NText parameter. Caching and registration work the same
        ''' way as for the other columns.
        ''' </summary>
        Public ReadOnly Property Xml_dashmod() As WhereParameter
            Get
                If _Xml_dashmod_W Is Nothing Then
                    _Xml_dashmod_W = TearOff.Xml_dashmod
                End If
                Return _Xml_dashmod_W
            End Get
        End Property


        ''' <summary>
        ''' Nothing means no condition is registered for that column yet. WhereClauseReset sets all
        ''' eight back to Nothing.
        ''' </summary>
        Private _Num_dashmod_W As WhereParameter = Nothing
        Private _NumEtc_dashmod_W As WhereParameter = Nothing
        Private _NumCons_dashmod_W As WhereParameter = Nothing
        Private _NumEcg_dashmod_W As WhereParameter = Nothing
        Private _IntExtCons_dashmod_W As WhereParameter = Nothing
        Private _IntExtEstrut_dashmod_W As WhereParameter = Nothing
        Private _Descricao_dashmod_W As WhereParameter = Nothing
        Private _Xml_dashmod_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the cached fields would leave the old
        ''' conditions in the query. Flushing only the query would keep returning parameters
        ''' that are no longer registered, so values set on them would have no effect.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_dashmod_W = Nothing
            _NumEtc_dashmod_W = Nothing
            _NumCons_dashmod_W = Nothing
            _NumEcg_dashmod_W = Nothing
            _IntExtCons_dashmod_W = Nothing
            _IntExtEstrut_dashmod_W = Nothing
            _Descricao_dashmod_W = Nothing
            _Xml_dashmod_W = Nothing
            ' After the flush, the next read of any column property registers a new condition
            ' instead of returning an old one.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Set once by the constructor and used by the tearoff to reach Query and QuerySource.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class
#End Region

#Region "Classe AggregateClause. "
    ''' <summary>
    ''' Mirrors WhereClause for aggregates. AggregateParameter pairs a column with its parameter and
    ''' takes no operand. AddAggregateParameter receives no table name, unlike where conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub


        ''' <summary>
        ''' Created once per clause on first access and reused after that.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter = Nothing

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Like the where tearoff, each read creates and registers another aggregate. Repeated
            ''' reads therefore add duplicates unless they go through the cached properties below.
            ''' </summary>
            Public ReadOnly Property Num_dashmod() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_dashmod, Parameters.Num_dashmod)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEtc_dashmod() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEtc_dashmod, Parameters.NumEtc_dashmod)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCons_dashmod() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCons_dashmod, Parameters.NumCons_dashmod)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumEcg_dashmod() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEcg_dashmod, Parameters.NumEcg_dashmod)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtCons_dashmod() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtCons_dashmod, Parameters.IntExtCons_dashmod)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExtEstrut_dashmod() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExtEstrut_dashmod, Parameters.IntExtEstrut_dashmod)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_dashmod() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_dashmod, Parameters.Descricao_dashmod)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Xml_dashmod() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Xml_dashmod, Parameters.Xml_dashmod)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers the aggregate, and later reads return the cached instance.
        ''' AggregateClauseReset sets the cache back to Nothing.
        ''' </summary>
        Public ReadOnly Property Num_dashmod() As AggregateParameter
            Get
                If _Num_dashmod_W Is Nothing Then
                    _Num_dashmod_W = TearOff.Num_dashmod
                End If
                Return _Num_dashmod_W
            End Get
        End Property

        Public ReadOnly Property NumEtc_dashmod() As AggregateParameter
            Get
                If _NumEtc_dashmod_W Is Nothing Then
                    _NumEtc_dashmod_W = TearOff.NumEtc_dashmod
                End If
                Return _NumEtc_dashmod_W
            End Get
        End Property

        Public ReadOnly Property NumCons_dashmod() As AggregateParameter
            Get
                If _NumCons_dashmod_W Is Nothing Then
                    _NumCons_dashmod_W = TearOff.NumCons_dashmod
                End If
                Return _NumCons_dashmod_W
            End Get
        End Property

        Public ReadOnly Property NumEcg_dashmod() As AggregateParameter
            Get
                If _NumEcg_dashmod_W Is Nothing Then
                    _NumEcg_dashmod_W = TearOff.NumEcg_dashmod
                End If
                Return _NumEcg_dashmod_W
            End Get
        End Property

        Public ReadOnly Property IntExtCons_dashmod() As AggregateParameter
            Get
                If _IntExtCons_dashmod_W Is Nothing Then
                    _IntExtCons_dashmod_W = TearOff.IntExtCons_dashmod
                End If
                Return _IntExtCons_dashmod_W
            End Get
        End Property

        Public ReadOnly Property IntExtEstrut_dashmod() As AggregateParameter
            Get
                If _IntExtEstrut_dashmod_W Is Nothing Then
                    _IntExtEstrut_dashmod_W = TearOff.IntExtEstrut_dashmod
                End If
                Return _IntExtEstrut_dashmod_W
            End Get
        End Property

        Public ReadOnly Property Descricao_dashmod() As AggregateParameter
            Get
                If _Descricao_dashmod_W Is Nothing Then
                    _Descricao_dashmod_W = TearOff.Descricao_dashmod
                End If
                Return _Descricao_dashmod_W
            End Get
        End Property

        Public ReadOnly Property Xml_dashmod() As AggregateParameter
            Get
                If _Xml_dashmod_W Is Nothing Then
                    _Xml_dashmod_W = TearOff.Xml_dashmod
                End If
                Return _Xml_dashmod_W
            End Get
        End Property


        ''' <summary>
        ''' Nothing means no aggregate is registered for that column yet.
        ''' </summary>
        Private _Num_dashmod_W As AggregateParameter = Nothing
        Private _NumEtc_dashmod_W As AggregateParameter = Nothing
        Private _NumCons_dashmod_W As AggregateParameter = Nothing
        Private _NumEcg_dashmod_W As AggregateParameter = Nothing
        Private _IntExtCons_dashmod_W As AggregateParameter = Nothing
        Private _IntExtEstrut_dashmod_W As AggregateParameter = Nothing
        Private _Descricao_dashmod_W As AggregateParameter = Nothing
        Private _Xml_dashmod_W As AggregateParameter = Nothing

        ''' <summary>
        ''' The cache and the query's aggregate list must be cleared together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_dashmod_W = Nothing
            _NumEtc_dashmod_W = Nothing
            _NumCons_dashmod_W = Nothing
            _NumEcg_dashmod_W = Nothing
            _IntExtCons_dashmod_W = Nothing
            _IntExtEstrut_dashmod_W = Nothing
            _Descricao_dashmod_W = Nothing
            _Xml_dashmod_W = Nothing
            ' Once this runs, the next read of any column property registers a fresh aggregate.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Set once by the constructor and used only to reach the entity's Query.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class
#End Region

#Region "Classe JoinClause. "
    ''' <summary>
    ''' Wraps one JoinParameter, which holds the join's conditions and result columns. The clause
    ''' caches conditions in its _J fields. The JoinParameter's JoinConditions dictionary, keyed by
    ''' column text, stops the same key from being added twice.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Stores the JoinParameter without checking it. JoinsProxy only builds a clause for an
        ''' alias it contains.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first access and reused. It shares this clause's JoinParameter, so
        ''' conditions added through either one land in the same collection.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the query's result columns. ClearResultColumn
        ''' removes all of them.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only a subclass can call it. It clears the shared dictionary and the _J
        ''' cache together. Clearing only the dictionary would leave cached conditions that are no
        ''' longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_dashmod_J = Nothing
            Me._NumEtc_dashmod_J = Nothing
            Me._NumCons_dashmod_J = Nothing
            Me._NumEcg_dashmod_J = Nothing
            Me._IntExtCons_dashmod_J = Nothing
            Me._IntExtEstrut_dashmod_J = Nothing
            Me._Descricao_dashmod_J = Nothing
            Me._Xml_dashmod_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a condition on ColumnParameter's column. The dictionary key depends on
        ''' whether a source clause is given. Example: with Parameters.NumCons_dashmod and no source
        ''' clause the key is NumCons_dashmod, and with a source clause whose alias is A it is
        ''' [A].[NumCons_dashmod].
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As _DashboardModelo.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim strColumnName As String
            Dim resultjoinCondition As JoinCondition

            ' Without a source clause the key is the bare column name, the same key the TearOff
            ' properties use. Both paths then share one condition for that column.
            If (FromJoinClause Is Nothing) Then
                strColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                strColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition under the same key is returned as it is. The Operand
            ' passed on a later call is ignored for that key.
            If (Me._joinparameter.JoinConditions.ContainsKey(strColumnName)) Then
                resultjoinCondition = Me._joinparameter.JoinConditions(strColumnName)
            Else
                ' A new condition gets Nothing as its last argument here, while the TearOff
                ' properties pass the table name there.
                resultjoinCondition = New JoinCondition(strColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(resultjoinCondition)
            End If

            Return resultjoinCondition
        End Function

        ''' <summary>
        ''' Returns the cached condition, or asks TearOff, which reuses any entry already under this
        ''' column's key before creating one.
        ''' </summary>
        Public ReadOnly Property Num_dashmod() As JoinCondition
            Get
                If _Num_dashmod_J Is Nothing Then
                    _Num_dashmod_J = TearOff.Num_dashmod
                End If
                Return _Num_dashmod_J
            End Get
        End Property
        ''' <summary>
        ''' Same pattern as Num_dashmod. The cache is per JoinClause, but the condition itself lives
        ''' in the shared JoinParameter.
        ''' </summary>
        Public ReadOnly Property NumEtc_dashmod() As JoinCondition
            Get
                If _NumEtc_dashmod_J Is Nothing Then
                    _NumEtc_dashmod_J = TearOff.NumEtc_dashmod
                End If
                Return _NumEtc_dashmod_J
            End Get
        End Property
        Public ReadOnly Property NumCons_dashmod() As JoinCondition
            Get
                If _NumCons_dashmod_J Is Nothing Then
                    _NumCons_dashmod_J = TearOff.NumCons_dashmod
                End If
                Return _NumCons_dashmod_J
            End Get
        End Property
        Public ReadOnly Property NumEcg_dashmod() As JoinCondition
            Get
                If _NumEcg_dashmod_J Is Nothing Then
                    _NumEcg_dashmod_J = TearOff.NumEcg_dashmod
                End If
                Return _NumEcg_dashmod_J
            End Get
        End Property
        Public ReadOnly Property IntExtCons_dashmod() As JoinCondition
            Get
                If _IntExtCons_dashmod_J Is Nothing Then
                    _IntExtCons_dashmod_J = TearOff.IntExtCons_dashmod
                End If
                Return _IntExtCons_dashmod_J
            End Get
        End Property
        Public ReadOnly Property IntExtEstrut_dashmod() As JoinCondition
            Get
                If _IntExtEstrut_dashmod_J Is Nothing Then
                    _IntExtEstrut_dashmod_J = TearOff.IntExtEstrut_dashmod
                End If
                Return _IntExtEstrut_dashmod_J
            End Get
        End Property
        Public ReadOnly Property Descricao_dashmod() As JoinCondition
            Get
                If _Descricao_dashmod_J Is Nothing Then
                    _Descricao_dashmod_J = TearOff.Descricao_dashmod
                End If
                Return _Descricao_dashmod_J
            End Get
        End Property
        ''' <summary>
        ''' The cache is per JoinClause, and the condition it returns is the shared one keyed by the
        ''' bare column name.
        ''' </summary>
        Public ReadOnly Property Xml_dashmod() As JoinCondition
            Get
                If _Xml_dashmod_J Is Nothing Then
                    _Xml_dashmod_J = TearOff.Xml_dashmod
                End If
                Return _Xml_dashmod_J
            End Get
        End Property



        ''' <summary>
        ''' Unlike the where and aggregate tearoffs, reads here are idempotent. An existing entry
        ''' under the column name is returned, so repeated reads never add duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_dashmod() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    ' Keyed by the bare column name, the same key AddJoinCondition uses when it
                    ' gets no source clause.
                    If Me._clause.JoinConditions.ContainsKey("Num_dashmod") Then
                        jc = Me._clause.JoinConditions("Num_dashmod")
                    Else
                        ' The last argument is the literal table name DashboardModelo, not the
                        ' entity's QuerySource.
                        jc = New JoinCondition("Num_dashmod", Parameters.Num_dashmod, "", WhereParameter.Operand.Equal, False, Nothing, "DashboardModelo")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property
            Public ReadOnly Property NumEtc_dashmod() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumEtc_dashmod") Then
                        jc = Me._clause.JoinConditions("NumEtc_dashmod")
                    Else
                        ' Created with the Equal operand. A later read returns this same object,
                        ' not a new one.
                        jc = New JoinCondition("NumEtc_dashmod", Parameters.NumEtc_dashmod, "", WhereParameter.Operand.Equal, False, Nothing, "DashboardModelo")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property
            Public ReadOnly Property NumCons_dashmod() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumCons_dashmod") Then
                        jc = Me._clause.JoinConditions("NumCons_dashmod")
                    Else
                        jc = New JoinCondition("NumCons_dashmod", Parameters.NumCons_dashmod, "", WhereParameter.Operand.Equal, False, Nothing, "DashboardModelo")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property
            Public ReadOnly Property NumEcg_dashmod() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumEcg_dashmod") Then
                        jc = Me._clause.JoinConditions("NumEcg_dashmod")
                    Else
                        jc = New JoinCondition("NumEcg_dashmod", Parameters.NumEcg_dashmod, "", WhereParameter.Operand.Equal, False, Nothing, "DashboardModelo")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property
            Public ReadOnly Property IntExtCons_dashmod() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("IntExtCons_dashmod") Then
                        jc = Me._clause.JoinConditions("IntExtCons_dashmod")
                    Else
                        jc = New JoinCondition("IntExtCons_dashmod", Parameters.IntExtCons_dashmod, "", WhereParameter.Operand.Equal, False, Nothing, "DashboardModelo")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property
            Public ReadOnly Property IntExtEstrut_dashmod() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("IntExtEstrut_dashmod") Then
                        jc = Me._clause.JoinConditions("IntExtEstrut_dashmod")
                    Else
                        jc = New JoinCondition("IntExtEstrut_dashmod", Parameters.IntExtEstrut_dashmod, "", WhereParameter.Operand.Equal, False, Nothing, "DashboardModelo")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property
            Public ReadOnly Property Descricao_dashmod() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Descricao_dashmod") Then
                        jc = Me._clause.JoinConditions("Descricao_dashmod")
                    Else
                        jc = New JoinCondition("Descricao_dashmod", Parameters.Descricao_dashmod, "", WhereParameter.Operand.Equal, False, Nothing, "DashboardModelo")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property
            Public ReadOnly Property Xml_dashmod() As JoinCondition
                Get
                    Dim jc As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Xml_dashmod") Then
                        jc = Me._clause.JoinConditions("Xml_dashmod")
                    Else
                        jc = New JoinCondition("Xml_dashmod", Parameters.Xml_dashmod, "", WhereParameter.Operand.Equal, False, Nothing, "DashboardModelo")
                        Me._clause.AddJoinCondition(jc)
                    End If

                    Return jc
                End Get
            End Property


            'Variavel generica.
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' A class-level Dim is Private in VB. The tearoff is created on first use and shares
        ''' _joinparameter with this clause.
        ''' </summary>
        Dim _tearOff As TearOffJoinParameter = Nothing

        'Colunas	
        Private _Num_dashmod_J As JoinCondition = Nothing
        Private _NumEtc_dashmod_J As JoinCondition = Nothing
        Private _NumCons_dashmod_J As JoinCondition = Nothing
        Private _NumEcg_dashmod_J As JoinCondition = Nothing
        Private _IntExtCons_dashmod_J As JoinCondition = Nothing
        Private _IntExtEstrut_dashmod_J As JoinCondition = Nothing
        Private _Descricao_dashmod_J As JoinCondition = Nothing
        Private _Xml_dashmod_J As JoinCondition = Nothing

        ''' <summary>
        ''' The only state that outlives a JoinClause, because JoinsProxy wraps the stored
        ''' JoinParameter in a new clause on each lookup.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class
#End Region

#Region "Classe JoinsProxy. "
    ''' <summary>
    ''' The join list that the Joins property hands to Query.SetJoins. Storage comes from
    ''' ListJoinsParameter, and this class adds alias lookup that returns JoinClause wrappers.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' Each read wraps the stored JoinParameter in a new JoinClause. Its cached _J fields
        ''' therefore start empty, but the conditions themselves live in the JoinParameter and
        ''' are reused. An alias that is not present returns Nothing rather than throwing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias yields Nothing. Callers must test
                ' the result before using it.
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

End Class
