' Maps the UsrPermEmailCorporativo table onto a SqlClientEntity. The table has four columns, and
' its key is EmailRemetente_upec plus Usr_upec. Each column is read and written as a typed
' property and as a string property on the current row of the loaded rows. Nested builder classes
' add where, aggregate and join parameters to the entity's Query the first time their properties
' are read. Load and delete SQL text is a parameter declaration prefix followed by the statement,
' with the key clause taken from GetWherePrimaryKey. The AddNew, Insert and Alter overloads that
' take an UsrPermEmailCorporativoInfo validate it first, and Delete also removes the matching
' loaded row.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _UsrPermEmailCorporativo
    Inherits SqlClientEntity


#Region "Estruturas de Repetição"

    ''' <summary>
    ''' Every property read calls CriaADODBAParameter again with the name, SQL type and size: 150
    ''' characters for the e-mail, 8 for the two user columns and 0 for the date. Nothing is cached
    ''' in this class, so each caller works with whatever that call returns.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property EmailRemetente_upec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmailRemetente_upec", SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property Usr_upec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Usr_upec", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_upec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_upec", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_upec() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_upec", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Instance counterpart of ColumnNames for COM clients, which reach it through ColumnNamesCOM.
    ''' Each property returns the same string as the matching constant.
    ''' </summary>
    <ComClass()> _
    Public Class UsrPermEmailCorporativoColumnNames

        Public Sub New()

        End Sub

        Public ReadOnly Property EmailRemetente_upec() As String
            Get
                Return "EmailRemetente_upec"
            End Get
        End Property
        Public ReadOnly Property Usr_upec() As String
            Get
                Return "Usr_upec"
            End Get
        End Property
        Public ReadOnly Property DataCad_upec() As String
            Get
                Return "DataCad_upec"
            End Get
        End Property
        Public ReadOnly Property UsrCad_upec() As String
            Get
                Return "UsrCad_upec"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants are the keys used for field lookup, where and aggregate parameters, join
    ''' conditions, IsColumnNull/SetColumnNull and the primary key list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const EmailRemetente_upec As String = "EmailRemetente_upec"
        Public Const Usr_upec As String = "Usr_upec"
        Public Const DataCad_upec As String = "DataCad_upec"
        Public Const UsrCad_upec As String = "UsrCad_upec"

    End Class


    ''' <summary>
    ''' Holds one Field slot per column. Each typed property hands its slot and column name together
    ''' to GetField.
    ''' </summary>
    Private Class MyFields
        Public Property EmailRemetente_upec As UAUADODB.Field
        Public Property Usr_upec As UAUADODB.Field
        Public Property DataCad_upec As UAUADODB.Field
        Public Property UsrCad_upec As UAUADODB.Field
    End Class

    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then kept, so every cached property below goes through the same
        ''' tear-off object.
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
        ''' Each read of a property here builds a new equality WhereParameter and adds it to the
        ''' entity's Query at once. Reading Usr_upec twice therefore adds two conditions on that
        ''' column, which is how two filters on one column are expressed.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
	
            Public ReadOnly Property EmailRemetente_upec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmailRemetente_upec, Parameters.EmailRemetente_upec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Usr_upec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Usr_upec, Parameters.Usr_upec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_upec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_upec, Parameters.DataCad_upec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_upec() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_upec, Parameters.UsrCad_upec, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Only the first read goes through the tear-off and adds the condition. Later reads return
        ''' the same WhereParameter, so its value can be set repeatedly without adding the filter
        ''' again.
        ''' </summary>
        Public ReadOnly Property EmailRemetente_upec() As WhereParameter 
            Get
                If _EmailRemetente_upec_W Is Nothing Then
                    _EmailRemetente_upec_W = TearOff.EmailRemetente_upec
                End If
                Return _EmailRemetente_upec_W
            End Get
        End Property

        Public ReadOnly Property Usr_upec() As WhereParameter 
            Get
                If _Usr_upec_W Is Nothing Then
                    _Usr_upec_W = TearOff.Usr_upec
                End If
                Return _Usr_upec_W
            End Get
        End Property

        Public ReadOnly Property DataCad_upec() As WhereParameter 
            Get
                If _DataCad_upec_W Is Nothing Then
                    _DataCad_upec_W = TearOff.DataCad_upec
                End If
                Return _DataCad_upec_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_upec() As WhereParameter 
            Get
                If _UsrCad_upec_W Is Nothing Then
                    _UsrCad_upec_W = TearOff.UsrCad_upec
                End If
                Return _UsrCad_upec_W
            End Get
        End Property

        Private _EmailRemetente_upec_W As WhereParameter = Nothing
        Private _Usr_upec_W As WhereParameter = Nothing
        Private _DataCad_upec_W As WhereParameter = Nothing
        Private _UsrCad_upec_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and the Query's where list together. Clearing only one side
        ''' would leave these properties returning parameters that are no longer in the query, or
        ''' skipping filters that were flushed.
        ''' </summary>
        Public Sub WhereClauseReset()

        _EmailRemetente_upec_W = Nothing
        _Usr_upec_W = Nothing
        _DataCad_upec_W = Nothing
        _UsrCad_upec_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As  TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Same pattern as WhereClause, but parameters go to the Query's aggregate list and carry no
    ''' operand.
    ''' </summary>
    <ComVisible(False)> _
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

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read adds a new AggregateParameter for the column. The cached properties below
            ''' add it only once until AggregateClauseReset.
            ''' </summary>
            Public ReadOnly Property EmailRemetente_upec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmailRemetente_upec, Parameters.EmailRemetente_upec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Usr_upec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Usr_upec, Parameters.Usr_upec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_upec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_upec, Parameters.DataCad_upec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_upec() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_upec, Parameters.UsrCad_upec)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        Public ReadOnly Property EmailRemetente_upec() As AggregateParameter 
            Get
                If _EmailRemetente_upec_W Is Nothing Then
                    _EmailRemetente_upec_W = TearOff.EmailRemetente_upec
                End If
                Return _EmailRemetente_upec_W
            End Get
        End Property

        Public ReadOnly Property Usr_upec() As AggregateParameter 
            Get
                If _Usr_upec_W Is Nothing Then
                    _Usr_upec_W = TearOff.Usr_upec
                End If
                Return _Usr_upec_W
            End Get
        End Property

        Public ReadOnly Property DataCad_upec() As AggregateParameter 
            Get
                If _DataCad_upec_W Is Nothing Then
                    _DataCad_upec_W = TearOff.DataCad_upec
                End If
                Return _DataCad_upec_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_upec() As AggregateParameter 
            Get
                If _UsrCad_upec_W Is Nothing Then
                    _UsrCad_upec_W = TearOff.UsrCad_upec
                End If
                Return _UsrCad_upec_W
            End Get
        End Property

        Private _EmailRemetente_upec_W As AggregateParameter = Nothing
        Private _Usr_upec_W As AggregateParameter = Nothing
        Private _DataCad_upec_W As AggregateParameter = Nothing
        Private _UsrCad_upec_W As AggregateParameter = Nothing


        ''' <summary>
        ''' Clears the cached aggregate parameters together with the Query's aggregate list, for the
        ''' same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _EmailRemetente_upec_W = Nothing
        _Usr_upec_W = Nothing
        _DataCad_upec_W = Nothing
        _UsrCad_upec_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class


    ''' <summary>
    ''' Wraps one JoinParameter. JoinsProxy creates a new JoinClause on every lookup, so the cached
    ''' conditions below last only as long as the caller keeps that JoinClause object.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause


        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off works directly on the wrapped JoinParameter, not on this JoinClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions and the cached fields together. The next property read then
        ''' creates and registers a new condition instead of returning one that is no longer in the
        ''' list.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._EmailRemetente_upec_J = Nothing
            Me._Usr_upec_J = Nothing
            Me._DataCad_upec_J = Nothing
            Me._UsrCad_upec_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim objCondition As Talledex.UAU.DAL.JoinCondition
            Dim FromColumnName As String

            'Coleta o Nome do Alias da Tabela a qual aplicará o Join
            If FromJoinClause Is Nothing
                FromColumnName = Replace(ColumnParameter.Name,"@", "")
            Else
                FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & Replace(ColumnParameter.Name,"@","") & "]"
            End If
            If Me._joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
                objCondition = Me._joinparameter.JoinConditions.Item(FromColumnName)
            Else
                objCondition = New Talledex.UAU.DAL.JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(objCondition)
            End If
            Return objCondition
        End Function


        ''' <summary>
        ''' The first read fetches the condition from the tear-off; later reads return the same
        ''' object until ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property EmailRemetente_upec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _EmailRemetente_upec_J Is Nothing Then
                    _EmailRemetente_upec_J = TearOff.EmailRemetente_upec
                End If

                Return _EmailRemetente_upec_J
            End Get
        End Property

        Public ReadOnly Property Usr_upec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Usr_upec_J Is Nothing Then
                    _Usr_upec_J = TearOff.Usr_upec
                End If

                Return _Usr_upec_J
            End Get
        End Property

        Public ReadOnly Property DataCad_upec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_upec_J Is Nothing Then
                    _DataCad_upec_J = TearOff.DataCad_upec
                End If

                Return _DataCad_upec_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_upec() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrCad_upec_J Is Nothing Then
                    _UsrCad_upec_J = TearOff.UsrCad_upec
                End If

                Return _UsrCad_upec_J
            End Get
        End Property

        Private _EmailRemetente_upec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Usr_upec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCad_upec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrCad_upec_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Keys conditions by the plain column name and reuses an existing one, like
        ''' AddJoinCondition when no FromJoinClause is given. For example, AddJoinCondition(Nothing,
        ''' Parameters.Usr_upec) and TearOff.Usr_upec both resolve to key "Usr_upec" and so to the
        ''' same condition. New conditions made here also pass "UsrPermEmailCorporativo" as the last
        ''' argument.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter


            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property EmailRemetente_upec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    'Checa Condições Existentes
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.EmailRemetente_upec) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.EmailRemetente_upec)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.EmailRemetente_upec,Parameters.EmailRemetente_upec,"",WhereParameter.Operand.Equal,False,Nothing,"UsrPermEmailCorporativo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Usr_upec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    'Checa Condições Existentes
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Usr_upec) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Usr_upec)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Usr_upec,Parameters.Usr_upec,"",WhereParameter.Operand.Equal,False,Nothing,"UsrPermEmailCorporativo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_upec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    'Checa Condições Existentes
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_upec) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_upec)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_upec,Parameters.DataCad_upec,"",WhereParameter.Operand.Equal,False,Nothing,"UsrPermEmailCorporativo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_upec() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition

                    'Checa Condições Existentes
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_upec) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_upec)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_upec,Parameters.UsrCad_upec,"",WhereParameter.Operand.Equal,False,Nothing,"UsrPermEmailCorporativo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' The indexer returns Nothing for an alias that is not in the list, so callers must check the
    ''' result before using it.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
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

    ''' <summary>
    ''' Shared by all typed properties as the source of their Field slots.
    ''' </summary>
    Private fields As New MyFields()
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource names the table in every SQL text built below and is passed along with each
    ''' where parameter.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "UsrPermEmailCorporativo"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
        
    End Sub


    ''' <summary>
    ''' Takes no parameters, so Nothing is passed in place of a parameter list. Every row and column
    ''' of the table is loaded.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parms As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal EmailRemetente_upec As String, ByVal Usr_upec As String) As Boolean
        Dim parms As ListDictionary = New ListDictionary()
        Dim whereSQL As String = ""
        Dim strSQL As String = ""

        ' Values are added in key order, EmailRemetente_upec then Usr_upec, which is the same
        ' order GetPrimaryKeyFields returns.
        parms.Add(_UsrPermEmailCorporativo.Parameters.EmailRemetente_upec, EmailRemetente_upec)
        parms.Add(_UsrPermEmailCorporativo.Parameters.Usr_upec, Usr_upec)

        ' The text starts with the declarations built from parms. whereSQL is still empty when the
        ' SELECT is appended, and the key clause from GetWherePrimaryKey is joined on only in the
        ' LoadFromSql call. The final text is declarations + "SELECT * FROM
        ' [UsrPermEmailCorporativo] WHERE " + key clause.
        strSQL = UAUADODBUtil.CriaDeclaracaoParametros(parms)

        strSQL = strSQL & "SELECT * FROM [" +  Me.QuerySource + "] WHERE " + whereSQL

        whereSQL = MyBase.GetWherePrimaryKey

        Return MyBase.LoadFromSql(strSQL + whereSQL, parms, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Private auf As UsrPermEmailCorporativoColumnNames
    ''' <summary>
    ''' Creates one column-name object per entity on first call and returns that same one
    ''' afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As UsrPermEmailCorporativoColumnNames

        If auf Is Nothing Then
            auf = new UsrPermEmailCorporativoColumnNames()    			
        End If
            return auf
    End Function


    ''' <summary>
    ''' The typed properties read and write the current row through GetField, using the column's
    ''' Field slot and name.
    ''' </summary>
    Public Overridable Property EmailRemetente_upec() As String
        Get 
            Return MyBase.GetString(MyBase.GetField(fields.EmailRemetente_upec, ColumnNames.EmailRemetente_upec))
        End Get
        Set(ByVal Value As String) 
            MyBase.SetString(MyBase.GetField(fields.EmailRemetente_upec, ColumnNames.EmailRemetente_upec), Value)            
        End Set
    End Property
    Public Overridable Property Usr_upec() As String
        Get 
            Return MyBase.GetString(MyBase.GetField(fields.Usr_upec, ColumnNames.Usr_upec))
        End Get
        Set(ByVal Value As String) 
            MyBase.SetString(MyBase.GetField(fields.Usr_upec, ColumnNames.Usr_upec), Value)            
        End Set
    End Property
    Public Overridable Property DataCad_upec() As DateTime
        Get 
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_upec, ColumnNames.DataCad_upec))
        End Get
        Set(ByVal Value As DateTime) 
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_upec, ColumnNames.DataCad_upec), Value)            
        End Set
    End Property
    Public Overridable Property UsrCad_upec() As String
        Get 
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_upec, ColumnNames.UsrCad_upec))
        End Get
        Set(ByVal Value As String) 
            MyBase.SetString(MyBase.GetField(fields.UsrCad_upec, ColumnNames.UsrCad_upec), Value)            
        End Set
    End Property

    ''' <summary>
    ''' A null column reads as String.Empty, and assigning String.Empty stores null, so an empty
    ''' string and null are not told apart. Other text passes through SetStringAsString and then the
    ''' typed setter.
    ''' </summary>
    Public Overridable Property s_EmailRemetente_upec() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.EmailRemetente_upec) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.EmailRemetente_upec, ColumnNames.EmailRemetente_upec))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.EmailRemetente_upec)
            Else
                Me.EmailRemetente_upec = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Usr_upec() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Usr_upec) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Usr_upec, ColumnNames.Usr_upec))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Usr_upec)
            Else
                Me.Usr_upec = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning "" stores null. Any other text is converted by SetDateTimeAsString and stored
    ''' through the DataCad_upec setter, and reading a non-null value formats it back with
    ''' GetDateTimeAsString.
    ''' </summary>
    Public Overridable Property s_DataCad_upec() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_upec) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_upec, ColumnNames.DataCad_upec))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_upec)
            Else
                Me.DataCad_upec = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_upec() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_upec) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_upec, ColumnNames.UsrCad_upec))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_upec)
            Else
                Me.UsrCad_upec = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Provides direct access to the where clauses which filter data when loading.
    ''' </summary>
    Public ReadOnly Property  Where() As WhereClause 
        Get
            ' Created once per entity, so the where parameters it caches persist across reads of
            ' Where until WhereClauseReset.
            If _whereClause Is Nothing Then
            _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created once per entity, like Where, so the aggregate parameters it caches persist until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() as UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strSQL As StringBuilder = New StringBuilder()
        Dim strValues As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        ' Builds the column list and the matching placeholders from the same loop, so the
        ' positional "?" values always line up with the parameter order.
        For Each p As Parameter in cmd.Parameters
                strSQL.Append("[").Append(p.Name.Replace("@","")).Append("],")
                strValues.Append("?,")
        Next

        ' The last comma is cut from both builders. With the four parameters this gives INSERT
        ' INTO [UsrPermEmailCorporativo]
        ' ([EmailRemetente_upec],[Usr_upec],[DataCad_upec],[UsrCad_upec]) VALUES (?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
             strSQL.ToString(0, strSQL.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same four parameters as the insert, and GetSQLUpdate in the base class turns them
    ''' into the statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlc As StringBuilder = New StringBuilder()

        Dim cmd As UAUADODB.Command = new UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Only the two key parameters are appended, in the same order as GetPrimaryKeyFields lists
        ' them.
        cmd.Parameters.Append( _UsrPermEmailCorporativo.Parameters.EmailRemetente_upec )
cmd.Parameters.Append( _UsrPermEmailCorporativo.Parameters.Usr_upec )

        ' Same layout as LoadByPrimaryKey: parameter declarations first, then the DELETE with the
        ' key clause appended.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey

        Return cmd
    End Function


    ''' <summary>
    ''' This order sets the insert's column list and placeholder positions and the parameters given
    ''' to GetSQLUpdate. A new column has to be added here as well as in Parameters, ColumnNames,
    ''' MyFields and the properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append( _UsrPermEmailCorporativo.Parameters.EmailRemetente_upec )
cmd.Parameters.Append( _UsrPermEmailCorporativo.Parameters.Usr_upec )
cmd.Parameters.Append( _UsrPermEmailCorporativo.Parameters.DataCad_upec )
cmd.Parameters.Append( _UsrPermEmailCorporativo.Parameters.UsrCad_upec)

        
    End Sub

    ''' <summary>
    ''' Defines the composite key as EmailRemetente_upec then Usr_upec. The key parameters in
    ''' LoadByPrimaryKey and GetDeleteCommand are appended in this same order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return new String() {_UsrPermEmailCorporativo.ColumnNames.EmailRemetente_upec, _UsrPermEmailCorporativo.ColumnNames.Usr_upec }

    End Function
    
    Public Overloads Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' The index is clamped. Index <= 0 lands on the first row. Index >= RowCount moves
        ' RowCount - 1 times from the first row, which leaves the cursor on the last row.
        ' Example: Index 2 gives Rewind plus two MoveNext calls, which is the third row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' The upper bound RowCount-2 gives RowCount-1 moves. With zero or one row the loop
            ' does not run, so any Index of 0 or more ends after Rewind alone.
            For i = 0 To MyBase.RowCount-2
                MyBase.MoveNext()
            Next
        Elseif Index <= 0  then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index-1
                MyBase.MoveNext()
            Next
        End If

    End Sub
    ''' <summary>
    ''' The proxy is created once and handed to Query.SetJoins as that same object, so joins added
    ''' through it later are in the list the Query holds.
    ''' </summary>
    Public ReadOnly Property  Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(DirectCast(_joins, ListJoinsParameter))
            End If

            Return _joins
        End Get
    End Property

    'development of validation methods 
    Private Sub ValidaDados(ByVal objUsrPermEmailCorporativoInfo As UsrPermEmailCorporativoInfo)
        ' Runs only the not-null check. The bare Throw passes any exception on unchanged to the
        ' caller.
        Try
            Me.ValidaDadosNotNull(objUsrPermEmailCorporativoInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal EmailRemetente_upec As String, ByVal Usr_upec As String)
      
    End Sub

''' <summary>
''' Collects the name of every missing field before throwing, so one error lists them all. For
''' example, a missing e-mail and UsrCad_upec give "EmailRemetente_upec,UsrCad_upec,".
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objUsrPermEmailCorporativoInfo As UsrPermEmailCorporativoInfo)

        Dim ErroNull As String = ""

        Try
            If(objUsrPermEmailCorporativoInfo.EmailRemetente_upec Is Nothing)Then
                ErroNull += "EmailRemetente_upec,"
            End If
            If(objUsrPermEmailCorporativoInfo.Usr_upec Is Nothing)Then
                ErroNull += "Usr_upec,"
            End If
            ' DataCad_upec is a DateTime and cannot be Nothing, so it counts as missing when it
            ' equals this fixed date value.
            If(objUsrPermEmailCorporativoInfo.DataCad_upec = CDate("#12:00:00 AM#"))Then
                ErroNull += "DataCad_upec,"
            End If
            If(objUsrPermEmailCorporativoInfo.UsrCad_upec Is Nothing)Then
                ErroNull += "UsrCad_upec,"

            End If

            If(ErroNull <> "")Then
                ' Throws only when at least one field was missing. The list keeps its trailing
                ' comma.
                Throw New ExceptionValoresInvalidos("", ErroNull)
            End If

        Catch ex as Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Works in memory only. When rows are loaded and a row with the same key is found, that row
    ''' stays current and is overwritten. A new row is added only when the search ends at EOF or
    ''' nothing is loaded.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objUsrPermEmailCorporativoInfo As UsrPermEmailCorporativoInfo)
        Try

            Me.ValidaDados(objUsrPermEmailCorporativoInfo)

            'checa se já não existe essa chave
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objUsrPermEmailCorporativoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            ' These writes go to whichever row is current after the branch above, either the new
            ' row or the found one.
            Me.EmailRemetente_upec = objUsrPermEmailCorporativoInfo.EmailRemetente_upec
            Me.Usr_upec = objUsrPermEmailCorporativoInfo.Usr_upec
            Me.DataCad_upec = objUsrPermEmailCorporativoInfo.DataCad_upec
            Me.UsrCad_upec = objUsrPermEmailCorporativoInfo.UsrCad_upec

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an incomplete object fails with
    ''' ExceptionValoresInvalidos before any write.
    ''' </summary>
    Public Sub Insert(ByVal objUsrPermEmailCorporativoInfo As UsrPermEmailCorporativoInfo)
        Try

            Me.ValidaDados(objUsrPermEmailCorporativoInfo)

            MyBase.Insert(objUsrPermEmailCorporativoInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub
    ''' <summary>
    ''' Same validation step as Insert, then the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objUsrPermEmailCorporativoInfo As UsrPermEmailCorporativoInfo)
        Try

            Me.ValidaDados(objUsrPermEmailCorporativoInfo)

            MyBase.Alter(objUsrPermEmailCorporativoInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info object holding only the two key values and delegates to the other overload.
    ''' Its date and UsrCad_upec keep their defaults, and this path never calls ValidaDados, so they
    ''' are not checked.
    ''' </summary>
    Public Sub Delete(ByVal EmailRemetente_upec As String, ByVal Usr_upec As String)
        Try

            Me.ValidaDELETE(EmailRemetente_upec, Usr_upec)

            Dim objUsrPermEmailCorporativo as New UsrPermEmailCorporativoInfo()
            objUsrPermEmailCorporativo.EmailRemetente_upec = EmailRemetente_upec
            objUsrPermEmailCorporativo.Usr_upec = Usr_upec
            Me.Delete(objUsrPermEmailCorporativo)

        Catch ex As Exception

            Throw

        End Try

    End Sub    

    Public Sub Delete(ByVal objUsrPermEmailCorporativoInfo As UsrPermEmailCorporativoInfo)
        Dim objUsrPermEmailCorporativo as New UsrPermEmailCorporativo()
        Try
            Me.ValidaDELETE(objUsrPermEmailCorporativoInfo.EmailRemetente_upec, objUsrPermEmailCorporativoInfo.Usr_upec)
            ' The base Delete runs first. The rest only runs when rows are loaded, and it removes
            ' the same key from the loaded rows as well.
            MyBase.Delete(objUsrPermEmailCorporativoInfo)
            'se ainda existir
            If Me.RowCount <> 0 Then
                ' Saves the position and filter before FindByPrimaryKey moves the cursor, so
                ' RestaurarPosicaoFiltro can put them back at the end.
                Me.ArmazenarPosicaoEFiltro()
                Dim objUsrPermEmailCorporativoTemp as New UsrPermEmailCorporativoInfo()
                objUsrPermEmailCorporativoTemp.EmailRemetente_upec = objUsrPermEmailCorporativoInfo.EmailRemetente_upec
                objUsrPermEmailCorporativoTemp.Usr_upec = objUsrPermEmailCorporativoInfo.Usr_upec
                Me.FindByPrimaryKey(objUsrPermEmailCorporativoTemp)
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the found row and accepts that change, so the removal is not
                    ' left pending in the loaded rows.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub
    ''' <summary>
    ''' Copies the four columns of the current row into a new Info object.
    ''' </summary>
    Public Function GetInfoData() As UsrPermEmailCorporativoInfo
        Dim obj As UsrPermEmailCorporativoInfo = New UsrPermEmailCorporativoInfo()

        ' When the view is at EOF or BOF there is no current row. The returned object then
        ' keeps its default values instead of raising an error.
        If (Me.DefaultView.EOF Or Me.DefaultView.BOF) = False Then

            obj.EmailRemetente_upec = Me.EmailRemetente_upec        
            obj.Usr_upec = Me.Usr_upec        
            obj.DataCad_upec = Me.DataCad_upec        
            obj.UsrCad_upec = Me.UsrCad_upec        
        End If
        Return obj
    End Function


End Class 
