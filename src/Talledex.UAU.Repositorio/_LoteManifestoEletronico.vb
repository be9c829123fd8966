' Maps the LoteManifestoEletronico table onto an ADO-backed entity whose rows are read and written
' through typed and string properties. Loading runs parameterized SELECT text. Inserts, updates
' and deletes become ADO commands built from the shared Parameters factory, with NumLote_loevtr as
' the identity primary key that the insert reads back through SCOPE_IDENTITY. Where, Aggregate and
' Joins each hand out one lazily created builder per entity, and their column properties register
' conditions or aggregates on the entity's Query. The info-based methods validate a
' LoteManifestoEletronicoInfo, then copy it into the current row or pass it to the base insert,
' alter and delete routines, while GetInfoData copies the current row back out.
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB


''' <summary>
''' Abstract base for the entity. Column names, parameter names, the primary key and the identity
''' field all use the same four spellings, so renaming a column means changing ColumnNames,
''' Parameters, MyFields, the key functions and the join tear-offs together.
''' </summary>
Public MustInherit Class _LoteManifestoEletronico
    Inherits SqlClientEntity

    Public Sub New() 
        ' QuerySource is the table name used in every SQL text built here, and it is the table
        ' argument given to where parameters.
        Me.QuerySource = "LoteManifestoEletronico"
    End Sub

    ''' <summary>
    ''' Overridden only to delegate to the base; the overload taking an info object further down is
    ''' the one that also fills the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub


    Public Function LoadAll() As Boolean
        
        Dim parameters As ListDictionary = Nothing
        ' parameters is passed as Nothing because this text has no placeholders to bind.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
        
    End Function

    ''' <summary>
    ''' Loads the row whose identity key equals NumLote_loevtr and returns the base LoadFromSql
    ''' result unchanged.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal NumLote_loevtr As Integer) As Boolean
    
        Dim parameters As ListDictionary = New ListDictionary()
        Dim sqlAux As String = ""

        ' The dictionary is keyed by the ADO parameter from the shared factory, with the key
        ' passed in as its value.
        parameters.Add(_LoteManifestoEletronico.Parameters.NumLote_loevtr, NumLote_loevtr)
    
        ' The text starts with the parameter declarations produced from the dictionary, so the key
        ' predicate appended later can refer to the named parameter.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' sqlAux is still empty here, so strSQL ends in "WHERE ". The primary key predicate is
        ' fetched on the next line and appended only inside the LoadFromSql call, so both steps
        ' must stay in this order.
        strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlAux
        sqlAux = MyBase.GetWherePrimaryKey()

        ' The final text is declarations, then the SELECT, then the key predicate, with parameters
        ' supplying the declared key's value.
        Return MyBase.LoadFromSql(strSQL + sqlAux, parameters, UAUADODB.CommandTypeEnum.adCmdText)
        
    End Function


#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible wrapper that returns each ColumnNames constant through a read-only property of
    ''' the same name, so COM clients get the column names as properties.
    ''' </summary>
    <ComClass()> Public Class LoteManifestoEletronicoColumnNames
		Public ReadOnly Property NumLote_loevtr() As String  ' Numérico
			Get
				Return _LoteManifestoEletronico.ColumnNames.NumLote_loevtr
			End Get
		End Property
		Public ReadOnly Property DataGeracao_loevtr() As String  ' Datahora
			Get
				Return _LoteManifestoEletronico.ColumnNames.DataGeracao_loevtr
			End Get
		End Property
		Public ReadOnly Property DataEnvio_loevtr() As String  ' Datahora
			Get
				Return _LoteManifestoEletronico.ColumnNames.DataEnvio_loevtr
			End Get
		End Property
		Public ReadOnly Property DataRecepcao_loevtr() As String  ' Datahora
			Get
				Return _LoteManifestoEletronico.ColumnNames.DataRecepcao_loevtr
			End Get
		End Property


    End Class

    Private loteManifestoEletronicoCom As LoteManifestoEletronicoColumnNames
    ''' <summary>
    ''' Creates the wrapper on the first call and returns that same instance on later calls; the
    ''' wrapper keeps no state of its own.
    ''' </summary>
    Public Function ColumnNamesCOM() As LoteManifestoEletronicoColumnNames
        If loteManifestoEletronicoCom Is Nothing Then
            loteManifestoEletronicoCom = New LoteManifestoEletronicoColumnNames()
        End If
        Return loteManifestoEletronicoCom
    End Function

    ''' <summary>
    ''' Each constant equals its database column and its Parameters name without the "@" prefix.
    ''' GetInsertCommand and AddJoinCondition rely on this when they strip "@" to obtain a column
    ''' name.
    ''' </summary>
    <ComVisible(false)> Public Class ColumnNames
        Public Const NumLote_loevtr As String = "NumLote_loevtr"
        Public Const DataGeracao_loevtr As String = "DataGeracao_loevtr"
        Public Const DataEnvio_loevtr As String = "DataEnvio_loevtr"
        Public Const DataRecepcao_loevtr As String = "DataRecepcao_loevtr"
    End Class

