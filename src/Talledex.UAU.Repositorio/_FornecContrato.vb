' Maps rows of the FornecContrato table, keyed by the three columns Empresa_FornCont,
' CodCont_FornCont and CodPes_FornCont, onto an ADO-backed entity built on SqlClientEntity.
' Loading goes through LoadFromSql with either a plain SELECT or a parameterized key lookup, and
' the typed and string properties read and write the current row's fields. Where, Aggregate and
' Joins are created on first use for each instance and add conditions to the base Query object, so
' their state lasts until the matching reset or clear is called. The base class gets its INSERT,
' UPDATE and DELETE commands from the overridden Get*Command methods, which take their parameters
' from the Parameters class. The Info methods validate a FornecContratoInfo and keep the loaded
' rows in step after a delete.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Relies on SqlClientEntity for row navigation, field access and the shared Query, while this
''' class supplies the table name, the key column list, the parameter definitions and the command
''' text.
''' </summary>
Public MustInherit Class _FornecContrato
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one ADO field slot per column, which every typed property hands to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

#Region "Default ( Empty ) Class Constuctor"
    ''' <summary>
    ''' default constructor
    ''' </summary>
    Public Sub New()
        ' QuerySource names the table for LoadAll, LoadByPrimaryKey, the insert and delete text
        ' and the where registration, so changing it retargets all of them at once.
        Me.QuerySource = "FornecContrato"
    End Sub
#End Region

    ''' <summary>
    ''' Only defers to the base AddNew; the Info overload further down is the one that also copies
    ''' key values into the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "LoadAll Methods"
    ''' <summary>
    ''' Loads all of the records in the database, and sets the currentRow to the first row
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' With the QuerySource set in the constructor this runs SELECT * FROM FornecContrato, and
        ' here the table name is not wrapped in brackets.
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function
#End Region

#Region "LoadByPrimaryKey Method"

    ''' <summary>
    ''' Loads a single row of via the primary key
    ''' </summary>
    Overridable Public Function LoadByPrimaryKey( _
                    ByVal CodCont_FornCont As Int32, _
                    ByVal CodPes_FornCont As Int32, _
                    ByVal Empresa_FornCont As Int16) As Boolean

        ' The three key values go into the list in the order Empresa, CodCont, CodPes, each paired
        ' with the same ADO parameter definition the commands below use.
        Dim parameterList As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""

            parameterList.Add(_FornecContrato.Parameters.Empresa_FornCont, Empresa_FornCont)
            parameterList.Add(_FornecContrato.Parameters.CodCont_FornCont, CodCont_FornCont)
            parameterList.Add(_FornecContrato.Parameters.CodPes_FornCont, CodPes_FornCont)

        ' The statement begins with whatever CriaDeclaracaoParametros builds from the list, then
        ' the SELECT, and the key condition from GetWherePrimaryKey is appended when LoadFromSql
        ' is called with that same list.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameterList)
        sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
        wherePrimaryKey = MyBase.GetWherePrimaryKey()
        Return Me.LoadFromSql(sql + wherePrimaryKey, parameterList)
    End Function

#End Region

#Region " Object Constructor "
    Public Overloads Function ColumnNamesCOM() As FornecContratoColumnNames
        ' A Static local in an instance method is kept per object, so each entity creates its
        ' FornecContratoColumnNames on the first call and returns that same instance afterwards.
        Static tq As FornecContratoColumnNames
        If tq Is Nothing Then
            tq = New FornecContratoColumnNames()
        End If

        Return tq
    End Function
#End Region

#Region "Object Model Properties"

Public Overridable Property Empresa_FornCont As Short
    Get
        ' GetField receives both the MyFields slot and the column name, and GetShort converts the
        ' current row's value; the setter writes back through the same GetField call.
        Return MyBase.GetShort(MyBase.GetField(fields.Empresa_FornCont, ColumnNames.Empresa_FornCont))
    End Get
    Set(ByVal Value As Short)
        MyBase.SetShort(MyBase.GetField(fields.Empresa_FornCont, ColumnNames.Empresa_FornCont), Value)
    End Set
