' Maps rows of the PastasConsultaGeral source onto an ADODB recordset held by the base entity,
' with typed and string accessors that read and write the current row. Loading works either on all
' rows or on the composite key Cod_pcg plus IntExt_pcg, and the insert, update and delete commands
' are built from the shared Parameters definitions. The nested Where, Aggregate and Join builders
' lazily register conditions on the base Query object, and repeated property access reuses cached
' parameters. The methods taking an info object validate it, delegate to the base entity's Info
' overloads, and then adjust the rows already loaded so the recordset matches.
#Region "Usings"
Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic
#End Region

''' <summary>
''' MustInherit, so the entity is only ever used through a derived class. All state lives in the
''' base recordset and Query object plus the lazily created clause objects below.
''' </summary>
Public MustInherit Class _PastasConsultaGeral
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is read by every SQL builder and by each Where registration, so it is set
        ' here before any load or command can run.
        Me.QuerySource = "PastasConsultaGeral"
    End Sub

#Region "LoadAll"
    
    ''' <summary>
    ''' Plain pass-through to the base row creation. The Overloads AddNew taking an info object
    ''' further down adds validation, duplicate detection and field assignment on top of this.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Returns whatever LoadFromSql reports. No parameters are needed, so the list is passed as
    ''' Nothing with a plain text command.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim paramList As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource, paramList, CommandTypeEnum.adCmdText)

    End Function
#End Region