#End Region    
    
#Region "Properties" 
    ''' <summary>
    ''' Typed accessor of the current row's identity column. GetField pairs the column's slot in
    ''' fields with its name before the base reads or writes the value.
    ''' </summary>
    Public Overridable Property NumLote_loevtr() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumLote_loevtr, ColumnNames.NumLote_loevtr))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumLote_loevtr, ColumnNames.NumLote_loevtr), value)
        End Set
    End Property

    ''' <summary>
    ''' DataGeracao_loevtr is always copied by AddNew and GetInfoData, and validation rejects an
    ''' info whose value matches the cDate check.
    ''' </summary>
    Public Overridable Property DataGeracao_loevtr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataGeracao_loevtr, ColumnNames.DataGeracao_loevtr))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataGeracao_loevtr, ColumnNames.DataGeracao_loevtr), value)
        End Set
    End Property

    ''' <summary>
    ''' AddNew and GetInfoData test IsColumnNull before writing or reading this date and the
    ''' reception date, treating both as optional.
    ''' </summary>
    Public Overridable Property DataEnvio_loevtr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataEnvio_loevtr, ColumnNames.DataEnvio_loevtr))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataEnvio_loevtr, ColumnNames.DataEnvio_loevtr), value)
        End Set
    End Property

    Public Overridable Property DataRecepcao_loevtr() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataRecepcao_loevtr, ColumnNames.DataRecepcao_loevtr))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataRecepcao_loevtr, ColumnNames.DataRecepcao_loevtr), value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the key. A null column reads as String.Empty, and assigning String.Empty sets
    ''' the column to null. Any other text is converted by SetIntegerAsString and stored through the
    ''' typed setter, so "15" writes 15.
    ''' </summary>
    Public Overridable Property s_NumLote_loevtr() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumLote_loevtr) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumLote_loevtr, ColumnNames.NumLote_loevtr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumLote_loevtr)
            Else
                Me.NumLote_loevtr = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null rule as s_NumLote_loevtr. Non-empty text goes through
    ''' SetDateTimeAsString and then the typed DataGeracao_loevtr setter.
    ''' </summary>
    Public Overridable Property s_DataGeracao_loevtr() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataGeracao_loevtr) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataGeracao_loevtr, ColumnNames.DataGeracao_loevtr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataGeracao_loevtr)
            Else
                Me.DataGeracao_loevtr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataEnvio_loevtr() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataEnvio_loevtr) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataEnvio_loevtr, ColumnNames.DataEnvio_loevtr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataEnvio_loevtr)
            Else
                Me.DataEnvio_loevtr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataRecepcao_loevtr() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataRecepcao_loevtr) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataRecepcao_loevtr, ColumnNames.DataRecepcao_loevtr))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataRecepcao_loevtr)
            Else
                Me.DataRecepcao_loevtr = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property


#End Region    

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality conditions on the entity's Query. It keeps one cached WhereParameter per
    ''' column, and each column property registers its parameter the first time it is read.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		
        ''' <summary>
        ''' Created on first access; the tear-off reaches this clause's entity through its _clause
        ''' field.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter

            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get

        End Property

        ''' <summary>
        ''' Every read of a tear-off property creates and registers a new EQUAL WhereParameter, so
        ''' reading NumLote_loevtr twice here adds two conditions. That allows two conditions on one
        ''' column, unlike the cached properties of WhereClause.
        ''' </summary>
        <ComVisibleAttribute(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
		
            Public ReadOnly Property NumLote_loevtr() As WhereParameter
                Get
                    ' The parameter carries the column name and the ADO parameter from the
                    ' factory, which is called again on each read.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumLote_loevtr, Parameters.NumLote_loevtr, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataGeracao_loevtr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataGeracao_loevtr, Parameters.DataGeracao_loevtr, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEnvio_loevtr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataEnvio_loevtr, Parameters.DataEnvio_loevtr, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRecepcao_loevtr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRecepcao_loevtr, Parameters.DataRecepcao_loevtr, WhereParameter.Operand.EQUAL)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource,where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Caches the tear-off result, so repeated reads return the one condition already on the
        ''' Query instead of adding more.
        ''' </summary>
        Public ReadOnly Property NumLote_loevtr() As WhereParameter 
            Get
                If _NumLote_loevtr_W Is Nothing Then
                    _NumLote_loevtr_W = TearOff.NumLote_loevtr
                End If
                Return _NumLote_loevtr_W
            End Get
        End Property

        Public ReadOnly Property DataGeracao_loevtr() As WhereParameter 
            Get
                If _DataGeracao_loevtr_W Is Nothing Then
                    _DataGeracao_loevtr_W = TearOff.DataGeracao_loevtr
                End If
                Return _DataGeracao_loevtr_W
            End Get
        End Property

        Public ReadOnly Property DataEnvio_loevtr() As WhereParameter 
            Get
                If _DataEnvio_loevtr_W Is Nothing Then
                    _DataEnvio_loevtr_W = TearOff.DataEnvio_loevtr
                End If
                Return _DataEnvio_loevtr_W
            End Get
        End Property

        Public ReadOnly Property DataRecepcao_loevtr() As WhereParameter 
            Get
                If _DataRecepcao_loevtr_W Is Nothing Then
                    _DataRecepcao_loevtr_W = TearOff.DataRecepcao_loevtr
                End If
                Return _DataRecepcao_loevtr_W
            End Get
        End Property

        ''' <summary>
        ''' Clears both the cached parameters and the Query's where list. Clearing only the cache
        ''' would leave old conditions in force. Flushing only the Query would leave cached objects
        ''' that the next read returns without registering them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumLote_loevtr_W = Nothing
            _DataGeracao_loevtr_W = Nothing
            _DataEnvio_loevtr_W = Nothing
            _DataRecepcao_loevtr_W = Nothing
                _entity.Query.FlushWhereParameters()

        End Sub
	
        Private _NumLote_loevtr_W As WhereParameter = Nothing
        Private _DataGeracao_loevtr_W As WhereParameter = Nothing
        Private _DataEnvio_loevtr_W As WhereParameter = Nothing
        Private _DataRecepcao_loevtr_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access, so cached parameters persist across
    ''' calls until WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            
            Return _whereClause
        End Get
    End Property	
	
    Private _whereClause As WhereClause = Nothing	
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirror of WhereClause for aggregates: each column property adds an AggregateParameter to the
    ''' Query, cached per column here and uncached through TearOff.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		
        Public ReadOnly Property TearOff As TearOffAggregateParameter

            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get

        End Property

        <ComVisibleAttribute(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
		
            Public ReadOnly Property NumLote_loevtr() As AggregateParameter
                Get
                    ' Unlike the where parameters, no operand or table name is passed; only the
                    ' column name and the factory parameter are given.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumLote_loevtr, Parameters.NumLote_loevtr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataGeracao_loevtr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataGeracao_loevtr, Parameters.DataGeracao_loevtr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEnvio_loevtr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataEnvio_loevtr, Parameters.DataEnvio_loevtr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRecepcao_loevtr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRecepcao_loevtr, Parameters.DataRecepcao_loevtr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        Public ReadOnly Property NumLote_loevtr() As AggregateParameter 
            Get
                If _NumLote_loevtr_W Is Nothing Then
                    _NumLote_loevtr_W = TearOff.NumLote_loevtr
                End If
                Return _NumLote_loevtr_W
            End Get
        End Property

        Public ReadOnly Property DataGeracao_loevtr() As AggregateParameter 
            Get
                If _DataGeracao_loevtr_W Is Nothing Then
                    _DataGeracao_loevtr_W = TearOff.DataGeracao_loevtr
                End If
                Return _DataGeracao_loevtr_W
            End Get
        End Property

        Public ReadOnly Property DataEnvio_loevtr() As AggregateParameter 
            Get
                If _DataEnvio_loevtr_W Is Nothing Then
                    _DataEnvio_loevtr_W = TearOff.DataEnvio_loevtr
                End If
                Return _DataEnvio_loevtr_W
            End Get
        End Property

        Public ReadOnly Property DataRecepcao_loevtr() As AggregateParameter 
            Get
                If _DataRecepcao_loevtr_W Is Nothing Then
                    _DataRecepcao_loevtr_W = TearOff.DataRecepcao_loevtr
                End If
                Return _DataRecepcao_loevtr_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregates and flushes them from the Query, for the same reason
        ''' WhereClauseReset does both.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _NumLote_loevtr_W = Nothing
        _DataGeracao_loevtr_W = Nothing
        _DataEnvio_loevtr_W = Nothing
        _DataRecepcao_loevtr_W = Nothing
            _entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _NumLote_loevtr_W As AggregateParameter = Nothing
        Private _DataGeracao_loevtr_W As AggregateParameter = Nothing
        Private _DataEnvio_loevtr_W As AggregateParameter = Nothing
        Private _DataRecepcao_loevtr_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created once per entity on first access, so the cached aggregate parameters stay attached to
    ''' this entity's Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            
            Return _aggregateClause
        End Get
    End Property	
	
    Private _aggregateClause As AggregateClause = Nothing	
#End Region	

    ''' <summary>
    ''' Builds the INSERT for one row. Every parameter except the identity key becomes a bracketed
    ''' column and a "?" marker. The key becomes an output parameter filled by SCOPE_IDENTITY, which
    ''' SQL Server returns for the identity value generated in the current scope.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim campos As StringBuilder = New StringBuilder
        Dim valores As StringBuilder = New StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        Dim param As Parameter
        
        ' With the parameters appended by CreateParameters, the loop yields
        ' "[DataGeracao_loevtr],[DataEnvio_loevtr],[DataRecepcao_loevtr]," and "?,?,?,";
        ' ToString(0, Length - 1) below cuts each trailing comma.
        For Each param In cmd.Parameters
            ' Parameters are compared by name because the shared property calls the factory on
            ' every read.
            If param.Name <> Parameters.NumLote_loevtr.Name Then
                campos.Append("[")
                campos.Append(param.Name.Replace("@",""))
                campos.Append("],")
                valores.Append("?,")
            End If
        Next

        Dim myParam As Parameter = New Parameter
        ' Looks up the key parameter already held by the command, so the output direction is set
        ' on the instance the command will actually bind.
        myParam = cmd.Parameters(Parameters.NumLote_loevtr.Name)
        myParam.Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
        ' ADO binds "?" markers by position. The three value markers therefore take the three
        ' dates, and the fourth marker, in the SELECT, takes NumLote_loevtr, which
        ' CreateParameters appends last. For example: "INSERT INTO [LoteManifestoEletronico]
        ' ([DataGeracao_loevtr],[DataEnvio_loevtr],[DataRecepcao_loevtr]) VALUES (?,?,?)  SELECT ?
        ' = SCOPE_IDENTITY()".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
                New Object() {Me.QuerySource, campos.ToString(0,campos.Length-1), _
                valores.ToString(0, valores.Length-1), "?"})
        
        Return cmd
	
    End Function
	
    ''' <summary>
    ''' The update uses the same four parameters, including the key, and takes its SQL text from the
    ''' base GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)            
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    
    End Function
	
    ''' <summary>
    ''' The delete needs only the key parameter. Its text is the parameter declarations followed by
    ''' the primary key predicate from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim campos As StringBuilder = New StringBuilder
        Dim cmd As New UAUADODB.Command()
        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumLote_loevtr)
            
    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

	Return cmd
	
    End Function     

   ''' <summary>
   ''' Appends the three dates before the key; GetInsertCommand depends on this order for its
   ''' positional markers, so reordering would bind the key to a value slot.
   ''' </summary>
   Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(Parameters.DataGeracao_loevtr)	
	
		cmd.Parameters.Append(Parameters.DataEnvio_loevtr)	
	
		cmd.Parameters.Append(Parameters.DataRecepcao_loevtr)	
	
		cmd.Parameters.Append(Parameters.NumLote_loevtr)	
	
	
    End Sub
	
    ''' <summary>
    ''' Single-column key, the same column that GetIdentityField names.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim list As String() = {"NumLote_loevtr"}
        Return list
    End Function

    ''' <summary>
    ''' Identity column whose generated value the insert command reads back through SCOPE_IDENTITY.
    ''' </summary>
    protected Overrides Function GetIdentityField() As string
        return "NumLote_loevtr"
    End Function
	
#Region "Source Column"
    ''' <summary>
    ''' Parameter factory. Each property calls CriaADODBAParameter with the "@" column name and its
    ''' SQL type, and the commands, loads, where, aggregate and join builders all draw from it.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class Parameters
		
	    Public Shared ReadOnly Property NumLote_loevtr As Parameter
		    Get
			    Return UAUADODBUtil.CriaADODBAParameter("@NumLote_loevtr", SqlDbType.Int, 0)
		    End Get
	    End Property	
		
	    Public Shared ReadOnly Property DataGeracao_loevtr As Parameter
		    Get
			    Return UAUADODBUtil.CriaADODBAParameter("@DataGeracao_loevtr", SqlDbType.DateTime, 0)
		    End Get
	    End Property	
		
	    Public Shared ReadOnly Property DataEnvio_loevtr As Parameter
		    Get
			    Return UAUADODBUtil.CriaADODBAParameter("@DataEnvio_loevtr", SqlDbType.DateTime, 0)
		    End Get
	    End Property	
		
	    Public Shared ReadOnly Property DataRecepcao_loevtr As Parameter
		    Get
			    Return UAUADODBUtil.CriaADODBAParameter("@DataRecepcao_loevtr", SqlDbType.DateTime, 0)
		    End Get
	    End Property	
		
    End Class
