' Maps the SituacaoRAIS table onto the SqlClientEntity data layer; the table has a two-character
' key, Codigo_SitR, and a description, Descricao_SitR. The Where, Aggregate and Joins builders
' register conditions on the entity's Query. The load methods send SELECT text through
' LoadFromSql, and the Get*Command overrides give the base class parameterized INSERT, UPDATE and
' DELETE commands. The methods that take a SituacaoRAISInfo validate it and copy values between it
' and the current row. QuerySource is set in the constructor and supplies the table name to every
' SQL string and condition here.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
''' <summary>
''' MustInherit, so it is used through a subclass such as Repositorio.SituacaoRAIS, which Delete
''' creates. Column values are read and written through the base-class field helpers, with the
''' current row's position held by the base.
''' </summary>
Public MustInherit Class _SituacaoRAIS
    Inherits SqlClientEntity

    ''' <summary>
    ''' One slot per column. Each property read and write passes its slot to GetField together with
    ''' the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' Every SQL string and every where parameter below uses QuerySource, so it must be set
        ' before any query is built.
        Me.QuerySource = "SituacaoRAIS"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Typed WHERE builder bound to one entity. Each condition it creates is added to that entity's
    ''' Query, under the entity's QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused. Its members build a fresh condition on every read,
        ''' unlike the cached properties of WhereClause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "WhereParameter TearOff's"
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

        ''' <summary>
        ''' Each read adds a new equality condition on Codigo_SitR to the query and returns it.
        ''' Reading it twice adds two conditions on the same column.
        ''' </summary>
        Public ReadOnly Property Codigo_SitR() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Codigo_SitR, Parameters.Codigo_SitR, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Descricao_SitR() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descricao_SitR, Parameters.Descricao_SitR, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


            Private _clause as WhereClause
        End Class
        #End Region	

        ''' <summary>
        ''' Caches the first condition produced by TearOff, so repeated reads of Where.Codigo_SitR
        ''' return and change one registered parameter rather than adding more.
        ''' </summary>
        Public ReadOnly Property Codigo_SitR() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Codigo_SitR_W Is Nothing Then
                    _Codigo_SitR_W = TearOff.Codigo_SitR
                End If
                Return _Codigo_SitR_W
            End Get
        End Property

        Public ReadOnly Property Descricao_SitR() As Talledex.UAU.DAL.WhereParameter 
            Get
                If _Descricao_SitR_W Is Nothing Then
                    _Descricao_SitR_W = TearOff.Descricao_SitR
                End If
                Return _Descricao_SitR_W
            End Get
        End Property

        ''' <summary>
        ''' Both the cached parameters and the query's where list are cleared. Without the cache
        ''' reset, the next read would return a parameter that is no longer in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_SitR_W = Nothing
            _Descricao_SitR_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _Codigo_SitR_W As Talledex.UAU.DAL.WhereParameter  = Nothing
        Private _Descricao_SitR_W As Talledex.UAU.DAL.WhereParameter  = Nothing
        Private _entity As Talledex.UAU.DAL.BusinessEntity 
        Private _tearOff As TearOffWhereParameter
        End Class

    ''' <summary>
    ''' The builder is created on first access and kept for the entity's lifetime, so conditions
    ''' stay cached until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
                Return _whereClause
        End Get
    End Property

    Private _whereClause as WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Same pattern as WhereClause, but the parameters are added with AddAggregateParameter, and
    ''' table names are not passed.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

        ''' <summary>
        ''' Each read adds another aggregate parameter for the column. The cached
        ''' Aggregate.Codigo_SitR property avoids duplicates.
        ''' </summary>
        Public ReadOnly Property Codigo_SitR() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Codigo_SitR, Parameters.Codigo_SitR)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Descricao_SitR() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descricao_SitR, Parameters.Descricao_SitR)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            Private _clause as AggregateClause
        End Class
        #End Region	

        ''' <summary>
        ''' Holds the first aggregate parameter created for Codigo_SitR, until AggregateClauseReset
        ''' clears it.
        ''' </summary>
        Public ReadOnly Property Codigo_SitR() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Codigo_SitR_W Is Nothing Then
                    _Codigo_SitR_W = TearOff.Codigo_SitR
                End If
                Return _Codigo_SitR_W
            End Get
        End Property

        Public ReadOnly Property Descricao_SitR() As Talledex.UAU.DAL.AggregateParameter 
            Get
                If _Descricao_SitR_W Is Nothing Then
                    _Descricao_SitR_W = TearOff.Descricao_SitR
                End If
                Return _Descricao_SitR_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes them from the query, keeping the two in step,
        ''' as WhereClauseReset does.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Codigo_SitR_W = Nothing
        _Descricao_SitR_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _Codigo_SitR_W As Talledex.UAU.DAL.AggregateParameter  = Nothing
        Private _Descricao_SitR_W As Talledex.UAU.DAL.AggregateParameter  = Nothing
        Private _entity As Talledex.UAU.DAL.BusinessEntity 
        Private _tearOff As TearOffAggregateParameter
        End Class

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
                Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause as AggregateClause = Nothing