#Region "LoadByPrimaryKey"

    ''' <summary>
    ''' Both parts of the composite key are required. Their order, Cod_pcg then IntExt_pcg, matches
    ''' GetPrimaryKeyFields and the parameters appended in GetDeleteCommand.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Cod_pcg As String, _
ByVal IntExt_pcg As Byte) As Boolean

        Dim paramList As ListDictionary = New ListDictionary()
        Dim column As String = ""
        paramList.Add(_PastasConsultaGeral.Parameters.Cod_pcg, Cod_pcg)
        paramList.Add(_PastasConsultaGeral.Parameters.IntExt_pcg, IntExt_pcg)

        ' The SQL starts with the parameter declarations produced from the list, so the SELECT
        ' that follows can refer to the key values by parameter name.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        strSql = strSql & "SELECT * FROM [" & QuerySource & "] WHERE " & column

        ' The key criteria come from the base class, driven by the field names returned by
        ' GetPrimaryKeyFields.
        Dim CriteriaPK As String = GetWherePrimaryKey()

        strSql = strSql & CriteriaPK

        Return MyBase.LoadFromSql(strSql, paramList, CommandTypeEnum.adCmdText)

    End Function

#End Region

    Private aColNames As PastasConsultaGeralColumnNames

    ''' <summary>
    ''' Creates the name holder on first call and hands back that same instance afterwards, once per
    ''' entity object.
    ''' </summary>
    Public Function ColumnNamesCOM() As PastasConsultaGeralColumnNames

        If aColNames Is Nothing Then
            aColNames = New PastasConsultaGeralColumnNames()
        End If

        Return aColNames

    End Function

#Region "Properties"
    ''' <summary>
    ''' Each typed property reads and writes the current row's column through GetField, which
    ''' receives both the per-entity field slot and the column name constant.
    ''' </summary>
    Public Overridable Property Cod_pcg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cod_pcg, ColumnNames.Cod_pcg))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cod_pcg, ColumnNames.Cod_pcg), Value)
        End Set
    End Property

    Public Overridable Property Descr_pcg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descr_pcg, ColumnNames.Descr_pcg))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descr_pcg, ColumnNames.Descr_pcg), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_pcg() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_pcg, ColumnNames.UsrCad_pcg))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_pcg, ColumnNames.UsrCad_pcg), Value)
        End Set
    End Property

    Public Overridable Property DataCad_pcg() As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_pcg, ColumnNames.DataCad_pcg))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_pcg, ColumnNames.DataCad_pcg), Value)
        End Set
    End Property

    ''' <summary>
    ''' The column is exposed as a Byte, which matches the TinyInt parameter and keeps values within
    ''' 0 to 255.
    ''' </summary>
    Public Overridable Property IntExt_pcg() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.IntExt_pcg, ColumnNames.IntExt_pcg))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.IntExt_pcg, ColumnNames.IntExt_pcg), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties map a database null to String.Empty and back. As a result, an empty string
    ''' and a null column cannot be told apart after a round trip.
    ''' </summary>
    Public Overridable Property s_Cod_pcg() As String
        Get
            If Me.IsColumnNull(_PastasConsultaGeral.ColumnNames.Cod_pcg) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Cod_pcg, ColumnNames.Cod_pcg))
            End If
        End Get
        Set(ByVal Value As String)
            ' With the VB = operator, Nothing compares equal to String.Empty, so assigning either
            ' one nulls the column. Any other value goes through the typed property setter.
            If String.Empty = value Then
                Me.SetColumnNull(_PastasConsultaGeral.ColumnNames.Cod_pcg)
            Else
                Me.Cod_pcg = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descr_pcg() As String
        Get
            If Me.IsColumnNull(_PastasConsultaGeral.ColumnNames.Descr_pcg) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descr_pcg, ColumnNames.Descr_pcg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_PastasConsultaGeral.ColumnNames.Descr_pcg)
            Else
                Me.Descr_pcg = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_pcg() As String
        Get
            If Me.IsColumnNull(_PastasConsultaGeral.ColumnNames.UsrCad_pcg) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_pcg, ColumnNames.UsrCad_pcg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_PastasConsultaGeral.ColumnNames.UsrCad_pcg)
            Else
                Me.UsrCad_pcg = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The string is converted by SetDateTimeAsString before it reaches DataCad_pcg. An unparseable
    ''' value therefore fails during that conversion, not when the command runs.
    ''' </summary>
    Public Overridable Property s_DataCad_pcg() As String
        Get
            If Me.IsColumnNull(_PastasConsultaGeral.ColumnNames.DataCad_pcg) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_pcg, ColumnNames.DataCad_pcg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_PastasConsultaGeral.ColumnNames.DataCad_pcg)
            Else
                Me.DataCad_pcg = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: assigning "3" converts the text to Byte 3 via SetByteAsString and stores it through
    ''' IntExt_pcg. Assigning "" stores a null instead.
    ''' </summary>
    Public Overridable Property s_IntExt_pcg() As String
        Get
            If Me.IsColumnNull(_PastasConsultaGeral.ColumnNames.IntExt_pcg) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.IntExt_pcg, ColumnNames.IntExt_pcg))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_PastasConsultaGeral.ColumnNames.IntExt_pcg)
            Else
                Me.IntExt_pcg = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Holds one cached WhereParameter per column for the entity it was created with. It is reached
    ''' through the entity's Where property.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause and then reused. The tear-off is stateless apart from its back
        ''' reference.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

        #Region "TearOff's"
        ''' <summary>
        ''' Each property getter here builds a new equality WhereParameter and registers it on the
        ''' entity's Query under QuerySource. Reading the same tear-off property twice therefore
        ''' adds two conditions.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' The parameter name comes from Parameters and the column name from ColumnNames. Equal
            ''' is only the initial operand on the returned object.
            ''' </summary>
            Public ReadOnly Property Cod_pcg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_pcg, Parameters.Cod_pcg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_pcg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_pcg, Parameters.Descr_pcg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pcg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_pcg, Parameters.UsrCad_pcg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pcg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_pcg, Parameters.DataCad_pcg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExt_pcg() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.IntExt_pcg, Parameters.IntExt_pcg, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
        #End Region	

        ''' <summary>
        ''' Caches the first tear-off result, so repeated reads return the same parameter and
        ''' register it only once.
        ''' </summary>
        Public ReadOnly Property Cod_pcg() As WhereParameter 
            Get
                If _Cod_pcg_W Is Nothing Then
                    _Cod_pcg_W = TearOff.Cod_pcg
                End If
                Return _Cod_pcg_W
            End Get
        End Property

        Public ReadOnly Property Descr_pcg() As WhereParameter 
            Get
                If _Descr_pcg_W Is Nothing Then
                    _Descr_pcg_W = TearOff.Descr_pcg
                End If
                Return _Descr_pcg_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pcg() As WhereParameter 
            Get
                If _UsrCad_pcg_W Is Nothing Then
                    _UsrCad_pcg_W = TearOff.UsrCad_pcg
                End If
                Return _UsrCad_pcg_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pcg() As WhereParameter 
            Get
                If _DataCad_pcg_W Is Nothing Then
                    _DataCad_pcg_W = TearOff.DataCad_pcg
                End If
                Return _DataCad_pcg_W
            End Get
        End Property

        Public ReadOnly Property IntExt_pcg() As WhereParameter 
            Get
                If _IntExt_pcg_W Is Nothing Then
                    _IntExt_pcg_W = TearOff.IntExt_pcg
                End If
                Return _IntExt_pcg_W
            End Get
        End Property

        ''' <summary>
        ''' These caches must stay in step with the Query's registered where parameters.
        ''' WhereClauseReset clears both together.
        ''' </summary>
        Private _Cod_pcg_W As WhereParameter = Nothing
        Private _Descr_pcg_W As WhereParameter = Nothing
        Private _UsrCad_pcg_W As WhereParameter = Nothing
        Private _DataCad_pcg_W As WhereParameter = Nothing
        Private _IntExt_pcg_W As WhereParameter = Nothing

            ''' <summary>
            ''' The caches are cleared along with the flush. Flushing alone would leave cached
            ''' parameters that are no longer registered, so later reads would return conditions
            ''' that never reach the query.
            ''' </summary>
            Public Sub WhereClauseReset()

            _Cod_pcg_W = Nothing
            _Descr_pcg_W = Nothing
            _UsrCad_pcg_W = Nothing
            _DataCad_pcg_W = Nothing
            _IntExt_pcg_W = Nothing
                Me._entity.Query.FlushWhereParameters()

            End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Created lazily and bound to this entity, so every column property works against the same
    ''' Query object.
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
    ''' Mirrors WhereClause for aggregate columns. The difference is that registration goes through
    ''' AddAggregateParameter, which takes no source name.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

        #Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Every property read builds and registers a new AggregateParameter. The caching
        ''' AggregateClause properties are what keep each column to a single registration.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
            ''' <summary>
            ''' The column name and parameter pair identify the aggregated column. The aggregate
            ''' function itself is set on the returned object by the caller.
            ''' </summary>
            Public ReadOnly Property Cod_pcg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pcg, Parameters.Cod_pcg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_pcg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_pcg, Parameters.Descr_pcg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pcg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_pcg, Parameters.UsrCad_pcg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pcg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_pcg, Parameters.DataCad_pcg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExt_pcg() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.IntExt_pcg, Parameters.IntExt_pcg)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
        #End Region	

        Public ReadOnly Property Cod_pcg() As AggregateParameter 
            Get
                If _Cod_pcg_W Is Nothing Then
                    _Cod_pcg_W = TearOff.Cod_pcg
                End If
                Return _Cod_pcg_W
            End Get
        End Property

        Public ReadOnly Property Descr_pcg() As AggregateParameter 
            Get
                If _Descr_pcg_W Is Nothing Then
                    _Descr_pcg_W = TearOff.Descr_pcg
                End If
                Return _Descr_pcg_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_pcg() As AggregateParameter 
            Get
                If _UsrCad_pcg_W Is Nothing Then
                    _UsrCad_pcg_W = TearOff.UsrCad_pcg
                End If
                Return _UsrCad_pcg_W
            End Get
        End Property

        Public ReadOnly Property DataCad_pcg() As AggregateParameter 
            Get
                If _DataCad_pcg_W Is Nothing Then
                    _DataCad_pcg_W = TearOff.DataCad_pcg
                End If
                Return _DataCad_pcg_W
            End Get
        End Property

        Public ReadOnly Property IntExt_pcg() As AggregateParameter 
            Get
                If _IntExt_pcg_W Is Nothing Then
                    _IntExt_pcg_W = TearOff.IntExt_pcg
                End If
                Return _IntExt_pcg_W
            End Get
        End Property

        Private _Cod_pcg_W As AggregateParameter = Nothing
        Private _Descr_pcg_W As AggregateParameter = Nothing
        Private _UsrCad_pcg_W As AggregateParameter = Nothing
        Private _DataCad_pcg_W As AggregateParameter = Nothing
        Private _IntExt_pcg_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's aggregates together, for the same
        ''' reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Cod_pcg_W = Nothing
        _Descr_pcg_W = Nothing
        _UsrCad_pcg_W = Nothing
        _DataCad_pcg_W = Nothing
        _IntExt_pcg_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first access.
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
    ''' Builds an INSERT over all five columns. The names come from the parameter names with "@"
    ''' removed, and each value becomes a positional "?" placeholder in the same order.
    ''' </summary>
    protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command()
        Dim names As StringBuilder = New StringBuilder()
        Dim values As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        Dim p As Parameter
        ' Example: the five parameters yield
        ' "[Cod_pcg],[Descr_pcg],[UsrCad_pcg],[DataCad_pcg],[IntExt_pcg]," and "?,?,?,?,?,". The
        ' trailing comma is cut off below.
        For Each p In cmd.Parameters
            names.Append("[")
            names.Append(p.Name.Replace("@", ""))
            names.Append("],")
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the final comma. CreateParameters always appends five
        ' parameters, so both builders are never empty at this point.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                     Me.QuerySource, names.ToString(0, names.Length - 1), _
                                     values.ToString(0, values.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same five parameters as the insert. The UPDATE text is produced by the base
    ''' GetSQLUpdate from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

          Dim strWhere As String
          strWhere = GetSQLUpdate(cmd.Parameters)

        cmd.CommandText = strWhere

        Return cmd

    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, so a delete needs just Cod_pcg and IntExt_pcg.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command

          Dim strSql As StringBuilder = New StringBuilder()

        Dim cmd As Command = New Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_PastasConsultaGeral.Parameters.Cod_pcg)
        cmd.Parameters.Append(_PastasConsultaGeral.Parameters.IntExt_pcg)
        ' The command text starts with the declarations for the key parameters. The DELETE
        ' appended next relies on those names.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        With cmd
              .CommandText =  .CommandText & "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
        End With

        Return cmd

    End Function

    ''' <summary>
    ''' This order defines both the column order and the "?" order in GetInsertCommand, so
    ''' reordering these lines changes which value goes to which column.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(_PastasConsultaGeral.Parameters.Cod_pcg)
        cmd.Parameters.Append(_PastasConsultaGeral.Parameters.Descr_pcg)
        cmd.Parameters.Append(_PastasConsultaGeral.Parameters.UsrCad_pcg)
        cmd.Parameters.Append(_PastasConsultaGeral.Parameters.DataCad_pcg)
        cmd.Parameters.Append(_PastasConsultaGeral.Parameters.IntExt_pcg)

    End Sub


    ''' <summary>
    ''' These names must match ColumnNames and the parameter names without "@". The base key
    ''' criteria used by loading and deleting are built from this array.
    ''' </summary>
    Protected  Overrides Function GetPrimaryKeyFields() As String()

        Return New String(){"Cod_pcg", "IntExt_pcg"}

    End Function

    ''' Para uso futuro
    Public Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount leaves the cursor on the last row. Zero or a negative
        ' index goes to the first row. Otherwise the cursor rewinds and steps Index times, so
        ' Index 2 ends on the third row. The cost grows with the index.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The loop runs RowCount - 1 times. Example: with 5 rows, i goes from 0 to 3, giving 4
            ' moves that end on the fifth row. With 0 rows and Index 0, the loop body never runs
            ' and only Rewind happens.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                ' The loop makes exactly Index MoveNext calls after the rewind.
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

#Region "Query Join"

    ''' <summary>
    ''' Wraps one JoinParameter from JoinsProxy. The column properties find or create that join's
    ''' conditions by column name.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)

            Me._joinparameter = JParameter

        End Sub


        ''' <summary>
        ''' The tear-off shares the wrapped JoinParameter, so conditions it creates land in the same
        ''' JoinConditions dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result set. Columns are stored on the
        ''' JoinParameter, so they outlive this wrapper.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached condition fields together. Otherwise a cached
        ''' condition would outlive its removal from the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Cod_pcg_J = Nothing
            Me._Descr_pcg_J = Nothing
            Me._UsrCad_pcg_J = Nothing
            Me._DataCad_pcg_J = Nothing
            Me._IntExt_pcg_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a condition keyed by column name. Calling it again with the same key
        ''' returns the existing condition unchanged, even when a different Operand is passed.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String
            ' Without a source clause the key is the bare column, for example "Cod_pcg". With a
            ' source clause aliased P the key becomes "[P].[Cod_pcg]".
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & _
                 ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim ColumnJoinCondition As JoinCondition
            ' This lookup keeps the dictionary free of duplicate keys. The new-condition branch
            ' registers through AddJoinCondition.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                ColumnJoinCondition = Me._joinparameter.JoinConditions(ColumnName)
            Else
                ColumnJoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(ColumnJoinCondition)
            End If

            Return ColumnJoinCondition
        End Function

        ''' <summary>
        ''' Caches per wrapper. JoinsProxy builds a new JoinClause on each lookup, but the tear-off
        ''' still returns the stored condition because it searches by key.
        ''' </summary>
        Public ReadOnly Property Cod_pcg() As JoinCondition
            Get
                If _Cod_pcg_J Is Nothing Then
                    _Cod_pcg_J = TearOff.Cod_pcg
                End If
                Return _Cod_pcg_J
            End Get
        End Property

        Public ReadOnly Property Descr_pcg() As JoinCondition
            Get
                If _Descr_pcg_J Is Nothing Then
                    _Descr_pcg_J = TearOff.Descr_pcg
                End If
                Return _Descr_pcg_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_pcg() As JoinCondition
            Get
                If _UsrCad_pcg_J Is Nothing Then
                    _UsrCad_pcg_J = TearOff.UsrCad_pcg
                End If
                Return _UsrCad_pcg_J
            End Get
        End Property

        Public ReadOnly Property DataCad_pcg() As JoinCondition
            Get
                If _DataCad_pcg_J Is Nothing Then
                    _DataCad_pcg_J = TearOff.DataCad_pcg
                End If
                Return _DataCad_pcg_J
            End Get
        End Property

        Public ReadOnly Property IntExt_pcg() As JoinCondition
            Get
                If _IntExt_pcg_J Is Nothing Then
                    _IntExt_pcg_J = TearOff.IntExt_pcg
                End If
                Return _IntExt_pcg_J
            End Get
        End Property

        Private _Cod_pcg_J As JoinCondition = Nothing
        Private _Descr_pcg_J As JoinCondition = Nothing
        Private _UsrCad_pcg_J As JoinCondition = Nothing
        Private _DataCad_pcg_J As JoinCondition = Nothing
        Private _IntExt_pcg_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

