' Maps the TipoEvento table onto an entity built on SqlClientEntity, which loads rows into a
' cursor and writes them through ADODB commands. The key is a VarChar(5) Codigo_tipEvt and the
' description is a VarChar(200) Desc_tipEvt. Loads go through LoadFromSql, with parameter
' declaration text placed before the SQL. Insert, update and delete commands are built from the
' shared Parameters factory and handed to the base class. Nested Where and Aggregate helpers
' register parameters on the entity's Query and cache the first one per column, while the Join
' helpers reuse conditions already keyed in a JoinParameter. The Info-based methods validate a
' TipoEventoInfo, call the base operation and then keep the loaded cursor in step with it.
Imports System.Runtime.InteropServices

''' <summary>
''' The table name set in the constructor is what the SELECT, INSERT and DELETE text below reads
''' through QuerySource.
''' </summary>
Public MustInherit Class _TipoEvento
Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New() 

        ' QuerySource feeds the FROM, INSERT INTO and DELETE FROM text and the Where
        ' registrations, so it must be set before any load or query helper runs.
        Me.QuerySource = "TipoEvento"

    End Sub

    ''' <summary>
    ''' Only forwards to the base. The overload taking a TipoEventoInfo below is the one that also
    ''' fills the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
  

    End Sub

    ''' <summary>
    ''' Selects every row of the table as plain text with no parameter list, so afterwards the
    ''' cursor holds the whole table.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listaParametros As System.Collections.Specialized.ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource,  listaParametros,UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Builds a parameterised SELECT for a single key: the parameter declaration text comes first,
    ''' then the SELECT, then the base class's primary-key condition.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(
		ByVal Codigo_tipEvt As String) As Boolean

        Dim listaParametros As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim wheres As String = ""



        ' Keys the lookup value by the shared @Codigo_tipEvt VarChar(5) parameter, the same
        ' definition GetDeleteCommand appends.
        listaParametros.Add(_TipoEvento.Parameters.Codigo_tipEvt, Codigo_tipEvt)

        Dim sqlAccess As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' Here wheres is still empty, so the text ends in WHERE and the condition is joined on
        ' only in the return statement below.
        sqlAccess += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wheres
        ' The condition text comes from the base class and is appended after the SELECT. For key
        ' 'A1' the query reads SELECT * FROM [TipoEvento] WHERE followed by that condition, with
        ' 'A1' carried in listaParametros.
        wheres = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlAccess + wheres,listaParametros,UAUADODB.CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' Created on the first call to ColumnNamesCOM and then reused for the life of this entity.
    ''' </summary>
    Private asu As TipoEventoColumnNames
    Public Function ColumnNamesCOM() As TipoEventoColumnNames
        If asu Is Nothing Then
            asu = New TipoEventoColumnNames()
        End If

        Return asu
    End Function

    ''' <summary>
    ''' Typed accessors pass the MyFields slot and the column name to GetField. The s_ variants
    ''' below add the mapping between empty strings and null.
    ''' </summary>
    Public Overridable Property Codigo_tipEvt() As string
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Codigo_tipEvt, "Codigo_tipEvt"))
        End Get
        Set(value As string)
            MyBase.SetString(MyBase.GetField(fields.Codigo_tipEvt, "Codigo_tipEvt"), value)
        End Set
    End Property

    Public Overridable Property Desc_tipEvt() As string
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Desc_tipEvt, "Desc_tipEvt"))
        End Get
        Set(value As string)
            MyBase.SetString(MyBase.GetField(fields.Desc_tipEvt, "Desc_tipEvt"), value)
        End Set
    End Property


    ''' <summary>
    ''' String form of the key: a null column reads as an empty string, and assigning an empty
    ''' string stores null, so the two cannot be told apart through this property.
    ''' </summary>
    Public Overridable Property s_Codigo_tipEvt() As String
        Get
            If (IsColumnNull("Codigo_tipEvt")) Then
                Return String.Empty
            End If


            Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_tipEvt, "Codigo_tipEvt"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("Codigo_tipEvt")
            Else
                ' Non-empty values go through SetStringAsString and then the typed setter, so both
                ' write paths end in the same SetString call.
                Me.Codigo_tipEvt = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty-string mapping as s_Codigo_tipEvt, applied to the description column.
    ''' </summary>
    Public Overridable Property s_Desc_tipEvt() As String
        Get
            If (IsColumnNull("Desc_tipEvt")) Then
                Return String.Empty
            End If


            Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_tipEvt, "Desc_tipEvt"))
        End Get
        Set(value As String)
            If (String.Empty = value) Then
                SetColumnNull("Desc_tipEvt")
            Else
                Me.Desc_tipEvt = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on first use of Where and kept, so the per-column parameters it caches persist until
    ''' WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created lazily like _whereClause. Its cached aggregate parameters persist until
    ''' AggregateClauseReset.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If (_aggregateClause Is Nothing) Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property


    ''' <summary>
    ''' Builds a positional INSERT from the parameters CreateParameters appends, so column order and
    ''' placeholder order always match.
    ''' </summary>
    Protected  Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim colunas As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim parametros As System.Text.StringBuilder = New System.Text.StringBuilder()


        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


        CreateParameters(cmd)


        ' Each parameter name loses its @ to become a bracketed column, and one ? is added per
        ' parameter. With the two parameters here the text becomes INSERT INTO [TipoEvento]
        ' ([Codigo_tipEvt],[Desc_tipEvt]) VALUES (?,?) once ToString(0, Length - 1) cuts the
        ' trailing commas.
        For Each parameter As UAUADODB.Parameter In cmd.Parameters
            colunas.Append("[")
            colunas.Append(parameter.Name.Replace("@", ""))
            colunas.Append("],")
            parametros.Append("?,")
        Next

        ' Remove last ","
        cmd.CommandText = _
            String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",Me.QuerySource,colunas.ToString(0, colunas.Length - 1),parametros.ToString(0, parametros.Length - 1)
                )

        Return cmd
    End Function


    ''' <summary>
    ''' Uses the same two parameters as the insert. The statement text comes from the base
    ''' GetSQLUpdate, given that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)


        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended, so the command holds its declaration text followed by
    ''' DELETE FROM [TipoEvento] WHERE and the base primary-key condition.
    ''' </summary>
    Protected  Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim wheres As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_TipoEvento.Parameters.Codigo_tipEvt)

        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)


        cmd.CommandText +=  ( "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey())


        Return cmd
    End Function


    ''' <summary>
    ''' The order here fixes the column and placeholder order in the insert, and the order of the
    ''' parameters given to GetSQLUpdate.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)


        cmd.Parameters.Append(_TipoEvento.Parameters.Codigo_tipEvt)


        cmd.Parameters.Append(_TipoEvento.Parameters.Desc_tipEvt)

    End Sub

    ''' <summary>
    ''' One-entry key list, matching LoadByPrimaryKey and the delete command, which bind only
    ''' Codigo_tipEvt.
    ''' </summary>
    Protected  Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Codigo_tipEvt"}

    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row. An index at or past RowCount walks to the last row,
    ''' zero or negative stays on the first row, and 3 lands on the fourth row.
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)


        ' With RowCount 0, Index 0 takes this branch and the loop from 0 To -2 runs no times, so
        ' an empty cursor is just rewound.
        If (Index >= Me.RowCount) Then
            Me.Rewind()

            For i As Integer = 0 To RowCount - 2
                Me.MoveNext()
            Next

            Return
        End If

        If (Index <= 0) Then
            Me.Rewind()
            Return
        End If

        Me.Rewind()

        ' Counts MoveNext calls from the first row. For Index 2 the loop runs for i = 0 and 1 and
        ' stops on the third row.
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next


    End Sub

    ''' <summary>
    ''' Each property read calls CriaADODBAParameter again. The name minus its @ doubles as the
    ''' column name in the INSERT and join code.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters


        Public Shared ReadOnly Property Codigo_tipEvt() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Codigo_tipEvt", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Desc_tipEvt() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Desc_tipEvt", System.Data.SqlDbType.VarChar, 200)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time column names. TipoEventoColumnNames returns the same strings through instance
    ''' properties for COM callers via ColumnNamesCOM.
    ''' </summary>
    <ComVisible(false)>
    Public Class ColumnNames

        Public Const Codigo_tipEvt As String = "Codigo_tipEvt"
        Public Const Desc_tipEvt As String = "Desc_tipEvt"

    End Class

    <ComClass()>
    Public Class TipoEventoColumnNames

        Public ReadOnly Property Codigo_tipEvt() As String
            Get
                Return "Codigo_tipEvt"
            End Get
        End Property
        Public ReadOnly Property Desc_tipEvt() As String
            Get
                Return "Desc_tipEvt"
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Holds one Field slot per column, which the typed properties pass to GetField together with
    ''' the column name.
    ''' </summary>
    Private Class MyFields

        Public Property Codigo_tipEvt() As UAUADODB.Field
            Get
                Return _Codigo_tipEvt
            End Get
            Set(value As UAUADODB.Field)
                _Codigo_tipEvt = value
            End Set
        End Property
        Public Property Desc_tipEvt() As UAUADODB.Field
            Get
                Return _Desc_tipEvt
            End Get
            Set(value As UAUADODB.Field)
                _Desc_tipEvt = value
            End Set
        End Property

        Private _Codigo_tipEvt As UAUADODB.Field
        Private _Desc_tipEvt As UAUADODB.Field

    End Class


    ''' <summary>
    ''' Equality filters on this entity's Query. Reading a property registers a WhereParameter under
    ''' QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause
        Public Sub New(entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use. The TearOff properties add a new parameter to the query on every
        ''' read, unlike the cached properties below.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If (_tearOff Is Nothing) Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffWhereParameter
            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_tipEvt() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Each read builds a fresh equality parameter and registers it, so reading
                    ' this property twice adds two conditions on the same column.
                    Dim parametroWhere As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Codigo_tipEvt, Parameters.Codigo_tipEvt, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametroWhere)
                    Return parametroWhere
                End Get
            End Property

            Public ReadOnly Property Desc_tipEvt() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametroWhere As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Desc_tipEvt, Parameters.Desc_tipEvt, Talledex.UAU.DAL.WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametroWhere)
                    Return parametroWhere
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Caches the first registered parameter, so repeated reads return it without adding
        ''' another condition until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Codigo_tipEvt() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Codigo_tipEvt_W Is Nothing Then
                    _Codigo_tipEvt_W = TearOff.Codigo_tipEvt
                End If
                Return _Codigo_tipEvt_W
            End Get
        End Property

        Public ReadOnly Property Desc_tipEvt() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Desc_tipEvt_W Is Nothing Then
                    _Desc_tipEvt_W = TearOff.Desc_tipEvt
                End If
                Return _Desc_tipEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters along with flushing the query, so the next property read
        ''' registers a new parameter instead of returning one the query no longer holds.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_tipEvt_W = Nothing
            _Desc_tipEvt_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub


        Private _Codigo_tipEvt_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Desc_tipEvt_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _entity as Talledex.UAU.DAL.BusinessEntity
        Private _tearOff as TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregates. Reads register an AggregateParameter through
    ''' AddAggregateParameter, which takes no table name.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause
        Public Sub New(entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If (_tearOff Is Nothing) Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffAggregateParameter
            Public Sub New(clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Codigo_tipEvt() As Talledex.UAU.DAL.AggregateParameter
                Get
                    ' Like the where tear-off, every read registers a new aggregate parameter. The
                    ' cached properties below avoid the duplicates.
                    Dim parametroAggregate As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Codigo_tipEvt, Parameters.Codigo_tipEvt)
                    Me._clause._entity.Query.AddAggregateParameter(parametroAggregate)
                    Return parametroAggregate
                End Get
            End Property

            Public ReadOnly Property Desc_tipEvt() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametroAggregate As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Desc_tipEvt, Parameters.Desc_tipEvt)
                    Me._clause._entity.Query.AddAggregateParameter(parametroAggregate)
                    Return parametroAggregate
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        Public ReadOnly Property Codigo_tipEvt() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Codigo_tipEvt_W Is Nothing Then
                    _Codigo_tipEvt_W = TearOff.Codigo_tipEvt
                End If
                Return _Codigo_tipEvt_W
            End Get
        End Property

        Public ReadOnly Property Desc_tipEvt() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Desc_tipEvt_W Is Nothing Then
                    _Desc_tipEvt_W = TearOff.Desc_tipEvt
                End If
                Return _Desc_tipEvt_W
            End Get
        End Property

        ''' <summary>
        ''' Drops both cached parameters and flushes the query's aggregate list, so the next read
        ''' registers afresh.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Codigo_tipEvt_W = Nothing
        _Desc_tipEvt_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub


        Private _Codigo_tipEvt_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Desc_tipEvt_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _entity as Talledex.UAU.DAL.BusinessEntity
        Private _tearOff as TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps a JoinParameter supplied by JoinsProxy. Conditions live in its JoinConditions
    ''' dictionary keyed by column name, and this wrapper holds only caches.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            _joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If (_tearOff Is Nothing) Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property



        ''' <summary>
        ''' Result columns are stored on the wrapped JoinParameter, not in this wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName as String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Resets the cached conditions together with the dictionary, so the properties below
        ''' rebuild conditions rather than return ones no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Codigo_tipEvt_J = Nothing
            _Desc_tipEvt_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or adds a field-to-field condition keyed by column name. When a condition with
        ''' that key already exists it is returned unchanged and the Operand argument is not
        ''' applied.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Igual) As Talledex.UAU.DAL.JoinCondition
            Dim condicao As Talledex.UAU.DAL.JoinCondition
            
            Dim ColumnName as String
            ' Without a source clause the key is the bare column, such as Codigo_tipEvt. With a
            ' source whose alias is E it becomes [E].[Codigo_tipEvt], so the same column from two
            ' joined tables gets two keys.
            If (FromJoinClause is Nothing) Then 
               ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "["+FromJoinClause._joinparameter.JoinedAlias+"].[" + ColumnParameter.Name.Replace("@", "") +"]"
            End If

            If (_joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
                'Procura pela coluna se ela já existe
                condicao = _joinparameter.JoinConditions.Item(ColumnName)
                'Coluna já existe na lista retorna a coluna existente
            Else
                'Se a coluna não existe vai criar ela vazia
                 'Passar Null para Value indica que é uma comparação Field com Field
                  condicao = new Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, false, 
												Nothing, Nothing)
                _joinparameter.AddJoinCondition(condicao)
            End If
            Return condicao
        End Function

        ''' <summary>
        ''' Caches the tear-off result. Because the tear-off looks up existing keys first, a fresh
        ''' JoinClause from JoinsProxy still gets the same condition object.
        ''' </summary>
        Public ReadOnly Property Codigo_tipEvt() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Codigo_tipEvt_J Is Nothing Then
                    _Codigo_tipEvt_J = TearOff.Codigo_tipEvt
                End If
                Return _Codigo_tipEvt_J
            End Get
        End Property

        Public ReadOnly Property Desc_tipEvt() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Desc_tipEvt_J Is Nothing Then
                    _Desc_tipEvt_J = TearOff.Desc_tipEvt
                End If
                Return _Desc_tipEvt_J
            End Get
        End Property

        Private _Codigo_tipEvt_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Desc_tipEvt_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _joinparameter as Talledex.UAU.DAL.JoinParameter
        Private _tearOff as TearOffJoinParameter

        <ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

        
            ''' <summary>
            ''' Keyed by the bare column name, so it shares an entry with AddJoinCondition when that
            ''' is called without a source clause. New conditions pass TipoEvento as their last
            ''' argument.
            ''' </summary>
            Public ReadOnly Property Codigo_tipEvt() As Talledex.UAU.DAL.JoinCondition
				Get
                    Codigo_tipEvt = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.Codigo_tipEvt)) Then
                        'Procura pela coluna se ela já existe
                        Codigo_tipEvt = _clause.JoinConditions.Item(ColumnNames.Codigo_tipEvt)
                    Else
                        'Se a coluna não existe vai criar ela vazia
                         'Passar Null para Value indica que é uma comparação Field com Field
                       Codigo_tipEvt = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Codigo_tipEvt, Parameters.Codigo_tipEvt, "",
													Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "TipoEvento")
                        _clause.AddJoinCondition(Codigo_tipEvt)

                    End If
                     Return Codigo_tipEvt
                End Get
            End Property

            Public ReadOnly Property Desc_tipEvt() As Talledex.UAU.DAL.JoinCondition
				Get
                    Desc_tipEvt = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.Desc_tipEvt)) Then
                        'Procura pela coluna se ela já existe
                        Desc_tipEvt = _clause.JoinConditions.Item(ColumnNames.Desc_tipEvt)
                    Else
                        'Se a coluna não existe vai criar ela vazia
                         'Passar Null para Value indica que é uma comparação Field com Field
                       Desc_tipEvt = new Talledex.UAU.DAL.JoinCondition(ColumnNames.Desc_tipEvt, Parameters.Desc_tipEvt, "",
													Talledex.UAU.DAL.WhereParameter.Operand.Igual, false, Nothing, "TipoEvento")
                        _clause.AddJoinCondition(Desc_tipEvt)

                    End If
                     Return Desc_tipEvt
                End Get
            End Property

            Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class
    End Class


    ''' <summary>
    ''' Join list registered on the entity's Query. The indexer returns a new JoinClause around the
    ''' stored JoinParameter on every read, or Nothing for an unknown alias.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		
        Default Public ReadOnly Property Itens(JoinedAlias As string) As JoinClause
               Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
               End Get
        End Property
    End Class


#Region "_TipoEvento Functions"

    Private fields As New MyFields()

    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is handed to Query.SetJoins only once, on first access, so all later reads
            ' add joins to that same registered list.
            If (_joins Is Nothing) Then
                _joins = New JoinsProxy()

                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Validation entry point for Insert, Alter and AddNew, which runs only the not-null check.
    ''' </summary>
    Private Sub ValidaDados(objTipoEventoInfo As TipoEventoInfo)
        Try
            ValidaDadosNotNull(objTipoEventoInfo)
            Exit Sub
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Codigo_tipEvt As String)
    End Sub

    ''' <summary>
    ''' Collects every missing field before throwing, so one exception reports all of them. With
    ''' both fields Nothing the list is Codigo_tipEvt,Desc_tipEvt, including its trailing comma. An
    ''' empty string is not Nothing and passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objTipoEventoInfo As TipoEventoInfo)
        Dim ExceptionNull As String = ""

        Try

            If objTipoEventoInfo.Codigo_tipEvt Is Nothing Then
                ExceptionNull += "Codigo_tipEvt,"
            End If

            If objTipoEventoInfo.Desc_tipEvt Is Nothing Then
                ExceptionNull += "Desc_tipEvt,"
            End If

            If ExceptionNull <> "" Then
                Throw new ExceptionValoresInvalidos("", ExceptionNull)
            End If


            Exit Sub
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' If rows are loaded and the key is found, the current row is overwritten in place; otherwise
    ''' a new row is added. After LoadAll, calling this with an existing key changes that row's
    ''' description rather than adding a second row.
    ''' </summary>
    Public Overloads Sub AddNew(objTipoEventoInfo As TipoEventoInfo)
        Try
            ValidaDados(objTipoEventoInfo)


            ' FindByPrimaryKey is tried only on a non-empty cursor, and EOF afterwards means no
            ' loaded row has this key.
            If Me.RowCount <> 0 Then

                Me.FindByPrimaryKey(objTipoEventoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else

                ' Cria se nao existir
                MyBase.AddNew()
            End If

            ' These writes go to whichever row is current after the branch above, either the found
            ' row or the new one.
            Me.Codigo_tipEvt = objTipoEventoInfo.Codigo_tipEvt
            Me.Desc_tipEvt = objTipoEventoInfo.Desc_tipEvt

            Exit Sub

        Catch ex As Exception
            Throw
        End Try


    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so a TipoEventoInfo with a missing field throws
    ''' ExceptionValoresInvalidos before MyBase.Insert is reached.
    ''' </summary>
    Public Overloads Sub Insert(objTipoEventoInfo As TipoEventoInfo)

        Try
            ValidaDados(objTipoEventoInfo)

            MyBase.Insert(objTipoEventoInfo)
            Exit Sub
        Catch ex As Exception
            Throw
        End Try

    End Sub


    Public Overloads Sub Alter(objTipoEventoInfo As TipoEventoInfo)

        Try
            ValidaDados(objTipoEventoInfo)

            MyBase.Alter(objTipoEventoInfo)

            Exit Sub
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Builds an Info with only the key set and routes it through the Info overload. That overload
    ''' runs no not-null check, so the unset description is accepted.
    ''' </summary>
    Public Overloads Sub Delete(Codigo_tipEvt As String)

        Try
            ValidaDELETE(Codigo_tipEvt)

            Dim objTipoEventoInfo As TipoEventoInfo = New TipoEventoInfo()

            objTipoEventoInfo.Codigo_tipEvt = Codigo_tipEvt

            Delete(objTipoEventoInfo)

            Exit Sub

        Catch ex As Exception
            Throw
        End Try


    End Sub

    Public Overloads Sub Delete(objTipoEventoInfo As TipoEventoInfo)
        Dim objTipoEvento As TipoEvento = New TipoEvento()

        Try
            
            ValidaDELETE(objTipoEventoInfo.Codigo_tipEvt)
            ' The base call deletes the row first. The steps below then drop the same row from the
            ' loaded cursor so it no longer shows a deleted record.
            MyBase.Delete(objTipoEventoInfo)

            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                ' restored afterwards, so callers keep their place. The lookup uses an Info
                ' holding only the key.
                Me.ArmazenarPosicaoEFiltro()
                Dim UpdateObjTipoEventoInfo As TipoEventoInfo = New TipoEventoInfo()

                UpdateObjTipoEventoInfo.Codigo_tipEvt = objTipoEventoInfo.Codigo_tipEvt
                Me.FindByPrimaryKey(UpdateObjTipoEventoInfo)

                If Me.DefaultView.EOF = False Then
                    ' Deleting and then accepting only the current row removes it from the local
                    ' view while leaving the other rows as they are.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If


            Exit Sub
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() as TipoEventoInfo

        Dim objTipoEventoInfo As TipoEventoInfo = New TipoEventoInfo()

        ' EOF or BOF means no current row, and the returned object keeps its fields unset.
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
            Return objTipoEventoInfo
        End If

        ' Copies the current row's typed values into the new Info object.
        objTipoEventoInfo.Codigo_tipEvt = Me.Codigo_tipEvt
        objTipoEventoInfo.Desc_tipEvt = Me.Desc_tipEvt

        Return objTipoEventoInfo
    End Function
#End Region
End Class