#End Region

#Region "Insert, Update, Delete & Load Methods"		
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes Nothing as the parameter list, because the statement has no placeholders.
    ''' </summary>
    Public Function LoadAll() as Boolean
        Dim parms As ListDictionary = Nothing 
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms )
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_SitR As String)  as Boolean
        Dim parms as ListDictionary = New ListDictionary()
        Dim where as String = ""
        parms.Add(Parameters.Codigo_SitR, Codigo_SitR)

        Dim sqlparameters as String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        Dim strsql as String = sqlparameters & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where

        where = MyBase.GetWherePrimaryKey()

        ' parms carries the key value under the @Codigo_SitR parameter that the declaration and
        ' the key condition refer to.
        Return MyBase.LoadFromSql(strsql & where , parms )
    End Function
#End Region	

#Region "Columns Names"
    <ComVisible(False)>
    Public Class ColumnNames
        Public Const Codigo_SitR As String = "Codigo_SitR"
        Public Const Descricao_SitR As String = "Descricao_SitR"
    End Class

    ''' <summary>
    ''' COM-visible wrapper exposing the column-name constants as instance properties.
    ''' </summary>
    <ComClass()>
    Public Class SituacaoRAISColumnNames

        Public ReadOnly Property Codigo_SitR() As String
            Get
                Return ColumnNames.Codigo_SitR
            End Get
        End Property
        Public ReadOnly Property Descricao_SitR() As String
            Get
                Return ColumnNames.Descricao_SitR
            End Get
        End Property

    End Class

    ''' <summary>
    ''' A Static local in an instance method is kept per entity object, so each entity creates one
    ''' wrapper on its first call.
    ''' </summary>
    Public Function ColumnNamesCOM() As SituacaoRAISColumnNames
        Static colNames As SituacaoRAISColumnNames
        If colNames Is Nothing Then
            colNames = New SituacaoRAISColumnNames()
        End If
        Return colNames
    End Function

#End Region	

#Region "Column Properties"
    ''' <summary>
    ''' Holds only the Field references; the values themselves are read through the base-class
    ''' helpers.
    ''' </summary>
    Private Class MyFields
        Private _Codigo_SitR As UAUADODB.Field
        Private _Descricao_SitR As UAUADODB.Field

        Public Property Codigo_SitR() As UAUADODB.Field
            Get
                Return _Codigo_SitR
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Codigo_SitR = value
            End Set
        End Property

        Public Property Descricao_SitR() As UAUADODB.Field
            Get
                Return _Descricao_SitR
            End Get
            Set(ByVal value As UAUADODB.Field)
                _Descricao_SitR = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reads and writes the current row through the base helpers. For the null-to-empty mapping,
    ''' use s_Codigo_SitR.
    ''' </summary>
    Public Overridable Property Codigo_SitR() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Codigo_SitR, ColumnNames.Codigo_SitR))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Codigo_SitR, ColumnNames.Codigo_SitR), value)
        End Set
    End Property

    Public Overridable Property Descricao_SitR() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_SitR, ColumnNames.Descricao_SitR))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_SitR, ColumnNames.Descricao_SitR), value)
        End Set
    End Property

#End Region	