#Region "JoinParameter TearOff's"

        ''' <summary>
        ''' Looks up or creates conditions on a JoinParameter using the plain column name as the
        ''' key.
        ''' </summary>
        <ComVisible(False)> Public class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		

            Public ReadOnly Property Cod_pcg() As JoinCondition
                Get

                    Dim where As JoinCondition
                    ' The "Cod_pcg" key is the same one AddJoinCondition uses when it gets no
                    ' source clause, so the two paths share a single entry.
                    If Me._clause.JoinConditions.ContainsKey("Cod_pcg") Then
                        where = Me._clause.JoinConditions("Cod_pcg")
                    Else
                        ' Unlike AddJoinCondition, the condition is created with the source name
                        ' PastasConsultaGeral as its last argument.
                        where = New JoinCondition("Cod_pcg", _PastasConsultaGeral.Parameters.Cod_pcg, "", WhereParameter.Operand.Equal, False, Nothing, "PastasConsultaGeral")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property Descr_pcg() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Descr_pcg") Then
                        where = Me._clause.JoinConditions("Descr_pcg")
                    Else
                        where = New JoinCondition("Descr_pcg", _PastasConsultaGeral.Parameters.Descr_pcg, "", WhereParameter.Operand.Equal, False, Nothing, "PastasConsultaGeral")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_pcg() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("UsrCad_pcg") Then
                        where = Me._clause.JoinConditions("UsrCad_pcg")
                    Else
                        where = New JoinCondition("UsrCad_pcg", _PastasConsultaGeral.Parameters.UsrCad_pcg, "", WhereParameter.Operand.Equal, False, Nothing, "PastasConsultaGeral")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_pcg() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("DataCad_pcg") Then
                        where = Me._clause.JoinConditions("DataCad_pcg")
                    Else
                        where = New JoinCondition("DataCad_pcg", _PastasConsultaGeral.Parameters.DataCad_pcg, "", WhereParameter.Operand.Equal, False, Nothing, "PastasConsultaGeral")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property IntExt_pcg() As JoinCondition
                Get

                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("IntExt_pcg") Then
                        where = Me._clause.JoinConditions("IntExt_pcg")
                    Else
                        where = New JoinCondition("IntExt_pcg", _PastasConsultaGeral.Parameters.IntExt_pcg, "", WhereParameter.Operand.Equal, False, Nothing, "PastasConsultaGeral")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
