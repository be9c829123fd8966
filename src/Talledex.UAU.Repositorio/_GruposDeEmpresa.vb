''' <summary>
''' Maps the GruposDeEmpresa table onto an SqlClientEntity. Its eight columns become typed and
''' string properties, and ADODB insert, update and delete commands are built from them. Fluent
''' where, aggregate and join builders register parameters on the entity's Query, and each builder
''' lazily caches one parameter per column, taken from a tear-off that creates and registers a fresh
''' one on every read. Parameters holds the names, SQL types and sizes shared by commands, filters
''' and joins. AddNew, Insert, Alter and Delete take a GruposDeEmpresaInfo, check the four required
''' columns and keep loaded rows in step, with Codigo_cger as the single key.
''' </summary>
Public MustInherit Class _GruposDeEmpresa
    Inherits Talledex.UAU.DAL.SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name in every SQL string built here and the source under which
        ' where parameters are registered, so it must be set before any of those are built. The
        ' join tear-off below uses its own literal "GruposDeEmpresa" and does not follow later
        ' changes to this value.
        Me.QuerySource = "GruposDeEmpresa"
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Caches one WhereParameter per column for the entity passed in. The first read of a column
    ''' property registers a new parameter on the entity's Query, and later reads return that same
    ''' object, so setting value and operator twice on it changes one condition instead of adding
    ''' two. To put two conditions on one column, such as a lower and an upper bound, read the
    ''' column from TearOff instead, which registers a new parameter on each read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so the tear-off properties can reach its Query and QuerySource; every
        ''' column property dereferences it, so it must not be Nothing.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused; the tear-off holds no per-column state, so one
        ''' instance per clause is enough.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' The first read creates and registers the Codigo_cger condition through TearOff, and the
        ''' field then short-circuits later reads. The other seven column properties below work the
        ''' same way, each with its own field.
        ''' </summary>
        Public ReadOnly Property Codigo_cger() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Codigo_cger_W Is Nothing Then
                    _Codigo_cger_W = TearOff.Codigo_cger
                End If
                Return _Codigo_cger_W
            End Get
        End Property

        Public ReadOnly Property Desc_cger() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Desc_cger_W Is Nothing Then
                    _Desc_cger_W = TearOff.Desc_cger
                End If
                Return _Desc_cger_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cger() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Anexos_cger_W Is Nothing Then
                    _Anexos_cger_W = TearOff.Anexos_cger
                End If
                Return _Anexos_cger_W
            End Get
        End Property

        Public ReadOnly Property AtInat_cger() As Talledex.UAU.DAL.WhereParameter
            Get
                If _AtInat_cger_W Is Nothing Then
                    _AtInat_cger_W = TearOff.AtInat_cger
                End If
                Return _AtInat_cger_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cger() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrCad_cger_W Is Nothing Then
                    _UsrCad_cger_W = TearOff.UsrCad_cger
                End If
                Return _UsrCad_cger_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cger() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataCad_cger_W Is Nothing Then
                    _DataCad_cger_W = TearOff.DataCad_cger
                End If
                Return _DataCad_cger_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_cger() As Talledex.UAU.DAL.WhereParameter
            Get
                If _UsrAlt_cger_W Is Nothing Then
                    _UsrAlt_cger_W = TearOff.UsrAlt_cger
                End If
                Return _UsrAlt_cger_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_cger() As Talledex.UAU.DAL.WhereParameter
            Get
                If _DataAlt_cger_W Is Nothing Then
                    _DataAlt_cger_W = TearOff.DataAlt_cger
                End If
                Return _DataAlt_cger_W
            End Get
        End Property

        ''' <summary>
        ''' Each field stays Nothing until its column is first read, and only WhereClauseReset sets
        ''' it back to Nothing.
        ''' </summary>
        Private _Codigo_cger_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Desc_cger_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Anexos_cger_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _AtInat_cger_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrCad_cger_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataCad_cger_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _UsrAlt_cger_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _DataAlt_cger_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and then flushes the Query's where parameters, and both
        ''' steps are needed. Flushing alone would leave these fields pointing at parameters no
        ''' longer in the query, and later reads would return them without registering them again.
        ''' Clearing alone would leave the old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Codigo_cger_W = Nothing
        _Desc_cger_W = Nothing
        _Anexos_cger_W = Nothing
        _AtInat_cger_W = Nothing
        _UsrCad_cger_W = Nothing
        _DataCad_cger_W = Nothing
        _UsrAlt_cger_W = Nothing
        _DataAlt_cger_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' Shared with the tear-off through _clause._entity; a nested class can read this private
        ''' field of its containing class.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter

    ''' <summary>
    ''' Unlike the cached properties above, every read of a property here builds a new
    ''' WhereParameter from the ColumnNames constant and the matching Parameters entry, and adds it
    ''' to the entity's Query under QuerySource. Reading Codigo_cger twice therefore adds two
    ''' conditions on that column, which is how ranges or repeated tests are expressed.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> Public class TearOffWhereParameter

        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub
    
            Public ReadOnly Property Codigo_cger() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Pairs the column name with the parameter from Parameters, whose name and SQL
                    ' type (VarChar 30 here) the condition takes on. The other properties differ
                    ' only in the column they use.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger)
                    ' Registration happens inside the getter, so merely reading the property adds
                    ' the condition to the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Desc_cger() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Desc_cger, Parameters.Desc_cger)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_cger() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Anexos_cger, Parameters.Anexos_cger)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_cger() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cger() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrCad_cger, Parameters.UsrCad_cger)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cger() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_cger, Parameters.DataCad_cger)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_cger() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_cger, Parameters.UsrAlt_cger)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_cger() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAlt_cger, Parameters.DataAlt_cger)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


        Private _clause as WhereClause
    End Class

    End Class

    ''' <summary>
    ''' Created on first access and kept for the entity's lifetime, so cached where parameters
    ''' persist between reads until WhereClauseReset.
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
    ''' Mirrors WhereClause for aggregate parameters. It holds one cached AggregateParameter per
    ''' column, filled from TearOff on first read. AggregateClauseReset clears these together with
    ''' the Query's aggregate list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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

        ''' <summary>
        ''' The first read takes a new AggregateParameter from TearOff, which also adds it to the
        ''' Query, and later reads return the cached one. The seven other columns repeat this
        ''' pattern.
        ''' </summary>
        Public ReadOnly Property Codigo_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Codigo_cger_W Is Nothing Then
                    _Codigo_cger_W = TearOff.Codigo_cger
                End If
                Return _Codigo_cger_W
            End Get
        End Property

        Public ReadOnly Property Desc_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Desc_cger_W Is Nothing Then
                    _Desc_cger_W = TearOff.Desc_cger
                End If
                Return _Desc_cger_W
            End Get
        End Property

        Public ReadOnly Property Anexos_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Anexos_cger_W Is Nothing Then
                    _Anexos_cger_W = TearOff.Anexos_cger
                End If
                Return _Anexos_cger_W
            End Get
        End Property

        Public ReadOnly Property AtInat_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _AtInat_cger_W Is Nothing Then
                    _AtInat_cger_W = TearOff.AtInat_cger
                End If
                Return _AtInat_cger_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _UsrCad_cger_W Is Nothing Then
                    _UsrCad_cger_W = TearOff.UsrCad_cger
                End If
                Return _UsrCad_cger_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DataCad_cger_W Is Nothing Then
                    _DataCad_cger_W = TearOff.DataCad_cger
                End If
                Return _DataCad_cger_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _UsrAlt_cger_W Is Nothing Then
                    _UsrAlt_cger_W = TearOff.UsrAlt_cger
                End If
                Return _UsrAlt_cger_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _DataAlt_cger_W Is Nothing Then
                    _DataAlt_cger_W = TearOff.DataAlt_cger
                End If
                Return _DataAlt_cger_W
            End Get
        End Property

        Private _Codigo_cger_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Desc_cger_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Anexos_cger_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _AtInat_cger_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _UsrCad_cger_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataCad_cger_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _UsrAlt_cger_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _DataAlt_cger_W As Talledex.UAU.DAL.AggregateParameter = Nothing

        ''' <summary>
        ''' Uses the same two-step reset as WhereClauseReset. Clearing the fields and flushing the
        ''' Query's aggregate parameters must go together so that cache and query stay consistent.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Codigo_cger_W = Nothing
        _Desc_cger_W = Nothing
        _Anexos_cger_W = Nothing
        _AtInat_cger_W = Nothing
        _UsrCad_cger_W = Nothing
        _DataCad_cger_W = Nothing
        _UsrAlt_cger_W = Nothing
        _DataAlt_cger_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Each read builds a new AggregateParameter and adds it to the Query. Unlike the where
        ''' tear-off, the call passes no QuerySource.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(false)>
        Public class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
    
        Public ReadOnly Property Codigo_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Codigo_cger, Parameters.Codigo_cger)
                ' Added straight to the Query's aggregate list, so reading the same property twice
                ' adds that column twice.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Desc_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Desc_cger, Parameters.Desc_cger)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Anexos_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Anexos_cger, Parameters.Anexos_cger)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property AtInat_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.AtInat_cger, Parameters.AtInat_cger)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrCad_cger, Parameters.UsrCad_cger)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_cger, Parameters.DataCad_cger)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAlt_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlt_cger, Parameters.UsrAlt_cger)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAlt_cger() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataAlt_cger, Parameters.DataAlt_cger)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


        Private _clause as AggregateClause
    End Class

    End Class

    ''' <summary>
    ''' Created lazily like Where and kept for the entity's lifetime.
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
    ''' Builds the INSERT from the parameters that CreateParameters appended. For each parameter,
    ''' the "@" is stripped to get the bracketed column name and a "?" placeholder is added.
    ''' Placeholders are bound by position, so columns and values stay aligned because both come
    ''' from the same loop. With the eight parameters this gives INSERT INTO [GruposDeEmpresa]
    ''' ([Codigo_cger],...,[DataAlt_cger]) VALUES (?,?,?,?,?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() as UAUADODB.Command
        Dim InsertCommand As UAUADODB.Command = New UAUADODB.CommandClass

        Dim strInsert As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim strValues As System.Text.StringBuilder = New System.Text.StringBuilder

        InsertCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(InsertCommand)

        Dim p As UAUADODB.Parameter
        For Each p In InsertCommand.Parameters
            strInsert.Append("[")
            strInsert.Append(p.Name.Replace("@", ""))
            strInsert.Append("],")

            strValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma the loop leaves. This needs at least
        ' one parameter, and CreateParameters always appends eight.
        InsertCommand.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1))

        Return InsertCommand
    End Function

    ''' <summary>
    ''' The update text comes from the base GetSQLUpdate, which is given the same eight parameters
    ''' in CreateParameters order.
    ''' </summary>
    Protected  Overrides Function GetUpdateCommand() as UAUADODB.Command
        Dim UpdateCommand As UAUADODB.Command = new UAUADODB.CommandClass
        UpdateCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(UpdateCommand)

        UpdateCommand.CommandText = MyBase.GetSQLUpdate(UpdateCommand.Parameters)
        Return UpdateCommand
    End Function

    ''' <summary>
    ''' Only the key parameter is appended, because deletion uses Codigo_cger alone, as
    ''' GetPrimaryKeyFields declares. The text CriaDeclaracaoParametros produces for that parameter
    ''' comes first, and the DELETE statement, with its condition from GetWherePrimaryKey, is
    ''' appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() as UAUADODB.Command
        Dim strWhere as System.Text.StringBuilder = new System.Text.StringBuilder
        Dim DeleteCommand As UAUADODB.Command = new UAUADODB.CommandClass

        DeleteCommand.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        DeleteCommand.Parameters.Append(Parameters.Codigo_cger)      

        DeleteCommand.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(DeleteCommand)

        DeleteCommand.CommandText &= "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " & Me.GetWherePrimaryKey 

        Return DeleteCommand
    End Function

    ''' <summary>
    ''' Appends all eight column parameters in a fixed order. GetInsertCommand derives both the
    ''' column list and the placeholders from this order, and values bind positionally, so
    ''' reordering, adding or removing a line here changes the INSERT.
    ''' </summary>
    Private Sub CreateParameters(byval cmd as UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Codigo_cger)
        cmd.Parameters.Append(Parameters.Desc_cger)
        cmd.Parameters.Append(Parameters.Anexos_cger)
        cmd.Parameters.Append(Parameters.AtInat_cger)
        cmd.Parameters.Append(Parameters.UsrCad_cger)
        cmd.Parameters.Append(Parameters.DataCad_cger)
        cmd.Parameters.Append(Parameters.UsrAlt_cger)
        cmd.Parameters.Append(Parameters.DataAlt_cger)

    End Sub

    ''' <summary>
    ''' Codigo_cger is the sole key column; the delete command and LoadByPrimaryKey likewise bind
    ''' only that one parameter.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Codigo_cger"}
    End Function

    ''' <summary>
    ''' Forwards to the base AddNew. The overload taking a GruposDeEmpresaInfo below also ends by
    ''' calling the base version.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
          
    ''' <summary>
    ''' Loads every row of the table with no filter and no parameters. Unlike the other statements
    ''' here, the table name is not bracketed.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource)
    End Function
    
    ''' <summary>
    ''' Binds the key value to the Codigo_cger parameter in a ListDictionary and puts the
    ''' CriaDeclaracaoParametros text for it in front of the SELECT. strAux is still empty when
    ''' first concatenated, so the WHERE text from GetWherePrimaryKey reaches the SQL only through
    ''' the concatenation in the final LoadFromSql call, whose result is returned.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Codigo_cger As String) as Boolean
        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
        Dim strAux As String = ""

        parameters.Add(_GruposDeEmpresa.Parameters.Codigo_cger, Codigo_cger)            
Dim sql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        sql = sql & "SELECT * FROM [" & Me.QuerySource & "]" & " WHERE " & strAux
        
        ' Must be assigned before the LoadFromSql call below, which is where it enters the SQL.
        strAux = Me.GetWherePrimaryKey

        Return MyBase.LoadFromSql(sql & strAux,parameters)
    End Function

    Private _columnNamesCOM As GruposDeEmpresaColumnNames

    ''' <summary>
    ''' Created on first call and reused afterwards. It gives COM clients the column names that
    ''' ColumnNames offers as constants to .NET code.
    ''' </summary>
    Public Function ColumnNamesCOM() As GruposDeEmpresaColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New GruposDeEmpresaColumnNames()
        End If

        Return _columnNamesCOM
    End Function

    ''' <summary>
    ''' Every property calls CriaADODBAParameter on each read rather than returning a stored object,
    ''' so each command or condition gets the result of its own call. Names carry the "@" prefix,
    ''' which GetInsertCommand and AddJoinCondition strip to recover the column name, so the text
    ''' after "@" must equal the column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public class Parameters