#End Region	

#Region "Aye Aye (ADO EnterAsp.Net Emulator)"

    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward Index times, so the cost grows with
    ''' Index. With 5 rows, Index 2 stops on the third row. Index 0 or below stays on the first row.
    ''' Index 5 or more steps RowCount - 1 times, which moves to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)
        Dim i As Integer
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub	

#End Region	

#Region "Joins"
    ''' <summary>
    ''' Creates the JoinsProxy on first read and registers it with the Query at that moment, so
    ''' joins added through it belong to this entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
    Get
		if _joins Is Nothing  Then
			_joins = new JoinsProxy()
			me.Query.SetJoins(_joins)
		end if
		
		return _joins
    End Get
    End Property
	
	Private _joins As JoinsProxy = Nothing	
	

	''' <summary>
	''' Wraps one JoinParameter, which holds the conditions and result columns. Two JoinClause
	''' objects over the same alias therefore see the same conditions, and only the cached column
	''' properties are per wrapper.
	''' </summary>
	<ComVisibleAttribute(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
		
        Public ReadOnly Property TearOff As TearOffJoinParameter

            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get

        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result, delegating to the wrapped
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName as String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears the stored conditions and the cached ones together, so later reads of the column
        ''' properties create fresh conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumLote_loevtr_J = Nothing
            _DataGeracao_loevtr_J = Nothing
            _DataEnvio_loevtr_J = Nothing
            _DataRecepcao_loevtr_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.EQUAL) As JoinCondition

            Dim FromColumn as String
            Dim joincondparam as JoinCondition
            If FromJoinClause Is Nothing Then
                FromColumn = ColumnParameter.Name.Replace("@","")
            Else
                FromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If
			
            If _joinparameter.JoinConditions.ContainsKey(FromColumn) Then
                joincondparam = _joinparameter.JoinConditions(FromColumn)
            Else
                joincondparam = New JoinCondition(FromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(joincondparam)
            End If
			
            return joincondparam
			
        End Function
        ''' <summary>
        ''' Cached per JoinClause. JoinsProxy hands out a new JoinClause on each lookup, so this
        ''' cache lasts only while the caller keeps the wrapper, but the tear-off still finds the
        ''' stored condition by key.
        ''' </summary>
        Public ReadOnly Property NumLote_loevtr() As JoinCondition
            Get
                If _NumLote_loevtr_J Is Nothing Then
                    _NumLote_loevtr_J = TearOff.NumLote_loevtr
                End If
                Return _NumLote_loevtr_J
            End Get
        End Property

        Public ReadOnly Property DataGeracao_loevtr() As JoinCondition
            Get
                If _DataGeracao_loevtr_J Is Nothing Then
                    _DataGeracao_loevtr_J = TearOff.DataGeracao_loevtr
                End If
                Return _DataGeracao_loevtr_J
            End Get
        End Property

        Public ReadOnly Property DataEnvio_loevtr() As JoinCondition
            Get
                If _DataEnvio_loevtr_J Is Nothing Then
                    _DataEnvio_loevtr_J = TearOff.DataEnvio_loevtr
                End If
                Return _DataEnvio_loevtr_J
            End Get
        End Property

        Public ReadOnly Property DataRecepcao_loevtr() As JoinCondition
            Get
                If _DataRecepcao_loevtr_J Is Nothing Then
                    _DataRecepcao_loevtr_J = TearOff.DataRecepcao_loevtr
                End If
                Return _DataRecepcao_loevtr_J
            End Get
        End Property

		
        Private _NumLote_loevtr_J As JoinCondition = Nothing
        Private _DataGeracao_loevtr_J As JoinCondition = Nothing
        Private _DataEnvio_loevtr_J As JoinCondition = Nothing
        Private _DataRecepcao_loevtr_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
		
		''' <summary>
		''' Looks up each column's condition by its bare name and creates it, tagged with the
		''' LoteManifestoEletronico table, only when it is missing, so reads here never add
		''' duplicates.
		''' </summary>
		<ComVisibleAttribute(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
					
            Public ReadOnly Property NumLote_loevtr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("NumLote_loevtr") = False) Then
                        where = new JoinCondition("NumLote_loevtr", _LoteManifestoEletronico.Parameters.NumLote_loevtr, "", WhereParameter.Operand.EQUAL, False, nothing, "LoteManifestoEletronico")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions.Item("NumLote_loevtr")
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataGeracao_loevtr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("DataGeracao_loevtr") = False) Then
                        where = new JoinCondition("DataGeracao_loevtr", _LoteManifestoEletronico.Parameters.DataGeracao_loevtr, "", WhereParameter.Operand.EQUAL, False, nothing, "LoteManifestoEletronico")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions.Item("DataGeracao_loevtr")
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataEnvio_loevtr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("DataEnvio_loevtr") = False) Then
                        where = new JoinCondition("DataEnvio_loevtr", _LoteManifestoEletronico.Parameters.DataEnvio_loevtr, "", WhereParameter.Operand.EQUAL, False, nothing, "LoteManifestoEletronico")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions.Item("DataEnvio_loevtr")
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataRecepcao_loevtr() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If (_clause.JoinConditions.ContainsKey("DataRecepcao_loevtr") = False) Then
                        where = new JoinCondition("DataRecepcao_loevtr", _LoteManifestoEletronico.Parameters.DataRecepcao_loevtr, "", WhereParameter.Operand.EQUAL, False, nothing, "LoteManifestoEletronico")
                        _clause.AddJoinCondition(where)
                    Else
                        where = _clause.JoinConditions.Item("DataRecepcao_loevtr")
                    End If
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
    End Class


	<ComVisibleAttribute(False)>
    Public Class JoinsProxy 
        Inherits DynamicQuery.ListJoinsParameter


        ''' <summary>
        ''' Returns a new JoinClause around the stored JoinParameter for the alias, or Nothing when
        ''' the alias is not present, so callers must check for Nothing.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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
	
#Region "Interface Methods"
    ''' <summary>
    ''' Runs the not-null checks; the bare Throw rethrows the exception with its original stack
    ''' trace.
    ''' </summary>
    Private Sub ValidaDados(objLoteManifestoEletronicoInfo As LoteManifestoEletronicoInfo)
    	Try
    		ValidaDadosNotNull(objLoteManifestoEletronicoInfo)
    	Catch ex As Exception
    		Throw
    	End Try
    End Sub
    Private Sub ValidaDELETE(NumLote_loevtr as Integer) 
    
    End Sub
    ''' <summary>
    ''' Collects the names of required columns that count as unset into a comma-separated list and
    ''' throws ExceptionValoresInvalidos carrying that list. Only DataGeracao_loevtr is checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objLoteManifestoEletronicoInfo As LoteManifestoEletronicoInfo)
    	Dim strJaValida As String = ""
    	Try
    		' A date equal to the value cDate produces from this text is treated as missing, and
    		' its name is added with a trailing comma.
    		If objLoteManifestoEletronicoInfo.DataGeracao_loevtr = cDate("#12:00:00 AM#") Then strJaValida += "DataGeracao_loevtr,"
    		if strJaValida <> "" Then
    			Throw New ExceptionValoresInvalidos("", strJaValida)
    		End If
    	Catch ex As Exception
    		Throw
    	End Try
    End Sub	

    ''' <summary>
    ''' Writes the info into the loaded rowset without saving it. When rows are loaded,
    ''' FindByPrimaryKey looks for the info's key: if none is found a new row is added, otherwise
    ''' the found row is overwritten. With no rows a new row is always added. The key itself is
    ''' never copied.
    ''' </summary>
    Public Overloads Sub AddNew(objLoteManifestoEletronicoInfo As LoteManifestoEletronicoInfo)
    	Try
    	    ValidaDados(objLoteManifestoEletronicoInfo)
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objLoteManifestoEletronicoInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Me.DataGeracao_loevtr = objLoteManifestoEletronicoInfo.DataGeracao_loevtr
            ' The optional dates carry over the info's null state, setting the column null rather
            ' than copying whatever date the info holds.
            If objLoteManifestoEletronicoInfo.IsColumnNull( objLoteManifestoEletronicoInfo.ColumnNames().DataEnvio_loevtr) Then
                MyBase.SetColumnNull(objLoteManifestoEletronicoInfo.ColumnNames().DataEnvio_loevtr)
            Else
                Me.DataEnvio_loevtr = objLoteManifestoEletronicoInfo.DataEnvio_loevtr
            End If
            If objLoteManifestoEletronicoInfo.IsColumnNull( objLoteManifestoEletronicoInfo.ColumnNames().DataRecepcao_loevtr) Then
                MyBase.SetColumnNull(objLoteManifestoEletronicoInfo.ColumnNames().DataRecepcao_loevtr)
            Else
                Me.DataRecepcao_loevtr = objLoteManifestoEletronicoInfo.DataRecepcao_loevtr
            End If
    	Catch ex As Exception
    		Throw
    	End Try
    End Sub

    ''' <summary>
    ''' Validates the info, hands it to the base Insert and returns the key read from the info
    ''' afterwards.
    ''' </summary>
    Public Function Insert(objLoteManifestoEletronicoInfo As LoteManifestoEletronicoInfo) As Integer
    	Try
    	ValidaDados(objLoteManifestoEletronicoInfo)
    	MyBase.Insert(objLoteManifestoEletronicoInfo)
    	Return objLoteManifestoEletronicoInfo.numLote_loevtr
    	Catch ex As Exception
    		Throw
    	End Try
    End Function

	''' <summary>
	''' Validates the info, then lets the base Alter update the stored row from it.
	''' </summary>
	Public Sub Alter(objLoteManifestoEletronicoInfo As LoteManifestoEletronicoInfo)
    	Try
    	ValidaDados(objLoteManifestoEletronicoInfo)
    	MyBase.Alter(objLoteManifestoEletronicoInfo)
    	Catch ex As Exception
    		Throw
    	End Try
    End Sub
	
    ''' <summary>
    ''' Builds an info holding only the key and delegates to the info overload, so both delete paths
    ''' run the same steps.
    ''' </summary>
    Public Sub Delete(NumLote_loevtr As Integer )
    	Try 
    	ValidaDELETE(NumLote_loevtr)
    	Dim objLoteManifestoEletronicoInfo As LoteManifestoEletronicoInfo = New LoteManifestoEletronicoInfo
    		objLoteManifestoEletronicoInfo.numLote_loevtr = NumLote_loevtr
    	Delete(objLoteManifestoEletronicoInfo)
    	Catch ex As Exception
    		Throw
    	End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base, then removes the matching row from the loaded rowset as well.
    ''' </summary>
    Public Sub Delete(objLoteManifestoEletronicoInfo As LoteManifestoEletronicoInfo)
        Dim sg_recordset As LoteManifestoEletronico = New LoteManifestoEletronico
        Try
            ValidaDELETE(objLoteManifestoEletronicoInfo.numLote_loevtr)
            MyBase.Delete(objLoteManifestoEletronicoInfo)

            'Faço esse tratamento para forçar o Commit da Transação, pois para algumas chamadas
            'do Delete, a Transação é inciada encima do Find nas uns casos, em outros nas sobrecargas
            'e nas outros a Transação nem é a utilizada. 
            If (MyBase.RowCount <> 0) Then
                ' Position and filter are saved because FindByPrimaryKey moves the cursor;
                ' RestaurarPosicaoFiltro puts both back after the row is gone.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a new info that carries only the key.
                Dim objLoteManifestoEletronico As LoteManifestoEletronicoInfo = New LoteManifestoEletronicoInfo
                objLoteManifestoEletronico.NumLote_loevtr = objLoteManifestoEletronicoInfo.NumLote_loevtr
                MyBase.FindByPrimaryKey(objLoteManifestoEletronico)
                If Not Me.DefaultView.EOF Then
                    ' Deletes the current row and accepts only that change, so other pending edits
                    ' in the rowset are not accepted here.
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
    ''' Copies the current row into a new info. The two optional dates are copied only when not
    ''' null, leaving them unset in the info.
    ''' </summary>
    Public Function GetInfoData() As LoteManifestoEletronicoInfo
        Dim objLoteManifestoEletronicoInfo As LoteManifestoEletronicoInfo = New LoteManifestoEletronicoInfo
        ' With no current row, where BOF or EOF holds, an info object with no values copied is
        ' returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objLoteManifestoEletronicoInfo.NumLote_loevtr = Me.NumLote_loevtr
            objLoteManifestoEletronicoInfo.DataGeracao_loevtr = Me.DataGeracao_loevtr
            If Not MyBase.IsColumnNull(_LoteManifestoEletronico.ColumnNames.DataEnvio_loevtr) Then
                objLoteManifestoEletronicoInfo.DataEnvio_loevtr = Me.DataEnvio_loevtr
            End If
            If Not MyBase.IsColumnNull(_LoteManifestoEletronico.ColumnNames.DataRecepcao_loevtr) Then
                objLoteManifestoEletronicoInfo.DataRecepcao_loevtr = Me.DataRecepcao_loevtr
            End If
        End If
        Return objLoteManifestoEletronicoInfo
    End Function


	
#End Region    

#Region "Properties Column"

        ''' <summary>
        ''' One Field slot per column, passed to GetField by every typed accessor; the slots start
        ''' as Nothing.
        ''' </summary>
        Private fields As new MyFields()
        
        Private Class MyFields
            Public Property NumLote_loevtr As Field
            Public Property DataGeracao_loevtr As Field
            Public Property DataEnvio_loevtr As Field
            Public Property DataRecepcao_loevtr As Field

        End Class

#End Region
	

End Class