#Region "Script Execute"
    ''' <summary>
    ''' Column order in the INSERT follows the order CreateParameters appends the parameters, and
    ''' the positional ? markers are bound in that same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd as UAUADODB.Command  = New UAUADODB.CommandClass()
        Dim strSQLName As StringBuilder = New StringBuilder()
        Dim strSQLValue As StringBuilder = New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' Strips "@" from each parameter name. For example, "@Codigo_SitR" becomes
        ' "[Codigo_SitR],", with one "?," added per column.
        For Each Param AS UAUADODB.Parameter In cmd.Parameters	
            strSQLName.Append("[" & Param.Name.Replace("@", "") & "],")	
            strSQLValue.Append("?,")
        Next	
        ' ToString(0, Length - 1) drops the trailing comma, giving INSERT INTO [SituacaoRAIS]
        ' ([Codigo_SitR],[Descricao_SitR]) VALUES (?,?). CreateParameters adds two parameters, so
        ' neither builder is empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLName.ToString(0, strSQLName.Length - 1), strSQLValue.ToString(0, strSQLValue.Length - 1))
        Return cmd
    End Function
    ''' <summary>
    ''' The SET and WHERE text comes from the base class, built from the same two parameters, in the
    ''' same order, that INSERT uses.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function
    ''' <summary>
    ''' Only the key parameter is appended, because a delete needs nothing but the key value.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSQLName As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Codigo_SitR)
        ' CommandText starts as the parameter declaration, and the DELETE is appended with +=, so
        ' the declaration stays in front of the statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey
        Return cmd

    End Function
    ''' <summary>
    ''' Defines the parameter order that both INSERT and UPDATE depend on.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd AS UAUADODB.Command)    
        cmd.Parameters.Append(Parameters.Codigo_SitR)
        cmd.Parameters.Append(Parameters.Descricao_SitR)

    End Sub
#End Region

#Region "Columns Enum"
    ''' <summary>
    ''' Parameter definitions. Codigo_SitR is VarChar(2) and Descricao_SitR is VarChar(30).
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters 
        ''' <summary>
        ''' The factory is called on every read of this property.
        ''' </summary>
        Public Shared ReadOnly Property Codigo_SitR As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_SitR", SqlDbType.VarChar, 2)
            End Get
        End Property
        Public Shared ReadOnly Property Descricao_SitR As UAUADODB.Parameter 
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_SitR", SqlDbType.VarChar, 30)
            End Get
        End Property
    End Class

#End Region

#Region "Initialize"
    ''' <summary>
    ''' Codigo_SitR is the single key column. The load and delete queries append the base's
    ''' primary-key condition built from it.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        return new String(){"Codigo_SitR"}
    End function

#End Region

#Region "ItemByIndex"
    ''' <summary>
    ''' Moves to a zero-based row. Negative or zero rewinds to the first row. An index at or past
    ''' RowCount moves RowCount - 1 steps from the start, to the last row. Otherwise the cursor
    ''' steps Index times. For example, Index 3 makes three MoveNext calls and lands on the fourth
    ''' row.
    ''' </summary>
    public sub Item(Index As integer)
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' With RowCount 0, any Index of zero or more takes this branch, and the loop runs zero
            ' times, so an empty set is only rewound.
            For Cont As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next 
            Exit Sub
        End If

        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If

		Me.Rewind()
        For Cont As Integer = 0 To Index - 1
            Me.MoveNext()
        Next 
    end sub

    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins once, on first access. After that, joins
    ''' added through the proxy belong to that query.
    ''' </summary>
    public ReadOnly Property Joins() as JoinsProxy
        Get 
            If _joins Is Nothing then
                _joins = new JoinsProxy
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

	private _joins as JoinsProxy = Nothing
#End Region

