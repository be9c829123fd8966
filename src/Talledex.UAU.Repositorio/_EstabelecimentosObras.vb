' Maps the EstabelecimentosObras table onto a recordset-based entity. It provides typed and string
' accessors for the five columns, SQL for loading, inserting, updating and deleting rows, and
' helpers for building filters, aggregates and joins. Rows are keyed by Empresa_esob, NumEst_esob
' and Obra_esob, and those three columns drive LoadByPrimaryKey, the delete command and the
' in-memory lookups in AddNew and Delete. Where, Aggregate and Joins are created on first read and
' register what they build with the base entity's Query object, so the filters a caller reads pile
' up there until reset. The info-object methods check required fields first and then hand the work
' to the base class, and Delete also removes the matching row from the loaded recordset.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
''' <summary>
''' repositorio . <c>_EstabelecimentosObras</c> (Abstract Class)
''' </summary>
Public MustInherit Class _EstabelecimentosObras
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column; each typed accessor passes its slot and the column name to
    ''' GetField, and nothing in this class assigns the slots itself.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and kept for the entity's lifetime, so cached where
    ''' parameters survive between reads until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Follows the same lazy, single-instance pattern as _whereClause, for the Aggregate property.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created and handed to Query.SetJoins on the first read of Joins, so that registration
    ''' happens once per entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#Region "Properties"
    ''' <exclude/>
    Public Sub New()
        ' This table name is the FROM/INTO target for LoadAll, LoadByPrimaryKey and the insert and
        ' delete commands, and the source name under which where parameters are registered.
        Me.QuerySource = "EstabelecimentosObras"
    End Sub

    ''' <exclude/>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <exclude/>
    Public Function LoadAll() As Boolean

        ' LoadAll binds nothing, so Nothing goes as the parameter list and the statement is a
        ' plain scan of the whole table.
        Dim parametros As ListDictionary = Nothing


        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <exclude/>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_esob As Int16, ByVal NumEst_esob As Int16, ByVal Obra_esob As String) As Boolean

        Dim parametros As New ListDictionary
        Dim queryPK As String = ""

        ' Each read of a Parameters property calls the factory again, and that result becomes the
        ' dictionary key paired with the argument value.
        parametros.Add(Parameters.NumEst_esob, NumEst_esob)
        parametros.Add(Parameters.Empresa_esob, Empresa_esob)
        parametros.Add(Parameters.Obra_esob, Obra_esob)

        ' The text built from the parameter dictionary is placed ahead of the SELECT, so the
        ' statement sent is that text followed by the query.
        Dim textSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        ' queryPK is still empty at this point, so this line ends at "WHERE "; the key condition
        ' from GetWherePrimaryKey is appended only in the LoadFromSql call below.
        textSql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + queryPK

        queryPK = Me.GetWherePrimaryKey()

        ' The final text is the parameter text, then SELECT ... WHERE, then the key condition; the
        ' Boolean from LoadFromSql is returned unchanged.
        Return MyBase.LoadFromSql(textSql + queryPK, parametros, CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' Cached column-name object; ColumnNamesCOM creates it on the first call and returns the same
    ''' instance afterwards.
    ''' </summary>
    Private rc As EstabelecimentosObrasColumnNames
    ''' <summary>
    ''' Columns 
    ''' </summary>
    Public Function ColumnNamesCOM() As EstabelecimentosObrasColumnNames

        If rc Is Nothing Then
            rc = New EstabelecimentosObrasColumnNames()
        End If

        Return rc

    End Function

    ''' <summary>
    '''   Maps to EstabelecimentosObras.NumEst_esob
    ''' </summary>
    ''' <value>Set NumEst_esob</value>
    Public Overridable Property NumEst_esob() As Int16
        Get
            ' Every typed accessor follows one pattern: it resolves the column's Field through
            ' GetField with its MyFields slot and the column name, then reads or writes through
            ' the matching base helper, such as GetShort and SetShort for the Int16 key columns.
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumEst_esob, "NumEst_esob"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumEst_esob, "NumEst_esob"), Value)
        End Set
    End Property
    ''' <summary>
    '''   Maps to EstabelecimentosObras.Empresa_esob
    ''' </summary>
    ''' <value>Set Empresa_esob</value>
    Public Overridable Property Empresa_esob() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_esob, "Empresa_esob"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_esob, "Empresa_esob"), Value)
        End Set
    End Property
    ''' <summary>
    '''   Maps to EstabelecimentosObras.Obra_esob
    ''' </summary>
    ''' <value>Set Obra_esob</value>
    Public Overridable Property Obra_esob() As String
        Get
            ' Obra_esob is declared in Parameters as VarChar of size 5 and UsrCad_esob as VarChar
            ' of size 8; this class does not trim values or check them against those sizes.
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_esob, "Obra_esob"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_esob, "Obra_esob"), Value)
        End Set
    End Property
    ''' <summary>
    '''   Maps to EstabelecimentosObras.UsrCad_esob
    ''' </summary>
    ''' <value>Set UsrCad_esob</value>
    Public Overridable Property UsrCad_esob() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_esob, "UsrCad_esob"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_esob, "UsrCad_esob"), Value)
        End Set
    End Property
    ''' <summary>
    '''   Maps to EstabelecimentosObras.DataCad_esob
    ''' </summary>
    ''' <value>Set DataCad_esob</value>
    Public Overridable Property DataCad_esob() As DateTime
        Get
            ' DataCad_esob is the only DateTime column, and ValidaDadosNotNull treats one
            ' particular value of it as missing.
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_esob, "DataCad_esob"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_esob, "DataCad_esob"), Value)
        End Set
    End Property

#Region "String Properties"

    ''' <summary>
    '''   Maps to EstabelecimentosObras.NumEst_esob
    ''' </summary>
    ''' <value>Set NumEst_esob</value>
    Public Overridable Property s_NumEst_esob() As String
        Get
            ' A null column reads back as String.Empty without calling GetShortAsString, so in
            ' this string form null and a stored number are told apart by empty versus non-empty
            ' text.
            Return If(MyBase.IsColumnNull("NumEst_esob"), String.Empty, MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumEst_esob, "NumEst_esob")))
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning either ""
            ' or Nothing nulls the column. For example, s_NumEst_esob = "" calls SetColumnNull,
            ' while s_NumEst_esob = "12" converts through SetShortAsString and assigns via the
            ' typed NumEst_esob property.
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumEst_esob")
            Else
                Me.NumEst_esob = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    '''   Maps to EstabelecimentosObras.Empresa_esob
    ''' </summary>
    ''' <value>Set Empresa_esob</value>
    Public Overridable Property s_Empresa_esob() As String
        Get
            ' Uses the same null-to-empty rule as s_NumEst_esob, for Empresa_esob.
            Return If(MyBase.IsColumnNull("Empresa_esob"), String.Empty, MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_esob, "Empresa_esob")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_esob")
            Else
                Me.Empresa_esob = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    '''   Maps to EstabelecimentosObras.Obra_esob
    ''' </summary>
    ''' <value>Set Obra_esob</value>
    Public Overridable Property s_Obra_esob() As String
        Get
            Return If(MyBase.IsColumnNull("Obra_esob"), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_esob, "Obra_esob")))
        End Get
        Set(ByVal Value As String)
            ' Because empty text means null here, this property can never write an empty string
            ' into Obra_esob; such a value always becomes a null column.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_esob")
            Else
                Me.Obra_esob = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    '''   Maps to EstabelecimentosObras.UsrCad_esob
    ''' </summary>
    ''' <value>Set UsrCad_esob</value>
    Public Overridable Property s_UsrCad_esob() As String
        Get
            Return If(MyBase.IsColumnNull("UsrCad_esob"), String.Empty, MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_esob, "UsrCad_esob")))
        End Get
        Set(ByVal Value As String)
            ' As with s_Obra_esob, assigning "" or Nothing makes UsrCad_esob null rather than
            ' storing an empty string.
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrCad_esob")
            Else
                Me.UsrCad_esob = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    '''   Maps to EstabelecimentosObras.DataCad_esob
    ''' </summary>
    ''' <value>Set DataCad_esob</value>
    Public Overridable Property s_DataCad_esob() As String
        Get
            ' The text format of a date comes from the base GetDateTimeAsString, and the setter
            ' parses through SetDateTimeAsString before assigning the typed DataCad_esob property.
            Return If(MyBase.IsColumnNull("DataCad_esob"), String.Empty, MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_esob, "DataCad_esob")))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataCad_esob")
            Else
                Me.DataCad_esob = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


#End Region 'End String Properties

#End Region

#Region "Where Clause"
    ''' <exclude/>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The first read creates the WhereClause bound to this entity; later reads return the
            ' same instance, so all callers of Where share its per-column cache.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    ''' <exclude/>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Uses the same lazy, single-instance rule as Where, so every caller of Aggregate sees
            ' the same cached aggregate parameters.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