#End Region

    End Class

    ''' <summary>
    ''' Holds the named joins. The instance is registered on the Query through the entity's Joins
    ''' property.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Retorna a clausula do join, onde pode ser colocado os campos para serem retornados no
        ''' Resultset da tabela when <c>Nothing</c> retorna valor nulo ao acessar
        ''' </summary>
        ''' <param name="JoinedAlias">Tabela/Alias a ser feito o join</param>
        ''' <value>Join a ser utilizado na query</value>
        ''' <remarks>Usado para saber se o join deve ser feito</remarks>
        Default Public ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Returns a new JoinClause around the stored parameter. All persistent state
                    ' lives in the JoinParameter, not in the wrapper.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Created once per entity. SetJoins is called only at creation, so the Query and this property
    ''' always share the same proxy.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return Me._joins
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Passed to GetField by every typed property as that column's per-entity field slot.
    ''' </summary>
    <Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", _
     "CA1811:AvoidUncalledPrivateCode")> _
     Private fields As MyFields = New MyFields()
	
#Region "ColumnNames"
    ''' <summary>
    ''' Constants used for row access, where registration and null checks. Each matches the
    ''' parameter name without "@".
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const Cod_pcg As String = "Cod_pcg"
        Public Const Descr_pcg As String = "Descr_pcg"
        Public Const UsrCad_pcg As String = "UsrCad_pcg"
        Public Const DataCad_pcg As String = "DataCad_pcg"
        Public Const IntExt_pcg As String = "IntExt_pcg"
    End Class
#End Region	

#Region "Parameters"
    ''' <summary>
    ''' Each getter calls the factory again on every access and never caches. Names carry "@", which
    ''' GetInsertCommand and AddJoinCondition strip to get column names.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
	Public Shared ReadOnly Property Cod_pcg() As Parameter
            Get
                ' Cod_pcg and Descr_pcg are VarChar 32 and UsrCad_pcg is VarChar 8.
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_pcg", _
                    System.Data.SqlDbType.VarChar, 32)
            End Get
        End Property
        

	Public Shared ReadOnly Property Descr_pcg() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_pcg", _
                    System.Data.SqlDbType.VarChar, 32)
            End Get
        End Property
        

	Public Shared ReadOnly Property UsrCad_pcg() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_pcg", _
                    System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property
        

	Public Shared ReadOnly Property DataCad_pcg() As Parameter
            Get
                ' Fixed-size types such as DateTime and TinyInt are given a size of 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_pcg", _
                    System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        

	Public Shared ReadOnly Property IntExt_pcg() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@IntExt_pcg", _
                    System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property
        
    End Class