End Property

Public Overridable Property CodCont_FornCont As Int32
    Get
        ' Same pattern as Empresa_FornCont, but with the Int32 getter and setter.
        Return MyBase.GetInteger(MyBase.GetField(fields.CodCont_FornCont, ColumnNames.CodCont_FornCont))
    End Get
    Set(ByVal Value As Int32)
        MyBase.SetInteger(MyBase.GetField(fields.CodCont_FornCont, ColumnNames.CodCont_FornCont), Value)
    End Set
End Property

Public Overridable Property CodPes_FornCont As Int32
    Get
        ' Same pattern as CodCont_FornCont, with Int32 conversion.
        Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_FornCont, ColumnNames.CodPes_FornCont))
    End Get
    Set(ByVal Value As Int32)
        MyBase.SetInteger(MyBase.GetField(fields.CodPes_FornCont, ColumnNames.CodPes_FornCont), Value)
    End Set
End Property


    ''' <summary>
    ''' String view of Empresa_FornCont in which a database null reads as an empty string.
    ''' </summary>
    Public Overridable Property s_Empresa_FornCont As String
        Get
            If IsColumnNull(ColumnNames.Empresa_FornCont) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_FornCont, ColumnNames.Empresa_FornCont))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string sets the column to null instead of being parsed. Any other text goes
            ' through SetShortAsString and then the typed setter, so "12" is stored as the Short
            ' 12.
            If String.Empty = value Then
                SetColumnNull(ColumnNames.Empresa_FornCont)
            Else
                Me.Empresa_FornCont = SetShortAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_CodCont_FornCont As String
        Get
            ' A null column reads as an empty string; otherwise the Int32 value is formatted by
            ' GetIntegerAsString.
            If IsColumnNull(ColumnNames.CodCont_FornCont) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodCont_FornCont, ColumnNames.CodCont_FornCont))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string writes null; other text is converted by SetIntegerAsString and
            ' assigned through CodCont_FornCont.
            If String.Empty = value Then
                SetColumnNull(ColumnNames.CodCont_FornCont)
            Else
                Me.CodCont_FornCont = SetIntegerAsString(value)
            End If
        End Set
    End Property


    Public Overridable Property s_CodPes_FornCont As String
        Get
            ' A null column reads as an empty string; otherwise the Int32 value is formatted by
            ' GetIntegerAsString.
            If IsColumnNull(ColumnNames.CodPes_FornCont) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_FornCont, ColumnNames.CodPes_FornCont))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string writes null; other text is converted by SetIntegerAsString and
            ' assigned through CodPes_FornCont.
            If String.Empty = value Then
                SetColumnNull(ColumnNames.CodPes_FornCont)
            Else
                Me.CodPes_FornCont = SetIntegerAsString(value)
            End If
        End Set
    End Property


#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Built once per entity by the Where property. It holds the entity so that each parameter it
    ''' creates is added to that entity's Query under the QuerySource.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read; its properties add a new WhereParameter every time they are read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_FornCont() As WhereParameter
                Get
                    ' Each read builds a condition that starts with the Equal operand and
                    ' registers it with the query. Reading twice therefore adds two conditions,
                    ' which is how one column can be filtered more than once.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_FornCont, Parameters.Empresa_FornCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodCont_FornCont() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodCont_FornCont, Parameters.CodCont_FornCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodPes_FornCont() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodPes_FornCont, Parameters.CodPes_FornCont, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            Private _clause as WhereClause
        End Class

        Public ReadOnly Property Empresa_FornCont() As WhereParameter 
            Get
                ' Keeps the first parameter taken from TearOff, so repeated reads of
                ' Where.Empresa_FornCont return and configure that one condition instead of adding
                ' new ones.
                If _Empresa_FornCont_W Is Nothing Then
                    _Empresa_FornCont_W = TearOff.Empresa_FornCont
                End If
                Return _Empresa_FornCont_W
            End Get
        End Property

        Public ReadOnly Property CodCont_FornCont() As WhereParameter 
            Get
                ' Cached in the same way as Empresa_FornCont, so this column gets one condition
                ' until WhereClauseReset.
                If _CodCont_FornCont_W Is Nothing Then
                    _CodCont_FornCont_W = TearOff.CodCont_FornCont
                End If
                Return _CodCont_FornCont_W
            End Get
        End Property

        Public ReadOnly Property CodPes_FornCont() As WhereParameter 
            Get
                ' Cached in the same way as Empresa_FornCont, so this column gets one condition
                ' until WhereClauseReset.
                If _CodPes_FornCont_W Is Nothing Then
                    _CodPes_FornCont_W = TearOff.CodPes_FornCont
                End If
                Return _CodPes_FornCont_W
            End Get
        End Property

        Private _Empresa_FornCont_W As WhereParameter = Nothing
        Private _CodCont_FornCont_W As WhereParameter = Nothing
        Private _CodPes_FornCont_W As WhereParameter = Nothing

        Public Sub WhereClauseReset()

        ' Both the cache and the query's where list are cleared. Clearing only the query would
        ' leave cached parameters that no longer filter anything, and clearing only the cache
        ' would leave the old conditions in the query.
        _Empresa_FornCont_W = Nothing
        _CodCont_FornCont_W = Nothing
        _CodPes_FornCont_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created on first access and then reused, so conditions set through Where build up on
            ' this entity until WhereClauseReset.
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
    ''' Mirrors WhereClause for aggregates: TearOff adds a new AggregateParameter on each read, the
    ''' column properties cache the first one, and AggregateClauseReset clears both the cache and
    ''' the query's aggregate list.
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

            Public ReadOnly Property Empresa_FornCont() As AggregateParameter
                Get
                    ' Each read adds another aggregate parameter to the query; unlike the where
                    ' parameters, it is added without the QuerySource.
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_FornCont, Parameters.Empresa_FornCont)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CodCont_FornCont() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodCont_FornCont, Parameters.CodCont_FornCont)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property

            Public ReadOnly Property CodPes_FornCont() As AggregateParameter
                Get
                    Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_FornCont, Parameters.CodPes_FornCont)
                    Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                    Return aggregateParam
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        Public ReadOnly Property Empresa_FornCont() As AggregateParameter 
            Get
                ' Caches the first TearOff result, so repeated reads do not add more aggregates
                ' for this column.
                If _Empresa_FornCont_W Is Nothing Then
                    _Empresa_FornCont_W = TearOff.Empresa_FornCont
                End If
                Return _Empresa_FornCont_W
            End Get
        End Property

        Public ReadOnly Property CodCont_FornCont() As AggregateParameter 
            Get
                If _CodCont_FornCont_W Is Nothing Then
                    _CodCont_FornCont_W = TearOff.CodCont_FornCont
                End If
                Return _CodCont_FornCont_W
            End Get
        End Property

        Public ReadOnly Property CodPes_FornCont() As AggregateParameter 
            Get
                If _CodPes_FornCont_W Is Nothing Then
                    _CodPes_FornCont_W = TearOff.CodPes_FornCont
                End If
                Return _CodPes_FornCont_W
            End Get
        End Property

        Private _Empresa_FornCont_W As AggregateParameter = Nothing
        Private _CodCont_FornCont_W As AggregateParameter = Nothing
        Private _CodPes_FornCont_W As AggregateParameter = Nothing

        Public Sub AggregateClauseReset()

        ' The cached parameters are dropped together with the query's aggregate list, so the next
        ' reads register fresh ones.
        _Empresa_FornCont_W = Nothing
        _CodCont_FornCont_W = Nothing
        _CodPes_FornCont_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created once per entity, so aggregates stay on the query until AggregateClauseReset.
            If _aggregateClause Is Nothing Then
                _aggregateClause = new AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
#End Region

#Region "Query Methods"

    ''' <summary>
    ''' Método para criar o Command para Inserir o registro
    ''' <returns>Command</returns>
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim txtColumns As StringBuilder = New StringBuilder()
        Dim txtValues As StringBuilder = New StringBuilder()
        
        ' A plain text command, with values bound through the parameters that CreateParameters
        ' appends.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)
    
        ' Columns and ? markers come from the same loop, so the positional markers always line up
        ' with the column list. Each column name is the parameter name with its @ removed.
        For Each MyPar As UAUADODB.Parameter In cmd.Parameters
            txtColumns.Append("[")
            txtColumns.Append(MyPar.Name.Replace("@", ""))
            txtColumns.Append("],")
            txtValues.Append("?,")
        Next
        
        ' ToString(0, Length - 1) drops the trailing comma from each list, which needs at least
        ' one parameter, and CreateParameters always appends three. The result is INSERT INTO
        ' [FornecContrato] ([Empresa_FornCont],[CodCont_FornCont],[CodPes_FornCont]) VALUES
        ' (?,?,?).
        cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, txtColumns.ToString(0, txtColumns.Length-1), txtValues.ToString(0,txtValues.Length-1))
        Return cmd
    End Function

    ''' <summary>
    ''' Método para criar o Command para Atualizar o registro
    ''' <returns>Command</returns>
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)
        
        ' The base GetSQLUpdate builds the UPDATE text from the same parameter collection the
        ' command carries, so the text and the bound values share one set of parameters.
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        
        Return cmd
    End Function

    ''' <summary>
    ''' Método para criar o Command para Excluir o registro
    ''' <returns>Command</returns>
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim WherePK as StringBuilder = new StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
                    
        ' Only the key parameters are appended here, directly rather than through
        ' CreateParameters, because a delete needs only the key to find the row.
        cmd.Parameters.Append(_FornecContrato.Parameters.Empresa_FornCont)
        cmd.Parameters.Append(_FornecContrato.Parameters.CodCont_FornCont)
        cmd.Parameters.Append(_FornecContrato.Parameters.CodPes_FornCont)
        
        ' The text is the declaration prefix from CriaDeclaracaoParametros followed by the DELETE,
        ' with the base class's primary key condition.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Método que adiciona os parâmetros no Command
    ''' <returns>void</returns>
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' The order of these appends sets the order of the columns and ? markers in the INSERT
        ' built from this collection.
        cmd.Parameters.Append(_FornecContrato.Parameters.Empresa_FornCont)
        cmd.Parameters.Append(_FornecContrato.Parameters.CodCont_FornCont)
        cmd.Parameters.Append(_FornecContrato.Parameters.CodPes_FornCont)

    End Sub
    
    ''' <summary>
    ''' Método para determinação dos campos que compõem a Chave Primária
    ''' <returns>array de string</returns>
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Names the three columns that together form the key, for the base class's key handling
        ' such as GetWherePrimaryKey.
        Return New string() { _
        "CodCont_FornCont", _
        "CodPes_FornCont", _
        "Empresa_FornCont"}
    End Function
    
    ''' <summary>
    ''' Método responsável por posicionar a fonte da consulta em determinado ponto.
    ''' <returns>void</returns>
    ''' </summary>
    ''' <param name="Index">Parâmetro informado pelo usuário para definir o ponto de acesso</param> 
    Public Sub Item(ByVal Index As Integer)
      
        ' For any Index at or past RowCount the cursor takes RowCount - 1 steps from the
        ' first row, which leaves it on the last row. For example, Index 15 with 10 rows
        ' makes 9 MoveNext calls.
        If Index >= MyBase.RowCount Then
        
            MyBase.Rewind()
            Dim i as Integer
            For i=0 to MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Return
        ElseIf Index <= 0 Then
          
            ' Zero and negative indexes both leave the cursor on the first row.
            MyBase.Rewind()
            Return
            
        End If
        
        ' For 0 < Index < RowCount the cursor moves Index times from the first row, so Index 3
        ' ends on the fourth row; the index is zero-based.
        MyBase.Rewind()
        Dim j as Integer
        For j=0 to Index - 1
            MyBase.MoveNext()
        Next
        
    End Sub
    
#End Region

#Region "Info Methods"

    Private Sub ValidaDados(ByVal objFornecContratoInfo As FornecContratoInfo)
        ' Only wraps ValidaDadosNotNull. Throw in the Catch rethrows the original exception with
        ' its stack trace.
        Try
            ValidaDadosNotNull(objFornecContratoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodCont_FornCont As Int32, ByVal CodPes_FornCont As Int32, ByVal Empresa_FornCont As Int16)
    End Sub

    Private Sub ValidaDadosNotNull(ByVal objFornecContratoInfo As FornecContratoInfo)
        Dim strMensagem As String = ""
        Try
            If strMensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", strMensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub AddNew(ByVal objFornecContratoInfo As FornecContratoInfo)
        Try
            ValidaDados(objFornecContratoInfo)
            ' When rows are loaded, FindByPrimaryKey searches them first, and a row is added only
            ' if that search ends at EOF, so a key already in the loaded set is reused rather than
            ' duplicated. With no rows there is nothing to search, and a row is added directly.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objFornecContratoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' These assignments go to whichever row is current after the branch above, either the
            ' new row or the one the search found.
            Empresa_FornCont = objFornecContratoInfo.Empresa_FornCont
            CodCont_FornCont = objFornecContratoInfo.CodCont_FornCont
            CodPes_FornCont = objFornecContratoInfo.CodPes_FornCont
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Insert(ByVal objFornecContratoInfo As FornecContratoInfo)
        Try
            ' Validation runs before the base Insert, so an exception from it stops the insert.
            ValidaDados(objFornecContratoInfo)
            MyBase.Insert(objFornecContratoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Alter(ByVal objFornecContratoInfo As FornecContratoInfo)
        Try
            ' Validation runs before the base Alter, so an exception from it stops the change.
            ValidaDados(objFornecContratoInfo)
            MyBase.Alter(objFornecContratoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal CodCont_FornCont As Int32, ByVal CodPes_FornCont As Int32, ByVal Empresa_FornCont As Int16)
        Try
            ValidaDELETE(CodCont_FornCont, CodPes_FornCont, Empresa_FornCont)
            ' Builds an Info object from the three key values and passes it to the Info overload
            ' below, so both Delete forms share one path.
            Dim objInfo As FornecContratoInfo = New FornecContratoInfo()
            objInfo.Empresa_FornCont = Empresa_FornCont
            objInfo.CodCont_FornCont = CodCont_FornCont
            objInfo.CodPes_FornCont = CodPes_FornCont
            Me.Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Overloads Sub Delete(ByVal objFornecContratoInfo As FornecContratoInfo)
        Dim objFornecContrato As FornecContrato = New FornecContrato()
        Try
            ValidaDELETE(objFornecContratoInfo.CodCont_FornCont, objFornecContratoInfo.CodPes_FornCont, objFornecContratoInfo.Empresa_FornCont)
            ' The base Delete runs first; the loaded rows are touched only afterwards, and only
            ' when there are any.
            MyBase.Delete(objFornecContratoInfo)
            If MyBase.RowCount <> 0 Then
                ' The position and filter are saved before FindByPrimaryKey moves the cursor and
                ' restored after it, so callers keep the row and filter they had, apart from the
                ' removed row.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objInfo As FornecContratoInfo = New FornecContratoInfo()
                objInfo.Empresa_FornCont = objFornecContratoInfo.Empresa_FornCont
                objInfo.CodCont_FornCont = objFornecContratoInfo.CodCont_FornCont
                objInfo.CodPes_FornCont = objFornecContratoInfo.CodPes_FornCont
                MyBase.FindByPrimaryKey(objInfo)
                ' When the key is found in the loaded set, that row is removed from DefaultView
                ' and AcceptChanges is applied to it alone, so the local copy matches the delete
                ' just made.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As FornecContratoInfo
        Dim objInfo As FornecContratoInfo = New FornecContratoInfo()
        ' When BOF or EOF is set, as with no current row, the returned object keeps its
        ' default values. When a row is current, its key values are copied.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objInfo.Empresa_FornCont = Empresa_FornCont
            objInfo.CodCont_FornCont = CodCont_FornCont
            objInfo.CodPes_FornCont = CodPes_FornCont
        End If
        Return objInfo
    End Function

#End Region

#Region "Derived Virtual Columns"
                
#End Region

#Region "Parameters"

    <ComVisible(False)> _
    Public Class Parameters
        
        ''' <summary>
        ''' Each read calls CriaADODBAParameter again rather than returning a stored parameter. The
        ''' names carry the @ that the insert and join code strip to get column names. The SQL type
        ''' is SmallInt here and Int for the other two, matching the Short and Int32 properties.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_FornCont As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_FornCont", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodCont_FornCont As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodCont_FornCont", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        
        Public Shared ReadOnly Property CodPes_FornCont As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_FornCont", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
                
    End Class

#End Region

#Region "Join Functionality"
    ''' <summary>
    ''' Wraps one JoinParameter taken from Joins and offers this table's key columns as join
    ''' conditions on it.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter as JoinParameter)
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


        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_FornCont() As JoinCondition
                Get
                    ' Looks for a condition already stored under the column name, so repeated
                    ' reads return it instead of adding another. A new one starts as an Equal
                    ' condition tied to the FornecContrato table.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_FornCont") Then
                        Return Me._clause.JoinConditions("Empresa_FornCont")
                    Else
                        Dim condition As JoinCondition = New JoinCondition(ColumnNames.Empresa_FornCont, Parameters.Empresa_FornCont, "", WhereParameter.Operand.Equal, False, Nothing, "FornecContrato")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property CodCont_FornCont() As JoinCondition
                Get
                    ' Same lookup-then-create rule as Empresa_FornCont, keyed by
                    ' "CodCont_FornCont".
                    If Me._clause.JoinConditions.ContainsKey("CodCont_FornCont") Then
                        Return Me._clause.JoinConditions("CodCont_FornCont")
                    Else
                        Dim condition As JoinCondition = New JoinCondition(ColumnNames.CodCont_FornCont, Parameters.CodCont_FornCont, "", WhereParameter.Operand.Equal, False, Nothing, "FornecContrato")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property

            Public ReadOnly Property CodPes_FornCont() As JoinCondition
                Get
                    ' Same lookup-then-create rule as Empresa_FornCont, keyed by
                    ' "CodPes_FornCont".
                    If Me._clause.JoinConditions.ContainsKey("CodPes_FornCont") Then
                        Return Me._clause.JoinConditions("CodPes_FornCont")
                    Else
                        Dim condition As JoinCondition = New JoinCondition(ColumnNames.CodPes_FornCont, Parameters.CodPes_FornCont, "", WhereParameter.Operand.Equal, False, Nothing, "FornecContrato")
                        Me._clause.AddJoinCondition(condition)
                        Return condition
                    End If
                End Get
            End Property


            Private _clause as JoinParameter
        End Class

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        Protected Sub ClearJoinConditions()
            ' The conditions and the cached ones are cleared together, so the column properties
            ' build new conditions instead of returning ones already removed from the join.
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_FornCont_J = Nothing
            Me._CodCont_FornCont_J = Nothing
            Me._CodPes_FornCont_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName as String

            ' Without a FromJoinClause the name is the bare column. With one, it is qualified by
            ' that clause's alias, so alias F and @CodPes_FornCont give [F].[CodPes_FornCont].
            if FromJoinClause is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "["+FromJoinClause._joinparameter.JoinedAlias + "].["+ColumnParameter.Name.Replace("@", "")+"]"
            End If

            ' If JoinConditions already holds that name, the stored condition is returned, so a
            ' repeated call with the same column and clause adds nothing.
            If Not Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Dim join As JoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(join)
                Return join
            Else
                Return Me._joinparameter.JoinConditions(ColumnName)
            End If

        End Function

        Public ReadOnly Property Empresa_FornCont() As JoinCondition
            Get
                ' Caches the TearOff result for the life of this JoinClause wrapper.
                If _Empresa_FornCont_J Is Nothing Then
                    _Empresa_FornCont_J = TearOff.Empresa_FornCont
                End If
                Return _Empresa_FornCont_J
            End Get
        End Property

        Public ReadOnly Property CodCont_FornCont() As JoinCondition
            Get
                If _CodCont_FornCont_J Is Nothing Then
                    _CodCont_FornCont_J = TearOff.CodCont_FornCont
                End If
                Return _CodCont_FornCont_J
            End Get
        End Property

        Public ReadOnly Property CodPes_FornCont() As JoinCondition
            Get
                If _CodPes_FornCont_J Is Nothing Then
                    _CodPes_FornCont_J = TearOff.CodPes_FornCont
                End If
                Return _CodPes_FornCont_J
            End Get
        End Property

        Private _Empresa_FornCont_J As JoinCondition = Nothing
        Private _CodCont_FornCont_J As JoinCondition = Nothing
        Private _CodPes_FornCont_J As JoinCondition = Nothing

        Private _joinparameter as JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
            Get
                ' Returns Nothing for an unknown alias and a new JoinClause wrapper for a known
                ' one. The _J caches therefore last only as long as the caller keeps the wrapper,
                ' while the JoinConditions lookup in TearOff still prevents duplicate conditions.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created once and handed to the base Query through SetJoins only at that
            ' first access.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#End Region	