#End Region

#Region "Insert and Update"

    ''' <exclude/>
    Protected Overrides Function GetInsertCommand() As Command
        ' The insert statement is built from the command's own parameter list, so the column order
        ' and the placeholders always match the order in which CreateParameters appends.
        Dim cmdInsert As Command = New CommandClass()
        Dim sqlF As New System.Text.StringBuilder
        Dim sqlP As New System.Text.StringBuilder

        cmdInsert.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmdInsert)

        Dim param As Parameter

        ' For each parameter the "@" prefix is stripped to get the column name. For example,
        ' "@NumEst_esob" becomes "[NumEst_esob],", and each parameter adds one "?," placeholder.
        For Each param In cmdInsert.Parameters
            sqlF.Append("[")
            sqlF.Append(param.Name.Replace("@", ""))
            sqlF.Append("],")
            sqlP.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists. CreateParameters
        ' always appends five parameters, so neither builder is empty here, and the result is
        ' INSERT INTO [EstabelecimentosObras]
        ' ([NumEst_esob],[Empresa_esob],[Obra_esob],[UsrCad_esob],[DataCad_esob]) VALUES
        ' (?,?,?,?,?).
        cmdInsert.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlF.ToString(0, sqlF.Length - 1), sqlP.ToString(0, sqlP.Length - 1))

        Return cmdInsert

    End Function

    ''' <exclude/>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmdUpdate As Command = New CommandClass()

        cmdUpdate.CommandType = CommandTypeEnum.adCmdText
        ' All five columns become parameters, and GetSQLUpdate builds the statement text from that
        ' parameter collection.
        Me.CreateParameters(cmdUpdate)

        cmdUpdate.CommandText = MyBase.GetSQLUpdate(cmdUpdate.Parameters)
        Return cmdUpdate
    End Function