#End Region

    ''' <summary>
    ''' One Field slot per column, with plain get and set and no logic of its own.
    ''' </summary>
    Private Class MyFields
		

        Public Property Cod_pcg() As Field
            Get
                Return Me._Cod_pcg
            End Get
            Set(ByVal Value As Field)
                Me._Cod_pcg = Value
            End Set
        End Property
        Public Property Descr_pcg() As Field
            Get
                Return Me._Descr_pcg
            End Get
            Set(ByVal Value As Field)
                Me._Descr_pcg = Value
            End Set
        End Property
        Public Property UsrCad_pcg() As Field
            Get
                Return Me._UsrCad_pcg
            End Get
            Set(ByVal Value As Field)
                Me._UsrCad_pcg = Value
            End Set
        End Property
        Public Property DataCad_pcg() As Field
            Get
                Return Me._DataCad_pcg
            End Get
            Set(ByVal Value As Field)
                Me._DataCad_pcg = Value
            End Set
        End Property
        Public Property IntExt_pcg() As Field
            Get
                Return Me._IntExt_pcg
            End Get
            Set(ByVal Value As Field)
                Me._IntExt_pcg = Value
            End Set
        End Property

        Private _Cod_pcg As Field 
        Private _Descr_pcg As Field 
        Private _UsrCad_pcg As Field 
        Private _DataCad_pcg As Field 
        Private _IntExt_pcg As Field 
    End Class

#Region "PastasConsultaGeralColumnNames Com Visible Class"
    ''' <summary>
    ''' Exposes the column names as instance properties for COM clients. ColumnNames is marked not
    ''' COM visible and holds only constants.
    ''' </summary>
    <ComClass()> Public Class PastasConsultaGeralColumnNames
        Public ReadOnly Property Cod_pcg() As String
            Get
                Return "Cod_pcg"
            End Get
        End Property
        Public ReadOnly Property Descr_pcg() As String
            Get
                Return "Descr_pcg"
            End Get
        End Property
        Public ReadOnly Property UsrCad_pcg() As String
            Get
                Return "UsrCad_pcg"
            End Get
        End Property
        Public ReadOnly Property DataCad_pcg() As String
            Get
                Return "DataCad_pcg"
            End Get
        End Property
        Public ReadOnly Property IntExt_pcg() As String
            Get
                Return "IntExt_pcg"
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' Currently checks only required fields. A bare Throw rethrows with the original stack intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPastasConsultaGeralInfo As PastasConsultaGeralInfo)

        Try
            Me.ValidaDadosNotNull(objPastasConsultaGeralInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Cod_pcg As String, ByVal IntExt_pcg As Byte)

        Try

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Collects every missing field before raising, so a single exception lists all of them.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPastasConsultaGeralInfo As PastasConsultaGeralInfo)

        Dim strCamposNotNull As String = ""

        Try

            ' Only Nothing counts as missing. An empty string passes this check, and IntExt_pcg,
            ' being a Byte, is never checked.
            If objPastasConsultaGeralInfo.Cod_pcg Is Nothing Then
                strCamposNotNull = strCamposNotNull & "Cod_pcg,"
            End If

            If objPastasConsultaGeralInfo.Descr_pcg Is Nothing Then
                strCamposNotNull = strCamposNotNull & "Descr_pcg,"
            End If

            If objPastasConsultaGeralInfo.UsrCad_pcg Is Nothing Then
                strCamposNotNull = strCamposNotNull & "UsrCad_pcg,"
            End If

            ' DataCad_pcg is a DateTime and cannot be Nothing. A value equal to the midnight
            ' literal is treated as missing instead.
            If objPastasConsultaGeralInfo.DataCad_pcg = CDate("#12:00:00 AM#") Then
                strCamposNotNull = strCamposNotNull & "DataCad_pcg,"
            End If

            If strCamposNotNull <> "" Then
                ' The second argument lists the failures with a trailing comma. Example: missing
                ' Cod_pcg and UsrCad_pcg gives "Cod_pcg,UsrCad_pcg,".
                Throw New ExceptionValoresInvalidos("", strCamposNotNull)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates the info, then either adds a row or reuses the row with the same key, and finally
    ''' copies all five fields into the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPastasConsultaGeralInfo As PastasConsultaGeralInfo)

        Try

            'Valida se no PastasConsultaGeralInfo esta tudo ok para adicionar
            Me.ValidaDados(objPastasConsultaGeralInfo)

            ' With no rows loaded there is nothing to search, so a new row is always added.
            If Not Me.RowCount = 0 Then

                'Verifica se ja existe Registro
                Dim blnExistPastasConsultaGeral As Boolean

                Me.FindByPrimaryKey(objPastasConsultaGeralInfo)

                ' If the lookup leaves the view at EOF, a new row is added. Otherwise no row is
                ' added and the assignments below overwrite whatever row is current after the
                ' lookup.
                blnExistPastasConsultaGeral = CType(Me.DefaultView, RecordsetClass).EOF

                If blnExistPastasConsultaGeral = True Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If


                ' These assignments go through the typed properties, so they write into whichever
                ' row is current at this point.
                Cod_pcg = objPastasConsultaGeralInfo.Cod_pcg
                Descr_pcg = objPastasConsultaGeralInfo.Descr_pcg
                UsrCad_pcg = objPastasConsultaGeralInfo.UsrCad_pcg
                DataCad_pcg = objPastasConsultaGeralInfo.DataCad_pcg
                IntExt_pcg = objPastasConsultaGeralInfo.IntExt_pcg

        Catch ex As Exception
            ' Repassa a excecao
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' The cast picks the base Insert overload that takes Info. This avoids recursing into this
    ''' method and only adds validation.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objPastasConsultaGeralInfo As PastasConsultaGeralInfo)

        Try
            'Valida se no PastasConsultaGeralInfo esta tudo ok para inclusao
            Me.ValidaDados(objPastasConsultaGeralInfo)
            Me.Insert(CType(objPastasConsultaGeralInfo, Info))
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Same pattern as Insert. The base Alter overload receives the validated info.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objPastasConsultaGeralInfo As PastasConsultaGeralInfo)

        Try
            'Valida se no PastasConsultaGeralInfo esta tudo ok para alteracao
            Me.ValidaDados(objPastasConsultaGeralInfo)
            Me.Alter(CType(objPastasConsultaGeralInfo, Info))
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info carrying only the key fields and hands it to the other Delete overload. That
    ''' overload skips ValidaDados, so the empty non-key fields are not rejected.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Cod_pcg As String, _