Public Shared ReadOnly Property Codigo_cger As UAUADODB.Parameter
        Get
            ' The key is VarChar of size 30. Desc_cger uses 50 and the two user columns 8, while
            ' the TinyInt and DateTime columns pass size 0.
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Codigo_cger", SqlDbType.VarChar, 30)
        End Get
    End Property
Public Shared ReadOnly Property Desc_cger As UAUADODB.Parameter
        Get
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Desc_cger", SqlDbType.VarChar, 50)
        End Get
    End Property
Public Shared ReadOnly Property Anexos_cger As UAUADODB.Parameter
        Get
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_cger", SqlDbType.TinyInt, 0)
        End Get
    End Property
Public Shared ReadOnly Property AtInat_cger As UAUADODB.Parameter
        Get
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_cger", SqlDbType.TinyInt, 0)
        End Get
    End Property
Public Shared ReadOnly Property UsrCad_cger As UAUADODB.Parameter
        Get
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_cger", SqlDbType.VarChar, 8)
        End Get
    End Property
Public Shared ReadOnly Property DataCad_cger As UAUADODB.Parameter
        Get
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_cger", SqlDbType.DateTime, 0)
        End Get
    End Property
Public Shared ReadOnly Property UsrAlt_cger As UAUADODB.Parameter
        Get
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_cger", SqlDbType.VarChar, 8)
        End Get
    End Property