#End Region

#Region "Delete"

    ''' <exclude/>
    Protected Overrides Function GetDeleteCommand() As Command


        Dim sqlF As New System.Text.StringBuilder

        Dim cmdDelete As Command = New CommandClass()

        cmdDelete.CommandType = CommandTypeEnum.adCmdText
        ' Only the three key columns are parameters for a delete, appended in NumEst, Empresa,
        ' Obra order.
        cmdDelete.Parameters.Append(Parameters.NumEst_esob)
        cmdDelete.Parameters.Append(Parameters.Empresa_esob)
        cmdDelete.Parameters.Append(Parameters.Obra_esob)

        ' The parameter text from CriaDeclaracaoParametros is assigned first and the DELETE
        ' statement is appended with &=, so this assignment must come before the append or the
        ' statement would be overwritten.
        cmdDelete.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdDelete)

        cmdDelete.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmdDelete

    End Function

#End Region

#Region "Parameters"
    ''' <exclude/>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' Appends one parameter per column in a fixed order. GetInsertCommand takes both its
        ' column list and its placeholder count from this order, so adding a column here also adds
        ' it to inserts and to the update parameters.
        cmd.Parameters.Append(Parameters.NumEst_esob)
        cmd.Parameters.Append(Parameters.Empresa_esob)
        cmd.Parameters.Append(Parameters.Obra_esob)
        cmd.Parameters.Append(Parameters.UsrCad_esob)
        cmd.Parameters.Append(Parameters.DataCad_esob)

    End Sub
    ''' <exclude/>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' These are the key columns reported to the base class, in Empresa, NumEst, Obra order.
        Dim ListaPk As String() = New String() {"Empresa_esob", "NumEst_esob", "Obra_esob"}

        Return ListaPk
    End Function
#End Region

    ''' <summary>
    ''' Moves the recordset cursor to a zero-based row by rewinding and stepping forward. An
    ''' out-of-range index is clamped to the first or last row rather than rejected.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        'Recordset denpendencia

        If Index >= Me.RowCount Then
            ' An index past the end lands on the last row. With RowCount 5 and Index 7 the loop
            ' runs for i = 0 to 3, so four MoveNext calls leave the cursor on the fifth row. With
            ' RowCount 0, Index 0 also lands here; the loop 0 To -2 does not run, so only Rewind
            ' happens.
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Exit Sub
        End If

        ' A zero or negative index stays on the first row.
        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

        ' For an index in range, Rewind plus Index MoveNext calls reach the row: Index 2 steps
        ' twice and lands on the third row. Because the cursor always starts over, the cost grows
        ' with Index.
        Me.Rewind()
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds per-column equality filters for this table. On its first read, each column property
    ''' gets a WhereParameter from TearOff, which registers it with the entity's Query. The result
    ''' is cached, so repeated reads return the same parameter instead of adding another.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause


        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' TearOff is created once per WhereClause and kept.
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        Public ReadOnly Property NumEst_esob() As WhereParameter
            Get
                ' The first read goes through TearOff, which registers a new Equal parameter with
                ' the Query; the cached result means a second read of NumEst_esob adds nothing
                ' more. Reading TearOff.NumEst_esob directly registers another parameter each
                ' time.
                If Me._NumEst_esob_W Is Nothing Then
                    Me._NumEst_esob_W = TearOff.NumEst_esob
                End If
                Return Me._NumEst_esob_W
            End Get
        End Property
        Public ReadOnly Property Empresa_esob() As WhereParameter
            Get
                If Me._Empresa_esob_W Is Nothing Then
                    Me._Empresa_esob_W = TearOff.Empresa_esob
                End If
                Return Me._Empresa_esob_W
            End Get
        End Property
        Public ReadOnly Property Obra_esob() As WhereParameter
            Get
                If Me._Obra_esob_W Is Nothing Then
                    Me._Obra_esob_W = TearOff.Obra_esob
                End If
                Return Me._Obra_esob_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_esob() As WhereParameter
            Get
                If Me._UsrCad_esob_W Is Nothing Then
                    Me._UsrCad_esob_W = TearOff.UsrCad_esob
                End If
                Return Me._UsrCad_esob_W
            End Get
        End Property
        Public ReadOnly Property DataCad_esob() As WhereParameter
            Get
                If Me._DataCad_esob_W Is Nothing Then
                    Me._DataCad_esob_W = TearOff.DataCad_esob
                End If
                Return Me._DataCad_esob_W
            End Get
        End Property

        ''' <summary>
        ''' Builds and registers a new WhereParameter on every read, with no caching; WhereClause's
        ''' column properties supply the caching.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumEst_esob() As WhereParameter
                Get
                    ' Each filter is created with the column's constant name, a Parameter from
                    ' Parameters and the Equal operand.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumEst_esob, Parameters.NumEst_esob, WhereParameter.Operand.Equal)
                    ' Registration goes through the owning clause's entity and uses its
                    ' QuerySource, which is the table name set in the constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property Empresa_esob() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_esob, Parameters.Empresa_esob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property Obra_esob() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obra_esob, Parameters.Obra_esob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property UsrCad_esob() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrCad_esob, Parameters.UsrCad_esob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property
            Public ReadOnly Property DataCad_esob() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataCad_esob, Parameters.DataCad_esob, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Clears both the cached parameters and the Query's registered where parameters. Doing
        ''' only one would leave the cache and the query out of step; for example, a cached
        ''' parameter could be returned that is no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._NumEst_esob_W = Nothing
            Me._Empresa_esob_W = Nothing
            Me._Obra_esob_W = Nothing
            Me._UsrCad_esob_W = Nothing
            Me._DataCad_esob_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' These cached per-column parameters are Nothing until the first read and again after
        ''' WhereClauseReset.
        ''' </summary>
        Private _NumEst_esob_W As WhereParameter = Nothing
        Private _Empresa_esob_W As WhereParameter = Nothing
        Private _Obra_esob_W As WhereParameter = Nothing
        Private _UsrCad_esob_W As WhereParameter = Nothing
        Private _DataCad_esob_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Aggregate counterpart of WhereClause, with the same lazy per-column caching. Each parameter
    ''' is registered through AddAggregateParameter and carries no operand or source name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause


        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        Public ReadOnly Property NumEst_esob() As AggregateParameter
            Get
                If Me._NumEst_esob_W Is Nothing Then
                    ' After AggregateClauseReset this cache is empty, so the next read registers a
                    ' fresh aggregate parameter.
                    Me._NumEst_esob_W = TearOff.NumEst_esob
                End If
                Return Me._NumEst_esob_W
            End Get
        End Property
        Public ReadOnly Property Empresa_esob() As AggregateParameter
            Get
                If Me._Empresa_esob_W Is Nothing Then
                    Me._Empresa_esob_W = TearOff.Empresa_esob
                End If
                Return Me._Empresa_esob_W
            End Get
        End Property
        Public ReadOnly Property Obra_esob() As AggregateParameter
            Get
                If Me._Obra_esob_W Is Nothing Then
                    Me._Obra_esob_W = TearOff.Obra_esob
                End If
                Return Me._Obra_esob_W
            End Get
        End Property
        Public ReadOnly Property UsrCad_esob() As AggregateParameter
            Get
                If Me._UsrCad_esob_W Is Nothing Then
                    Me._UsrCad_esob_W = TearOff.UsrCad_esob
                End If
                Return Me._UsrCad_esob_W
            End Get
        End Property
        Public ReadOnly Property DataCad_esob() As AggregateParameter
            Get
                If Me._DataCad_esob_W Is Nothing Then
                    Me._DataCad_esob_W = TearOff.DataCad_esob
                End If
                Return Me._DataCad_esob_W
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumEst_esob() As AggregateParameter
                Get
                    ' Unlike the where version, no operand or QuerySource is passed. Every read
                    ' here creates and registers another AggregateParameter.
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumEst_esob, Parameters.NumEst_esob)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
            Public ReadOnly Property Empresa_esob() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_esob, Parameters.Empresa_esob)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
            Public ReadOnly Property Obra_esob() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_esob, Parameters.Obra_esob)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
            Public ReadOnly Property UsrCad_esob() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_esob, Parameters.UsrCad_esob)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
            Public ReadOnly Property DataCad_esob() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_esob, Parameters.DataCad_esob)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Mirrors WhereClauseReset by clearing the cached aggregate parameters and flushing them
        ''' from the Query together.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._NumEst_esob_W = Nothing
            Me._Empresa_esob_W = Nothing
            Me._Obra_esob_W = Nothing
            Me._UsrCad_esob_W = Nothing
            Me._DataCad_esob_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _NumEst_esob_W As AggregateParameter = Nothing
        Private _Empresa_esob_W As AggregateParameter = Nothing
        Private _Obra_esob_W As AggregateParameter = Nothing
        Private _UsrCad_esob_W As AggregateParameter = Nothing
        Private _DataCad_esob_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from Joins and adds condition helpers for this table's columns.
    ''' Conditions and result columns live on the JoinParameter, so two JoinClause objects over the
    ''' same JoinParameter see the same JoinConditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are stored on the underlying JoinParameter, so they remain after this
        ''' wrapper is discarded.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions on the shared JoinParameter and this wrapper's cached conditions
        ''' together, so the next column read creates fresh conditions instead of returning removed
        ''' ones.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumEst_esob_J = Nothing
            Me._Empresa_esob_J = Nothing
            Me._Obra_esob_J = Nothing
            Me._UsrCad_esob_J = Nothing
            Me._DataCad_esob_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds a condition on a column, comparing with Equal or the given operand. An existing
        ''' condition with the same field name is reused, so a second call adds no duplicate.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim FieldName As String
            ' With no source clause the field name is the bare column name; otherwise it is
            ' qualified with the other join's alias. For example, alias "e" with parameter
            ' "@Obra_esob" gives "[e].[Obra_esob]".
            If (FromJoinClause Is Nothing) Then
                FieldName = ColumnParameter.Name.Replace("@", "")
            Else
                FieldName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim Join As JoinCondition

            ' When the field name already exists, the stored condition is returned as it is and
            ' the Operand argument has no effect.
            If Me._joinparameter.JoinConditions.ContainsKey(FieldName) Then
                Join = Me._joinparameter.JoinConditions(FieldName)
            Else
                Join = New JoinCondition(FieldName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(Join)
            End If

            Return Join
        End Function

        ''' <summary>
        ''' Cached only within this wrapper; JoinsProxy builds a new JoinClause on each lookup, but
        ''' TearOff finds the stored condition by column name, so the same condition comes back.
        ''' </summary>
        Public ReadOnly Property [NumEst_esob]() As JoinCondition
            Get
                If Me._NumEst_esob_J Is Nothing Then
                    Me._NumEst_esob_J = TearOff.NumEst_esob
                End If
                Return Me._NumEst_esob_J
            End Get
        End Property
        Public ReadOnly Property [Empresa_esob]() As JoinCondition
            Get
                If Me._Empresa_esob_J Is Nothing Then
                    Me._Empresa_esob_J = TearOff.Empresa_esob
                End If
                Return Me._Empresa_esob_J
            End Get
        End Property
        Public ReadOnly Property [Obra_esob]() As JoinCondition
            Get
                If Me._Obra_esob_J Is Nothing Then
                    Me._Obra_esob_J = TearOff.Obra_esob
                End If
                Return Me._Obra_esob_J
            End Get
        End Property
        Public ReadOnly Property [UsrCad_esob]() As JoinCondition
            Get
                If Me._UsrCad_esob_J Is Nothing Then
                    Me._UsrCad_esob_J = TearOff.UsrCad_esob
                End If
                Return Me._UsrCad_esob_J
            End Get
        End Property
        Public ReadOnly Property [DataCad_esob]() As JoinCondition
            Get
                If Me._DataCad_esob_J Is Nothing Then
                    Me._DataCad_esob_J = TearOff.DataCad_esob
                End If
                Return Me._DataCad_esob_J
            End Get
        End Property


        Private _NumEst_esob_J As JoinCondition = Nothing
        Private _Empresa_esob_J As JoinCondition = Nothing
        Private _Obra_esob_J As JoinCondition = Nothing
        Private _UsrCad_esob_J As JoinCondition = Nothing
        Private _DataCad_esob_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Looks up or creates conditions keyed by the bare column name and tags new ones with the
        ''' table name. Unlike the where and aggregate tear-offs, a repeated read returns the stored
        ''' condition instead of adding another.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property [NumEst_esob]() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    ' The key "NumEst_esob" is unqualified, so a condition added through
                    ' AddJoinCondition with a source clause, such as "[alias].[NumEst_esob]", is a
                    ' separate entry.
                    If Me._clause.JoinConditions.ContainsKey("NumEst_esob") Then
                        joinCond = Me._clause.JoinConditions("NumEst_esob")
                    Else
                        joinCond = New JoinCondition("NumEst_esob", Parameters.NumEst_esob, "", WhereParameter.Operand.Equal, False, Nothing, "EstabelecimentosObras")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property
            Public ReadOnly Property [Empresa_esob]() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Empresa_esob") Then
                        joinCond = Me._clause.JoinConditions("Empresa_esob")
                    Else
                        joinCond = New JoinCondition("Empresa_esob", Parameters.Empresa_esob, "", WhereParameter.Operand.Equal, False, Nothing, "EstabelecimentosObras")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property
            Public ReadOnly Property [Obra_esob]() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("Obra_esob") Then
                        joinCond = Me._clause.JoinConditions("Obra_esob")
                    Else
                        joinCond = New JoinCondition("Obra_esob", Parameters.Obra_esob, "", WhereParameter.Operand.Equal, False, Nothing, "EstabelecimentosObras")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property
            Public ReadOnly Property [UsrCad_esob]() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("UsrCad_esob") Then
                        joinCond = Me._clause.JoinConditions("UsrCad_esob")
                    Else
                        joinCond = New JoinCondition("UsrCad_esob", Parameters.UsrCad_esob, "", WhereParameter.Operand.Equal, False, Nothing, "EstabelecimentosObras")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property
            Public ReadOnly Property [DataCad_esob]() As JoinCondition
                Get
                    Dim joinCond As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey("DataCad_esob") Then
                        joinCond = Me._clause.JoinConditions("DataCad_esob")
                    Else
                        joinCond = New JoinCondition("DataCad_esob", Parameters.DataCad_esob, "", WhereParameter.Operand.Equal, False, Nothing, "EstabelecimentosObras")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class

#End Region

    ''' <summary>
    ''' Parameter factories, one per column, each named "@" plus the column name; GetInsertCommand
    ''' and AddJoinCondition recover the column name by stripping the "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property [NumEst_esob]() As Parameter
            Get
                ' The Int16 columns use SmallInt with size 0, and each read calls the factory
                ' again instead of returning a stored object.
                Return UAUADODBUtil.CriaADODBAParameter("@NumEst_esob", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [Empresa_esob]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_esob", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property [Obra_esob]() As Parameter
            Get
                ' Obra_esob is VarChar sized 5, and UsrCad_esob below is VarChar sized 8.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_esob", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property [UsrCad_esob]() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_esob", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property [DataCad_esob]() As Parameter
            Get
                ' DataCad_esob uses DateTime with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_esob", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Exposes the ColumnNames constants as instance properties for COM callers, because
    ''' ColumnNames itself is marked not COM-visible; an instance is obtained through
    ''' ColumnNamesCOM.
    ''' </summary>
    <Global.Microsoft.VisualBasic.ComClass()>
    Public Class EstabelecimentosObrasColumnNames

        Public ReadOnly Property [NumEst_esob]() As String
            Get
                Return ColumnNames.NumEst_esob
            End Get
        End Property
        Public ReadOnly Property [Empresa_esob]() As String
            Get
                Return ColumnNames.Empresa_esob
            End Get
        End Property
        Public ReadOnly Property [Obra_esob]() As String
            Get
                Return ColumnNames.Obra_esob
            End Get
        End Property
        Public ReadOnly Property [UsrCad_esob]() As String
            Get
                Return ColumnNames.UsrCad_esob
            End Get
        End Property
        Public ReadOnly Property [DataCad_esob]() As String
            Get
                Return ColumnNames.DataCad_esob
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants must equal the Parameters names without "@": inserts take column names from
    ''' those parameters, while filters and aggregates take them from here.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const [NumEst_esob] As String = "NumEst_esob"
        Public Const [Empresa_esob] As String = "Empresa_esob"
        Public Const [Obra_esob] As String = "Obra_esob"
        Public Const [UsrCad_esob] As String = "UsrCad_esob"
        Public Const [DataCad_esob] As String = "DataCad_esob"

    End Class

    ''' <summary>
    ''' Holds one UAUADODB.Field per column for the typed accessors. It is private, so only this
    ''' class's properties pass its slots to GetField.
    ''' </summary>
    Private Class MyFields

        Public Property [NumEst_esob]() As UAUADODB.Field
            Get
                Return Me._NumEst_esob
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._NumEst_esob = Value
            End Set
        End Property
        Public Property [Empresa_esob]() As UAUADODB.Field
            Get
                Return Me._Empresa_esob
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Empresa_esob = Value
            End Set
        End Property
        Public Property [Obra_esob]() As UAUADODB.Field
            Get
                Return Me._Obra_esob
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._Obra_esob = Value
            End Set
        End Property
        Public Property [UsrCad_esob]() As UAUADODB.Field
            Get
                Return Me._UsrCad_esob
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._UsrCad_esob = Value
            End Set
        End Property
        Public Property [DataCad_esob]() As UAUADODB.Field
            Get
                Return Me._DataCad_esob
            End Get
            Set(ByVal Value As UAUADODB.Field)
                Me._DataCad_esob = Value
            End Set
        End Property


        Private _NumEst_esob As UAUADODB.Field
        Private _Empresa_esob As UAUADODB.Field
        Private _Obra_esob As UAUADODB.Field
        Private _UsrCad_esob As UAUADODB.Field
        Private _DataCad_esob As UAUADODB.Field
    End Class

#Region "JoinsProxy"
    ''' <summary>
    ''' Join list for this entity. Its indexer wraps a stored JoinParameter in a new JoinClause on
    ''' each lookup and returns Nothing for an unknown alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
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

    ''' <exclude/>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is registered with Query.SetJoins only when it is first created; later
            ' reads reuse it, so joins added through it stay attached to the query.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region

#Region "Criticas"
    ''' <summary>
    ''' Runs the required-field checks; any exception, including ExceptionValoresInvalidos, passes
    ''' to the caller unchanged through the bare Throw.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEstabelecimentosObrasInfo As EstabelecimentosObrasInfo)
        Try
            ValidaDadosNotNull(objEstabelecimentosObrasInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_esob As Int16, ByVal NumEst_esob As Int16, ByVal Obra_esob As String)
        Try

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects the name of every missing required field before throwing, so one exception reports
    ''' all of them. The key columns are Int16 and cannot be Nothing, so only Obra_esob, UsrCad_esob
    ''' and DataCad_esob are checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEstabelecimentosObrasInfo As EstabelecimentosObrasInfo)
        Dim strMensagem As String = ""

        Try
            If objEstabelecimentosObrasInfo.Obra_esob Is Nothing Then
                strMensagem = strMensagem + "Obra_esob,"
            End If

            If objEstabelecimentosObrasInfo.UsrCad_esob Is Nothing Then
                strMensagem = strMensagem + "UsrCad_esob,"
            End If

            ' DataCad_esob counts as missing when it equals the value CDate returns for this
            ' literal.
            If objEstabelecimentosObrasInfo.DataCad_esob = CDate("#12:00:00 AM#") Then
                strMensagem = strMensagem + "DataCad_esob,"
            End If

            ' The message keeps its trailing comma. For example, Obra_esob left as Nothing and
            ' DataCad_esob at that value give "Obra_esob,DataCad_esob,".
            If strMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Obrigatoriedades"

    ''' <summary>
    ''' Writes an info object into the loaded recordset: it overwrites the row with the same key if
    ''' one is loaded, and otherwise appends a new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEstabelecimentosObrasInfo As EstabelecimentosObrasInfo)
        Try
            ValidaDados(objEstabelecimentosObrasInfo)

            ' With rows loaded, FindByPrimaryKey positions the view, and EOF afterwards means no
            ' row has this key. Only then is a new row added; otherwise the found row is
            ' overwritten below.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objEstabelecimentosObrasInfo)
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With an empty recordset there is no lookup, and a new row is always added.
                MyBase.AddNew()
            End If

            ' Values are copied only after validation and positioning, onto whichever row is
            ' current at that point.
            Me.NumEst_esob = objEstabelecimentosObrasInfo.NumEst_esob
            Me.Empresa_esob = objEstabelecimentosObrasInfo.Empresa_esob
            Me.Obra_esob = objEstabelecimentosObrasInfo.Obra_esob
            Me.UsrCad_esob = objEstabelecimentosObrasInfo.UsrCad_esob
            Me.DataCad_esob = objEstabelecimentosObrasInfo.DataCad_esob
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Insert(ByVal objEstabelecimentosObrasInfo As EstabelecimentosObrasInfo)
        Try
            ' Validation runs before the base Insert, so an info object missing required fields
            ' never reaches it.
            ValidaDados(objEstabelecimentosObrasInfo)

            MyBase.Insert(objEstabelecimentosObrasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Alter(ByVal objEstabelecimentosObrasInfo As EstabelecimentosObrasInfo)
        Try
            ' Follows the same validate-then-delegate order as Insert, so an invalid object never
            ' reaches the base Alter.
            ValidaDados(objEstabelecimentosObrasInfo)

            MyBase.Alter(objEstabelecimentosObrasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the three key values and passes it to the other Delete
    ''' overload. UsrCad_esob and DataCad_esob stay at their defaults, which the delete path does
    ''' not check.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_esob As Int16, ByVal NumEst_esob As Int16, ByVal Obra_esob As String)
        Try
            ValidaDELETE(Empresa_esob, NumEst_esob, Obra_esob)

            Dim objEstabelecimentosObrasInfo As New EstabelecimentosObrasInfo
            objEstabelecimentosObrasInfo.NumEst_esob = NumEst_esob
            objEstabelecimentosObrasInfo.Empresa_esob = Empresa_esob
            objEstabelecimentosObrasInfo.Obra_esob = Obra_esob

            Delete(objEstabelecimentosObrasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Sub Delete(ByVal objEstabelecimentosObrasInfo As EstabelecimentosObrasInfo)
        Dim EstabelecimentosObras As _EstabelecimentosObras = New EstabelecimentosObras

        Try
            ValidaDELETE(objEstabelecimentosObrasInfo.Empresa_esob, objEstabelecimentosObrasInfo.NumEst_esob, objEstabelecimentosObrasInfo.Obra_esob)
            ' The base delete runs first; the loaded recordset is then updated to match, but only
            ' if it holds rows.
            MyBase.Delete(objEstabelecimentosObrasInfo)

            If Me.RowCount <> 0 Then
                ' Cursor and filter are saved before FindByPrimaryKey moves the cursor, and
                ' RestaurarPosicaoFiltro restores them afterwards, so the caller keeps its place
                ' in the recordset.
                Me.ArmazenarPosicaoEFiltro()
                ' The search object carries only the three key values that FindByPrimaryKey needs.
                Dim objEstabelecimentosObrasInfo2 As New EstabelecimentosObrasInfo
                objEstabelecimentosObrasInfo2.NumEst_esob = objEstabelecimentosObrasInfo.NumEst_esob
                objEstabelecimentosObrasInfo2.Empresa_esob = objEstabelecimentosObrasInfo.Empresa_esob
                objEstabelecimentosObrasInfo2.Obra_esob = objEstabelecimentosObrasInfo.Obra_esob

                Me.FindByPrimaryKey(objEstabelecimentosObrasInfo2)
                ' Only the row found by key is deleted, and only that change is accepted, so other
                ' pending edits in the recordset are left as they are.
                If Not DefaultView.EOF Then
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Get All"

    ''' <summary>
    ''' Copies the current row into a new info object through the typed properties, so the row
    ''' copied depends on where the cursor stands, for example after Item or a key lookup.
    ''' </summary>
    Public Function GetInfoData() As EstabelecimentosObrasInfo
        Dim objEstabelecimentosObrasInfo As New EstabelecimentosObrasInfo

        ' EOF or BOF means no current row. The caller then gets an info object with default
        ' values, not an exception.
        If DefaultView.EOF OrElse DefaultView.BOF Then
            Return objEstabelecimentosObrasInfo
        End If

        objEstabelecimentosObrasInfo.NumEst_esob = Me.NumEst_esob

        objEstabelecimentosObrasInfo.Empresa_esob = Me.Empresa_esob

        objEstabelecimentosObrasInfo.Obra_esob = Me.Obra_esob

        objEstabelecimentosObrasInfo.UsrCad_esob = Me.UsrCad_esob

        objEstabelecimentosObrasInfo.DataCad_esob = Me.DataCad_esob

        Return objEstabelecimentosObrasInfo
    End Function

#End Region

End Class
