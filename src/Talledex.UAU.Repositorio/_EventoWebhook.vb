' Maps the EventoWebhook table onto an ADO recordset entity built on SqlClientEntity. Typed and
' string-form properties read and write the three columns of the current row, and LoadAll and
' LoadByPrimaryKey fill the recordset with SQL text. The nested WhereClause, AggregateClause and
' JoinClause classes register conditions on the base Query object the first time a column property
' is read, and cache them until a reset. The overridden Get*Command methods build the INSERT,
' UPDATE and DELETE commands the base class runs, and all rely on CreateParameters appending
' parameters in a fixed order. The Info-based AddNew, Insert, Alter and Delete methods validate
' input, delegate to the base class and keep the local recordset in step.
Imports System
Imports System.Collections.Specialized

Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Reflection


Imports Talledex.UAU.DAL

Imports UAUADODB
Imports System.Runtime.InteropServices

Public MustInherit Class _EventoWebhook
    Inherits SqlClientEntity


#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters for the query of the entity passed to the constructor. The cached
    ''' column properties add at most one condition per column until WhereClauseReset runs.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

#Region "TearOff's class"
        ''' <summary>
        ''' Each property read creates a new WhereParameter and registers it on the query
        ''' immediately. Reading TearOff.Codigo_ewk twice therefore adds two separate conditions on
        ''' that column, for example to set a range with two operands.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Codigo_ewk() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_ewk, Parameters.Codigo_ewk, WhereParameter.Operand.Equal)
                    ' The parameter is registered under the entity's QuerySource, which the
                    ' constructor sets to "EventoWebhook".
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Evento_ewk() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Evento_ewk, Parameters.Evento_ewk, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_ewk() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_ewk, Parameters.Descricao_ewk, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	

        Public ReadOnly Property Codigo_ewk() As WhereParameter 
            Get
                ' The first read goes through the tear-off and registers a condition. Later reads
                ' return that same object, so setting its value or operand again changes one
                ' condition rather than adding another.
                If Me._Codigo_ewk_W Is Nothing Then
                    Me._Codigo_ewk_W = TearOff.Codigo_ewk
                End If
                Return Me._Codigo_ewk_W
            End Get
        End Property

        Public ReadOnly Property Evento_ewk() As WhereParameter 
            Get
                If Me._Evento_ewk_W Is Nothing Then
                    Me._Evento_ewk_W = TearOff.Evento_ewk
                End If
                Return Me._Evento_ewk_W
            End Get
        End Property

        Public ReadOnly Property Descricao_ewk() As WhereParameter 
            Get
                If Me._Descricao_ewk_W Is Nothing Then
                    Me._Descricao_ewk_W = TearOff.Descricao_ewk
                End If
                Return Me._Descricao_ewk_W
            End Get
        End Property

        ''' <summary>
        ''' These are per-column caches of the conditions already registered through the properties
        ''' above. Nothing means the column has no cached condition yet.
        ''' </summary>
        Private _Codigo_ewk_W As WhereParameter = Nothing
        Private _Evento_ewk_W As WhereParameter = Nothing
        Private _Descricao_ewk_W As WhereParameter = Nothing

        ''' <summary>
        ''' The caches and the query's where list must be cleared together. If only the caches were
        ''' cleared, the old conditions would stay on the query and the next property read would add
        ''' a duplicate.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Codigo_ewk_W = Nothing
            Me._Evento_ewk_W = Nothing
            Me._Descricao_ewk_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Created lazily and bound to this clause, so its properties reach the same entity and
        ''' Query as the cached properties.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

    End Class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate parameters. The cached properties register one aggregate
    ''' per column, while TearOff registers a new one on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        <System.Runtime.InteropServices.ComVisible(False)> Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Codigo_ewk() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_ewk, Parameters.Codigo_ewk)
                    ' Unlike the where parameters, aggregates are added without a query source.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Evento_ewk() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Evento_ewk, Parameters.Evento_ewk)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_ewk() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_ewk, Parameters.Descricao_ewk)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        Public ReadOnly Property Codigo_ewk() As AggregateParameter 
            Get
                ' Caches the first aggregate created for the column, so repeated reads do not
                ' stack aggregates on the query.
                If Me._Codigo_ewk_W Is Nothing Then
                    Me._Codigo_ewk_W = TearOff.Codigo_ewk
                End If
                Return Me._Codigo_ewk_W
            End Get
        End Property

        Public ReadOnly Property Evento_ewk() As AggregateParameter 
            Get
                If Me._Evento_ewk_W Is Nothing Then
                    Me._Evento_ewk_W = TearOff.Evento_ewk
                End If
                Return Me._Evento_ewk_W
            End Get
        End Property

        Public ReadOnly Property Descricao_ewk() As AggregateParameter 
            Get
                If Me._Descricao_ewk_W Is Nothing Then
                    Me._Descricao_ewk_W = TearOff.Descricao_ewk
                End If
                Return Me._Descricao_ewk_W
            End Get
        End Property

        Private _Codigo_ewk_W As AggregateParameter = Nothing
        Private _Evento_ewk_W As AggregateParameter = Nothing
        Private _Descricao_ewk_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes the query's aggregate list together, for the same reason
        ''' as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Codigo_ewk_W = Nothing
            Me._Evento_ewk_W = Nothing
            Me._Descricao_ewk_W = Nothing
                Me._entity.Query.FlushAggregateParameters
        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

    End Class