Public Shared ReadOnly Property DataAlt_cger As UAUADODB.Parameter
        Get
            Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_cger", SqlDbType.DateTime, 0)
        End Get
    End Property
    End Class

    ''' <summary>
    ''' ComClass exposes these members to COM through
    ''' the interface generated by ComClass.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public class GruposDeEmpresaColumnNames

        ''' <summary>
        ''' Returns the same text as ColumnNames.Codigo_cger, and likewise for each property below,
        ''' so a renamed column must change in both classes.
        ''' </summary>
        Public ReadOnly Property Codigo_cger As String
            Get
                Return "Codigo_cger"
            End Get
        End Property
        Public ReadOnly Property Desc_cger As String
            Get
                Return "Desc_cger"
            End Get
        End Property
        Public ReadOnly Property Anexos_cger As String
            Get
                Return "Anexos_cger"
            End Get
        End Property
        Public ReadOnly Property AtInat_cger As String
            Get
                Return "AtInat_cger"
            End Get
        End Property
        Public ReadOnly Property UsrCad_cger As String
            Get
                Return "UsrCad_cger"
            End Get
        End Property
        Public ReadOnly Property DataCad_cger As String
            Get
                Return "DataCad_cger"
            End Get
        End Property
        Public ReadOnly Property UsrAlt_cger As String
            Get
                Return "UsrAlt_cger"
            End Get
        End Property
        Public ReadOnly Property DataAlt_cger As String
            Get
                Return "DataAlt_cger"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Constants used as column names by the where, aggregate and join builders and by the null
    ''' checks in the s_ properties. Each equals its Parameters name without the "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)> _
    Public class ColumnNames

