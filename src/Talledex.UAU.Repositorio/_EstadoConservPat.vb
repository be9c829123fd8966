' Maps the EstadoConservPat table onto a SqlClientEntity, with typed and string-form properties
' that read and write the four columns of the current row. Nested Where, Aggregate and Join clause
' classes cache one parameter object per column and register it with the entity's Query the first
' time it is read, and their reset methods drop those caches. Insert, update and delete commands
' are built from the shared Parameters definitions, whose names with the "@" removed are also the
' column names. The Info-based AddNew, Insert, Alter and Delete methods check the required fields
' before calling the base class, and AddNew and Delete also keep the loaded rows in step.
#Region "Usings"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Microsoft.VisualBasic
Imports UAUADODB
#End Region

''' <summary>
''' Represents the EstadoConservPat table.
''' </summary>
Public MustInherit Class _EstadoConservPat
    Inherits SqlClientEntity

    #Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this entity's Query, one per column, exposed as properties so
    ''' that reading a property both creates and registers the filter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity supplies both the Query that receives each filter and the QuerySource under
        ''' which it is registered.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first access and reused afterwards, so all uncached filter creation for this
        ''' clause goes through a single TearOffWhereParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        #Region "TearOff's"
        ''' <summary>
        ''' Uncached path: every property read creates a new WhereParameter and adds it to the
        ''' Query, so reading the same property twice adds two filters on that column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Cod_EstCons() As WhereParameter
                Get
                    ' For example, reading Cod_EstCons registers a filter on column "Cod_EstCons"
                    ' bound to the @Cod_EstCons VarChar(10) parameter with the Equal operand,
                    ' under the QuerySource "EstadoConservPat".
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_EstCons, Parameters.Cod_EstCons, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_EstCons() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_EstCons, Parameters.Descricao_EstCons, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_EstCons() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_EstCons, Parameters.DataAlt_EstCons, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_EstCons() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_EstCons, Parameters.UsrAlt_EstCons, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference used to reach the owning entity's Query and QuerySource.
            ''' </summary>
            Private _clause As WhereClause
        End Class
        #End Region

        ''' <summary>
        ''' Cached path: the first read goes through TearOff and registers the filter, and later
        ''' reads return that same object without adding another one, until WhereClauseReset clears
        ''' the cache.
        ''' </summary>
        Public ReadOnly Property Cod_EstCons() As WhereParameter
            Get
                If Me._Cod_EstCons_W Is Nothing Then
                    Me._Cod_EstCons_W = TearOff.Cod_EstCons
                End If
                Return Me._Cod_EstCons_W
            End Get
        End Property

        Public ReadOnly Property Descricao_EstCons() As WhereParameter
            Get
                If Me._Descricao_EstCons_W Is Nothing Then
                    Me._Descricao_EstCons_W = TearOff.Descricao_EstCons
                End If
                Return Me._Descricao_EstCons_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_EstCons() As WhereParameter
            Get
                If Me._DataAlt_EstCons_W Is Nothing Then
                    Me._DataAlt_EstCons_W = TearOff.DataAlt_EstCons
                End If
                Return Me._DataAlt_EstCons_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_EstCons() As WhereParameter
            Get
                If Me._UsrAlt_EstCons_W Is Nothing Then
                    Me._UsrAlt_EstCons_W = TearOff.UsrAlt_EstCons
                End If
                Return Me._UsrAlt_EstCons_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches behind the properties above; Nothing means the filter has not been
        ''' registered since the last reset.
        ''' </summary>
        Private _Cod_EstCons_W As WhereParameter = Nothing
        Private _Descricao_EstCons_W As WhereParameter = Nothing
        Private _DataAlt_EstCons_W As WhereParameter = Nothing
        Private _UsrAlt_EstCons_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing only the caches would leave the old filters in the
        ''' Query, and flushing only the Query would leave the properties returning parameters that
        ''' are no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Cod_EstCons_W = Nothing

            _Descricao_EstCons_W = Nothing

            _DataAlt_EstCons_W = Nothing

            _UsrAlt_EstCons_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity

        Private _tearOff As TearOffWhereParameter

    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access, so its cached filters last for the life
    ''' of the entity or until reset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing

    #End Region

    #Region "Aggregate Clause"
    ''' <summary>
    ''' Same structure as WhereClause, but it registers AggregateParameter objects through
    ''' AddAggregateParameter, without a QuerySource and without an operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily created once per AggregateClause and reused for all uncached aggregate creation.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        #Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each property read here creates and registers a new aggregate on its column, so repeated
        ''' reads add duplicates.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Cod_EstCons() As AggregateParameter
                Get
                    ' The aggregate is built from the column name and its parameter definition
                    ' only; any further settings are made by the caller on the returned object.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_EstCons, Parameters.Cod_EstCons)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_EstCons() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_EstCons, Parameters.Descricao_EstCons)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_EstCons() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_EstCons, Parameters.DataAlt_EstCons)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_EstCons() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_EstCons, Parameters.UsrAlt_EstCons)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
        #End Region

        ''' <summary>
        ''' Returns the cached aggregate for the column, creating and registering it only on the
        ''' first read after construction or reset.
        ''' </summary>
        Public ReadOnly Property Cod_EstCons() As AggregateParameter
            Get
                If Me._Cod_EstCons_W Is Nothing Then
                    Me._Cod_EstCons_W = TearOff.Cod_EstCons
                End If
                Return Me._Cod_EstCons_W
            End Get
        End Property

        Public ReadOnly Property Descricao_EstCons() As AggregateParameter
            Get
                If Me._Descricao_EstCons_W Is Nothing Then
                    Me._Descricao_EstCons_W = TearOff.Descricao_EstCons
                End If
                Return Me._Descricao_EstCons_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_EstCons() As AggregateParameter
            Get
                If Me._DataAlt_EstCons_W Is Nothing Then
                    Me._DataAlt_EstCons_W = TearOff.DataAlt_EstCons
                End If
                Return Me._DataAlt_EstCons_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_EstCons() As AggregateParameter
            Get
                If Me._UsrAlt_EstCons_W Is Nothing Then
                    Me._UsrAlt_EstCons_W = TearOff.UsrAlt_EstCons
                End If
                Return Me._UsrAlt_EstCons_W
            End Get
        End Property

        Private _Cod_EstCons_W As AggregateParameter = Nothing
        Private _Descricao_EstCons_W As AggregateParameter = Nothing
        Private _DataAlt_EstCons_W As AggregateParameter = Nothing
        Private _UsrAlt_EstCons_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the four cached aggregates and flushes the Query's aggregate list, so the next
        ''' property read registers a new one.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Cod_EstCons_W = Nothing
            _Descricao_EstCons_W = Nothing
            _DataAlt_EstCons_W = Nothing
            _UsrAlt_EstCons_W = Nothing

            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity

        Private _tearOff As TearOffAggregateParameter

    End Class

    ''' <summary>
    ''' Lazily created once per entity, like Where.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing

    #End Region

    ''' <summary>
    ''' Delegates straight to the base class. The overload that takes an EstadoConservPatInfo adds
    ''' validation and key lookup on top of this.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of QuerySource. The parameter list is Nothing because the statement has no
    ''' placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim lstParametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row or rows whose key matches Cod_EstCons. The value travels in the parameter
    ''' list, not inside the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Cod_EstCons As String) As Boolean
        Dim lstParametros As ListDictionary = New ListDictionary()
        Dim whereSql As String = ""

        lstParametros.Add(Parameters.Cod_EstCons, Cod_EstCons)

        ' The SQL starts with a parameter declaration prefix generated from the list, and the
        ' SELECT is appended after it.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        ' The primary key condition from the base class is appended after the "WHERE " keyword
        ' when the command text is passed to LoadFromSql below.
        whereSql = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql & whereSql, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' VB Static locals in an instance method are kept per instance, so each entity builds one
    ''' EstadoConservPatColumnNames on its first call and returns it on later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As EstadoConservPatColumnNames
        Static colNames As EstadoConservPatColumnNames

        If colNames Is Nothing Then
            colNames = New EstadoConservPatColumnNames()
        End If

        Return colNames
    End Function

    ''' <summary>
    ''' The MyFields slot and the column name are passed to GetField together, and the typed getter
    ''' and setter of the base class do the conversion. The other typed properties follow the same
    ''' pattern.
    ''' </summary>
    Public Overridable Property Cod_EstCons As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cod_EstCons, "Cod_EstCons"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Cod_EstCons, "Cod_EstCons"), value)
        End Set
    End Property

    Public Overridable Property Descricao_EstCons As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_EstCons, "Descricao_EstCons"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_EstCons, "Descricao_EstCons"), value)
        End Set
    End Property

    ''' <summary>
    ''' Typed as DateTime, so a value that is absent is handled by the base GetDateTime; use
    ''' s_DataAlt_EstCons to see a NULL as an empty string.
    ''' </summary>
    Public Overridable Property DataAlt_EstCons As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_EstCons, "DataAlt_EstCons"))
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_EstCons, "DataAlt_EstCons"), value)
        End Set
    End Property

    Public Overridable Property UsrAlt_EstCons As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_EstCons, "UsrAlt_EstCons"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_EstCons, "UsrAlt_EstCons"), value)
        End Set
    End Property

    ''' <summary>
    ''' String-form view of the column. A NULL column reads as String.Empty, and assigning
    ''' String.Empty stores NULL, so an empty value round-trips as NULL and not as a zero-length
    ''' string.
    ''' </summary>
    Public Overridable Property s_Cod_EstCons As String
        Get
            If MyBase.IsColumnNull("Cod_EstCons") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cod_EstCons, "Cod_EstCons"))
            End If
        End Get
        Set(ByVal value As String)
            ' Any non-empty value is passed through SetStringAsString and then assigned through
            ' the typed property, so it follows the same write path as a direct assignment.
            If String.Empty = value Then
                MyBase.SetColumnNull("Cod_EstCons")
            Else
                Me.Cod_EstCons = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_EstCons As String
        Get
            If MyBase.IsColumnNull("Descricao_EstCons") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_EstCons, "Descricao_EstCons"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Descricao_EstCons")
            Else
                Me.Descricao_EstCons = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For the date column, a non-empty value is converted with SetDateTimeAsString before it is
    ''' assigned to DataAlt_EstCons. The getter formats the stored value with GetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataAlt_EstCons As String
        Get
            If MyBase.IsColumnNull("DataAlt_EstCons") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_EstCons, "DataAlt_EstCons"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataAlt_EstCons")
            Else
                Me.DataAlt_EstCons = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_EstCons As String
        Get
            If MyBase.IsColumnNull("UsrAlt_EstCons") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_EstCons, "UsrAlt_EstCons"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrAlt_EstCons")
            Else
                Me.UsrAlt_EstCons = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Builds a positional INSERT whose column list and "?" placeholders come from the same
    ''' parameter collection, so each placeholder matches the parameter in the same position.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command


        Dim cmd As UAUADODB.Command = New Command()
        Dim param As UAUADODB.Parameter
        Dim campos, valores As System.Text.StringBuilder

        campos = New StringBuilder()
        valores = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters always appends four parameters, so both builders are non-empty and
        ' removing the trailing comma below leaves a valid list.
        CreateParameters(cmd)


        For Each param In cmd.Parameters
            ' The column name is the parameter name with "@" removed, so parameter names must
            ' match the table's column names.
            campos.Append("[" & param.Name.Replace("@", "") & "],")
            valores.Append("?,")
        Next

        ' For example: INSERT INTO [EstadoConservPat]
        ' ([Cod_EstCons],[Descricao_EstCons],[DataAlt_EstCons],[UsrAlt_EstCons]) VALUES (?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))

        Return cmd

    End Function


    ''' <summary>
    ''' Appends all four parameters, then lets the base class generate the UPDATE text from that
    ''' collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New Command()


        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended, so the DELETE needs just Cod_EstCons. The text is the
    ''' parameter declaration prefix followed by the statement, with the key condition supplied by
    ''' the base class.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim whereSql As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New Command()


        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Cod_EstCons)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The append order fixes the order of columns and placeholders in the INSERT, and the order of
    ''' the collection passed to GetSQLUpdate.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Cod_EstCons)
        cmd.Parameters.Append(Parameters.Descricao_EstCons)
        cmd.Parameters.Append(Parameters.DataAlt_EstCons)
        cmd.Parameters.Append(Parameters.UsrAlt_EstCons)


    End Sub

    ''' <summary>
    ''' Cod_EstCons is the only key column reported to the base class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Cod_EstCons"}
    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so each call costs Index MoveNext
    ''' calls. For example, Index 2 lands on the third row, and any Index at or past RowCount
    ''' leaves the cursor on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With RowCount 5 and Index 7, the cursor rewinds and the loop runs for idx 0 to 3, four
        ' MoveNext calls that land on the fifth row. With RowCount 0, Index 0 takes this branch
        ' too and the loop does not run.
        If (Index >= Me.RowCount) Then
            Me.Rewind()

            For idx As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Return
        End If

        ' A negative Index is treated like 0 and leaves the cursor on the first row.
        If (Index <= 0) Then
            Me.Rewind()
            Return
        End If

        Me.Rewind()

        ' Index MoveNext calls from the first row; for example, Index 3 makes three moves and
        ' lands on the fourth row.
        For idx As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

    #Region "Parameters"
    ''' <summary>
    ''' ADO parameter definitions for the four columns. Each property calls CriaADODBAParameter on
    ''' every access and returns the result of that call.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Cod_EstCons() As Parameter
            Get
                ' The names carry "@", which the insert and join code strip to get column names.
                ' VarChar sizes are 10, 150 and 8, as set in these properties.
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_EstCons", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_EstCons() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_EstCons", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_EstCons() As Parameter
            Get
                ' DateTime is given size 0, unlike the VarChar parameters, which carry a length.
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_EstCons", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_EstCons() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_EstCons", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class
    #End Region

    #Region "ColumnNames"
    ''' <summary>
    ''' Column names as constants, used by the clause classes and exposed to COM through
    ''' EstadoConservPatColumnNames.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Cod_EstCons As String = "Cod_EstCons"
        Public Const Descricao_EstCons As String = "Descricao_EstCons"
        Public Const DataAlt_EstCons As String = "DataAlt_EstCons"
        Public Const UsrAlt_EstCons As String = "UsrAlt_EstCons"

    End Class
    #End Region

    #Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from Joins and adds or reuses join conditions keyed by column text
    ''' in that parameter's JoinConditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Adiciona uma condição aos parâmetro de join.
        ''' </summary>
        ''' <param name="ColumnParameter">Parâmetro da coluna a utilizar na condição</param>
        ''' <param name="Operand">Operador da condição (Default COnteúdo Igual)</param>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim joinCond As JoinCondition
            Dim tableColumn As String

            ' The key is the bare column name when there is no source clause; otherwise it is
            ' qualified by the source alias. For example, alias T1 with @Cod_EstCons gives
            ' "[T1].[Cod_EstCons]".
            If (FromJoinClause Is Nothing) Then
                tableColumn = ColumnParameter.Name.Replace("@", "")
            Else
                tableColumn = ("[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]")
            End If

            ' A condition that already exists for the same key is returned unchanged, so the
            ' Operand argument applies only when the condition is created on this call.
            If (Me._joinparameter.JoinConditions.ContainsKey(tableColumn)) Then
                joinCond = CType(Me._joinparameter.JoinConditions(tableColumn), JoinCondition)
            Else
                joinCond = New JoinCondition(tableColumn, ColumnParameter, Nothing, Operand)
                Me._joinparameter.AddJoinCondition(joinCond)
            End If

            Return joinCond

        End Function

        ''' <summary>
        ''' Clears the conditions and the cached properties together, so the properties do not
        ''' return conditions that were removed from the JoinParameter.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._Cod_EstCons_J = Nothing
            Me._Descricao_EstCons_J = Nothing
            Me._DataAlt_EstCons_J = Nothing
            Me._UsrAlt_EstCons_J = Nothing

        End Sub

        ''' <summary>
        ''' Both result-column methods pass straight through to the wrapped JoinParameter.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Created once per JoinClause, over the same JoinParameter this clause wraps.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property


        #Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Looks up conditions by bare column name in the JoinParameter, so a second read of a
        ''' property returns the stored condition and does not add a second one.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Cod_EstCons() As JoinCondition

                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("Cod_EstCons")) Then
                        cond = CType(Me._clause.JoinConditions("Cod_EstCons"), JoinCondition)
                    Else
                        ' The new condition carries the column, its parameter, an empty string,
                        ' the Equal operand, False, Nothing and the table name "EstadoConservPat".
                        cond = New JoinCondition(ColumnNames.Cod_EstCons, Parameters.Cod_EstCons, "", WhereParameter.Operand.Equal, False, Nothing, "EstadoConservPat")
                        Me._clause.AddJoinCondition(cond)
                    End If

                    Return cond
                End Get

            End Property
            Public ReadOnly Property Descricao_EstCons() As JoinCondition

                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("Descricao_EstCons")) Then
                        cond = CType(Me._clause.JoinConditions("Descricao_EstCons"), JoinCondition)
                    Else
                        cond = New JoinCondition(ColumnNames.Descricao_EstCons, Parameters.Descricao_EstCons, "", WhereParameter.Operand.Equal, False, Nothing, "EstadoConservPat")
                        Me._clause.AddJoinCondition(cond)
                    End If

                    Return cond
                End Get

            End Property
            Public ReadOnly Property DataAlt_EstCons() As JoinCondition

                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("DataAlt_EstCons")) Then
                        cond = CType(Me._clause.JoinConditions("DataAlt_EstCons"), JoinCondition)
                    Else
                        cond = New JoinCondition(ColumnNames.DataAlt_EstCons, Parameters.DataAlt_EstCons, "", WhereParameter.Operand.Equal, False, Nothing, "EstadoConservPat")
                        Me._clause.AddJoinCondition(cond)
                    End If

                    Return cond
                End Get

            End Property
            Public ReadOnly Property UsrAlt_EstCons() As JoinCondition

                Get
                    Dim cond As JoinCondition
                    If (Me._clause.JoinConditions.ContainsKey("UsrAlt_EstCons")) Then
                        cond = CType(Me._clause.JoinConditions("UsrAlt_EstCons"), JoinCondition)
                    Else
                        cond = New JoinCondition(ColumnNames.UsrAlt_EstCons, Parameters.UsrAlt_EstCons, "", WhereParameter.Operand.Equal, False, Nothing, "EstadoConservPat")
                        Me._clause.AddJoinCondition(cond)
                    End If

                    Return cond
                End Get

            End Property

            Private _clause As JoinParameter
        End Class
        #End Region

        ''' <summary>
        ''' Cached per JoinClause object. JoinsProxy builds a new JoinClause on each lookup, so this
        ''' cache lasts only for that object, but the TearOff lookup by key still returns the stored
        ''' condition.
        ''' </summary>
        Public ReadOnly Property Cod_EstCons() As JoinCondition
            Get
                If Me._Cod_EstCons_J Is Nothing Then
                    Me._Cod_EstCons_J = TearOff.Cod_EstCons
                End If
                Return Me._Cod_EstCons_J
            End Get
        End Property

        Public ReadOnly Property Descricao_EstCons() As JoinCondition
            Get
                If Me._Descricao_EstCons_J Is Nothing Then
                    Me._Descricao_EstCons_J = TearOff.Descricao_EstCons
                End If
                Return Me._Descricao_EstCons_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_EstCons() As JoinCondition
            Get
                If Me._DataAlt_EstCons_J Is Nothing Then
                    Me._DataAlt_EstCons_J = TearOff.DataAlt_EstCons
                End If
                Return Me._DataAlt_EstCons_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_EstCons() As JoinCondition
            Get
                If Me._UsrAlt_EstCons_J Is Nothing Then
                    Me._UsrAlt_EstCons_J = TearOff.UsrAlt_EstCons
                End If
                Return Me._UsrAlt_EstCons_J
            End Get
        End Property

        Private _Cod_EstCons_J As JoinCondition = Nothing
        Private _Descricao_EstCons_J As JoinCondition = Nothing
        Private _DataAlt_EstCons_J As JoinCondition = Nothing
        Private _UsrAlt_EstCons_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class

    #End Region

    #Region "ItemProxy"
    ''' <summary>
    ''' Join list for this entity, indexed by the joined alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause that wraps the stored JoinParameter for the alias, or Nothing
        ''' when the alias is not in the list.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (MyBase.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
    #End Region

    ''' <summary>
    ''' Relação com as outras tabelas
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' The proxy is created and handed to Query.SetJoins once, so later joins added through
            ' it affect the same query.
            If ((Me._joins) Is Nothing) Then
                Me._joins = New JoinsProxy
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' One MyFields holder per entity instance, whose slots are passed to GetField by the column
    ''' properties.
    ''' </summary>
    Private fields As MyFields = New MyFields

    ''' <summary>
    ''' QuerySource names the table used by every generated statement and by the filters registered
    ''' on the Query.
    ''' </summary>
    Public Sub New()
        QuerySource = "EstadoConservPat"
    End Sub

    ''' <summary>
    ''' Runs the required-field checks. Any exception is rethrown unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEstadoConservPatInfo As EstadoConservPatInfo)
        Try
            ValidaDadosNotNull(objEstadoConservPatInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Cod_EstCons As String)

    End Sub

    ''' <summary>
    ''' Collects the names of all missing fields before throwing, so a single exception reports
    ''' every problem. For example, missing Cod_EstCons and UsrAlt_EstCons give
    ''' "Cod_EstCons,UsrAlt_EstCons,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEstadoConservPatInfo As EstadoConservPatInfo)

        Dim ex As String = ""
        Try

            ' Only Nothing counts as missing for the string fields; an empty string passes this
            ' check.
            If objEstadoConservPatInfo.Cod_EstCons Is Nothing Then
                ex = ex & "Cod_EstCons,"
            End If
            If objEstadoConservPatInfo.Descricao_EstCons Is Nothing Then
                ex = ex & "Descricao_EstCons,"
            End If
            ' The date is treated as missing when it equals the midnight value that CDate produces
            ' here.
            If objEstadoConservPatInfo.DataAlt_EstCons = CDate("#12:00:00 AM#") Then
                ex = ex & "DataAlt_EstCons,"
            End If
            If objEstadoConservPatInfo.UsrAlt_EstCons Is Nothing Then
                ex = ex & "UsrAlt_EstCons,"
            End If

            ' The list keeps its trailing comma and is passed as the second argument of
            ' ExceptionValoresInvalidos.
            If (ex <> "") Then
                Throw New ExceptionValoresInvalidos("", ex)
            End If

        Catch Err As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, then adds a row or reuses one, so this overload can update a loaded row
    ''' that has the same key.
    ''' </summary>
    Public Overloads Sub AddNew(objEstadoConservPatInfo As EstadoConservPatInfo)

        Try
            ValidaDados(objEstadoConservPatInfo)

            ' When rows are loaded, the key is looked up first. If it is found, the cursor stays
            ' on that row and the assignments below overwrite it; only EOF leads to a new row.
            ' With no rows, a new row is always added.
            If Not Me.RowCount = 0 Then
                Call MyBase.FindByPrimaryKey(objEstadoConservPatInfo)

                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The values are copied through the typed properties onto whichever row is now
            ' current.
            Me.Cod_EstCons = objEstadoConservPatInfo.Cod_EstCons
            Me.Descricao_EstCons = objEstadoConservPatInfo.Descricao_EstCons
            Me.DataAlt_EstCons = objEstadoConservPatInfo.DataAlt_EstCons
            Me.UsrAlt_EstCons = objEstadoConservPatInfo.UsrAlt_EstCons

        Catch Err As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an object that fails the check is never passed
    ''' on.
    ''' </summary>
    Sub Insert(objEstadoConservPatInfo As EstadoConservPatInfo)

        Try
            ValidaDados(objEstadoConservPatInfo)

            Call MyBase.Insert(objEstadoConservPatInfo)

        Catch Err As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: required fields are checked before the base Alter runs.
    ''' </summary>
    Sub Alter(objEstadoConservPatInfo As EstadoConservPatInfo)
        Try
            ValidaDados(objEstadoConservPatInfo)

            Call MyBase.Alter(objEstadoConservPatInfo)

        Catch Err As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info object that holds only the key and passes it to the overload below.
    ''' </summary>
    Sub Delete(ByVal Cod_EstCons As String)
        Try

            ValidaDELETE(Cod_EstCons)

            Dim objEstadoConservPatInfo As EstadoConservPatInfo = New EstadoConservPatInfo

            objEstadoConservPatInfo.Cod_EstCons = Cod_EstCons
            'Procura o objeto pela sua chave-primária
            Delete(objEstadoConservPatInfo)

        Catch Err As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then also removes the matching row from the rows loaded in
    ''' this entity.
    ''' </summary>
    Sub Delete(objEstadoConservPatInfo As EstadoConservPatInfo)
        Dim EstadoConservPat As EstadoConservPat = New EstadoConservPat()

        Try

            ValidaDELETE(objEstadoConservPatInfo.Cod_EstCons)

            Call MyBase.Delete(objEstadoConservPatInfo)

            ' The local step is skipped when no rows are loaded.
            If Not Me.RowCount = 0 Then

                ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored afterwards so the caller's view stays where it was.
                MyBase.ArmazenarPosicaoEFiltro()

                Dim objInfo As EstadoConservPatInfo = New EstadoConservPatInfo()

                objInfo.Cod_EstCons = objEstadoConservPatInfo.Cod_EstCons

                Call MyBase.FindByPrimaryKey(objInfo)

                If Not (Me.DefaultView.EOF) Then

                    ' Deletes only the current row, the one found by key, and accepts the change
                    ' for that row alone.
                    Call Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Call Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch Err As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info object through the typed properties.
    ''' </summary>
    Function GetInfoData() As EstadoConservPatInfo

        Dim objEstadoConservPatInfo As EstadoConservPatInfo = New EstadoConservPatInfo()

        ' The condition is false when the cursor is at BOF or EOF, where there is no current
        ' row. In that case the returned object has no fields set.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then

            objEstadoConservPatInfo.Cod_EstCons = Me.Cod_EstCons
            objEstadoConservPatInfo.Descricao_EstCons = Me.Descricao_EstCons
            objEstadoConservPatInfo.DataAlt_EstCons = Me.DataAlt_EstCons
            objEstadoConservPatInfo.UsrAlt_EstCons = Me.UsrAlt_EstCons

        End If

        Return objEstadoConservPatInfo

    End Function

    #Region "MyFields"
    ''' <summary>
    ''' Holds one Field slot per column, passed with the column name to GetField by the column
    ''' properties.
    ''' </summary>
    Private Class MyFields

        Public Property Cod_EstCons As Field
        Public Property Descricao_EstCons As Field
        Public Property DataAlt_EstCons As Field
        Public Property UsrAlt_EstCons As Field


    End Class
    #End Region

    ''' <summary>
    ''' Exposes the ColumnNames constants as read-only instance properties on a COM-visible class,
    ''' which ColumnNamesCOM returns.
    ''' </summary>
    <ComClass()>
    Public Class EstadoConservPatColumnNames

        Public ReadOnly Property Cod_EstCons As String
            Get
                Return ColumnNames.Cod_EstCons
            End Get
        End Property

        Public ReadOnly Property Descricao_EstCons As String
            Get
                Return ColumnNames.Descricao_EstCons
            End Get
        End Property

        Public ReadOnly Property DataAlt_EstCons As String
            Get
                Return ColumnNames.DataAlt_EstCons
            End Get
        End Property

        Public ReadOnly Property UsrAlt_EstCons As String
            Get
                Return ColumnNames.UsrAlt_EstCons
            End Get
        End Property

    End Class
End Class