#Region "Table INFO"	

    Private Sub ValidaDados (ByVal objSituacaoRAISInfo As SituacaoRAISInfo)
        Try
            ValidaDadosNotNull( objSituacaoRAISInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub	

    Private Sub ValidaDELETE (ByVal Codigo_SitR As String)
    End Sub	

    ''' <summary>
    ''' Collects the names of required columns that are null into a comma list such as
    ''' "Codigo_SitR,", and throws one exception naming all of them. Only Codigo_SitR is checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objSituacaoRAISInfo As SituacaoRAISInfo)
        Dim Campo As String = ""
        Try
			If objSituacaoRAISInfo.Codigo_SitR Is Nothing Then
				Campo &= "Codigo_SitR,"
			End If

            If Campo <> "" Then
                Throw (New ExceptionValoresInvalidos("", Campo))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub	

   ''' <summary>
   ''' Upsert into the loaded set. If a row with the same key is already loaded, it is overwritten;
   ''' otherwise a new row is added.
   ''' </summary>
   Public Overloads Sub AddNew (ByVal objSituacaoRAISInfo As SituacaoRAISInfo)
        try
            ValidaDados (objSituacaoRAISInfo)
            ' With no rows loaded, no search is made, and a new row is always added.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objSituacaoRAISInfo)
                ' FindByPrimaryKey leaves the view at EOF when the key is absent. When the key is
                ' found, the cursor stays on that row, and the assignments below overwrite it.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.Codigo_SitR = objSituacaoRAISInfo.Codigo_SitR
            ' Keeps the description's nullness. A null in the info object becomes a null column
            ' rather than an empty string.
            If  objSituacaoRAISInfo.IsColumnNull(objSituacaoRAISInfo.ColumnNames.Descricao_SitR) Then
                Me.SetColumnNull(objSituacaoRAISInfo.ColumnNames.Descricao_SitR)
            Else
                Me.Descricao_SitR = objSituacaoRAISInfo.Descricao_SitR
            End If

        Catch ex As Exception    
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so the base Insert never receives an info object whose Codigo_SitR is
    ''' Nothing.
    ''' </summary>
    Public Sub Insert (ByVal objSituacaoRAISInfo As SituacaoRAISInfo)
        try
            ValidaDados (objSituacaoRAISInfo)
            MyBase.Insert(objSituacaoRAISInfo)
        Catch ex As Exception    
            Throw
        End Try		
    End Sub	

    ''' <summary>
    ''' Same validation as Insert, applied before the base Alter call.
    ''' </summary>
    Public Sub Alter (ByVal objSituacaoRAISInfo As SituacaoRAISInfo)
        try
            ValidaDados (objSituacaoRAISInfo)
            MyBase.Alter(objSituacaoRAISInfo)
        Catch ex As Exception    
            Throw
        End Try	
    End Sub	

    ''' <summary>
    ''' Wraps the key in an info object with only Codigo_SitR set, and passes it to the info-based
    ''' Delete.
    ''' </summary>
    Public Shadows Sub Delete (ByVal Codigo_SitR As String)
        Try
            ValidaDELETE(Codigo_SitR)
            Dim m As New SituacaoRAISInfo()
            m.Codigo_SitR = Codigo_SitR
            Me.Delete(m)
        Catch ex As Exception    
            Throw
        End Try	
    End Sub	

    ''' <summary>
    ''' Deletes through the base class, then removes the same key from the rows this entity has
    ''' loaded, so the set matches the table.
    ''' </summary>
    Public Shadows Sub Delete (ByVal objSituacaoRAISInfo As SituacaoRAISInfo)
        Dim objSituacaoRAISBusiness As Repositorio.SituacaoRAIS = New Repositorio.SituacaoRAIS
        Try
            ValidaDELETE(objSituacaoRAISInfo.Codigo_SitR)
            MyBase.Delete(objSituacaoRAISInfo)
            ' With nothing loaded there is no local row to remove, so only the base delete runs.
            If Me.RowCount <> 0 Then
                ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored at the end, so the caller's current row and filter are unchanged.
                Me.ArmazenarPosicaoEFiltro()
                Dim TempSituacaoRAISInfo As New SituacaoRAISInfo()
                TempSituacaoRAISInfo.Codigo_SitR = objSituacaoRAISInfo.Codigo_SitR
                Me.FindByPrimaryKey(TempSituacaoRAISInfo)
                ' The row is removed only if the key was found. AcceptChanges on the current
                ' record stops it from being sent as a pending delete later.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception    
            Throw
        End Try	
    End Sub	

    Public Function GetInfoData () As SituacaoRAISInfo
        Dim objSituacaoRAISInfo As SituacaoRAISInfo = New SituacaoRAISInfo()
        ' EOF or BOF true means no current row. Then an info object with no values set is
        ' returned.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then        
            objSituacaoRAISInfo.Codigo_SitR = Me.Codigo_SitR
            ' When the description is null it is not copied, so the returned object keeps it
            ' unset, which its IsColumnNull reads as null.
            If Not Me.IsColumnNull(ColumnNames.Descricao_SitR) Then
                objSituacaoRAISInfo.Descricao_SitR = Me.Descricao_SitR
            End If
        End If
        Return objSituacaoRAISInfo
    End Function

#End Region	

#Region "String Properties"
#Region "Codigo_SitR"
    ''' <summary>
    ''' Maps null to and from String.Empty. A null column reads as "", and assigning "" stores a
    ''' null, so an empty-string value cannot be stored through this property.
    ''' </summary>
    public overridable property s_Codigo_SitR () as String
        get 	
            If Me.IsColumnNull(ColumnNames.Codigo_SitR) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_SitR, ColumnNames.Codigo_SitR))
            End If
        End Get
        Set(ByVal value As String)            
            ' Non-empty values go through SetStringAsString and then through Codigo_SitR, so they
            ' are written by the same field helper as a direct assignment.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Codigo_SitR)
            Else
                Me.Codigo_SitR = MyBase.SetStringAsString(value)
            End If               
        End Set
    End property
