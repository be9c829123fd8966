' Maps the TabelasESocial table onto an ADO-based entity: typed and string-form column properties
' read and write the current row, while nested Where, Aggregate and Joins builders register
' conditions on the inherited Query before a load. The static Parameters and ColumnNames classes
' keep each column's SQL parameter and name in step, and the insert, update and delete command
' builders and LoadByPrimaryKey build their SQL from them. AddNew, Insert and Alter run the
' not-null check on a TabelasESocialInfo first. Delete removes the row through the base class and
' then drops the matching loaded row, saving and restoring cursor position and filter around the
' search. GetInfoData copies the current row back out into an info object.
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.CompilerServices
Imports System
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

'''<summary>
'''  Encapsulates the 'TabelasESocial' table
'''</summary>
Public MustInherit Class _TabelasESocial
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource names the table in every SQL string built below and is the source passed with
    ''' each registered Where parameter, so it is set here before any of them can run.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "TabelasESocial"
    End Sub

    ''' <summary>
    ''' Adds a blank row through the base class with no validation or field copying; the AddNew
    ''' overload that takes a TabelasESocialInfo is the one that checks and fills fields.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"

    ''' <summary>
    ''' Per-column WHERE builder bound to one entity. Its column properties cache one parameter
    ''' each, so reading Where.Codigo_tes twice registers a single condition. Going through TearOff
    ''' instead registers a fresh condition on every read, which allows two conditions on the same
    ''' column.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and then reused, so every tear-off read from this clause goes to
        ''' the same entity's Query.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property here builds a new Equal WhereParameter from the column's name and its
        ''' Parameters entry, registers it on the owning entity's Query under QuerySource, and
        ''' returns it so the caller can set a value or change the operand. Nothing is cached, so
        ''' every read adds another condition.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Codigo_tes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_tes, Parameters.Codigo_tes, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter itself, so merely reading this
                    ' property changes the query even if the returned object is discarded.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTabela_tes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoTabela_tes, Parameters.TipoTabela_tes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_tes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_tes, Parameters.Descricao_tes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_tes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_tes, Parameters.AtInat_tes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_tes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_tes, Parameters.DataAlt_tes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_tes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_tes, Parameters.UsrAlt_tes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAgenteQuimico_tes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAgenteQuimico_tes, Parameters.CodAgenteQuimico_tes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAgenteQuimico_tes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoAgenteQuimico_tes, Parameters.TipoAgenteQuimico_tes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MaterialBiologico_tes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MaterialBiologico_tes, Parameters.MaterialBiologico_tes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_tes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_tes, Parameters.Observacao_tes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The clause whose private _entity receives the registered parameters; this nested
            ''' class may read that field because it is declared inside WhereClause.
            ''' </summary>
            Private _clause as WhereClause
        End Class


        ''' <summary>
        ''' The first read fetches a parameter through TearOff, which registers it on the Query;
        ''' later reads return the cached object without adding another condition until
        ''' WhereClauseReset clears the slot.
        ''' </summary>
        Public ReadOnly Property Codigo_tes() As WhereParameter 
            Get
                If _Codigo_tes_W Is Nothing Then
                    _Codigo_tes_W = TearOff.Codigo_tes
                End If
                Return _Codigo_tes_W
            End Get
        End Property

        Public ReadOnly Property TipoTabela_tes() As WhereParameter 
            Get
                If _TipoTabela_tes_W Is Nothing Then
                    _TipoTabela_tes_W = TearOff.TipoTabela_tes
                End If
                Return _TipoTabela_tes_W
            End Get
        End Property

        Public ReadOnly Property Descricao_tes() As WhereParameter 
            Get
                If _Descricao_tes_W Is Nothing Then
                    _Descricao_tes_W = TearOff.Descricao_tes
                End If
                Return _Descricao_tes_W
            End Get
        End Property

        Public ReadOnly Property AtInat_tes() As WhereParameter 
            Get
                If _AtInat_tes_W Is Nothing Then
                    _AtInat_tes_W = TearOff.AtInat_tes
                End If
                Return _AtInat_tes_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_tes() As WhereParameter 
            Get
                If _DataAlt_tes_W Is Nothing Then
                    _DataAlt_tes_W = TearOff.DataAlt_tes
                End If
                Return _DataAlt_tes_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_tes() As WhereParameter 
            Get
                If _UsrAlt_tes_W Is Nothing Then
                    _UsrAlt_tes_W = TearOff.UsrAlt_tes
                End If
                Return _UsrAlt_tes_W
            End Get
        End Property

        Public ReadOnly Property CodAgenteQuimico_tes() As WhereParameter 
            Get
                If _CodAgenteQuimico_tes_W Is Nothing Then
                    _CodAgenteQuimico_tes_W = TearOff.CodAgenteQuimico_tes
                End If
                Return _CodAgenteQuimico_tes_W
            End Get
        End Property

        Public ReadOnly Property TipoAgenteQuimico_tes() As WhereParameter 
            Get
                If _TipoAgenteQuimico_tes_W Is Nothing Then
                    _TipoAgenteQuimico_tes_W = TearOff.TipoAgenteQuimico_tes
                End If
                Return _TipoAgenteQuimico_tes_W
            End Get
        End Property

        Public ReadOnly Property MaterialBiologico_tes() As WhereParameter 
            Get
                If _MaterialBiologico_tes_W Is Nothing Then
                    _MaterialBiologico_tes_W = TearOff.MaterialBiologico_tes
                End If
                Return _MaterialBiologico_tes_W
            End Get
        End Property

        Public ReadOnly Property Observacao_tes() As WhereParameter 
            Get
                If _Observacao_tes_W Is Nothing Then
                    _Observacao_tes_W = TearOff.Observacao_tes
                End If
                Return _Observacao_tes_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column, filled lazily by the properties above; Nothing means no
        ''' condition has been registered through this clause for that column since the last reset.
        ''' </summary>
        Private _Codigo_tes_W As WhereParameter = Nothing
        Private _TipoTabela_tes_W As WhereParameter = Nothing
        Private _Descricao_tes_W As WhereParameter = Nothing
        Private _AtInat_tes_W As WhereParameter = Nothing
        Private _DataAlt_tes_W As WhereParameter = Nothing
        Private _UsrAlt_tes_W As WhereParameter = Nothing
        Private _CodAgenteQuimico_tes_W As WhereParameter = Nothing
        Private _TipoAgenteQuimico_tes_W As WhereParameter = Nothing
        Private _MaterialBiologico_tes_W As WhereParameter = Nothing
        Private _Observacao_tes_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both halves are needed: clearing only the caches would leave the old conditions in the
        ''' Query, while flushing only the Query would leave the properties returning parameters
        ''' that are no longer part of it.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Codigo_tes_W = Nothing
            _TipoTabela_tes_W = Nothing
            _Descricao_tes_W = Nothing
            _AtInat_tes_W = Nothing
            _DataAlt_tes_W = Nothing
            _UsrAlt_tes_W = Nothing
            _CodAgenteQuimico_tes_W = Nothing
            _TipoAgenteQuimico_tes_W = Nothing
            _MaterialBiologico_tes_W = Nothing
            _Observacao_tes_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' Owning entity; its Query collects the parameters and its QuerySource tags them.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first read, so its per-column caches persist across
    ''' reads until WhereClauseReset.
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
    ''' Mirrors WhereClause for aggregates: the cached column properties register one
    ''' AggregateParameter per column, while TearOff registers a new one on each read. Unlike where
    ''' parameters, these are added to the Query without passing QuerySource.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub


        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Codigo_tes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_tes, Parameters.Codigo_tes)
                    ' Reading the property adds the parameter to the Query; the returned object is
                    ' what the caller then configures.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoTabela_tes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoTabela_tes, Parameters.TipoTabela_tes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_tes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_tes, Parameters.Descricao_tes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_tes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_tes, Parameters.AtInat_tes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_tes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_tes, Parameters.DataAlt_tes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_tes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_tes, Parameters.UsrAlt_tes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodAgenteQuimico_tes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAgenteQuimico_tes, Parameters.CodAgenteQuimico_tes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoAgenteQuimico_tes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoAgenteQuimico_tes, Parameters.TipoAgenteQuimico_tes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MaterialBiologico_tes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MaterialBiologico_tes, Parameters.MaterialBiologico_tes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observacao_tes() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_tes, Parameters.Observacao_tes)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class


        ''' <summary>
        ''' Cached per column until AggregateClauseReset, so repeated reads reuse the one parameter
        ''' already registered.
        ''' </summary>
        Public ReadOnly Property Codigo_tes() As AggregateParameter 
            Get
                If _Codigo_tes_W Is Nothing Then
                    _Codigo_tes_W = TearOff.Codigo_tes
                End If
                Return _Codigo_tes_W
            End Get
        End Property

        Public ReadOnly Property TipoTabela_tes() As AggregateParameter 
            Get
                If _TipoTabela_tes_W Is Nothing Then
                    _TipoTabela_tes_W = TearOff.TipoTabela_tes
                End If
                Return _TipoTabela_tes_W
            End Get
        End Property

        Public ReadOnly Property Descricao_tes() As AggregateParameter 
            Get
                If _Descricao_tes_W Is Nothing Then
                    _Descricao_tes_W = TearOff.Descricao_tes
                End If
                Return _Descricao_tes_W
            End Get
        End Property

        Public ReadOnly Property AtInat_tes() As AggregateParameter 
            Get
                If _AtInat_tes_W Is Nothing Then
                    _AtInat_tes_W = TearOff.AtInat_tes
                End If
                Return _AtInat_tes_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_tes() As AggregateParameter 
            Get
                If _DataAlt_tes_W Is Nothing Then
                    _DataAlt_tes_W = TearOff.DataAlt_tes
                End If
                Return _DataAlt_tes_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_tes() As AggregateParameter 
            Get
                If _UsrAlt_tes_W Is Nothing Then
                    _UsrAlt_tes_W = TearOff.UsrAlt_tes
                End If
                Return _UsrAlt_tes_W
            End Get
        End Property

        Public ReadOnly Property CodAgenteQuimico_tes() As AggregateParameter 
            Get
                If _CodAgenteQuimico_tes_W Is Nothing Then
                    _CodAgenteQuimico_tes_W = TearOff.CodAgenteQuimico_tes
                End If
                Return _CodAgenteQuimico_tes_W
            End Get
        End Property

        Public ReadOnly Property TipoAgenteQuimico_tes() As AggregateParameter 
            Get
                If _TipoAgenteQuimico_tes_W Is Nothing Then
                    _TipoAgenteQuimico_tes_W = TearOff.TipoAgenteQuimico_tes
                End If
                Return _TipoAgenteQuimico_tes_W
            End Get
        End Property

        Public ReadOnly Property MaterialBiologico_tes() As AggregateParameter 
            Get
                If _MaterialBiologico_tes_W Is Nothing Then
                    _MaterialBiologico_tes_W = TearOff.MaterialBiologico_tes
                End If
                Return _MaterialBiologico_tes_W
            End Get
        End Property

        Public ReadOnly Property Observacao_tes() As AggregateParameter 
            Get
                If _Observacao_tes_W Is Nothing Then
                    _Observacao_tes_W = TearOff.Observacao_tes
                End If
                Return _Observacao_tes_W
            End Get
        End Property

        Private _Codigo_tes_W As AggregateParameter = Nothing
        Private _TipoTabela_tes_W As AggregateParameter = Nothing
        Private _Descricao_tes_W As AggregateParameter = Nothing
        Private _AtInat_tes_W As AggregateParameter = Nothing
        Private _DataAlt_tes_W As AggregateParameter = Nothing
        Private _UsrAlt_tes_W As AggregateParameter = Nothing
        Private _CodAgenteQuimico_tes_W As AggregateParameter = Nothing
        Private _TipoAgenteQuimico_tes_W As AggregateParameter = Nothing
        Private _MaterialBiologico_tes_W As AggregateParameter = Nothing
        Private _Observacao_tes_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the aggregate list on the Query together, for
        ''' the same reason as WhereClauseReset: either step alone leaves the cache and the Query
        ''' out of step.
        ''' </summary>
        Public Sub AggregateClauseReset()

        	_Codigo_tes_W = Nothing
        	_TipoTabela_tes_W = Nothing
        	_Descricao_tes_W = Nothing
        	_AtInat_tes_W = Nothing
        	_DataAlt_tes_W = Nothing
        	_UsrAlt_tes_W = Nothing
        	_CodAgenteQuimico_tes_W = Nothing
        	_TipoAgenteQuimico_tes_W = Nothing
        	_MaterialBiologico_tes_W = Nothing
        	_Observacao_tes_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause per entity, created on first read and kept, so its caches outlive a
    ''' single query until AggregateClauseReset.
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
    ''' The column list and the placeholder list come from the same loop over the parameters
    ''' CreateParameters appended, so they line up one to one in that order. Each column name is the
    ''' parameter name with its @ removed, which matches ColumnNames because every Parameters entry
    ''' is named @ plus the column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
    Dim Item As Parameter
    Dim cmd As Command = new CommandClass
    Dim strSQLParam As StringBuilder = New StringBuilder
    Dim strSQLField As StringBuilder = New StringBuilder

    ' adCmdText tells ADO that CommandText holds literal SQL rather than a table or stored
    ' procedure name.
    cmd.CommandType = CommandTypeEnum.adCmdText

    CreateParameters(cmd)
    For Each Item In cmd.Parameters
        strSQLParam.Append("[" + Item.Name.Replace("@", "") + "],")
        strSQLField.Append("?,")
    Next

    ' The trailing comma of each list is cut by ToString(0, Length - 1). With only the first two
    ' parameters the text would be INSERT INTO [TabelasESocial] ([Codigo_tes],[TipoTabela_tes])
    ' VALUES (?,?); with all ten both lists hold ten entries. An empty list would make Length - 1
    ' negative, but CreateParameters always appends ten.
    cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQLParam.ToString(0, strSQLParam.Length - 1), strSQLField.ToString(0, strSQLField.Length - 1))

    Return cmd

    End Function


    ''' <summary>
    ''' Appends all ten column parameters in CreateParameters order and lets GetSQLUpdate turn that
    ''' collection into the statement text, so the order set in CreateParameters is the order
    ''' GetSQLUpdate receives.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

        Dim cmd As Command = new CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function


    Protected Overrides Function GetDeleteCommand() As Command
        Dim strSQL As StringBuilder = New StringBuilder

        Dim cmd As Command = new CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the two key parameters are appended, the same pair GetPrimaryKeyFields returns and
        ' LoadByPrimaryKey binds; the WHERE text itself comes from GetWherePrimaryKey.
        cmd.Parameters.Append(Parameters.Codigo_tes)
        cmd.Parameters.Append(Parameters.TipoTabela_tes)

        ' The text CriaDeclaracaoParametros returns for this command goes first and the DELETE
        ' statement is appended after it with +=, so the key parameters must already be on the
        ' command when this call runs.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()

        Return cmd


    End Function


    ''' <summary>
    ''' Fixes the column order shared by the insert and update commands; a new column needs its
    ''' parameter appended here, and the insert column list then follows from the loop
    ''' automatically.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Codigo_tes)
        cmd.Parameters.Append(Parameters.TipoTabela_tes)
        cmd.Parameters.Append(Parameters.Descricao_tes)
        cmd.Parameters.Append(Parameters.AtInat_tes)
        cmd.Parameters.Append(Parameters.DataAlt_tes)
        cmd.Parameters.Append(Parameters.UsrAlt_tes)
        cmd.Parameters.Append(Parameters.CodAgenteQuimico_tes)
        cmd.Parameters.Append(Parameters.TipoAgenteQuimico_tes)
        cmd.Parameters.Append(Parameters.MaterialBiologico_tes)
        cmd.Parameters.Append(Parameters.Observacao_tes)


    End Sub

    ''' <summary>
    ''' Composite key of code plus table type; GetDeleteCommand, LoadByPrimaryKey and both Delete
    ''' overloads work with exactly these two columns.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
    Return New String() {ColumnNames.Codigo_tes, ColumnNames.TipoTabela_tes}
    End Function

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward, clamping
    ''' out-of-range values to the first or last row.
    ''' </summary>
    Public Sub Item(ByVal Index as Integer)
    Dim IndiceI As Integer

    ' An index at or past RowCount steps RowCount - 1 times from the start, which leaves the
    ' cursor on the last row. With five rows, Item(7) makes four moves and ends on the last
    ' row.
    If Index >= RowCount Then
        Rewind()
        ' With RowCount 0 or 1 the loop's upper bound is below zero, so no move is made and the
        ' cursor stays where Rewind left it.
        For IndiceI = 0 To RowCount - 2
        MoveNext()
        Next
        Exit Sub
    End If

    ' Zero and negative indexes both land on the first row.
    If Index <= 0 Then
        Rewind()
        Exit Sub
    End If


    ' Index moves from the first row reach row Index: Item(2) calls MoveNext twice and stops on
    ' the third row.
    Rewind()
    For IndiceI = 0 to Index - 1
        MoveNext()
    Next


    End Sub

    Private _joins As  JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first read and handed to Query.SetJoins once, so later reads return the same
    ''' proxy already attached to the query.
    ''' </summary>
    Public ReadOnly Property Joins() As  JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property


    ''' <summary>
    ''' Only the not-null check runs here; whatever it raises, including ExceptionValoresInvalidos,
    ''' is rethrown with Throw alone, which keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objTabelasESocialInfo As TabelasESocialInfo)
        
        Try
            'Verificações quando o campo é Not Null
            ValidaDadosNotNull(objTabelasESocialInfo)

        Catch ex As Exception
			Throw 
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Codigo_tes As String, ByVal TipoTabela_tes As Int16)

    End Sub

    ''' <summary>
    ''' Collects the name of every required field that is missing before throwing, so one call
    ''' reports all of them at once. With Codigo_tes and UsrAlt_tes both Nothing the list becomes
    ''' Codigo_tes,UsrAlt_tes, with a trailing comma, and is passed as the second argument.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objTabelasESocialInfo As TabelasESocialInfo)

        ' TipoTabela_tes and AtInat_tes are value types and are not checked; the two agent
        ' columns, MaterialBiologico_tes and Observacao_tes may be null and are not checked
        ' either.
        Dim strNotNull As String = ""

        Try

            If objTabelasESocialInfo.Codigo_tes Is Nothing Then
                strNotNull = strNotNull + "Codigo_tes" + ","
            End If

            If objTabelasESocialInfo.Descricao_tes Is Nothing Then
                strNotNull = strNotNull + "Descricao_tes" + ","
            End If

            ' DataAlt_tes is a DateTime and can never be Nothing, so it counts as missing when it
            ' equals the fixed value CDate produces from this literal.
            If objTabelasESocialInfo.DataAlt_tes = CDate("#12:00:00 AM#") Then
                strNotNull = strNotNull + "DataAlt_tes" + ","
            End If

            If objTabelasESocialInfo.UsrAlt_tes Is Nothing Then
                strNotNull = strNotNull + "UsrAlt_tes" + ","
            End If

            ' Throws only when at least one name was collected; an info with all four checked
            ' fields set passes without effect.
            If strNotNull <> "" Then
                Throw new ExceptionValoresInvalidos("", strNotNull)
            End If

        Catch ex As Exception
			Throw 
        End Try

    End Sub

    ''' <summary>
    ''' Validation runs first, so an info that fails the not-null check never creates or alters a
    ''' row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objTabelasESocialInfo As TabelasESocialInfo)

        Try
            ValidaDados(objTabelasESocialInfo)

            ' With rows loaded, FindByPrimaryKey is tried first: when it leaves DefaultView at EOF
            ' a new row is added; otherwise the assignments below write into the current row, so a
            ' key already in the loaded set overwrites that row instead of duplicating it.
            If Not RowCount = 0 Then
                FindByPrimaryKey(objTabelasESocialInfo)

                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With nothing loaded there is nothing to search, so a new row is always added.
                MyBase.AddNew()
            End If

            ' The six non-nullable fields are copied as they are; the four after them go through
            ' IsColumnNull, so a null in the info becomes a database null here rather than the
            ' info's default value.
            Me.Codigo_tes = objTabelasESocialInfo.Codigo_tes
            Me.TipoTabela_tes = objTabelasESocialInfo.TipoTabela_tes
            Me.Descricao_tes = objTabelasESocialInfo.Descricao_tes
            Me.AtInat_tes = objTabelasESocialInfo.AtInat_tes
            Me.DataAlt_tes = objTabelasESocialInfo.DataAlt_tes
            Me.UsrAlt_tes = objTabelasESocialInfo.UsrAlt_tes
            ' Taking the name from the info's own ColumnNames keeps the null test and
            ' SetColumnNull on the same column string.
            If objTabelasESocialInfo.IsColumnNull(objTabelasESocialInfo.ColumnNames().CodAgenteQuimico_tes) Then
            	Me.SetColumnNull(objTabelasESocialInfo.ColumnNames().CodAgenteQuimico_tes)
            Else
            	Me.CodAgenteQuimico_tes = objTabelasESocialInfo.CodAgenteQuimico_tes
            End If
            If objTabelasESocialInfo.IsColumnNull(objTabelasESocialInfo.ColumnNames().TipoAgenteQuimico_tes) Then
            	Me.SetColumnNull(objTabelasESocialInfo.ColumnNames().TipoAgenteQuimico_tes)
            Else
            	Me.TipoAgenteQuimico_tes = objTabelasESocialInfo.TipoAgenteQuimico_tes
            End If
            If objTabelasESocialInfo.IsColumnNull(objTabelasESocialInfo.ColumnNames().MaterialBiologico_tes) Then
            	Me.SetColumnNull(objTabelasESocialInfo.ColumnNames().MaterialBiologico_tes)
            Else
            	Me.MaterialBiologico_tes = objTabelasESocialInfo.MaterialBiologico_tes
            End If
            If objTabelasESocialInfo.IsColumnNull(objTabelasESocialInfo.ColumnNames().Observacao_tes) Then
            	Me.SetColumnNull(objTabelasESocialInfo.ColumnNames().Observacao_tes)
            Else
            	Me.Observacao_tes = objTabelasESocialInfo.Observacao_tes
            End If

        Catch ex As Exception
            Throw 
        End Try

    End Sub

    ''' <summary>
    ''' Validates, then hands the whole info to the base Insert; nothing reaches the base class when
    ''' a required field is missing.
    ''' </summary>
    Public Sub Insert(ByVal objTabelasESocialInfo As TabelasESocialInfo)

        Try
            ValidaDados(objTabelasESocialInfo)

            MyBase.Insert(objTabelasESocialInfo)

        Catch ex As Exception
            Throw 
        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: the not-null check must pass before the base Alter sees the info.
    ''' </summary>
    Public Sub Alter(ByVal objTabelasESocialInfo As TabelasESocialInfo)

        Try
            ValidaDados(objTabelasESocialInfo)

            MyBase.Alter(objTabelasESocialInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info carrying only the two key fields, which is all Delete(info) and its local
    ''' search use, and routes through that overload so both entry points follow one sequence.
    ''' </summary>
    Public Sub Delete(ByVal Codigo_tes As String, ByVal TipoTabela_tes As Int16)

        Try
            ValidaDELETE(Codigo_tes, TipoTabela_tes)

            Dim objTabelasESocialInfo As New TabelasESocialInfo
            objTabelasESocialInfo.Codigo_tes = Codigo_tes
            objTabelasESocialInfo.TipoTabela_tes = TipoTabela_tes

            Delete(objTabelasESocialInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes in the database through the base class first, then mirrors the removal in the loaded
    ''' rows. When no rows are loaded the local step is skipped, and when the key is not among them
    ''' nothing local changes.
    ''' </summary>
    Public Sub Delete(ByVal objTabelasESocialInfo As TabelasESocialInfo)
        Dim TabelasESocialTemp As New TabelasESocial
        Try
            ValidaDELETE(objTabelasESocialInfo.Codigo_tes, objTabelasESocialInfo.TipoTabela_tes)

            MyBase.Delete(objTabelasESocialInfo)

            If Not RowCount = 0 Then

                ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                ' restored at the end, so callers keep their place among the remaining rows.
                ArmazenarPosicaoEFiltro()

                Dim objTabelasESocialInfoKey As New TabelasESocialInfo

                objTabelasESocialInfoKey.Codigo_tes = objTabelasESocialInfo.Codigo_tes
                objTabelasESocialInfoKey.TipoTabela_tes = objTabelasESocialInfo.TipoTabela_tes

                FindByPrimaryKey(objTabelasESocialInfoKey)

                If DefaultView.EOF = False Then
                    ' adAffectCurrent limits both the delete and AcceptChanges to the row
                    ' FindByPrimaryKey found, leaving every other loaded row untouched.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Fields are copied only when the cursor is at neither BOF nor EOF; ADO sets one of them when
    ''' there is no current row. Otherwise an info object holding default values is returned.
    ''' </summary>
    Public Function GetInfoData() As TabelasESocialInfo

        ' A new info is returned even when there is no current row, so callers get default values
        ' rather than Nothing.
        Dim data As New TabelasESocialInfo()
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            data.Codigo_tes = Me.Codigo_tes
            data.TipoTabela_tes = Me.TipoTabela_tes
            data.Descricao_tes = Me.Descricao_tes
            data.AtInat_tes = Me.AtInat_tes
            data.DataAlt_tes = Me.DataAlt_tes
            data.UsrAlt_tes = Me.UsrAlt_tes
            ' Null columns are skipped and keep whatever value a new TabelasESocialInfo holds; the
            ' six columns above are copied unconditionally.
            If Not Me.IsColumnNull("CodAgenteQuimico_tes") Then
            	data.CodAgenteQuimico_tes = Me.CodAgenteQuimico_tes
            End If
            If Not Me.IsColumnNull("TipoAgenteQuimico_tes") Then
            	data.TipoAgenteQuimico_tes = Me.TipoAgenteQuimico_tes
            End If
            If Not Me.IsColumnNull("MaterialBiologico_tes") Then
            	data.MaterialBiologico_tes = Me.MaterialBiologico_tes
            End If
            If Not Me.IsColumnNull("Observacao_tes") Then
            	data.Observacao_tes = Me.Observacao_tes
            End If
        End If

        Return data
    End Function

    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary = Nothing

        
        ' Passes Nothing for parameters because the statement has none; every row of QuerySource
        ' is loaded, and the Boolean is whatever LoadFromSql returns.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
        

    End Function

    Public Overridable Function LoadByPrimaryKey(Codigo_tes As String, TipoTabela_tes As Int16) As Boolean

        ' The key values go into a ListDictionary keyed by the Parameter objects from Parameters,
        ' matching the two columns of GetPrimaryKeyFields.
        Dim parametros As ListDictionary = New ListDictionary()
        Dim _WhereString As String = ""

        parametros.Add(Parameters.Codigo_tes, Codigo_tes)
        parametros.Add(Parameters.TipoTabela_tes, TipoTabela_tes)
        
        Dim _Sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)

        _Sql += "SELECT * FROM [" + QuerySource + "] WHERE " + _WhereString 
		' _WhereString is assigned only after _Sql already ends with WHERE, so the key condition
		' reaches the statement through the concatenation on the next line.
		_WhereString = GetWherePrimaryKey()
        Return MyBase.LoadFromSql(_Sql + _WhereString, parametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Returns one TabelasESocialColumnNames per entity, created on the first call; it is the
    ''' COM-visible way to read the column names, since ColumnNames itself is hidden from COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As  TabelasESocialColumnNames
        If ars Is Nothing Then
            ars = New TabelasESocialColumnNames()
        End If

        Return ars
    End Function
    Private ars As  TabelasESocialColumnNames

    ''' <summary>
    ''' Typed properties read and write the current row; each passes its slot in fields together
    ''' with the column name to GetField. Null handling is left to the base Get and Set methods; the
    ''' s_ properties below treat null explicitly.
    ''' </summary>
    Public Overridable Property Codigo_tes As String
    	Get
    		Return Me.GetString(Me.GetField(fields.Codigo_tes, ColumnNames.Codigo_tes))
    	End Get
    	Set(ByVal Value As String)
    	    Me.SetString(Me.GetField(fields.Codigo_tes, ColumnNames.Codigo_tes), Value)
    	End Set
    End Property
    
	''' <summary>
	''' Int16 matches the SmallInt parameter for this key column, so values run from -32768 to
	''' 32767.
	''' </summary>
	Public Overridable Property TipoTabela_tes As Int16
    	Get
    		Return Me.GetShort(Me.GetField(fields.TipoTabela_tes, ColumnNames.TipoTabela_tes))
    	End Get
    	Set(ByVal Value As Int16)
    	    Me.SetShort(Me.GetField(fields.TipoTabela_tes, ColumnNames.TipoTabela_tes), Value)
    	End Set
    End Property
    
	Public Overridable Property Descricao_tes As String
    	Get
    		Return Me.GetString(Me.GetField(fields.Descricao_tes, ColumnNames.Descricao_tes))
    	End Get
    	Set(ByVal Value As String)
    	    Me.SetString(Me.GetField(fields.Descricao_tes, ColumnNames.Descricao_tes), Value)
    	End Set
    End Property
    
	Public Overridable Property AtInat_tes As Boolean
    	Get
    		Return Me.GetBoolean(Me.GetField(fields.AtInat_tes, ColumnNames.AtInat_tes))
    	End Get
    	Set(ByVal Value As Boolean)
    	    Me.SetBoolean(Me.GetField(fields.AtInat_tes, ColumnNames.AtInat_tes), Value)
    	End Set
    End Property
    
	''' <summary>
	''' Because this DateTime can never be Nothing, the not-null check compares it against a fixed
	''' date instead.
	''' </summary>
	Public Overridable Property DataAlt_tes As DateTime
    	Get
    		Return Me.GetDateTime(Me.GetField(fields.DataAlt_tes, ColumnNames.DataAlt_tes))
    	End Get
    	Set(ByVal Value As DateTime)
    	    Me.SetDateTime(Me.GetField(fields.DataAlt_tes, ColumnNames.DataAlt_tes), Value)
    	End Set
    End Property
    
	Public Overridable Property UsrAlt_tes As String
    	Get
    		Return Me.GetString(Me.GetField(fields.UsrAlt_tes, ColumnNames.UsrAlt_tes))
    	End Get
    	Set(ByVal Value As String)
    	    Me.SetString(Me.GetField(fields.UsrAlt_tes, ColumnNames.UsrAlt_tes), Value)
    	End Set
    End Property
    
	Public Overridable Property CodAgenteQuimico_tes As String
    	Get
    		Return Me.GetString(Me.GetField(fields.CodAgenteQuimico_tes, ColumnNames.CodAgenteQuimico_tes))
    	End Get
    	Set(ByVal Value As String)
    	    Me.SetString(Me.GetField(fields.CodAgenteQuimico_tes, ColumnNames.CodAgenteQuimico_tes), Value)
    	End Set
    End Property
    
	Public Overridable Property TipoAgenteQuimico_tes As Int16
    	Get
    		Return Me.GetShort(Me.GetField(fields.TipoAgenteQuimico_tes, ColumnNames.TipoAgenteQuimico_tes))
    	End Get
    	Set(ByVal Value As Int16)
    	    Me.SetShort(Me.GetField(fields.TipoAgenteQuimico_tes, ColumnNames.TipoAgenteQuimico_tes), Value)
    	End Set
    End Property
    
	''' <summary>
	''' Byte matches the TinyInt parameter for this column, so values run from 0 to 255.
	''' </summary>
	Public Overridable Property MaterialBiologico_tes As Byte
    	Get
    		Return Me.GetByte(Me.GetField(fields.MaterialBiologico_tes, ColumnNames.MaterialBiologico_tes))
    	End Get
    	Set(ByVal Value As Byte)
    	    Me.SetByte(Me.GetField(fields.MaterialBiologico_tes, ColumnNames.MaterialBiologico_tes), Value)
    	End Set
    End Property
    
	Public Overridable Property Observacao_tes As String
    	Get
    		Return Me.GetString(Me.GetField(fields.Observacao_tes, ColumnNames.Observacao_tes))
    	End Get
    	Set(ByVal Value As String)
    	    Me.SetString(Me.GetField(fields.Observacao_tes, ColumnNames.Observacao_tes), Value)
    	End Set
    End Property

    ''' <summary>
    ''' String-form accessor: a null column reads as String.Empty, and assigning String.Empty stores
    ''' null. Any other text is converted by the base As-String helper and then written through the
    ''' typed property, so both paths end in the same setter.
    ''' </summary>
    Public Overridable Property s_Codigo_tes As String
        Get
            If Me.IsColumnNull(ColumnNames.Codigo_tes) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Codigo_tes, ColumnNames.Codigo_tes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Codigo_tes)
            Else
                Me.Codigo_tes = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning 3 as text goes through SetShortAsString into TipoTabela_tes; assigning an empty
    ''' string sets the column null instead of zero.
    ''' </summary>
    Public Overridable Property s_TipoTabela_tes As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoTabela_tes) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.TipoTabela_tes, ColumnNames.TipoTabela_tes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoTabela_tes)
            Else
                Me.TipoTabela_tes = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descricao_tes As String
        Get
            If Me.IsColumnNull(ColumnNames.Descricao_tes) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Descricao_tes, ColumnNames.Descricao_tes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Descricao_tes)
            Else
                Me.Descricao_tes = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty text nulls the column rather than storing False; other text is converted by
    ''' SetBooleanAsString first.
    ''' </summary>
    Public Overridable Property s_AtInat_tes As String
        Get
            If Me.IsColumnNull(ColumnNames.AtInat_tes) Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(fields.AtInat_tes, ColumnNames.AtInat_tes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.AtInat_tes)
            Else
                Me.AtInat_tes = Me.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty text nulls the column; other text is converted by SetDateTimeAsString before it
    ''' reaches DataAlt_tes.
    ''' </summary>
    Public Overridable Property s_DataAlt_tes As String
        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_tes) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataAlt_tes, ColumnNames.DataAlt_tes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataAlt_tes)
            Else
                Me.DataAlt_tes = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_tes As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_tes) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrAlt_tes, ColumnNames.UsrAlt_tes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_tes)
            Else
                Me.UsrAlt_tes = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodAgenteQuimico_tes As String
        Get
            If Me.IsColumnNull(ColumnNames.CodAgenteQuimico_tes) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CodAgenteQuimico_tes, ColumnNames.CodAgenteQuimico_tes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodAgenteQuimico_tes)
            Else
                Me.CodAgenteQuimico_tes = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoAgenteQuimico_tes As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoAgenteQuimico_tes) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.TipoAgenteQuimico_tes, ColumnNames.TipoAgenteQuimico_tes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoAgenteQuimico_tes)
            Else
                Me.TipoAgenteQuimico_tes = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty text nulls the column rather than storing 0; other text is converted by
    ''' SetByteAsString and must fit a Byte.
    ''' </summary>
    Public Overridable Property s_MaterialBiologico_tes As String
        Get
            If Me.IsColumnNull(ColumnNames.MaterialBiologico_tes) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.MaterialBiologico_tes, ColumnNames.MaterialBiologico_tes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.MaterialBiologico_tes)
            Else
                Me.MaterialBiologico_tes = Me.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Observacao_tes As String
        Get
            If Me.IsColumnNull(ColumnNames.Observacao_tes) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Observacao_tes, ColumnNames.Observacao_tes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Observacao_tes)
            Else
                Me.Observacao_tes = Me.SetStringAsString(Value)
            End If
        End Set
    End Property
    

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read and caches nothing. Names are @ plus
    ''' the column name, which GetInsertCommand and AddJoinCondition rely on when they strip the @
    ''' to recover the column.
    ''' </summary>
    <ComVisible(False)> Public class Parameters
    
        Public Shared ReadOnly Property Codigo_tes() As Parameter
            Get
                ' Size 20 is the VarChar length for this column.
                Return UAUADODBUtil.CriaADODBAParameter("@Codigo_tes", SqlDbType.VarChar, 20)
            End Get
        End Property
    
        Public Shared ReadOnly Property TipoTabela_tes() As Parameter
            Get
                ' SmallInt, Bit, DateTime and TinyInt parameters pass size 0 because their width
                ' is fixed by the type.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoTabela_tes", SqlDbType.SmallInt, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property Descricao_tes() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_tes", SqlDbType.VarChar, 500)
            End Get
        End Property
    
        Public Shared ReadOnly Property AtInat_tes() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_tes", SqlDbType.Bit, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property DataAlt_tes() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_tes", SqlDbType.DateTime, 0)
            End Get
        End Property
    
        ''' <summary>
        ''' The sizes passed here cap UsrAlt_tes at 8 characters, Descricao_tes at 500 and
        ''' Observacao_tes at 1000.
        ''' </summary>
        Public Shared ReadOnly Property UsrAlt_tes() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_tes", SqlDbType.VarChar, 8)
            End Get
        End Property
    
        Public Shared ReadOnly Property CodAgenteQuimico_tes() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodAgenteQuimico_tes", SqlDbType.VarChar, 20)
            End Get
        End Property
    
        Public Shared ReadOnly Property TipoAgenteQuimico_tes() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoAgenteQuimico_tes", SqlDbType.SmallInt, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property MaterialBiologico_tes() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MaterialBiologico_tes", SqlDbType.TinyInt, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property Observacao_tes() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_tes", SqlDbType.VarChar, 1000)
            End Get
        End Property
    
    End Class

    ''' <summary>
    ''' Constant column names used by the where, aggregate and join builders, the typed properties
    ''' and GetPrimaryKeyFields; each must equal the table column and the text after the @ in its
    ''' Parameters entry.
    ''' </summary>
    <ComVisible(False)> Public class ColumnNames
        
        Public Const Codigo_tes As String = "Codigo_tes"
        Public Const TipoTabela_tes As String = "TipoTabela_tes"
        Public Const Descricao_tes As String = "Descricao_tes"
        Public Const AtInat_tes As String = "AtInat_tes"
        Public Const DataAlt_tes As String = "DataAlt_tes"
        Public Const UsrAlt_tes As String = "UsrAlt_tes"
        Public Const CodAgenteQuimico_tes As String = "CodAgenteQuimico_tes"
        Public Const TipoAgenteQuimico_tes As String = "TipoAgenteQuimico_tes"
        Public Const MaterialBiologico_tes As String = "MaterialBiologico_tes"
        Public Const Observacao_tes As String = "Observacao_tes"

    End Class

    ''' <summary>
    ''' ComClass exposes the same names to COM clients as instance properties, since the constants
    ''' on ColumnNames are not visible there.
    ''' </summary>
    <Global.Microsoft.VisualBasic.ComClass()> Public Class TabelasESocialColumnNames

        Public ReadOnly Property Codigo_tes() As String
            Get
                Return ColumnNames.Codigo_tes
            End Get
        End Property
        
		Public ReadOnly Property TipoTabela_tes() As String
            Get
                Return ColumnNames.TipoTabela_tes
            End Get
        End Property
        
		Public ReadOnly Property Descricao_tes() As String
            Get
                Return ColumnNames.Descricao_tes
            End Get
        End Property
        
		Public ReadOnly Property AtInat_tes() As String
            Get
                Return ColumnNames.AtInat_tes
            End Get
        End Property
        
		Public ReadOnly Property DataAlt_tes() As String
            Get
                Return ColumnNames.DataAlt_tes
            End Get
        End Property
        
		Public ReadOnly Property UsrAlt_tes() As String
            Get
                Return ColumnNames.UsrAlt_tes
            End Get
        End Property
        
		Public ReadOnly Property CodAgenteQuimico_tes() As String
            Get
                Return ColumnNames.CodAgenteQuimico_tes
            End Get
        End Property
        
		Public ReadOnly Property TipoAgenteQuimico_tes() As String
            Get
                Return ColumnNames.TipoAgenteQuimico_tes
            End Get
        End Property
        
		Public ReadOnly Property MaterialBiologico_tes() As String
            Get
                Return ColumnNames.MaterialBiologico_tes
            End Get
        End Property
        
		Public ReadOnly Property Observacao_tes() As String
            Get
                Return ColumnNames.Observacao_tes
            End Get
        End Property
        
    End Class

    ''' <summary>
    ''' Holds one Field slot per column for this entity instance; the typed properties pass each
    ''' slot to GetField with the matching column name.
    ''' </summary>
    Private Class MyFields
        Public Property Codigo_tes As Field
        Public Property TipoTabela_tes As Field
        Public Property Descricao_tes As Field
        Public Property AtInat_tes As Field
        Public Property DataAlt_tes As Field
        Public Property UsrAlt_tes As Field
        Public Property CodAgenteQuimico_tes As Field
        Public Property TipoAgenteQuimico_tes As Field
        Public Property MaterialBiologico_tes As Field
        Public Property Observacao_tes As Field
    End Class

    Private fields As New MyFields()

    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Looks a join up by alias and wraps it in a new JoinClause on every read, or returns
        ''' Nothing when the alias is not present, so callers test for Nothing before chaining.
        ''' </summary>
        Default Public ReadOnly Property GetItem(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. Its column properties cache conditions per wrapper, but each cache
    ''' miss first looks the column up in JoinConditions, so separate wrappers from the proxy still
    ''' reach the same condition object.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
		
        Public Sub New(JParameter As JoinParameter)
            MyBase.New()
            _joinparameter = JParameter
        End Sub
    
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
    
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
    
        ''' <summary>
        ''' Clears the JoinParameter's conditions and every cached slot together, so no property
        ''' keeps returning a condition that is no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Codigo_tes_J = Nothing
            _TipoTabela_tes_J = Nothing
            _Descricao_tes_J = Nothing
            _AtInat_tes_J = Nothing
            _DataAlt_tes_J = Nothing
            _UsrAlt_tes_J = Nothing
            _CodAgenteQuimico_tes_J = Nothing
            _TipoAgenteQuimico_tes_J = Nothing
            _MaterialBiologico_tes_J = Nothing
            _Observacao_tes_J = Nothing
        End Sub
    
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim _jCondition As JoinCondition
			Dim _JoinColumnName As String

			
            If FromJoinClause Is Nothing Then
                _JoinColumnName = ColumnParameter.Name.Replace("@","")
            Else
                _JoinColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
            End If

            ' Without FromJoinClause the key is the bare column name, the same key the TearOff
            ' properties use, so both share entries for this table's own columns; whichever
            ' creates an entry first decides its last constructor argument.
            If _joinparameter.JoinConditions.ContainsKey(_JoinColumnName) Then
                _jCondition = _joinparameter.JoinConditions.Item(_JoinColumnName)
            Else
                _jCondition = New JoinCondition(_JoinColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(_jCondition)
            End If

            Return _jCondition
        End Function
    
    	Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
		
        ''' <summary>
        ''' Built on first use over the same JoinParameter, so tear-off reads and AddJoinCondition
        ''' write into one JoinConditions dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cached after the first read; on a miss the tear-off hands back any condition already
        ''' stored for this column rather than making a second one.
        ''' </summary>
        Public ReadOnly Property Codigo_tes() As JoinCondition
            Get
                If _Codigo_tes_J Is Nothing Then
                    _Codigo_tes_J = TearOff.Codigo_tes
                End If
                Return _Codigo_tes_J
            End Get
        End Property

        Public ReadOnly Property TipoTabela_tes() As JoinCondition
            Get
                If _TipoTabela_tes_J Is Nothing Then
                    _TipoTabela_tes_J = TearOff.TipoTabela_tes
                End If
                Return _TipoTabela_tes_J
            End Get
        End Property

        Public ReadOnly Property Descricao_tes() As JoinCondition
            Get
                If _Descricao_tes_J Is Nothing Then
                    _Descricao_tes_J = TearOff.Descricao_tes
                End If
                Return _Descricao_tes_J
            End Get
        End Property

        Public ReadOnly Property AtInat_tes() As JoinCondition
            Get
                If _AtInat_tes_J Is Nothing Then
                    _AtInat_tes_J = TearOff.AtInat_tes
                End If
                Return _AtInat_tes_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_tes() As JoinCondition
            Get
                If _DataAlt_tes_J Is Nothing Then
                    _DataAlt_tes_J = TearOff.DataAlt_tes
                End If
                Return _DataAlt_tes_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_tes() As JoinCondition
            Get
                If _UsrAlt_tes_J Is Nothing Then
                    _UsrAlt_tes_J = TearOff.UsrAlt_tes
                End If
                Return _UsrAlt_tes_J
            End Get
        End Property

        Public ReadOnly Property CodAgenteQuimico_tes() As JoinCondition
            Get
                If _CodAgenteQuimico_tes_J Is Nothing Then
                    _CodAgenteQuimico_tes_J = TearOff.CodAgenteQuimico_tes
                End If
                Return _CodAgenteQuimico_tes_J
            End Get
        End Property

        Public ReadOnly Property TipoAgenteQuimico_tes() As JoinCondition
            Get
                If _TipoAgenteQuimico_tes_J Is Nothing Then
                    _TipoAgenteQuimico_tes_J = TearOff.TipoAgenteQuimico_tes
                End If
                Return _TipoAgenteQuimico_tes_J
            End Get
        End Property

        Public ReadOnly Property MaterialBiologico_tes() As JoinCondition
            Get
                If _MaterialBiologico_tes_J Is Nothing Then
                    _MaterialBiologico_tes_J = TearOff.MaterialBiologico_tes
                End If
                Return _MaterialBiologico_tes_J
            End Get
        End Property

        Public ReadOnly Property Observacao_tes() As JoinCondition
            Get
                If _Observacao_tes_J Is Nothing Then
                    _Observacao_tes_J = TearOff.Observacao_tes
                End If
                Return _Observacao_tes_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper cache slots, all cleared by ClearJoinConditions.
        ''' </summary>
        Private _Codigo_tes_J As JoinCondition = Nothing
        Private _TipoTabela_tes_J As JoinCondition = Nothing
        Private _Descricao_tes_J As JoinCondition = Nothing
        Private _AtInat_tes_J As JoinCondition = Nothing
        Private _DataAlt_tes_J As JoinCondition = Nothing
        Private _UsrAlt_tes_J As JoinCondition = Nothing
        Private _CodAgenteQuimico_tes_J As JoinCondition = Nothing
        Private _TipoAgenteQuimico_tes_J As JoinCondition = Nothing
        Private _MaterialBiologico_tes_J As JoinCondition = Nothing
        Private _Observacao_tes_J As JoinCondition = Nothing
    
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these look up an existing condition by column
        ''' name first and create one only when absent, so reading twice yields the same object. New
        ''' conditions use the Equal operand and TabelasESocial as their last constructor argument.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter
    
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
    
        
            Public ReadOnly Property Codigo_tes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' ContainsKey is checked before Item so a missing column leads to creation
                    ' instead of a failed lookup.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Codigo_tes) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Codigo_tes)
                    Else
                        where = New JoinCondition(ColumnNames.Codigo_tes, Parameters.Codigo_tes, "", WhereParameter.Operand.Equal, False, Nothing, "TabelasESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
    
                    Return where
                End Get
            End Property
    
            Public ReadOnly Property TipoTabela_tes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoTabela_tes) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.TipoTabela_tes)
                    Else
                        where = New JoinCondition(ColumnNames.TipoTabela_tes, Parameters.TipoTabela_tes, "", WhereParameter.Operand.Equal, False, Nothing, "TabelasESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
    
                    Return where
                End Get
            End Property
    
            Public ReadOnly Property Descricao_tes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_tes) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Descricao_tes)
                    Else
                        where = New JoinCondition(ColumnNames.Descricao_tes, Parameters.Descricao_tes, "", WhereParameter.Operand.Equal, False, Nothing, "TabelasESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
    
                    Return where
                End Get
            End Property
    
            Public ReadOnly Property AtInat_tes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AtInat_tes) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.AtInat_tes)
                    Else
                        where = New JoinCondition(ColumnNames.AtInat_tes, Parameters.AtInat_tes, "", WhereParameter.Operand.Equal, False, Nothing, "TabelasESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
    
                    Return where
                End Get
            End Property
    
            Public ReadOnly Property DataAlt_tes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_tes) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataAlt_tes)
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_tes, Parameters.DataAlt_tes, "", WhereParameter.Operand.Equal, False, Nothing, "TabelasESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
    
                    Return where
                End Get
            End Property
    
            Public ReadOnly Property UsrAlt_tes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_tes) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrAlt_tes)
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_tes, Parameters.UsrAlt_tes, "", WhereParameter.Operand.Equal, False, Nothing, "TabelasESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
    
                    Return where
                End Get
            End Property
    
            Public ReadOnly Property CodAgenteQuimico_tes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodAgenteQuimico_tes) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.CodAgenteQuimico_tes)
                    Else
                        where = New JoinCondition(ColumnNames.CodAgenteQuimico_tes, Parameters.CodAgenteQuimico_tes, "", WhereParameter.Operand.Equal, False, Nothing, "TabelasESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
    
                    Return where
                End Get
            End Property
    
            Public ReadOnly Property TipoAgenteQuimico_tes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoAgenteQuimico_tes) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.TipoAgenteQuimico_tes)
                    Else
                        where = New JoinCondition(ColumnNames.TipoAgenteQuimico_tes, Parameters.TipoAgenteQuimico_tes, "", WhereParameter.Operand.Equal, False, Nothing, "TabelasESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
    
                    Return where
                End Get
            End Property
    
            Public ReadOnly Property MaterialBiologico_tes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.MaterialBiologico_tes) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.MaterialBiologico_tes)
                    Else
                        where = New JoinCondition(ColumnNames.MaterialBiologico_tes, Parameters.MaterialBiologico_tes, "", WhereParameter.Operand.Equal, False, Nothing, "TabelasESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
    
                    Return where
                End Get
            End Property
    
            Public ReadOnly Property Observacao_tes() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Observacao_tes) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Observacao_tes)
                    Else
                        where = New JoinCondition(ColumnNames.Observacao_tes, Parameters.Observacao_tes, "", WhereParameter.Operand.Equal, False, Nothing, "TabelasESocial")
                        Me._clause.AddJoinCondition(where)
                    End If
    
                    Return where
                End Get
            End Property
    
            ''' <summary>
            ''' The JoinParameter whose JoinConditions these properties read and add to.
            ''' </summary>
            Private _clause As JoinParameter 
        End Class

    End Class

End Class
