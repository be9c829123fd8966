' Maps the MoedaCorr table, with key column Data_mc and value columns Moeda_mc and Fator_mc, onto
' the SqlClientEntity base: typed properties read and write the current row, and load, insert,
' update and delete paths build ADODB commands with "MoedaCorr" as the table. The nested Where,
' Aggregate and Join clause classes add conditions to the shared base Query object. Each public
' getter caches the item a tear-off creates, so repeated access reuses one condition, and the
' matching reset clears both the cache and the query. The Info-based methods validate a
' MoedaCorrInfo, position the in-memory rows by primary key, and copy values between the object
' and the current row.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized


Imports Talledex.UAU.DAL


Imports UAUADODB

''' <summary>
''' QuerySource is set in the constructor, and every SQL string here is built from it, so it must be
''' set before any load or command is built.
''' </summary>
Public MustInherit Class _MoedaCorr
    Inherits SqlClientEntity 

#Region "Where Clause"

    ''' <summary>
    ''' Builds equality filters on the owning entity's Query, one WhereParameter per column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class WhereClause
        ''' <summary>
        ''' These cache one WhereParameter per column until WhereClauseReset clears them; while a
        ''' value is Nothing, the next getter access adds a fresh parameter to the query.
        ''' </summary>
        Private _Data_mc_W As WhereParameter = Nothing
        Private _Moeda_mc_W As WhereParameter = Nothing
        Private _Fator_mc_W As WhereParameter = Nothing
        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created on first use and kept, so every tear-off access goes through the same instance
        ''' bound to this clause.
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

        <System.Runtime.InteropServices.ComVisible(false)>
        Public Class TearOffWhereParameter

            Private _clause As WhereClause
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read builds a new Equal parameter and adds it to the query at once, so reading
            ''' this twice adds two conditions. The cached outer properties avoid that.
            ''' </summary>
            Public ReadOnly Property Data_mc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Data_mc, Parameters.Data_mc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Moeda_mc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Moeda_mc, Parameters.Moeda_mc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Fator_mc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Fator_mc, Parameters.Fator_mc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        End Class

        ''' <summary>
        ''' The first access adds the condition through TearOff and later reads return the same
        ''' object. Setting its value therefore changes the one condition already in the query.
        ''' </summary>
        Public ReadOnly Property Data_mc() As WhereParameter 
            Get
                If _Data_mc_W Is Nothing Then
                    _Data_mc_W = TearOff.Data_mc
                End If
                Return _Data_mc_W
            End Get
        End Property

        Public ReadOnly Property Moeda_mc() As WhereParameter 
            Get
                If _Moeda_mc_W Is Nothing Then
                    _Moeda_mc_W = TearOff.Moeda_mc
                End If
                Return _Moeda_mc_W
            End Get
        End Property

        Public ReadOnly Property Fator_mc() As WhereParameter 
            Get
                If _Fator_mc_W Is Nothing Then
                    _Fator_mc_W = TearOff.Fator_mc
                End If
                Return _Fator_mc_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. Flushing only the query would leave stale cached parameters that
        ''' later reads would return without adding them again. Clearing only the fields would leave
        ''' the old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Data_mc_W = Nothing
            _Moeda_mc_W = Nothing
            _Fator_mc_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class

    ''' <summary>
    ''' Agregate 
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class AggregateClause
        ''' <summary>
        ''' Works like WhereClause, but registers AggregateParameter items through
        ''' AddAggregateParameter and takes no operand.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            _entity = entity
        End Sub
        Private _entity As BusinessEntity
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter

        <System.Runtime.InteropServices.ComVisible(false)>
        Public Class TearOffAggregateParameter

            Private _clause as AggregateClause
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Unlike the where tear-off, this passes no QuerySource, and each read appends another
            ''' aggregate to the query.
            ''' </summary>
            Public ReadOnly Property Data_mc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Data_mc, Parameters.Data_mc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Moeda_mc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Moeda_mc, Parameters.Moeda_mc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Fator_mc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Fator_mc, Parameters.Fator_mc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


        End Class

        ''' <summary>
        ''' Cached so that repeated reads register the aggregate only once until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Data_mc() As AggregateParameter 
            Get
                If _Data_mc_W Is Nothing Then
                    _Data_mc_W = TearOff.Data_mc
                End If
                Return _Data_mc_W
            End Get
        End Property


        Public ReadOnly Property Moeda_mc() As AggregateParameter 
            Get
                If _Moeda_mc_W Is Nothing Then
                    _Moeda_mc_W = TearOff.Moeda_mc
                End If
                Return _Moeda_mc_W
            End Get
        End Property


        Public ReadOnly Property Fator_mc() As AggregateParameter 
            Get
                If _Fator_mc_W Is Nothing Then
                    _Fator_mc_W = TearOff.Fator_mc
                End If
                Return _Fator_mc_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cached aggregates and flushes the query's aggregate list, so the next access
        ''' starts again from the tear-off.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Data_mc_W = Nothing
            _Moeda_mc_W = Nothing
            _Fator_mc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Filled lazily by the getters above and set back to Nothing by AggregateClauseReset.
        ''' </summary>
        Private _Data_mc_W As AggregateParameter = Nothing
        Private _Moeda_mc_W As AggregateParameter = Nothing
        Private _Fator_mc_W As AggregateParameter = Nothing
    End Class


    ''' <summary>
    ''' Join
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class JoinClause
        ''' <summary>
        ''' Wraps a JoinParameter that already exists; all conditions and result columns go into
        ''' that object, not into this wrapper.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        Private _joinparameter As JoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        <System.Runtime.InteropServices.ComVisible(false)>
        Public Class TearOffJoinParameter

            Private _clause As JoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Finds the condition by column name in JoinConditions and reuses it. Otherwise it
            ''' creates an Equal condition tagged with "MoedaCorr" and stores it, so repeated reads,
            ''' even from new JoinClause wrappers, return the same entry.
            ''' </summary>
            Public ReadOnly Property Data_mc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Data_mc) Then
                       where = Me._clause.JoinConditions(ColumnNames.Data_mc)
                    Else
                       where = New JoinCondition(ColumnNames.Data_mc, Parameters.Data_mc, "", WhereParameter.Operand.Equal, False, Nothing, "MoedaCorr")
                       Me._clause.AddJoinCondition(where)
                    End If 
                    Return where
                End Get
            End Property

            Public ReadOnly Property Moeda_mc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Moeda_mc) Then
                       where = Me._clause.JoinConditions(ColumnNames.Moeda_mc)
                    Else
                       where = New JoinCondition(ColumnNames.Moeda_mc, Parameters.Moeda_mc, "", WhereParameter.Operand.Equal, False, Nothing, "MoedaCorr")
                       Me._clause.AddJoinCondition(where)
                    End If 
                    Return where
                End Get
            End Property

            Public ReadOnly Property Fator_mc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Fator_mc) Then
                       where = Me._clause.JoinConditions(ColumnNames.Fator_mc)
                    Else
                       where = New JoinCondition(ColumnNames.Fator_mc, Parameters.Fator_mc, "", WhereParameter.Operand.Equal, False, Nothing, "MoedaCorr")
                       Me._clause.AddJoinCondition(where)
                    End If 
                    Return where
                End Get
            End Property

        End Class

        ''' <summary>
        ''' The column is registered on the joined table's result list in the wrapped JoinParameter,
        ''' not on this entity's own columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)

            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub 
        Public Sub ClearResultColumn()

            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub 
        ''' <summary>
        ''' Clears the shared dictionary and the cached fields together. If only the dictionary were
        ''' cleared, the getters would return conditions that were no longer part of the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._Data_mc_J = Nothing
            Me._Moeda_mc_J = Nothing
            Me._Fator_mc_J = Nothing
        End Sub
        ''' <summary>
        ''' The condition key comes from the parameter name without "@". With FromJoinClause it is
        ''' qualified by that clause's alias: for Parameters.Moeda_mc and alias "M" the key is
        ''' "[M].[Moeda_mc]". With Nothing it is just "Moeda_mc".
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

            Dim ColumnFieldName As String

            If FromJoinClause Is Nothing Then
     
                ColumnFieldName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnFieldName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If             
            Dim condicao As JoinCondition
            ' If the key already exists, the stored condition is returned as it is, so an Operand
            ' given on a later call has no effect.
            If Not Me._joinparameter.JoinConditions.ContainsKey(ColumnFieldName) Then

                condicao = New JoinCondition(ColumnFieldName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condicao)
            Else
                condicao = Me._joinparameter.JoinConditions(ColumnFieldName)
            End If

            Return condicao
        End Function


        ''' <summary>
        ''' Cached per JoinClause instance. JoinsProxy builds a new wrapper on every lookup, so this
        ''' cache only spans reads through one wrapper, while the dictionary lookup in TearOff still
        ''' avoids duplicates.
        ''' </summary>
        Public ReadOnly Property Data_mc() As JoinCondition
            Get
                If _Data_mc_J Is Nothing Then
                    _Data_mc_J = TearOff.Data_mc
                End If
                Return _Data_mc_J
            End Get
        End Property


        Public ReadOnly Property Moeda_mc() As JoinCondition
            Get
                If _Moeda_mc_J Is Nothing Then
                    _Moeda_mc_J = TearOff.Moeda_mc
                End If
                Return _Moeda_mc_J
            End Get
        End Property


        Public ReadOnly Property Fator_mc() As JoinCondition
            Get
                If _Fator_mc_J Is Nothing Then
                    _Fator_mc_J = TearOff.Fator_mc
                End If
                Return _Fator_mc_J
            End Get
        End Property


        Private _Data_mc_J As JoinCondition = Nothing
        Private _Moeda_mc_J As JoinCondition = Nothing
        Private _Fator_mc_J As JoinCondition = Nothing
    End Class
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Public Sub New()

        End Sub
   	
        ''' <summary>
        ''' Returns a new JoinClause over the stored JoinParameter for a known alias, and Nothing
        ''' for an unknown one, so callers must check before they chain a column property.
        ''' </summary>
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

#End Region
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class Parameters

        ''' <summary>
        ''' Each read builds a new Parameter object, so every command below gets its own instances
        ''' and nothing is shared between commands.
        ''' </summary>
        Public Shared ReadOnly Property Data_mc As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Data_mc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Moeda_mc As Parameter
            Get
                ' The size 5 passed to the helper is the VarChar length used for Moeda_mc.
                Return UAUADODBUtil.CriaADODBAParameter("@Moeda_mc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Fator_mc As Parameter
            Get
                ' Fator_mc is created from the ADODB double type with the extra arguments 18 and
                ' 6, while the other two use SqlDbType values.
                Return UAUADODBUtil.CriaADODBAParameter("@Fator_mc", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

    End Class

    Public Sub New()

        ' Sets the table name that LoadAll, LoadByPrimaryKey and the insert, update and delete
        ' commands put into their SQL.
        Me.QuerySource = "MoedaCorr"
    End Sub
   ' Auto generated ColumnNames for Visual Basic .COM Clients 
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Data_mc As String = "Data_mc"
        Public Const Moeda_mc As String = "Moeda_mc"
        Public Const Fator_mc As String = "Fator_mc"

    End Class
    ''' <summary>
    ''' Holds the single column-name object that ColumnNamesCOM creates on first request.
    ''' </summary>
    Private adm As MoedaCorrColumnNames

    ''' <summary>
    ''' ComClass exposes these read-only column-name getters to COM clients, which cannot read the
    ''' ColumnNames constants directly.
    ''' </summary>
    <ComClass()>
    Public Class MoedaCorrColumnNames 

        Public ReadOnly Property Data_mc() As System.String
            Get
                Return ColumnNames.Data_mc
            End Get
        End Property


        Public ReadOnly Property Moeda_mc() As System.String
            Get
                Return ColumnNames.Moeda_mc
            End Get
        End Property


        Public ReadOnly Property Fator_mc() As System.String
            Get
                Return ColumnNames.Fator_mc
            End Get
        End Property
    End Class 

    ''' <summary>
    ''' Created once per entity and reused on later calls.
    ''' </summary>
    Public Function ColumnNamesCOM() As MoedaCorrColumnNames
        If adm Is Nothing Then
            adm = New MoedaCorrColumnNames()
        End If
        
        Return adm
    End Function 

    Public Overrides Sub AddNew()
        MyBase.AddNew()
                  
    End Sub

Private fields As New MyFields()
    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot together with the
    ''' column name to GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Data_mc() As Field 
            Get
               Return _Data_mc
            End Get
            Set
               _Data_mc = value 
            End Set
        End Property
        Private _Data_mc As Field 
        Public Property Moeda_mc() As Field 
            Get
               Return _Moeda_mc
            End Get
            Set
               _Moeda_mc = value 
            End Set
        End Property
        Private _Moeda_mc As Field 
        Public Property Fator_mc() As Field 
            Get
               Return _Fator_mc
            End Get
            Set
               _Fator_mc = value 
            End Set
        End Property
        Private _Fator_mc As Field 
    End Class


    Public Function LoadAll() As Boolean
        Dim parametros As ListDictionary = Nothing
        ' The parametros value is Nothing because the statement has no placeholders.
        Return MyBase.LoadFromSql("SELECT * FROM " & QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds the statement in this order: the parameter declaration text for Data_mc, then the
    ''' SELECT with " WHERE ", then the key condition from GetWherePrimaryKey, appended when
    ''' LoadFromSql is called. The parameter object itself is the dictionary key and the date is its
    ''' value.
    ''' </summary>
    Public  Overridable Function LoadByPrimaryKey(ByVal Data_mc As DateTime) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim primayKeyCondition As String = ""
        parametros.Add(_MoedaCorr.Parameters.Data_mc, Data_mc)
Dim selectCommand As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        
        selectCommand += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + primayKeyCondition
        ' add the wherePrimaryKey using the Primary Key fields
        primayKeyCondition = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(selectCommand + primayKeyCondition, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The key column. Through GetWherePrimaryKey, the load and delete SQL filter on this value.
    ''' </summary>
    Public Overridable Property Data_mc() As DateTime
        Get
return MyBase.GetDateTime(MyBase.GetField(fields.Data_mc, ColumnNames.Data_mc))
           
        End Get
        Set(ByVal value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Data_mc, ColumnNames.Data_mc), value)
            
        End Set
    End Property

    Public Overridable Property Moeda_mc() As System.String
        Get
return MyBase.GetString(MyBase.GetField(fields.Moeda_mc, ColumnNames.Moeda_mc))
           
        End Get
        Set(ByVal value As System.String)
            MyBase.SetString(MyBase.GetField(fields.Moeda_mc, ColumnNames.Moeda_mc), value)
            
        End Set
    End Property

    Public Overridable Property Fator_mc() As System.Double
        Get
return MyBase.GetDouble(MyBase.GetField(fields.Fator_mc, ColumnNames.Fator_mc))
           
        End Get
        Set(ByVal value As System.Double)
            MyBase.SetDouble(MyBase.GetField(fields.Fator_mc, ColumnNames.Fator_mc), value)
            
        End Set
    End Property


    ' access to the string values	
    Public Overridable Property s_Data_mc() As System.String
        Get
            ' A null column reads as an empty string instead of going through GetDateTimeAsString.
            If IsColumnNull(ColumnNames.Data_mc) Then 
                Return String.Empty
            Else 
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Data_mc, ColumnNames.Data_mc))
            End If 
        End Get
        Set(ByVal value As System.String)
            ' Assigning an empty string makes the column null. Any other text is converted by
            ' SetDateTimeAsString and stored through the typed Data_mc setter.
            If System.String.Empty = value Then 
                MyBase.SetColumnNull(ColumnNames.Data_mc)
            Else
            Data_mc = MyBase.SetDateTimeAsString(value)
            End If 
        End Set
    End Property

    Public Overridable Property s_Moeda_mc() As System.String
        Get
            If IsColumnNull(ColumnNames.Moeda_mc) Then 
                Return String.Empty
            Else 
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Moeda_mc, ColumnNames.Moeda_mc))
            End If 
        End Get
        Set(ByVal value As System.String)
            If System.String.Empty = value Then 
                MyBase.SetColumnNull(ColumnNames.Moeda_mc)
            Else
            ' Non-empty text goes back through the typed Moeda_mc setter, so it follows the same
            ' path as a direct string assignment.
            Moeda_mc = MyBase.SetStringAsString(value)
            End If 
        End Set
    End Property

    Public Overridable Property s_Fator_mc() As System.String
        Get
            If IsColumnNull(ColumnNames.Fator_mc) Then 
                Return String.Empty
            Else 
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Fator_mc, ColumnNames.Fator_mc))
            End If 
        End Get
        Set(ByVal value As System.String)
            If System.String.Empty = value Then 
                MyBase.SetColumnNull(ColumnNames.Fator_mc)
            Else
            ' Non-empty text is converted by SetDoubleAsString before it reaches the typed setter.
            ' Empty text sets the column to null rather than zero.
            Fator_mc = MyBase.SetDoubleAsString(value)
            End If 
        End Set
    End Property


    ''' <summary>
    ''' One WhereClause per entity, so parameters cached in it stay until WhereClauseReset is
    ''' called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause= new WhereClause(Me)
                End If
            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
  
    ''' <summary>
    ''' Lazily created, and like Where it keeps its cached aggregates for the life of the entity.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause

        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property


    ''' <summary>
    ''' The column list and the "?" placeholders come from the parameters in CreateParameters order,
    ''' which gives INSERT INTO [MoedaCorr] ([Data_mc],[Moeda_mc],[Fator_mc]) VALUES (?,?,?).
    ''' Cutting the trailing comma with Length - 1 needs at least one parameter, and
    ''' CreateParameters always adds three.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass() 
        Dim str_Columns As New System.Text.StringBuilder()
        Dim str_Values As New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        For Each p As Parameter In cmd.Parameters
            str_Columns.Append("[")
            str_Columns.Append(p.Name.Replace("@", ""))
            str_Columns.Append("],")
            str_Values.Append("?,")
        Next

        ' this removes the last ','
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, str_Columns.ToString(0, str_Columns.Length - 1), str_Values.ToString(0, str_Values.Length - 1))
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command

        
        Dim cmd As Command = New CommandClass() 

        cmd.CommandType = CommandTypeEnum.adCmdText
         Me.CreateParameters(cmd) 
        ' The base class builds the UPDATE text from the parameter collection, so the parameters
        ' must be appended before this call.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim str_Columns As New System.Text.StringBuilder()
        
        Dim cmd As Command = New CommandClass() 

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is appended, because the DELETE filters by primary key alone. Its
        ' declaration text is put in front of the statement.
        cmd.Parameters.Append(_MoedaCorr.Parameters.Data_mc)
cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd) 
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd 
    End Function

    ''' <summary>
    ''' The append order sets the column order of the INSERT and the parameter order the base class
    ''' sees for UPDATE.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_MoedaCorr.Parameters.Data_mc)
        cmd.Parameters.Append(_MoedaCorr.Parameters.Moeda_mc)
        cmd.Parameters.Append(_MoedaCorr.Parameters.Fator_mc)

    End Sub



    ''' <summary>
    ''' Data_mc is the only key column, so at most one row matches each date.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(){"Data_mc"}
    End Function
 
    ''' <summary>
    ''' Positions the cursor by zero-based index: Item(2) rewinds and calls MoveNext twice, landing
    ''' on the third row. An index of zero or less only rewinds. With no rows, the first branch
    ''' rewinds and the loop runs no times.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An index at or past RowCount advances RowCount - 1 times from the first row, to
        ' the last row. For example, with 3 rows, Item(5) makes two moves.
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



    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy() 
                ' The proxy is registered with the query on first access, so joins added through
                ' it become part of the query.
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private Sub ValidaDados(ByVal objMoedaCorrInfo As MoedaCorrInfo)

        Try
            ValidaDadosNotNull(objMoedaCorrInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Data_mc As DateTime)
        Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects the names of the invalid required fields before throwing once. Data_mc is invalid
    ''' when it equals the value parsed from the literal, and Moeda_mc when it is Nothing. If both
    ''' fail, the text is "Data_mc,Moeda_mc,". Fator_mc is not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objMoedaCorrInfo As MoedaCorrInfo)
        Dim Erros As String = ""
        Try
            If objMoedaCorrInfo.Data_mc = cdate("#12:00:00 AM#") Then Erros = Erros + "Data_mc,"