#End Region

#Region "Descricao_SitR"
    ''' <summary>
    ''' Same null and empty-string mapping as s_Codigo_SitR, applied to the description column.
    ''' </summary>
    public overridable property s_Descricao_SitR () as String
        get 	
            If Me.IsColumnNull(ColumnNames.Descricao_SitR) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_SitR, ColumnNames.Descricao_SitR))
            End If
        End Get
        Set(ByVal value As String)            
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Descricao_SitR)
            Else
                Me.Descricao_SitR = MyBase.SetStringAsString(value)
            End If               
        End Set
    End property
#End Region

#End Region	

#Region "JoinClause"		
    ''' <summary>
    ''' Typed wrapper over one JoinParameter. Its conditions are kept in the parameter's
    ''' JoinConditions, keyed by name.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off is bound to the same JoinParameter, so every condition it creates or finds
        ''' lives there.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

#Region "JoinParameter TearOff's"
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub
        
	        ''' <summary>
	        ''' Looks up an existing condition by column name before creating one, so repeated reads
	        ''' do not add duplicates. A new condition is an equality on Codigo_SitR, tagged with
	        ''' the table name SituacaoRAIS.
	        ''' </summary>
	        Public ReadOnly Property Codigo_SitR() As Talledex.UAU.DAL.JoinCondition 
		        Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_SitR) then
                        where = Me._clause.JoinConditions(ColumnNames.Codigo_SitR)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Codigo_SitR, Parameters.Codigo_SitR, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SituacaoRAIS")
                        Me._clause.AddJoinCondition(where)
                    End if
			        Return where
		        End Get
            End Property

	        Public ReadOnly Property Descricao_SitR() As Talledex.UAU.DAL.JoinCondition 
		        Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_SitR) then
                        where = Me._clause.JoinConditions(ColumnNames.Descricao_SitR)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Descricao_SitR, Parameters.Descricao_SitR, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SituacaoRAIS")
                        Me._clause.AddJoinCondition(where)
                    End if
                    Return where
		        End Get
            End Property

			Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class
#End Region		

        ''' <summary>
        ''' Caches the condition per JoinClause instance. JoinsProxy returns a new JoinClause on
        ''' each lookup, so this cache lasts only as long as one wrapper.
        ''' </summary>
        Public ReadOnly Property Codigo_SitR() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Codigo_SitR_J Is Nothing Then
                    _Codigo_SitR_J = TearOff.Codigo_SitR
                End If
                Return _Codigo_SitR_J
            End Get
        End Property

        Public ReadOnly Property Descricao_SitR() As Talledex.UAU.DAL.JoinCondition 
            Get
                If _Descricao_SitR_J Is Nothing Then
                    _Descricao_SitR_J = TearOff.Descricao_SitR
                End If
                Return _Descricao_SitR_J
            End Get
        End Property

        ''' <summary>
        ''' The column is added to the joined table's result list through the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn (ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)		
        End Sub

        Public Sub ClearResultColumn ()
            Me._joinparameter.ClearResultColumnFromJoinedTable ()
        End Sub

        ''' <summary>
        ''' Clears the stored conditions and the two cached references together, so a later read
        ''' creates a new registered condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Codigo_SitR_J = Nothing
            Me._Descricao_SitR_J = Nothing
        End Sub

        ''' <summary>
        ''' Joins against another join's column, or against a bare column name. An existing
        ''' condition under the same key is returned instead of being added again.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
            
            Dim key As string
            ' With no source clause, the key is the parameter name without "@", such as
            ' "Codigo_SitR". With a source whose alias is S, the key becomes "[S].[Codigo_SitR]".
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim where As JoinCondition
            if Me._joinparameter.JoinConditions.ContainsKey(key) then
                where = Me._joinparameter.JoinConditions(key)
            else
                where = New Talledex.UAU.DAL.JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(where)
            end if
            Return where
        End Function

        Private _Codigo_SitR_J As Talledex.UAU.DAL.JoinCondition  = Nothing
        Private _Descricao_SitR_J As Talledex.UAU.DAL.JoinCondition  = Nothing

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter  
        Private _tearOff As TearOffJoinParameter

    End Class

    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause on each call, or Nothing when no join is registered under that
        ''' alias.
        ''' </summary>
        Public Shadows Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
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

End Class