#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter that describes a joined EventoWebhook table. Conditions added here
    ''' live in that JoinParameter, so every JoinClause built over it sees the same conditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        ''' <summary>
        ''' Takes the JoinParameter itself, not the JoinClause, so its lookups and additions go
        ''' straight to the shared JoinConditions collection.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Codigo_ewk() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Unlike the where tear-off, this reuses an existing condition for the column.
                    ' The check relies on conditions being stored under the column name given to
                    ' the constructor, so a second read returns the first condition instead of
                    ' adding another.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_ewk) Then
                        where = Me._clause.JoinConditions(ColumnNames.Codigo_ewk)
                    Else
                        ' Every condition built here uses the unqualified column name and an Equal
                        ' operand. The operand can be changed on the returned object.
                        where = New JoinCondition(ColumnNames.Codigo_ewk, Parameters.Codigo_ewk, "", WhereParameter.Operand.Equal, False, Nothing, "EventoWebhook")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Evento_ewk() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Evento_ewk) Then
                        where = Me._clause.JoinConditions(ColumnNames.Evento_ewk)
                    Else
                        where = New JoinCondition(ColumnNames.Evento_ewk, Parameters.Evento_ewk, "", WhereParameter.Operand.Equal, False, Nothing, "EventoWebhook")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_ewk() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_ewk) Then
                        where = Me._clause.JoinConditions(ColumnNames.Descricao_ewk)
                    Else
                        where = New JoinCondition(ColumnNames.Descricao_ewk, Parameters.Descricao_ewk, "", WhereParameter.Operand.Equal, False, Nothing, "EventoWebhook")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public Sub AddResultColumn(ByVal ColumnName As String)

            'Adiciona as colunas que deseja no resultado;
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            'Limpar a lista de colunas que deseja no resultado;
            Me._joinparameter.ClearResultColumnFromJoinedTable

        End Sub

        ''' <summary>
        ''' Clears the shared condition list together with this wrapper's caches. Otherwise a cached
        ''' property would hand back a condition that is no longer in the list.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_ewk_J = Nothing
            Me._Evento_ewk_J = Nothing
            Me._Descricao_ewk_J = Nothing

        End Sub

        ''' <summary>
        ''' Links a column of this joined table to the same-named column of another joined table, or
        ''' of the main query when FromJoinClause is Nothing.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            
            Dim joinCondition As JoinCondition
            
            'Constroi a condição de JOIN entre esta tabela e a anterior;
            'Exemplo:
            '   Produto.CodigoProduto = ItensDoPedido.CodigoProduto;

            Dim columnName As String
            ' The column name comes from the parameter name without its "@". For example,
            ' "@Codigo_ewk" becomes "Codigo_ewk" with no source clause, and "[P].[Codigo_ewk]"
            ' when the source clause's JoinedAlias is "P".
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@","")
            Else
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If
            
            ' The qualified name is the lookup key. Linking the same column from two different
            ' aliases creates two conditions, while repeating the same alias returns the existing
            ' one.
            If Not Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                joinCondition = new JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joinCondition)
            Else
                joinCondition = Me._joinparameter.JoinConditions(columnName)
            End If
            
            Return joinCondition

        End Function

        Public ReadOnly Property Codigo_ewk() As JoinCondition 
            Get
                ' The cache belongs to this JoinClause instance. A fresh wrapper from JoinsProxy
                ' starts empty but still finds the stored condition through the tear-off's
                ' ContainsKey check.
                If Me._Codigo_ewk_J Is Nothing Then
                    Me._Codigo_ewk_J = TearOff.Codigo_ewk
                End If
                Return Me._Codigo_ewk_J
            End Get
        End Property

        Public ReadOnly Property Evento_ewk() As JoinCondition 
            Get
                If Me._Evento_ewk_J Is Nothing Then
                    Me._Evento_ewk_J = TearOff.Evento_ewk
                End If
                Return Me._Evento_ewk_J
            End Get
        End Property

        Public ReadOnly Property Descricao_ewk() As JoinCondition 
            Get
                If Me._Descricao_ewk_J Is Nothing Then
                    Me._Descricao_ewk_J = TearOff.Descricao_ewk
                End If
                Return Me._Descricao_ewk_J
            End Get
        End Property

        Private _Codigo_ewk_J As JoinCondition = Nothing
        Private _Evento_ewk_J As JoinCondition = Nothing
        Private _Descricao_ewk_J As JoinCondition = Nothing


        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                return _tearOff
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Holds one Field slot per column, passed to GetField by the column properties below.
    ''' </summary>
    Private fields As new MyFields()
	Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the generated commands and
    ''' the where parameters.
    ''' </summary>
    Public Sub New() 
        QuerySource = "EventoWebhook"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
        
    End Sub
    
    Public Function LoadAll() As Boolean

        Dim parms As ListDictionary = Nothing

	
        ' Passes Nothing for the parameter list because the statement has no placeholders.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
        
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_ewk As Int32) As Boolean

        ' The dictionary maps each parameter definition to its value. It is used both to build the
        ' declaration text put before the SELECT and to pass the values to LoadFromSql.
        Dim parms As ListDictionary = New ListDictionary()
        Dim declarations as String = ""

        parms.Add(Parameters.Codigo_ewk, Codigo_ewk)
            
        declarations = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' The declarations must come before the SELECT because they are concatenated ahead of the
        ' query text. The WHERE text comes from GetWherePrimaryKey in the base class.
        Dim s As String = declarations & "SELECT * FROM [" & Me.QuerySource & "] WHERE "
        Return MyBase.LoadFromSql(s + GetWherePrimaryKey(), parms, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Returns one lazily created, COM-exposed instance. It mirrors ColumnNames, whose constants
    ''' are not visible to COM, so both must be changed together when a column is renamed.
    ''' </summary>
    Public Function ColumnNamesCOM() As EventoWebhookColumnNames

        If sg Is Nothing Then
            sg = new EventoWebhookColumnNames()
        End If

        Return sg    

    End Function

	<ComClass()> public Class EventoWebhookColumnNames
        Public ReadOnly Property Codigo_ewk() As String
            Get
                Return "Codigo_ewk"
            End Get
        End Property

        Public ReadOnly Property Evento_ewk() As String
            Get
                Return "Evento_ewk"
            End Get
        End Property

        Public ReadOnly Property Descricao_ewk() As String
            Get
                Return "Descricao_ewk"
            End Get
        End Property
    End Class

    Private sg as EventoWebhookColumnNames = Nothing

    Public Overridable Property Codigo_ewk As Int32
        Get
            Return MyBase.GetInteger(Me.GetField(fields.Codigo_ewk, "Codigo_ewk"))
        End Get
        Set(ByVal Value As Int32)
            ' The typed setters and getters locate the column through GetField, using the MyFields
            ' slot together with the column name.
            MyBase.SetInteger(Me.GetField(fields.Codigo_ewk, "Codigo_ewk"), Value )
        End Set
    End Property

    Public Overridable Property Evento_ewk As String
        Get
            Return MyBase.GetString(Me.GetField(fields.Evento_ewk, "Evento_ewk"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.Evento_ewk, "Evento_ewk"), Value )
        End Set
    End Property

    Public Overridable Property Descricao_ewk As String
        Get
            Return MyBase.GetString(Me.GetField(fields.Descricao_ewk, "Descricao_ewk"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.Descricao_ewk, "Descricao_ewk"), Value )
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties use String.Empty for a database null in both directions. Because VB's =
    ''' operator treats Nothing as equal to String.Empty, assigning Nothing also stores a null.
    ''' </summary>
    Public Overridable Property s_Codigo_ewk As String
        Get
            If Me.IsColumnNull("Codigo_ewk") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.Codigo_ewk, "Codigo_ewk"))
        End Get
        Set(value as String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Codigo_ewk")
            Else
                ' Non-empty text is converted by SetIntegerAsString and then stored through the
                ' typed Codigo_ewk property.
                Me.Codigo_ewk = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Evento_ewk As String
        Get
            If Me.IsColumnNull("Evento_ewk") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.Evento_ewk, "Evento_ewk"))
        End Get
        Set(value as String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Evento_ewk")
            Else
                Me.Evento_ewk = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_ewk As String
        Get
            If Me.IsColumnNull("Descricao_ewk") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.Descricao_ewk, "Descricao_ewk"))
        End Get
        Set(value as String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Descricao_ewk")
            Else
                Me.Descricao_ewk = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on first access and kept for the entity's lifetime, so its cached conditions persist
    ''' across loads until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Public ReadOnly Property Aggregate As AggregateClause
        Get

            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As Command

        ' Produces, for example, "INSERT INTO [EventoWebhook] ([Evento_ewk],[Descricao_ewk])
        ' VALUES (?,?)  SELECT ? = SCOPE_IDENTITY()".
        Dim cmd As Command = new Command()
	
        Dim strInsert As StringBuilder = new StringBuilder()
        Dim strValues As StringBuilder = new StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

	
        Me.CreateParameters(cmd)
	
        ' Codigo_ewk is left out of the column list because the database generates it. The "?"
        ' markers are positional, so they line up with the parameters in the order
        ' CreateParameters appended them.
        For Each parameter As Parameter In cmd.Parameters
            If parameter.Name <> Parameters.Codigo_ewk.Name Then
                strInsert.Append("[")
                strInsert.Append(parameter.Name.Replace("@",""))
                strInsert.Append("],")

                strValues.Append("?,")
            End If
	
        Next


        Dim retIdentity As Parameter = New Parameter()
        ' The key parameter becomes an output and binds to the third "?", which receives
        ' SCOPE_IDENTITY(). This only lines up because CreateParameters appends Codigo_ewk last.
        retIdentity = cmd.Parameters(Parameters.Codigo_ewk.Name)
        retIdentity.Direction = ParameterDirectionEnum.adParamOutput


	
        ' ToString(0, Length - 1) drops the trailing comma left by the loop above.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1), "?" )

        Return cmd

    End Function

    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = new Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' The UPDATE text is built by the base class from the same parameter set, in the same
        ' order as for inserts.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    Protected Overrides Function GetDeleteCommand() As Command

        Dim pk As StringBuilder = new StringBuilder()
        Dim cmd As Command = new Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' A delete needs only the key parameter, so it is the single parameter and the only one in
        ' the declaration text.
        cmd.Parameters.Append(Parameters.Codigo_ewk)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        With cmd
            .CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()
        End With

        Return cmd

    End Function

    ''' <summary>
    ''' The append order Evento_ewk, Descricao_ewk, Codigo_ewk is relied on by the positional
    ''' markers in GetInsertCommand. Reordering these lines would bind values to the wrong columns.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

	
        cmd.Parameters.Append(Parameters.Evento_ewk)
	    
        cmd.Parameters.Append(Parameters.Descricao_ewk)
	    
        cmd.Parameters.Append(Parameters.Codigo_ewk)
	    
    End Sub

	
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' Columns(0) declares an array with one element, since the key is the single column
        ' Codigo_ewk.
        Dim Columns(0) As String

	
        Columns(0) = "Codigo_ewk"
	
        Return Columns

    End Function

    ''' <summary>
    ''' Codigo_ewk is both the whole primary key and the identity column, which is why inserts leave
    ''' it out of the column list.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
          Return "Codigo_ewk"
    End Function

    Private class MyFields
    
        Private _Codigo_ewk As Field 
        Public Property Codigo_ewk() As Field
            Get
                Return _Codigo_ewk
            End Get
            Set(ByVal Value As Field)
                _Codigo_ewk = Value
            End Set
        End Property
        Private _Evento_ewk As Field 
        Public Property Evento_ewk() As Field
            Get
                Return _Evento_ewk
            End Get
            Set(ByVal Value As Field)
                _Evento_ewk = Value
            End Set
        End Property
        Private _Descricao_ewk As Field 
        Public Property Descricao_ewk() As Field
            Get
                Return _Descricao_ewk
            End Get
            Set(ByVal Value As Field)
                _Descricao_ewk = Value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Every read calls the factory again; nothing is cached here. Sizes follow the column types:
    ''' 20 for Evento_ewk and 255 for Descricao_ewk.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters 	
        Public Shared ReadOnly Property Codigo_ewk As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_ewk", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Evento_ewk As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Evento_ewk", SqlDbType.VarChar, 20)
            End Get
        End Property
        Public Shared ReadOnly Property Descricao_ewk As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_ewk", SqlDbType.VarChar, 255)
            End Get
        End Property
    End Class
	''' <summary>
	''' Column name constants used by the clause classes. Keep them in step with
	''' EventoWebhookColumnNames.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames	
            Public Const Codigo_ewk As String = "Codigo_ewk"
            Public Const Evento_ewk As String = "Evento_ewk"
            Public Const Descricao_ewk As String = "Descricao_ewk"
    End Class
	
    ''' <summary>
    ''' This positions the cursor by index. Index 2 rewinds and moves twice, landing on the third
    ''' row. Index &lt;= 0 only rewinds. Index &gt;= RowCount rewinds and then moves RowCount - 1
    ''' times, stepping to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim x As Integer

        ' On an empty recordset every index reaches this branch, because Index >= 0, and the loop
        ' from 0 to -2 does not run, so the cursor is only rewound.
        If Index >=  MyBase.RowCount Then
            MyBase.Rewind()
            For x = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()

            Next
            Exit Sub
        End If

        If Index <= 0 Then
            MyBase.Rewind()
            Exit Sub
        End If

        MyBase.Rewind()
        For x = 0 To Index - 1
            MyBase.MoveNext()

        Next

    End Sub

    ''' <summary>
    ''' The proxy is created once and registered on the query on first access. Later accesses reuse
    ''' it without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy
                MyBase.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property
    
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Each lookup returns a new JoinClause over the stored JoinParameter. It returns Nothing
        ''' for an unknown alias, so callers must check for Nothing before use.
        ''' </summary>
        Default Public Shadows ReadOnly property Item( ByVal JoinedAlias As String ) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        
        End Property
    End Class

    Private Sub ValidaDados(ByVal objEventoWebhookInfo as EventoWebhookInfo)

        Try
            ValidaDadosNotNull(objEventoWebhookInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_ewk as Integer)


    End Sub

    ''' <summary>
    ''' Only Nothing counts as missing, so an empty string passes. Missing names are joined with
    ''' trailing commas; with both fields Nothing the message is "Evento_ewk,Descricao_ewk,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEventoWebhookInfo as EventoWebhookInfo)
        Dim erro as String = ""
        Try
        If objEventoWebhookInfo.Evento_ewk Is Nothing Then
           erro += "Evento_ewk,"
        End If
        If objEventoWebhookInfo.Descricao_ewk Is Nothing Then
           erro += "Descricao_ewk,"
        End If
        If erro <> "" Then
            Throw New ExceptionValoresInvalidos("", erro)
        End If

            Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upserts into the local recordset. When a row with the Info's key exists, the cursor lands on
    ''' it and its fields are overwritten; otherwise a new row is added. Codigo_ewk is never copied,
    ''' so the identity stays under database control.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEventoWebhookInfo As EventoWebhookInfo)

        Try
            ValidaDados(objEventoWebhookInfo)

            'Caso não exista registro na tabela, entao adiciona novo
            If (MyBase.RowCount <> 0) Then

            ' FindByPrimaryKey is skipped on an empty recordset, where a new row is added
            ' directly.
            MyBase.FindByPrimaryKey(objEventoWebhookInfo)
            If (DefaultView.EOF) Then
                MyBase.AddNew()
            End If

            Else
                MyBase.AddNew()
            End If

            Me.Evento_ewk = objEventoWebhookInfo.Evento_ewk
            Me.Descricao_ewk = objEventoWebhookInfo.Descricao_ewk
        
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns Codigo_ewk as it stands on the Info after MyBase.Insert, so the caller sees the
    ''' generated key only if the base insert writes it back to the Info.
    ''' </summary>
    Public Function Insert(ByVal objEventoWebhookInfo As EventoWebhookInfo) As Int32

        Try
            ValidaDados(objEventoWebhookInfo)
            MyBase.Insert(objEventoWebhookInfo)
            Return objEventoWebhookInfo.Codigo_ewk
        Catch ex As Exception
            Throw
        End Try
    End Function
    
    Public Sub Alter(ByVal objEventoWebhookInfo As EventoWebhookInfo)

        Try
            ValidaDados(objEventoWebhookInfo)
            MyBase.Alter(objEventoWebhookInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info that carries only the key. ValidaDados is not run on this path, so the empty
    ''' Evento_ewk and Descricao_ewk do not block the delete.
    ''' </summary>
    Public Sub Delete(ByVal Codigo_ewk As Int32)

        Try
            ValidaDELETE(Codigo_ewk)
            Dim objEventoWebhookInfo As EventoWebhookInfo = New EventoWebhookInfo()
            'Prepara objeto de deleção do registro pela chave;
            objEventoWebhookInfo.Codigo_ewk = Codigo_ewk
            
            Delete(objEventoWebhookInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first, then removes the matching row from the in-memory
    ''' recordset so it stops showing the deleted record.
    ''' </summary>
    Public Sub Delete(ByVal objEventoWebhookInfo As EventoWebhookInfo)

        Dim objEventoWebhook as new EventoWebhook()
        
        Try
            ValidaDELETE(objEventoWebhookInfo.Codigo_ewk)
            MyBase.Delete(objEventoWebhookInfo)
            'Caso a base esteja vazia, nao executa o filter, do contrario gera excecao;
            If (MyBase.RowCount <> 0) Then
                ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored afterwards, so callers keep their place in the recordset.
                MyBase.ArmazenarPosicaoEFiltro()

                ' The search uses a separate Info holding only the key, so other values on the
                ' caller's Info cannot affect the match.
                Dim objEventoWebhook2 as New EventoWebhookInfo
                objEventoWebhook2.Codigo_ewk = objEventoWebhookInfo.Codigo_ewk
                MyBase.FindByPrimaryKey(objEventoWebhook2)

                'Cada registro no recordset é como se fosse um elemento array.
                'Para exclusao, precisamos do find(posicao)
                If (Not DefaultView.EOF) Then
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    
                    ' Accepting only the current row keeps pending changes on other rows
                    ' untouched.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
            
        Catch ex As Exception
            Throw
        End Try
    End Sub

    'Esta funcao é usada para retornar um objeto Info do elemento para fazer
    'algumas validacoes. Usado em tabelas que já possuem o controle de concorrencia
    Public Function GetInfoData() As EventoWebhookInfo

        Dim objEventoWebhookInfo As New EventoWebhookInfo()
        ' The block is skipped when EOF or BOF is true, which means there is no current
        ' row. In that case the returned Info keeps its default values.
        If (Not DefaultView.EOF AndAlso Not DefaultView.BOF) Then
                ' Codigo_ewk is copied along with the other fields, so the returned Info can
                ' address the same row in Alter or Delete.
                objEventoWebhookInfo.Codigo_ewk = Me.Codigo_ewk
                objEventoWebhookInfo.Evento_ewk = Me.Evento_ewk
                objEventoWebhookInfo.Descricao_ewk = Me.Descricao_ewk
        End If
        
        Return objEventoWebhookInfo

    End Function
End Class