Public Const Codigo_cger As String = "Codigo_cger"
        Public Const Desc_cger As String = "Desc_cger"
        Public Const Anexos_cger As String = "Anexos_cger"
        Public Const AtInat_cger As String = "AtInat_cger"
        Public Const UsrCad_cger As String = "UsrCad_cger"
        Public Const DataCad_cger As String = "DataCad_cger"
        Public Const UsrAlt_cger As String = "UsrAlt_cger"
        Public Const DataAlt_cger As String = "DataAlt_cger"
    End Class

    ''' <summary>
    ''' One slot per column; every getter and setter below hands its slot, together with the column
    ''' name, to the base GetField.
    ''' </summary>
    Private Class MyFields
        Public Property Codigo_cger As UAUADODB.Field
        Public Property Desc_cger As UAUADODB.Field
        Public Property Anexos_cger As UAUADODB.Field
        Public Property AtInat_cger As UAUADODB.Field
        Public Property UsrCad_cger As UAUADODB.Field
        Public Property DataCad_cger As UAUADODB.Field
        Public Property UsrAlt_cger As UAUADODB.Field
        Public Property DataAlt_cger As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Created with the entity, so the slots exist before any property is read.
    ''' </summary>
    Private fields As MyFields = new MyFields()

''' <summary>
''' Reads and writes the current row's Codigo_cger through GetField and the base GetString and
''' SetString helpers. The other typed properties follow the same path with the helper for their
''' type: Byte for the two TinyInt columns and DateTime for the two date columns.
''' </summary>
Public Overridable Property Codigo_cger As String
        Get
            Return Me.GetString(Me.GetField(fields.Codigo_cger, "Codigo_cger"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Codigo_cger, "Codigo_cger"), Value)
        End Set
    End Property

    Public Overridable Property Desc_cger As String
        Get
            Return Me.GetString(Me.GetField(fields.Desc_cger, "Desc_cger"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Desc_cger, "Desc_cger"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter declared for this column.
    ''' </summary>
    Public Overridable Property Anexos_cger As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Anexos_cger, "Anexos_cger"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.Anexos_cger, "Anexos_cger"), Value)
        End Set
    End Property

    Public Overridable Property AtInat_cger As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.AtInat_cger, "AtInat_cger"))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.AtInat_cger, "AtInat_cger"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_cger As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrCad_cger, "UsrCad_cger"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.UsrCad_cger, "UsrCad_cger"), Value)
        End Set
    End Property

    Public Overridable Property DataCad_cger As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataCad_cger, "DataCad_cger"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataCad_cger, "DataCad_cger"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_cger As String
        Get
            Return Me.GetString(Me.GetField(fields.UsrAlt_cger, "UsrAlt_cger"))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.UsrAlt_cger, "UsrAlt_cger"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_cger As DateTime
        Get
            Return Me.GetDateTime(Me.GetField(fields.DataAlt_cger, "DataAlt_cger"))
        End Get
        Set(ByVal Value As DateTime)
            Me.SetDateTime(Me.GetField(fields.DataAlt_cger, "DataAlt_cger"), Value)
        End Set
    End Property


    ''' <summary>
    ''' Text form of Codigo_cger in which an empty string stands for a database null. The getter
    ''' returns String.Empty when the column is null, and the setter given "" calls SetColumnNull
    ''' instead of storing an empty string. Any other text goes through SetStringAsString and then
    ''' the typed property. Every s_ property below follows this rule.
    ''' </summary>
    Public Overridable Property s_Codigo_cger As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Codigo_cger) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_cger, "Codigo_cger"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Codigo_cger)
            Else
                Me.Codigo_cger = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_Desc_cger As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Desc_cger) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(fields.Desc_cger, "Desc_cger"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Desc_cger)
            Else
                Me.Desc_cger = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' For this byte column, "" makes the column null. Other text, such as "3", is passed to
    ''' SetByteAsString and the result is assigned to Anexos_cger; non-numeric text reaches that
    ''' helper unchanged.
    ''' </summary>
    Public Overridable Property s_Anexos_cger As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_cger) Then
                Return String.Empty
            End If

            Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_cger, "Anexos_cger"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_cger)
            Else
                Me.Anexos_cger = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_AtInat_cger As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AtInat_cger) Then
                Return String.Empty
            End If

            Return MyBase.GetByteAsString(MyBase.GetField(fields.AtInat_cger, "AtInat_cger"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.AtInat_cger)
            Else
                Me.AtInat_cger = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrCad_cger As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_cger) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cger, "UsrCad_cger"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_cger)
            Else
                Me.UsrCad_cger = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The getter formats through GetDateTimeAsString, and the setter converts through
    ''' SetDateTimeAsString before assigning DataCad_cger.
    ''' </summary>
    Public Overridable Property s_DataCad_cger As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_cger) Then
                Return String.Empty
            End If

            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cger, "DataCad_cger"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_cger)
            Else
                Me.DataCad_cger = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_UsrAlt_cger As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_cger) Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_cger, "UsrAlt_cger"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_cger)
            Else
                Me.UsrAlt_cger = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property
    Public Overridable Property s_DataAlt_cger As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_cger) Then
                Return String.Empty
            End If

            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_cger, "DataAlt_cger"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_cger)
            Else
                Me.DataAlt_cger = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Positions the cursor by walking from the first row. An Index at or above RowCount moves
    ''' to the last row. An Index of zero or below stays on the first row. Index 2 means a
    ''' rewind followed by two MoveNext calls, which lands on the third row. The cost grows with
    ''' Index, since every call starts from the first row.
    ''' </summary>
    Public Sub Item(byval Index as Integer)
        Dim i As Integer
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()

            ' With RowCount 5 and Index 7, i runs from 0 to 3, so four MoveNext calls from the
            ' first row end on the fifth. With RowCount 0, every Index passes the test above and
            ' the loop from 0 to -2 never runs, leaving only the Rewind.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next

            Exit Sub
        End If

        If (Index <= 0) Then
            MyBase.Rewind()
            Exit Sub
        End If

        MyBase.Rewind()

        ' For Index 3, i runs from 0 to 2, giving three moves from the first row, which ends on
        ' the fourth.
        For i = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub
#Region "Joins"
    ''' <summary>
    ''' Wraps one JoinParameter from the query's join list. Conditions live in that JoinParameter's
    ''' JoinConditions dictionary, keyed by column text. The column properties cache the condition
    ''' they obtained, so repeated reads on the same JoinClause return one object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is shared, not owned. JoinsProxy builds a new JoinClause around the
        ''' same JoinParameter on every index, so the cached fields here belong to one wrapper while
        ''' the conditions persist in the JoinParameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result; ClearResultColumn removes all such
        ''' additions at once.
        ''' </summary>
        Public sub AddResultColumn(ColumnName as String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End sub
        
        Public sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End sub

        ''' <summary>
        ''' Clears the dictionary and the eight cached conditions together, so no cached property
        ''' keeps returning a condition that is no longer part of the join. Because it is Protected,
        ''' only a derived class can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Codigo_cger_J = Nothing
            _Desc_cger_J = Nothing
            _Anexos_cger_J = Nothing
            _AtInat_cger_J = Nothing
            _UsrCad_cger_J = Nothing
            _DataCad_cger_J = Nothing
            _UsrAlt_cger_J = Nothing
            _DataAlt_cger_J = Nothing
        End Sub
    
        ''' <summary>
        ''' Returns the condition for a column, creating it only when its key is absent from
        ''' JoinConditions. Without FromJoinClause the key is the bare column name, such as
        ''' "Codigo_cger". With a clause whose JoinedAlias is "g", the key becomes
        ''' "[g].[Codigo_cger]". A second call with the same key returns the existing condition and
        ''' ignores the Operand passed, which defaults to Equal.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause as JoinClause, byval ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            Dim JOn As Talledex.UAU.DAL.JoinCondition
            Dim strName As String

            If FromJoinClause Is Nothing Then
                strName = ColumnParameter.Name.Replace("@", "")
            Else
                strName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
        
            If _joinparameter.JoinConditions.ContainsKey(strName) Then
                JOn = _joinparameter.JoinConditions(strName)
            Else
                ' New conditions get Nothing as their third argument and are added through
                ' AddJoinCondition, so the dictionary lookup finds them on the next call.
                JOn =  New Talledex.UAU.DAL.JoinCondition(strName, ColumnParameter, Nothing, Operand)
                _joinparameter.AddJoinCondition(JOn)
            End If

            Return JOn

        End Function
    
        ''' <summary>
        ''' Follows the same lazy pattern as WhereClause. Because the tear-off looks the condition
        ''' up first, even a fresh JoinClause returns the existing condition for this column.
        ''' </summary>
        Public ReadOnly Property Codigo_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Codigo_cger_J Is Nothing Then
                    _Codigo_cger_J = TearOff.Codigo_cger
                End If
                Return _Codigo_cger_J
            End Get
        End Property

        Public ReadOnly Property Desc_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Desc_cger_J Is Nothing Then
                    _Desc_cger_J = TearOff.Desc_cger
                End If
                Return _Desc_cger_J
            End Get
        End Property

        Public ReadOnly Property Anexos_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Anexos_cger_J Is Nothing Then
                    _Anexos_cger_J = TearOff.Anexos_cger
                End If
                Return _Anexos_cger_J
            End Get
        End Property

        Public ReadOnly Property AtInat_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                If _AtInat_cger_J Is Nothing Then
                    _AtInat_cger_J = TearOff.AtInat_cger
                End If
                Return _AtInat_cger_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrCad_cger_J Is Nothing Then
                    _UsrCad_cger_J = TearOff.UsrCad_cger
                End If
                Return _UsrCad_cger_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataCad_cger_J Is Nothing Then
                    _DataCad_cger_J = TearOff.DataCad_cger
                End If
                Return _DataCad_cger_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrAlt_cger_J Is Nothing Then
                    _UsrAlt_cger_J = TearOff.UsrAlt_cger
                End If
                Return _UsrAlt_cger_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DataAlt_cger_J Is Nothing Then
                    _DataAlt_cger_J = TearOff.DataAlt_cger
                End If
                Return _DataAlt_cger_J
            End Get
        End Property

        Private _Codigo_cger_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Desc_cger_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Anexos_cger_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _AtInat_cger_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrCad_cger_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataCad_cger_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _UsrAlt_cger_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _DataAlt_cger_J As Talledex.UAU.DAL.JoinCondition = Nothing

        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Each property looks for its bare column name in JoinConditions and returns that
        ''' condition when present. Otherwise it creates one with an empty third argument, Equal,
        ''' False, Nothing and the literal table name, then registers it. Because the key is the
        ''' plain column name, these share entries with AddJoinCondition calls made without a
        ''' FromJoinClause.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

        Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
            Me._clause = clause
        End Sub
    
        Public ReadOnly Property Codigo_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim where As Talledex.UAU.DAL.JoinCondition
        
                ' The key checked is the bare column name. A condition added through
                ' AddJoinCondition with a FromJoinClause has a bracketed key and is not found
                ' here.
                If _clause.JoinConditions.ContainsKey("Codigo_cger") Then
                    where = _clause.JoinConditions("Codigo_cger")
                Else
                    ' The literal "GruposDeEmpresa" is passed as the table name here instead of
                    ' QuerySource, so changing one does not change the other.
                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Codigo_cger, Parameters.Codigo_cger, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GruposDeEmpresa")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Desc_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim where As Talledex.UAU.DAL.JoinCondition
        
                If _clause.JoinConditions.ContainsKey("Desc_cger") Then
                    where = _clause.JoinConditions("Desc_cger")
                Else
                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Desc_cger, Parameters.Desc_cger, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GruposDeEmpresa")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property Anexos_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim where As Talledex.UAU.DAL.JoinCondition
        
                If _clause.JoinConditions.ContainsKey("Anexos_cger") Then
                    where = _clause.JoinConditions("Anexos_cger")
                Else
                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Anexos_cger, Parameters.Anexos_cger, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GruposDeEmpresa")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property AtInat_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim where As Talledex.UAU.DAL.JoinCondition
        
                If _clause.JoinConditions.ContainsKey("AtInat_cger") Then
                    where = _clause.JoinConditions("AtInat_cger")
                Else
                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.AtInat_cger, Parameters.AtInat_cger, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GruposDeEmpresa")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property UsrCad_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim where As Talledex.UAU.DAL.JoinCondition
        
                If _clause.JoinConditions.ContainsKey("UsrCad_cger") Then
                    where = _clause.JoinConditions("UsrCad_cger")
                Else
                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrCad_cger, Parameters.UsrCad_cger, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GruposDeEmpresa")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property DataCad_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim where As Talledex.UAU.DAL.JoinCondition
        
                If _clause.JoinConditions.ContainsKey("DataCad_cger") Then
                    where = _clause.JoinConditions("DataCad_cger")
                Else
                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_cger, Parameters.DataCad_cger, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GruposDeEmpresa")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAlt_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim where As Talledex.UAU.DAL.JoinCondition
        
                If _clause.JoinConditions.ContainsKey("UsrAlt_cger") Then
                    where = _clause.JoinConditions("UsrAlt_cger")
                Else
                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrAlt_cger, Parameters.UsrAlt_cger, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GruposDeEmpresa")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property

        Public ReadOnly Property DataAlt_cger() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim where As Talledex.UAU.DAL.JoinCondition
        
                If _clause.JoinConditions.ContainsKey("DataAlt_cger") Then
                    where = _clause.JoinConditions("DataAlt_cger")
                Else
                    where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataAlt_cger, Parameters.DataAlt_cger, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "GruposDeEmpresa")
                    _clause.AddJoinCondition(where)
                End If

                Return where
            End Get
        End Property


        Private _clause as Talledex.UAU.DAL.JoinParameter
    End Class
        End Class

    ''' <summary>
    ''' Item shadows the base indexer to return JoinClause wrappers instead of raw JoinParameters.
    ''' An alias not in the list yields Nothing, so callers must check the result. A known alias
    ''' yields a new JoinClause on every access.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        
        default public ReadOnly Property Item(ByVal JoinedAlias as String) as JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created once and handed to the Query through SetJoins, so joins added through this proxy
    ''' become part of the query. Later reads return the same instance and skip SetJoins.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
#End Region		

    
    ''' <summary>
    ''' The single validation step used by AddNew, Insert and Alter. The Throw in the Catch rethrows
    ''' the original exception with its stack intact.
    ''' </summary>
    Private Sub ValidaDados(byval objGruposDeEmpresaInfo As GruposDeEmpresaInfo)

        Try

            ValidaDadosNotNull(objGruposDeEmpresaInfo)

        catch ex as exception
            Throw
        End Try
        
    End Sub

    Private Sub ValidaDELETE(byval Codigo_cger as string)

    End Sub

    ''' <summary>
    ''' Collects the name of each required column that is missing on the info, then throws once with
    ''' all of them. Codigo_cger, Desc_cger and UsrCad_cger count as missing when Nothing, and
    ''' DataCad_cger when it equals the literal in its test. These four are the columns that AddNew
    ''' and GetInfoData copy without a null check.
    ''' </summary>
    Private Sub ValidaDadosNotNull(byval objGruposDeEmpresaInfo As GruposDeEmpresaInfo)
Dim atributos As String = ""

        Try

            If objGruposDeEmpresaInfo.Codigo_cger Is Nothing then 
               atributos = atributos & "Codigo_cger" & ","
            End If
            If objGruposDeEmpresaInfo.Desc_cger Is Nothing then 
               atributos = atributos & "Desc_cger" & ","
            End If
            If objGruposDeEmpresaInfo.UsrCad_cger Is Nothing then 
               atributos = atributos & "UsrCad_cger" & ","
            End If
            If objGruposDeEmpresaInfo.DataCad_cger = "#12:00:00 AM#" then 
               atributos = atributos & "DataCad_cger" & ","
            End If

            ' Names accumulate with a trailing comma, so a missing key and description give
            ' "Codigo_cger,Desc_cger,". The exception receives that list as its second argument
            ' and an empty string as its first.
            If atributos <> "" Then
                Throw New ExceptionValoresInvalidos("", atributos)
            End If

        catch ex as exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validates first, then picks the target row. If rows are loaded, FindByPrimaryKey positions
    ''' on the row with the info's key, and a new row is added only when the view reaches EOF. An
    ''' existing key is therefore overwritten in place rather than duplicated. With no rows loaded,
    ''' a new row is always added. The info's values are then written to the current row.
    ''' </summary>
    Public Overloads Sub AddNew(byval objGruposDeEmpresaInfo As GruposDeEmpresaInfo)

        Try

            ValidaDados(objGruposDeEmpresaInfo)

            If RowCount <> 0 Then
                FindByPrimaryKey(objGruposDeEmpresaInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Required columns are assigned directly. The four nullable columns below are set null
            ' when the info marks them null and copied otherwise.
            Codigo_cger = objGruposDeEmpresaInfo.Codigo_cger
            Desc_cger = objGruposDeEmpresaInfo.Desc_cger
            ' Null state is read from the info by column name and written to this entity under the
            ' same name, so both must use the same column names.
            If (objGruposDeEmpresaInfo.IsColumnNull(objGruposDeEmpresaInfo.ColumnNames().Anexos_cger)) Then
                MyBase.SetColumnNull(objGruposDeEmpresaInfo.ColumnNames().Anexos_cger)
            Else
                Anexos_cger = objGruposDeEmpresaInfo.Anexos_cger
            End If
            If (objGruposDeEmpresaInfo.IsColumnNull(objGruposDeEmpresaInfo.ColumnNames().AtInat_cger)) Then
                MyBase.SetColumnNull(objGruposDeEmpresaInfo.ColumnNames().AtInat_cger)
            Else
                AtInat_cger = objGruposDeEmpresaInfo.AtInat_cger
            End If
            UsrCad_cger = objGruposDeEmpresaInfo.UsrCad_cger
            DataCad_cger = objGruposDeEmpresaInfo.DataCad_cger
            If (objGruposDeEmpresaInfo.IsColumnNull(objGruposDeEmpresaInfo.ColumnNames().UsrAlt_cger)) Then
                MyBase.SetColumnNull(objGruposDeEmpresaInfo.ColumnNames().UsrAlt_cger)
            Else
                UsrAlt_cger = objGruposDeEmpresaInfo.UsrAlt_cger
            End If
            If (objGruposDeEmpresaInfo.IsColumnNull(objGruposDeEmpresaInfo.ColumnNames().DataAlt_cger)) Then
                MyBase.SetColumnNull(objGruposDeEmpresaInfo.ColumnNames().DataAlt_cger)
            Else
                DataAlt_cger = objGruposDeEmpresaInfo.DataAlt_cger
            End If

        catch ex as exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validation runs first, so an info missing a required column raises before the base Insert is
    ''' reached.
    ''' </summary>
    Public Sub Insert(byval objGruposDeEmpresaInfo As GruposDeEmpresaInfo)
    
        Try
        
            ValidaDados(objGruposDeEmpresaInfo)

            MyBase.Insert(objGruposDeEmpresaInfo)

        catch ex as exception
            Throw

        End Try    

    End Sub

''' <summary>
''' Follows the same order as Insert: validate, then call the base Alter with the same info.
''' </summary>
Public Sub Alter(byval objGruposDeEmpresaInfo As GruposDeEmpresaInfo)
    
        Try
        
            ValidaDados(objGruposDeEmpresaInfo)

            MyBase.Alter(objGruposDeEmpresaInfo)

        catch ex as exception
            Throw

        End Try    

    End Sub

    ''' <summary>
    ''' Builds an info holding only the key and passes it to the overload below, which performs the
    ''' delete.
    ''' </summary>
    Public Sub Delete(byval Codigo_cger as string)
    
        Try

            ValidaDELETE(Codigo_cger)

            Dim obj as GruposDeEmpresaInfo = New GruposDeEmpresaInfo
            obj.Codigo_cger = Codigo_cger

            Delete(obj)

        catch ex as exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Calls the base Delete with the info and then, if rows are loaded, removes the same key from
    ''' them. ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the FindByPrimaryKey
    ''' search, which moves the cursor, and must stay paired. When the key is not among the loaded
    ''' rows, only the base Delete takes effect.
    ''' </summary>
    Public Sub Delete(byval objGruposDeEmpresaInfo As GruposDeEmpresaInfo)
        Dim objGruposDeEmpresa As GruposDeEmpresa = new GruposDeEmpresa()
        
        Try
            ValidaDELETE(objGruposDeEmpresaInfo.Codigo_cger)

            MyBase.Delete(objGruposDeEmpresaInfo)
            If RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo as GruposDeEmpresaInfo = new GruposDeEmpresaInfo
                objInfo.Codigo_cger = objGruposDeEmpresaInfo.Codigo_cger
                MyBase.FindByPrimaryKey(objInfo)
                If not Me.DefaultView.EOF Then
                    ' Removes the row from the view and then calls AcceptChanges. This runs only
                    ' when the search found the key.
                    MyBase.DefaultView.Delete()
                    Me.AcceptChanges()
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If

        catch ex as exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' With no current row, where BOF or EOF is true, a new info with no values set is
    ''' returned. Otherwise the current row is copied. Nullable columns that are null are left
    ''' unset on the returned info.
    ''' </summary>
    Public Function GetInfoData() As GruposDeEmpresaInfo
        Dim objInfo as GruposDeEmpresaInfo
        objInfo = New GruposDeEmpresaInfo()

        ' AndAlso stops at the EOF test, so BOF is checked only when the view is not past the end.
        If not(Me.DefaultView.EOF) AndAlso not(Me.DefaultView.BOF) Then
            objInfo.Codigo_cger = Codigo_cger
            objInfo.Desc_cger = Desc_cger
            If Not Me.IsColumnNull("Anexos_cger") Then
                objInfo.Anexos_cger = Anexos_cger
            End If
            If Not Me.IsColumnNull("AtInat_cger") Then
                objInfo.AtInat_cger = AtInat_cger
            End If
            ' UsrCad_cger and DataCad_cger are copied without a null check, like Codigo_cger and
            ' Desc_cger above, because ValidaDadosNotNull treats all four as required.
            objInfo.UsrCad_cger = UsrCad_cger
            objInfo.DataCad_cger = DataCad_cger
            If Not Me.IsColumnNull("UsrAlt_cger") Then
                objInfo.UsrAlt_cger = UsrAlt_cger
            End If
            If Not Me.IsColumnNull("DataAlt_cger") Then
                objInfo.DataAlt_cger = DataAlt_cger
            End If

        End If

        Return objInfo

    End Function


End Class