#Region "Table Column Names"
    ''' <summary>
    ''' Exposes the column names to COM through ComClass as instance properties, for callers that
    ''' cannot reach the Const members of ColumnNames; both give the same text.
    ''' </summary>
    <ComClass()> _
    Public Class FornecContratoColumnNames
        Public ReadOnly Property Empresa_FornCont() as string
            Get
                Return "Empresa_FornCont"
            End Get
        End Property

        Public ReadOnly Property CodCont_FornCont() as string
            Get
                Return "CodCont_FornCont"
            End Get
        End Property

        Public ReadOnly Property CodPes_FornCont() as string
            Get
                Return "CodPes_FornCont"
            End Get
        End Property

    End Class

    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Empresa_FornCont As String = "Empresa_FornCont"
        Public Const CodCont_FornCont As String = "CodCont_FornCont"
        Public Const CodPes_FornCont As String = "CodPes_FornCont"
    End Class
#End Region

    ''' <summary>
    ''' Holds one ADO Field reference per column, used through the typed properties' GetField calls.
    ''' </summary>
    Private Class MyFields
        Private _Empresa_FornCont As UAUADODB.Field
        Private _CodCont_FornCont As UAUADODB.Field
        Private _CodPes_FornCont As UAUADODB.Field

        Public Property Empresa_FornCont() As UAUADODB.Field
            Get
                Return _Empresa_FornCont
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_FornCont = Value
            End Set
        End Property

        Public Property CodCont_FornCont() As UAUADODB.Field
            Get
                Return _CodCont_FornCont
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodCont_FornCont = Value
            End Set
        End Property

        Public Property CodPes_FornCont() As UAUADODB.Field
            Get
                Return _CodPes_FornCont
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodPes_FornCont = Value
            End Set
        End Property
    End Class

End Class