ByVal IntExt_pcg As Byte)

        Try

            Me.ValidaDELETE(Cod_pcg, IntExt_pcg)

            Dim pcg As PastasConsultaGeralInfo = New PastasConsultaGeralInfo()
            pcg.Cod_pcg = Cod_pcg
            pcg.IntExt_pcg = IntExt_pcg

            Delete(pcg)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    '   Esta duplicidade  *SOMENTE* é valida para a entidade
    '   com Chave Primária composta de mais de um campo
    Public Overloads Sub Delete(ByVal objPastasConsultaGeralInfo As PastasConsultaGeralInfo)

        Dim objPastasConsultaGeral As New PastasConsultaGeral()

        Try

            Me.ValidaDELETE(objPastasConsultaGeralInfo.Cod_pcg, _
            objPastasConsultaGeralInfo.IntExt_pcg)

            ' The base Info overload runs first. The loaded recordset is only adjusted after that
            ' call returns without an exception.
            Me.Delete(CType(objPastasConsultaGeralInfo, Info))

            'Armazena a Posicao Atual e o Filtro atual
            If Not Me.RowCount = 0 Then

                ' The position and filter are saved before FindByPrimaryKey moves the cursor, so
                ' RestaurarPosicaoFiltro can put them back after the deletion.
                Me.ArmazenarPosicaoEFiltro()

                ' Localiza o objPastasConsultaGeral para Excluir
                Dim i As New PastasConsultaGeralInfo()

                i.Cod_pcg = objPastasConsultaGeralInfo.Cod_pcg
                i.IntExt_pcg = objPastasConsultaGeralInfo.IntExt_pcg

                ' The lookup uses a fresh info holding only the two key fields.
                Me.FindByPrimaryKey(i)

                ' Verifica se achou PastasConsultaGeral para excluir
                If CType(Me.DefaultView, RecordsetClass).EOF = False Then
                    ' Removes only the current row, meaning the one found by key, and then accepts
                    ' the change for just that row.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                'Se existe pelo menos um registro
                Me.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#Region "GetInfoData"

    ''' <summary>
    ''' Snapshots the current row into a new info object on every call.
    ''' </summary>
    Public Function GetInfoData() As PastasConsultaGeralInfo

        Dim rInfo As New PastasConsultaGeralInfo()

        ' Fields are copied only when there is a current row, that is, when the recordset is at
        ' neither BOF nor EOF. Otherwise the caller gets an info with Nothing strings, the
        ' default date and 0.
        If CType(Me.DefaultView, RecordsetClass).EOF = False AndAlso CType(Me.DefaultView, RecordsetClass).BOF = False Then
            rInfo.Cod_pcg = Cod_pcg
            rInfo.Descr_pcg = Descr_pcg
            rInfo.UsrCad_pcg = UsrCad_pcg
            rInfo.DataCad_pcg = DataCad_pcg
            rInfo.IntExt_pcg = IntExt_pcg
        End If

        Return rInfo

    End Function

#End Region

End Class