If objMoedaCorrInfo.Moeda_mc is nothing then Erros = Erros + "Moeda_mc,"
          
            If Erros <> "" Then
            Throw New ExceptionValoresInvalidos("", Erros)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as an upsert on the loaded rows. When rows exist, FindByPrimaryKey moves to the row
    ''' with the same Data_mc. Only when none is found (EOF) is a new row appended; otherwise the
    ''' found row is overwritten. With no rows loaded, a new row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objMoedaCorrInfo As MoedaCorrInfo)
        Try

            ValidaDados(objMoedaCorrInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objMoedaCorrInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
                
            End If
            
' The values are copied into whichever row is current after the step above, either the new row or
' the row found by key.
Me.Data_mc = objMoedaCorrInfo.Data_mc
Me.Moeda_mc = objMoedaCorrInfo.Moeda_mc
Me.Fator_mc = objMoedaCorrInfo.Fator_mc

        Catch ex As Exception
            Throw
End Try
End Sub

Public Sub Insert(ByVal objMoedaCorrInfo As MoedaCorrInfo)
    Try

        ' Validation runs first, so an info object that fails it throws ExceptionValoresInvalidos
        ' before the base Insert is reached.
        ValidaDados(objMoedaCorrInfo)
        MyBase.Insert(objMoedaCorrInfo)
    Catch ex As Exception
        Throw
    End Try
End Sub

Public Sub Alter(ByVal objMoedaCorrInfo As MoedaCorrInfo)
    Try

        ' Has the same validation order as Insert, with the base Alter applied only to data that
        ' passed.
        ValidaDados(objMoedaCorrInfo)
        MyBase.Alter(objMoedaCorrInfo)
    Catch ex As Exception
        Throw
    End Try
End Sub

Public Sub Delete(ByVal Data_mc As DateTime)
    Try
        ValidaDELETE(Data_mc)
            ' Only the key is filled in, because the Info-based Delete uses nothing but Data_mc.
            Dim obj As New MoedaCorrInfo()
            obj.Data_mc = Data_mc
            Me.Delete(obj)
    Catch ex As Exception
        Throw
    End Try
End Sub

    Public Sub Delete(ByVal objMoedaCorrInfo As MoedaCorrInfo)
        Dim objMoedaCorr As New MoedaCorr()
        Try
            ValidaDELETE(objMoedaCorrInfo.Data_mc)
            ' The database delete comes first. The block below then removes the same row from the
            ' loaded rows so that memory and table stay consistent.
            MyBase.Delete(objMoedaCorrInfo)
            If Me.RowCount <> 0 Then
                ' Saves the cursor and the filter, because FindByPrimaryKey moves the cursor. They
                ' are restored at the end, whether or not a row was removed.
                Me.ArmazenarPosicaoEFiltro()
                ' Cria uma objeto vazio para ir no registro do objMoedaCorrInfo
                ' , pois as posicoes anteriores nao estao realizando a relacao entre os objetos
                Dim ObjNovo As New MoedaCorrInfo()
                ObjNovo.Data_mc = objMoedaCorrInfo.Data_mc
                Me.FindByPrimaryKey(ObjNovo)
                If Not Me.DefaultView.EOF Then
                    ' Deletes the current row in the view and accepts that change right away, so
                    ' it is not sent again as a pending change.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Copies the current row into a new MoedaCorrInfo, which is the reverse of the copy AddNew
    ''' does, so an object read here can be passed back to Insert, Alter or AddNew.
    ''' </summary>
    Public Function GetInfoData() As MoedaCorrInfo
        Dim objMoedaCorrInfo As New MoedaCorrInfo()
        ' This is false when the view is at BOF or EOF, that is, when there is no current
        ' row. In that case the returned object keeps its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objMoedaCorrInfo.Data_mc = Me.Data_mc
            objMoedaCorrInfo.Moeda_mc = Me.Moeda_mc
            objMoedaCorrInfo.Fator_mc = Me.Fator_mc
            
        End If

        Return objMoedaCorrInfo
    End Function
End Class
