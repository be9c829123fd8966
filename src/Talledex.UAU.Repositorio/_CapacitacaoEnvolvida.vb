' Maps the CapacitacaoEnvolvida table onto the SqlClientEntity base recordset. Each row is keyed
' by the pair CodCargo_CapaciEnv (varchar 5) and NumTipCapaci_CapaciEnv (int). Typed and string
' properties read and write the current row's two columns; LoadAll and LoadByPrimaryKey fill the
' recordset, and the Get*Command overrides give the base class ADODB commands built from the
' nested Parameters factory. The Info-object overloads of AddNew, Insert, Alter and Delete check
' the Info first and then work through the base class, and Delete also drops the matching row from
' the loaded recordset. The nested WhereClause, AggregateClause and JoinClause/JoinsProxy types
' create per-column query parameters on first use and register them with the base Query object;
' their reset methods clear both the cached parameters and what the query holds.
#Region "Includes"
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB
#End Region

Public MustInherit Class _CapacitacaoEnvolvida
    Inherits SqlClientEntity

    ''' <summary>
    ''' Per-column Field holders handed to GetField together with the column name; their properties
    ''' start as Nothing.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' These three are built on first use by Where, Aggregate and Joins, so each entity keeps one
    ''' instance of each for its lifetime.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' QuerySource is the table name used in the SQL strings built below and in the
        ' where-parameter registration.
        Me.QuerySource = "CapacitacaoEnvolvida"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        ' params stays Nothing because the statement has no placeholders.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The SQL is the parameter declarations from CriaDeclaracaoParametros, then SELECT ... WHERE,
    ''' then the key predicate from GetWherePrimaryKey. whereSql is still empty when the SELECT text
    ''' is built, so the predicate is appended only in the final LoadFromSql call.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodCargo_CapaciEnv As String, ByVal NumTipCapaci_CapaciEnv As Integer) As Boolean
        Dim params As New ListDictionary()
        Dim whereSql As String = ""
        params.Add(Parameters.NumTipCapaci_CapaciEnv, NumTipCapaci_CapaciEnv)
        params.Add(Parameters.CodCargo_CapaciEnv, CodCargo_CapaciEnv)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        whereSql = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & whereSql, params, CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As CapacitacaoEnvolvidaColumnNames
        ' A Static local in an instance method is kept per entity object, so each entity creates
        ' its column-name object once and reuses it.
        Static nomesColunas As CapacitacaoEnvolvidaColumnNames
        If nomesColunas Is Nothing Then
            nomesColunas = New CapacitacaoEnvolvidaColumnNames()
        End If
        Return nomesColunas
    End Function

    Public Overridable Property NumTipCapaci_CapaciEnv() As Integer
        Get
            ' Reads the current row's value through the Field holder and column name; the s_
            ' variant below handles a null column.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumTipCapaci_CapaciEnv, "NumTipCapaci_CapaciEnv"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumTipCapaci_CapaciEnv, "NumTipCapaci_CapaciEnv"), Value)
        End Set
    End Property

    Public Overridable Property CodCargo_CapaciEnv() As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodCargo_CapaciEnv, "CodCargo_CapaciEnv"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodCargo_CapaciEnv, "CodCargo_CapaciEnv"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the integer column: a null column reads as String.Empty, and setting
    ''' String.Empty writes null. Any other text goes through SetIntegerAsString and then the typed
    ''' setter.
    ''' </summary>
    Public Overridable Property s_NumTipCapaci_CapaciEnv() As String
        Get
            Dim valor As String
            If MyBase.IsColumnNull("NumTipCapaci_CapaciEnv") Then
                valor = String.Empty
            Else
                valor = MyBase.GetIntegerAsString(MyBase.GetField(fields.NumTipCapaci_CapaciEnv, "NumTipCapaci_CapaciEnv"))
            End If
            Return valor
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumTipCapaci_CapaciEnv")
            Else
                Me.NumTipCapaci_CapaciEnv = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty mapping for the key text column, so an empty string set through this
    ''' property is stored as null, not as an empty string.
    ''' </summary>
    Public Overridable Property s_CodCargo_CapaciEnv() As String
        Get
            Dim valor As String
            If MyBase.IsColumnNull("CodCargo_CapaciEnv") Then
                valor = String.Empty
            Else
                valor = MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_CapaciEnv, "CodCargo_CapaciEnv"))
            End If
            Return valor
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodCargo_CapaciEnv")
            Else
                Me.CodCargo_CapaciEnv = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created on first use and kept, so parameters picked through Where accumulate on the same
    ''' Query until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As Command
        ' Columns come from the same parameter list that CreateParameters fills, with '@'
        ' stripped. Two parameters give INSERT INTO [CapacitacaoEnvolvida]
        ' ([NumTipCapaci_CapaciEnv],[CodCargo_CapaciEnv]) VALUES (?,?).
        Dim cmd As Command = New CommandClass()
        Dim colunas As New StringBuilder()
        Dim valores As New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        For Each param As Parameter In cmd.Parameters
            colunas.Append("[")
            colunas.Append(param.Name.Replace("@", ""))
            colunas.Append("],")
            valores.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma from both lists. It needs at least one
        ' parameter to have been appended, or the length passed would be -1.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1))
        Return cmd
    End Function

    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' The SQL text comes from the base class's GetSQLUpdate, given the parameters in the order
        ' CreateParameters appends them.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Both key parameters are appended before CriaDeclaracaoParametros reads the collection,
        ' so the declarations it emits come ahead of the DELETE text appended after them.
        cmd.Parameters.Append(Parameters.NumTipCapaci_CapaciEnv)
        cmd.Parameters.Append(Parameters.CodCargo_CapaciEnv)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Fixed order: NumTipCapaci_CapaciEnv, then CodCargo_CapaciEnv. The insert column list and its
    ''' ? placeholders follow this order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.NumTipCapaci_CapaciEnv)
        cmd.Parameters.Append(Parameters.CodCargo_CapaciEnv)
    End Sub

    ''' <summary>
    ''' The key is listed as CodCargo_CapaciEnv, then NumTipCapaci_CapaciEnv, the reverse of the
    ''' parameter order used by CreateParameters and LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodCargo_CapaciEnv", "NumTipCapaci_CapaciEnv"}
    End Function

    ''' <summary>
    ''' Moves the recordset cursor to the zero-based row Index and clamps values out of range. Index
    ''' 0 or below stays on the first row, and Index 2 rewinds and then makes two MoveNext calls to
    ''' reach the third row. With no rows loaded, the first branch only rewinds, because its loop
    ''' runs from 0 to -2.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            ' When Index is at or past RowCount, the cursor moves RowCount - 1 times from the
            ' first row and ends on the last row. With 3 rows and Index 5, it makes 2 moves
            ' and lands on the last row.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created once and handed to Query.SetJoins on first access, so joins added
    ''' through it later are seen by that query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Rethrows unchanged; the Try only wraps ValidaDadosNotNull.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCapacitacaoEnvolvidaInfo As CapacitacaoEnvolvidaInfo)
        Try
            ValidaDadosNotNull(objCapacitacaoEnvolvidaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodCargo_CapaciEnv As String, ByVal NumTipCapaci_CapaciEnv As Integer)
    End Sub

    ''' <summary>
    ''' Collects the names of required fields that are Nothing into a comma-terminated list and
    ''' throws ExceptionValoresInvalidos with it. Only CodCargo_CapaciEnv is checked, because an
    ''' Integer field cannot be Nothing. A null Info makes the property access itself throw.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCapacitacaoEnvolvidaInfo As CapacitacaoEnvolvidaInfo)
        Dim campos As String = ""
        Try
            If objCapacitacaoEnvolvidaInfo.CodCargo_CapaciEnv Is Nothing Then
                campos &= "CodCargo_CapaciEnv,"
            End If
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as an upsert on the loaded recordset. When rows are present it searches for the key
    ''' and adds a row only if the search ends at EOF; otherwise the found row stays current. With
    ''' no rows it adds one directly. In every case both key columns are then written to the current
    ''' row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCapacitacaoEnvolvidaInfo As CapacitacaoEnvolvidaInfo)
        Try
            ValidaDados(objCapacitacaoEnvolvidaInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objCapacitacaoEnvolvidaInfo)
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.NumTipCapaci_CapaciEnv = objCapacitacaoEnvolvidaInfo.NumTipCapaci_CapaciEnv
            Me.CodCargo_CapaciEnv = objCapacitacaoEnvolvidaInfo.CodCargo_CapaciEnv
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checking runs before the base Insert, so an Info with a null CodCargo_CapaciEnv never
    ''' reaches it.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objCapacitacaoEnvolvidaInfo As CapacitacaoEnvolvidaInfo)
        Try
            ValidaDados(objCapacitacaoEnvolvidaInfo)
            MyBase.Insert(objCapacitacaoEnvolvidaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: the Info is checked first, then passed to the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objCapacitacaoEnvolvidaInfo As CapacitacaoEnvolvidaInfo)
        Try
            ValidaDados(objCapacitacaoEnvolvidaInfo)
            MyBase.Alter(objCapacitacaoEnvolvidaInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Wraps the two key values in a new Info and passes it to the Info overload.
    ''' </summary>
    Public Overloads Sub Delete(ByVal CodCargo_CapaciEnv As String, ByVal NumTipCapaci_CapaciEnv As Integer)
        Try
            ValidaDELETE(CodCargo_CapaciEnv, NumTipCapaci_CapaciEnv)
            Dim objInfo As New CapacitacaoEnvolvidaInfo()
            objInfo.NumTipCapaci_CapaciEnv = NumTipCapaci_CapaciEnv
            objInfo.CodCargo_CapaciEnv = CodCargo_CapaciEnv
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base Delete, if rows are loaded, the matching row is also removed from the local
    ''' recordset. Position and filter are saved, and the key is searched. The current row is
    ''' deleted and accepted only if the search did not end at EOF. Position and filter are then
    ''' restored.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objCapacitacaoEnvolvidaInfo As CapacitacaoEnvolvidaInfo)
        Dim entidade As New CapacitacaoEnvolvida()
        Try
            ValidaDELETE(objCapacitacaoEnvolvidaInfo.CodCargo_CapaciEnv, objCapacitacaoEnvolvidaInfo.NumTipCapaci_CapaciEnv)
            MyBase.Delete(objCapacitacaoEnvolvidaInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' A new Info holding only the two key values is used for the search.
                Dim objInfo As New CapacitacaoEnvolvidaInfo()
                objInfo.NumTipCapaci_CapaciEnv = objCapacitacaoEnvolvidaInfo.NumTipCapaci_CapaciEnv
                objInfo.CodCargo_CapaciEnv = objCapacitacaoEnvolvidaInfo.CodCargo_CapaciEnv
                MyBase.FindByPrimaryKey(objInfo)
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row's two columns into a new Info object.
    ''' </summary>
    Public Function GetInfoData() As CapacitacaoEnvolvidaInfo
        Dim objInfo As New CapacitacaoEnvolvidaInfo()
        ' An empty Info is returned when the recordset is at EOF or BOF, which means it has
        ' no current row.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            objInfo.NumTipCapaci_CapaciEnv = Me.NumTipCapaci_CapaciEnv
            objInfo.CodCargo_CapaciEnv = Me.CodCargo_CapaciEnv
        End If
        Return objInfo
    End Function

#Region "Struct Parameters"
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property NumTipCapaci_CapaciEnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumTipCapaci_CapaciEnv", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodCargo_CapaciEnv As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_CapaciEnv", SqlDbType.VarChar, 5)
            End Get
        End Property

    End Class
#End Region 'End Struct Parameters

    ''' <summary>
    ''' Same column names as ColumnNames, but exposed as instance properties on a ComClass, because
    ''' ColumnNames is hidden from COM and holds constants. ColumnNamesCOM hands out an instance.
    ''' </summary>
    <ComClass()> _
    Public Class CapacitacaoEnvolvidaColumnNames
        Public ReadOnly Property NumTipCapaci_CapaciEnv() As String
            Get
                Return "NumTipCapaci_CapaciEnv"
            End Get
        End Property

        Public ReadOnly Property CodCargo_CapaciEnv() As String
            Get
                Return "CodCargo_CapaciEnv"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Constants used as keys and column names by the where, aggregate and join tear-offs.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const NumTipCapaci_CapaciEnv As String = "NumTipCapaci_CapaciEnv"
        Public Const CodCargo_CapaciEnv As String = "CodCargo_CapaciEnv"
    End Class

    Private Class MyFields
        Public Property NumTipCapaci_CapaciEnv As Field
        Public Property CodCargo_CapaciEnv As Field
    End Class

#Region "Where Clause"
    ''' <summary>
    ''' Each column property returns a cached WhereParameter. The first access goes through TearOff,
    ''' which creates an Equal parameter and registers it with the entity's Query under QuerySource.
    ''' Using TearOff directly registers a further parameter on every access.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumTipCapaci_CapaciEnv() As WhereParameter
                Get
                    ' Registration happens inside the getter, so merely reading this property adds
                    ' a condition to the query.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTipCapaci_CapaciEnv, Parameters.NumTipCapaci_CapaciEnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCargo_CapaciEnv() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodCargo_CapaciEnv, Parameters.CodCargo_CapaciEnv, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        Public ReadOnly Property NumTipCapaci_CapaciEnv() As WhereParameter
            Get
                If _NumTipCapaci_CapaciEnv_W Is Nothing Then
                    _NumTipCapaci_CapaciEnv_W = TearOff.NumTipCapaci_CapaciEnv
                End If
                Return _NumTipCapaci_CapaciEnv_W
            End Get
        End Property

        Public ReadOnly Property CodCargo_CapaciEnv() As WhereParameter
            Get
                If _CodCargo_CapaciEnv_W Is Nothing Then
                    _CodCargo_CapaciEnv_W = TearOff.CodCargo_CapaciEnv
                End If
                Return _CodCargo_CapaciEnv_W
            End Get
        End Property

        Private _NumTipCapaci_CapaciEnv_W As WhereParameter = Nothing
        Private _CodCargo_CapaciEnv_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and the query's where list together. Clearing only one
        ''' would leave the caches pointing at parameters the query no longer holds, or the query
        ''' holding conditions the caches no longer reach.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumTipCapaci_CapaciEnv_W = Nothing
            _CodCargo_CapaciEnv_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Typed as BusinessEntity; the tear-off reaches Query and QuerySource through
        ''' _clause._entity.
        ''' </summary>
        Private _entity As BusinessEntity
#Region "TearOff's"
        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#End Region

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregates: per-column parameters are cached, created and registered
    ''' through TearOff, and cleared by AggregateClauseReset. Unlike the where version,
    ''' AddAggregateParameter is called without QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumTipCapaci_CapaciEnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTipCapaci_CapaciEnv, Parameters.NumTipCapaci_CapaciEnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCargo_CapaciEnv() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_CapaciEnv, Parameters.CodCargo_CapaciEnv)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        Public ReadOnly Property NumTipCapaci_CapaciEnv() As AggregateParameter
            Get
                If _NumTipCapaci_CapaciEnv_W Is Nothing Then
                    _NumTipCapaci_CapaciEnv_W = TearOff.NumTipCapaci_CapaciEnv
                End If
                Return _NumTipCapaci_CapaciEnv_W
            End Get
        End Property

        Public ReadOnly Property CodCargo_CapaciEnv() As AggregateParameter
            Get
                If _CodCargo_CapaciEnv_W Is Nothing Then
                    _CodCargo_CapaciEnv_W = TearOff.CodCargo_CapaciEnv
                End If
                Return _CodCargo_CapaciEnv_W
            End Get
        End Property

        Private _NumTipCapaci_CapaciEnv_W As AggregateParameter = Nothing
        Private _CodCargo_CapaciEnv_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Resets the caches and flushes the query's aggregate list together, for the same reason
        ''' as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumTipCapaci_CapaciEnv_W = Nothing
            _CodCargo_CapaciEnv_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
#Region "TearOff's"
        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#End Region

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    End Class
#End Region

#Region "Dynamic Query"
    ''' <summary>
    ''' Wraps one JoinParameter from JoinsProxy and offers per-column join conditions on it. The
    ''' tear-off first looks the column name up in JoinConditions, so repeated access returns the
    ''' existing condition instead of adding another. New conditions are tagged with the table name
    ''' CapacitacaoEnvolvida.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

#Region "TearOff's"
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumTipCapaci_CapaciEnv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTipCapaci_CapaciEnv) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumTipCapaci_CapaciEnv)
                    Else
                        where = New JoinCondition(ColumnNames.NumTipCapaci_CapaciEnv, Parameters.NumTipCapaci_CapaciEnv, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoEnvolvida")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodCargo_CapaciEnv() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_CapaciEnv) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodCargo_CapaciEnv)
                    Else
                        where = New JoinCondition(ColumnNames.CodCargo_CapaciEnv, Parameters.CodCargo_CapaciEnv, "", WhereParameter.Operand.Equal, False, Nothing, "CapacitacaoEnvolvida")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' The _J cache lives on this JoinClause object. JoinsProxy builds a new JoinClause on each
        ''' lookup, so it is the JoinConditions check in the tear-off that keeps a second lookup
        ''' from adding the same condition again.
        ''' </summary>
        Public ReadOnly Property NumTipCapaci_CapaciEnv() As JoinCondition
            Get
                If _NumTipCapaci_CapaciEnv_J Is Nothing Then
                    _NumTipCapaci_CapaciEnv_J = TearOff.NumTipCapaci_CapaciEnv
                End If
                Return _NumTipCapaci_CapaciEnv_J
            End Get
        End Property

        Public ReadOnly Property CodCargo_CapaciEnv() As JoinCondition
            Get
                If _CodCargo_CapaciEnv_J Is Nothing Then
                    _CodCargo_CapaciEnv_J = TearOff.CodCargo_CapaciEnv
                End If
                Return _CodCargo_CapaciEnv_J
            End Get
        End Property

        Private _NumTipCapaci_CapaciEnv_J As JoinCondition = Nothing
        Private _CodCargo_CapaciEnv_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
#Region "TearOff's"
        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

#End Region

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared condition dictionary and this wrapper's caches together, so the cached
        ''' properties do not hand back conditions that were removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumTipCapaci_CapaciEnv_J = Nothing
            Me._CodCargo_CapaciEnv_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim joincondition As JoinCondition
            Dim condExpression As String
            If FromJoinClause Is Nothing Then
                condExpression = ColumnParameter.Name.Replace("@", "")
            Else
                condExpression = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            If (Me._joinparameter.JoinConditions.ContainsKey(condExpression)) Then
                joincondition = Me._joinparameter.JoinConditions(condExpression)
            Else
                joincondition = New JoinCondition(condExpression, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincondition)
            End If
            Return joincondition
        End Function

        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub
    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias not in the list. Otherwise it returns a new JoinClause
        ''' wrapping the stored JoinParameter; the wrapper is not cached, so conditions persist only
        ''' through that parameter.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                If MyBase.Contains(JoinedAlias) Then
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                Return clause
            End Get
        End Property
    End Class
#End Region

End Class
