' Maps one database table onto a record-set entity built on SqlClientEntity. The table name comes
' from QuerySource. The load methods and the insert, update and delete command overrides all build
' SQL text from declared ADO parameters. The Where, Aggregate and Joins properties expose builders
' that register parameters, aggregates or join conditions on the entity's Query before a load
' runs. Typed and string properties read and write the current row through GetField. The
' info-object methods (AddNew, Insert, Alter, Delete) always validate before they call the base
' class. Delete then also removes the matching row from the loaded record set so that memory
' agrees with the database.
Imports System
Imports System.Linq
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex
Imports Talledex.UAU
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so callers work through a derived type such as the PessoasVinculoHCM that
''' Delete instantiates. Every member here acts on the base entity's current row and on its shared
''' Query object.
''' </summary>
Public MustInherit Class _PessoasVinculoHCM
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its slot together with the
    ''' matching column-name constant to GetField, so each column is always addressed through both.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New()
        ' Every SQL string built below uses this table name, and so do the Where registrations.
        ' Changing it redirects loads, inserts and deletes alike.
        Me.QuerySource = "PessoasVinculoHCM"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes no parameter collection and a plain text command that selects every column of every
    ''' row. The Boolean result is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Builds a parameterised single-row select on the key column. The text starts with the
    ''' parameter declarations and ends with the key predicate from the base class.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_pvh As Integer) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePk As String = ""
        ' The parameter object comes from the Parameters factory. It carries the name "@Num_pvh"
        ' and an Int type, which the declaration prefix and the predicate rely on.
        parameters.Add(_PessoasVinculoHCM.Parameters.Num_pvh, Num_pvh)
        ' CriaDeclaracaoParametros turns the parameter list into a declaration prefix. The select
        ' is appended to it, so the prefix always comes first in the command text.
        Dim query As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' At this point wherePk is still empty, so the text ends with "WHERE ". The real predicate
        ' is fetched next and appended when the text is passed to LoadFromSql, so the predicate
        ' always lands after the keyword.
        query = query & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
        wherePk = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(query & wherePk, parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' A Static local in an instance method lives as long as the instance in Visual Basic. Each
    ''' entity therefore builds at most one names object and returns that same object on every later
    ''' call.
    ''' </summary>
    Public Function ColumnNamesCOM() As PessoasVinculoHCMColumnNames
        Static columnNamesObj As PessoasVinculoHCMColumnNames
        If columnNamesObj Is Nothing Then
            columnNamesObj = New PessoasVinculoHCMColumnNames()
        End If
        Return columnNamesObj
    End Function

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on this table's columns. The outer properties cache the first
    ''' parameter per column, so repeated reads give the same object and register it only once. The
    ''' TearOff properties create and register a new parameter on every read, which lets a caller
    ''' place two conditions on one column, such as both ends of a range.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read constructs a WhereParameter with operand Igual and adds it to the
            ''' entity's Query under the table name. The caller then sets the value or changes the
            ''' operand on the returned object.
            ''' </summary>
            Public ReadOnly Property Num_pvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_pvh, Parameters.Num_pvh, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_pvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_pvh, Parameters.CodPes_pvh, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaHCM_pvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaHCM_pvh, Parameters.EmpresaHCM_pvh, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoHCM_pvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoHCM_pvh, Parameters.TipoHCM_pvh, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCadHCM_pvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCadHCM_pvh, Parameters.NumCadHCM_pvh, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlteracao_pvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlteracao_pvh, Parameters.UsrAlteracao_pvh, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlteracao_pvh() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlteracao_pvh, Parameters.DtAlteracao_pvh, WhereParameter.Operand.Igual)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back reference to the owning clause. The tear-off properties reach the entity's
            ''' Query through it.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Created on first use and then kept, so every cached outer property goes through one
        ''' tear-off instance per WhereClause.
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
        ''' <summary>
        ''' Clears the per-column caches and also flushes the Query. Both are needed: clearing only
        ''' the caches would leave old conditions in the Query, and the next read would register a
        ''' second one alongside them.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_pvh_W = Nothing
            _CodPes_pvh_W = Nothing
            _EmpresaHCM_pvh_W = Nothing
            _TipoHCM_pvh_W = Nothing
            _NumCadHCM_pvh_W = Nothing
            _UsrAlteracao_pvh_W = Nothing
            _DtAlteracao_pvh_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' The entity whose Query receives every parameter this clause creates.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' On the first read the parameter is created and registered through TearOff. Later reads
        ''' return the cached object until WhereClauseReset. The other six column properties follow
        ''' the same pattern.
        ''' </summary>
        Public ReadOnly Property Num_pvh() As WhereParameter 
            Get
                If _Num_pvh_W Is Nothing Then
                    _Num_pvh_W = TearOff.Num_pvh
                End If
                Return _Num_pvh_W
            End Get
        End Property

        Public ReadOnly Property CodPes_pvh() As WhereParameter 
            Get
                If _CodPes_pvh_W Is Nothing Then
                    _CodPes_pvh_W = TearOff.CodPes_pvh
                End If
                Return _CodPes_pvh_W
            End Get
        End Property

        Public ReadOnly Property EmpresaHCM_pvh() As WhereParameter 
            Get
                If _EmpresaHCM_pvh_W Is Nothing Then
                    _EmpresaHCM_pvh_W = TearOff.EmpresaHCM_pvh
                End If
                Return _EmpresaHCM_pvh_W
            End Get
        End Property

        Public ReadOnly Property TipoHCM_pvh() As WhereParameter 
            Get
                If _TipoHCM_pvh_W Is Nothing Then
                    _TipoHCM_pvh_W = TearOff.TipoHCM_pvh
                End If
                Return _TipoHCM_pvh_W
            End Get
        End Property

        Public ReadOnly Property NumCadHCM_pvh() As WhereParameter 
            Get
                If _NumCadHCM_pvh_W Is Nothing Then
                    _NumCadHCM_pvh_W = TearOff.NumCadHCM_pvh
                End If
                Return _NumCadHCM_pvh_W
            End Get
        End Property

        Public ReadOnly Property UsrAlteracao_pvh() As WhereParameter 
            Get
                If _UsrAlteracao_pvh_W Is Nothing Then
                    _UsrAlteracao_pvh_W = TearOff.UsrAlteracao_pvh
                End If
                Return _UsrAlteracao_pvh_W
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_pvh() As WhereParameter 
            Get
                If _DtAlteracao_pvh_W Is Nothing Then
                    _DtAlteracao_pvh_W = TearOff.DtAlteracao_pvh
                End If
                Return _DtAlteracao_pvh_W
            End Get
        End Property

        ''' <summary>
        ''' Nothing means the column has not been requested since construction or since the last
        ''' reset.
        ''' </summary>
        Private _Num_pvh_W As WhereParameter = Nothing
        Private _CodPes_pvh_W As WhereParameter = Nothing
        Private _EmpresaHCM_pvh_W As WhereParameter = Nothing
        Private _TipoHCM_pvh_W As WhereParameter = Nothing
        Private _NumCadHCM_pvh_W As WhereParameter = Nothing
        Private _UsrAlteracao_pvh_W As WhereParameter = Nothing
        Private _DtAlteracao_pvh_W As WhereParameter = Nothing

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Lazily creates one WhereClause per entity. Conditions therefore accumulate on the same Query
    ''' until they are reset.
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
    ''' Mirrors WhereClause, but registers AggregateParameters through AddAggregateParameter. No
    ''' table name is passed with them.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
	
		    ''' <summary>
		    ''' Each read creates a new aggregate parameter for the column and adds it to the Query.
		    ''' Reading this property twice therefore registers two aggregates.
		    ''' </summary>
		    Public ReadOnly Property Num_pvh() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_pvh, Parameters.Num_pvh)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property CodPes_pvh() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_pvh, Parameters.CodPes_pvh)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property EmpresaHCM_pvh() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaHCM_pvh, Parameters.EmpresaHCM_pvh)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property TipoHCM_pvh() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoHCM_pvh, Parameters.TipoHCM_pvh)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property NumCadHCM_pvh() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCadHCM_pvh, Parameters.NumCadHCM_pvh)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property UsrAlteracao_pvh() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlteracao_pvh, Parameters.UsrAlteracao_pvh)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property

		    Public ReadOnly Property DtAlteracao_pvh() As AggregateParameter
			    Get
				    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlteracao_pvh, Parameters.DtAlteracao_pvh)
				    Me._clause._entity.Query.AddAggregateParameter(where)
				    Return where
			    End Get
		    End Property


            Private _clause as AggregateClause
        End Class

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Nulls every cached aggregate and flushes the Query's aggregate list. The next read of a
        ''' column property then creates and registers a new parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_pvh_W = Nothing
        _CodPes_pvh_W = Nothing
        _EmpresaHCM_pvh_W = Nothing
        _TipoHCM_pvh_W = Nothing
        _NumCadHCM_pvh_W = Nothing
        _UsrAlteracao_pvh_W = Nothing
        _DtAlteracao_pvh_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        

        ''' <summary>
        ''' Caches the first aggregate built for the column, so repeated reads do not add duplicates
        ''' to the Query. The other columns work the same way.
        ''' </summary>
        Public ReadOnly Property Num_pvh() As AggregateParameter
            Get
                If _Num_pvh_W Is Nothing Then
                    _Num_pvh_W = TearOff.Num_pvh
                End If
                Return _Num_pvh_W
            End Get
        End Property

        Public ReadOnly Property CodPes_pvh() As AggregateParameter
            Get
                If _CodPes_pvh_W Is Nothing Then
                    _CodPes_pvh_W = TearOff.CodPes_pvh
                End If
                Return _CodPes_pvh_W
            End Get
        End Property

        Public ReadOnly Property EmpresaHCM_pvh() As AggregateParameter
            Get
                If _EmpresaHCM_pvh_W Is Nothing Then
                    _EmpresaHCM_pvh_W = TearOff.EmpresaHCM_pvh
                End If
                Return _EmpresaHCM_pvh_W
            End Get
        End Property

        Public ReadOnly Property TipoHCM_pvh() As AggregateParameter
            Get
                If _TipoHCM_pvh_W Is Nothing Then
                    _TipoHCM_pvh_W = TearOff.TipoHCM_pvh
                End If
                Return _TipoHCM_pvh_W
            End Get
        End Property

        Public ReadOnly Property NumCadHCM_pvh() As AggregateParameter
            Get
                If _NumCadHCM_pvh_W Is Nothing Then
                    _NumCadHCM_pvh_W = TearOff.NumCadHCM_pvh
                End If
                Return _NumCadHCM_pvh_W
            End Get
        End Property

        Public ReadOnly Property UsrAlteracao_pvh() As AggregateParameter
            Get
                If _UsrAlteracao_pvh_W Is Nothing Then
                    _UsrAlteracao_pvh_W = TearOff.UsrAlteracao_pvh
                End If
                Return _UsrAlteracao_pvh_W
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_pvh() As AggregateParameter
            Get
                If _DtAlteracao_pvh_W Is Nothing Then
                    _DtAlteracao_pvh_W = TearOff.DtAlteracao_pvh
                End If
                Return _DtAlteracao_pvh_W
            End Get
        End Property

        Private _Num_pvh_W As AggregateParameter = Nothing
        Private _CodPes_pvh_W As AggregateParameter = Nothing
        Private _EmpresaHCM_pvh_W As AggregateParameter = Nothing
        Private _TipoHCM_pvh_W As AggregateParameter = Nothing
        Private _NumCadHCM_pvh_W As AggregateParameter = Nothing
        Private _UsrAlteracao_pvh_W As AggregateParameter = Nothing
        Private _DtAlteracao_pvh_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Created on first access and reused, so aggregates registered through it stay on this
    ''' entity's Query.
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
    ''' Builds the INSERT text from the parameter list, leaving out the key column because its value
    ''' comes from the identity. With the six other columns, the column list becomes
    ''' "[CodPes_pvh],...,[DtAlteracao_pvh]" and the values become "?,?,?,?,?,?". A final "SELECT ?
    ''' = SCOPE_IDENTITY()" passes the new key back through the seventh placeholder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()

        Dim sqlDeclaration As StringBuilder = New StringBuilder()
        Dim sqlValues As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Appends all seven parameters, with Num_pvh last. That order is what lets the trailing
        ' SELECT placeholder bind to the key.
        Me.CreateParameters(cmd)

        For Each param As Parameter In cmd.Parameters

            ' Num_pvh is skipped because the database generates its value. It appears only in the
            ' SELECT that reads SCOPE_IDENTITY.
            If param.Name <> Parameters.Num_pvh.Name Then
                sqlDeclaration.Append("[")
                ' Strips the prefix from the parameter name, for example "@CodPes_pvh" becomes
                ' "CodPes_pvh", and uses the result as the column name.
                sqlDeclaration.Append(param.Name.Replace("@", ""))
                sqlDeclaration.Append("],")

                sqlValues.Append("?,")
            End If

        Next

        Dim identityParameter As Parameter = New ParameterClass()
        ' Marks the key parameter as output so that the identity value assigned by the SELECT
        ' comes back to the caller after execution.
        cmd.Parameters(Parameters.Num_pvh.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma from both builders. The placeholders
        ' are positional: six in VALUES and one in SELECT, matching the seven parameters in the
        ' order they were appended.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, sqlDeclaration.ToString(0, sqlDeclaration.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1), "?"})

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert. The statement text comes from the base class's
    ''' GetSQLUpdate, which receives that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Carries only the key parameter. The text is the declaration prefix followed by a DELETE that
    ''' is filtered by the base class's primary-key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim criteria As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_pvh)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " & Me.GetWherePrimaryKey
        Return cmd
    End Function

    ''' <summary>
    ''' The order of these appends is part of the insert contract. Num_pvh must stay last so that it
    ''' binds to the placeholder after SCOPE_IDENTITY.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd as Command)

        cmd.Parameters.Append(Parameters.CodPes_pvh)
        cmd.Parameters.Append(Parameters.EmpresaHCM_pvh)
        cmd.Parameters.Append(Parameters.TipoHCM_pvh)
        cmd.Parameters.Append(Parameters.NumCadHCM_pvh)
        cmd.Parameters.Append(Parameters.UsrAlteracao_pvh)
        cmd.Parameters.Append(Parameters.DtAlteracao_pvh)
        cmd.Parameters.Append(Parameters.Num_pvh)
    
    End Sub

	''' <summary>
	''' The key is the single column Num_pvh. The base class builds its primary-key predicates from
	''' this list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	    Return New String() {ColumnNames.Num_pvh}
	End Function
	
	''' <summary>
	''' The same column is reported as the identity, so the key and the generated value always refer
	''' to Num_pvh.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		return ColumnNames.Num_pvh
	End Function
	
    ''' <summary>
    ''' Positions the cursor by rewinding and stepping forward; the index is zero-based. Index 2
    ''' gives two MoveNext calls, landing on the third row. Zero or a negative index stays on the
    ''' first row. An index at or beyond RowCount steps RowCount - 1 times, which leaves the cursor
    ''' on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        If Index >= Me.RowCount Then
            Rewind()

            ' The loop runs RowCount - 1 times. With no rows loaded and an index of zero or more,
            ' this branch runs from 0 To -2 and so steps zero times after the rewind.
            For j As Integer = 0 To Me.RowCount - 2
                MoveNext
            Next
            Exit Sub
        ElseIf Index <= 0 Then
            Rewind()
            Exit Sub
        Else
            Rewind()
            For j As Integer = 0 To (Index - 1)
                MoveNext
            Next
        End If
    End Sub	

#Region "Parameters"    
    ''' <summary>
    ''' Every property calls CriaADODBAParameter on each read instead of storing a parameter. Each
    ''' one supplies the "@"-prefixed name, the SQL type and a size. The size is 0 for the
    ''' fixed-width types and 8 for the varchar column.
    ''' </summary>
    <ComVisible(false)> _
    Public Class Parameters
        
        Public Shared ReadOnly Property Num_pvh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_pvh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_pvh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_pvh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaHCM_pvh As UAUADODB.Parameter
            Get
                ' SmallInt here matches the Int16 property, and TinyInt below matches the Byte
                ' property. The database type and the .NET type stay paired per column.
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaHCM_pvh", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoHCM_pvh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoHCM_pvh", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCadHCM_pvh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCadHCM_pvh", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlteracao_pvh As UAUADODB.Parameter
            Get
                ' The only sized parameter: a VarChar of length 8 for the string column.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlteracao_pvh", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DtAlteracao_pvh As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtAlteracao_pvh", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class
#End Region	

#Region "ColumnNames COM"
    ''' <summary>
    ''' Exposes the column names to COM clients. The strings are the same as the ColumnNames
    ''' constants, which are hidden from COM.
    ''' </summary>
    <ComClass()> _
    Public Class PessoasVinculoHCMColumnNames

        Public ReadOnly Property Num_pvh As String
            Get
                Return "Num_pvh"
            End Get
        End Property

        Public ReadOnly Property CodPes_pvh As String
            Get
                Return "CodPes_pvh"
            End Get
        End Property

        Public ReadOnly Property EmpresaHCM_pvh As String
            Get
                Return "EmpresaHCM_pvh"
            End Get
        End Property

        Public ReadOnly Property TipoHCM_pvh As String
            Get
                Return "TipoHCM_pvh"
            End Get
        End Property

        Public ReadOnly Property NumCadHCM_pvh As String
            Get
                Return "NumCadHCM_pvh"
            End Get
        End Property

        Public ReadOnly Property UsrAlteracao_pvh As String
            Get
                Return "UsrAlteracao_pvh"
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_pvh As String
            Get
                Return "DtAlteracao_pvh"
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' These constants are the column keys used by GetField, IsColumnNull, SetColumnNull and the
    ''' join-condition dictionaries. Renaming one affects all of those lookups.
    ''' </summary>
    <ComVisible(false)> _
    Public class ColumnNames
        
        Public Const Num_pvh As String = "Num_pvh"
        Public Const CodPes_pvh As String = "CodPes_pvh"
        Public Const EmpresaHCM_pvh As String = "EmpresaHCM_pvh"
        Public Const TipoHCM_pvh As String = "TipoHCM_pvh"
        Public Const NumCadHCM_pvh As String = "NumCadHCM_pvh"
        Public Const UsrAlteracao_pvh As String = "UsrAlteracao_pvh"
        Public Const DtAlteracao_pvh As String = "DtAlteracao_pvh"

    End Class
#End Region	

#Region "Properties"		
	''' <summary>
	''' Each typed property resolves the field from its slot and column name, then converts it with
	''' the typed getter or setter that matches the column's SQL type. Int columns use Integer,
	''' SmallInt uses Int16, TinyInt uses Byte, VarChar uses String and DateTime uses DateTime.
	''' </summary>
	Public Overridable Property Num_pvh As Integer
		Get
			Return Me.GetInteger(Me.GetField(Me.fields.Num_pvh, ColumnNames.Num_pvh))
		End Get
        Set(value As Integer)
        Me.SetInteger(Me.GetField(Me.fields.Num_pvh, ColumnNames.Num_pvh), value)
		End Set
	End Property
	
	Public Overridable Property CodPes_pvh As Integer
		Get
			Return Me.GetInteger(Me.GetField(Me.fields.CodPes_pvh, ColumnNames.CodPes_pvh))
		End Get
        Set(value As Integer)
        Me.SetInteger(Me.GetField(Me.fields.CodPes_pvh, ColumnNames.CodPes_pvh), value)
		End Set
	End Property
	
	Public Overridable Property EmpresaHCM_pvh As Int16
		Get
			Return Me.GetShort(Me.GetField(Me.fields.EmpresaHCM_pvh, ColumnNames.EmpresaHCM_pvh))
		End Get
        Set(value As Int16)
        Me.SetShort(Me.GetField(Me.fields.EmpresaHCM_pvh, ColumnNames.EmpresaHCM_pvh), value)
		End Set
	End Property
	
	Public Overridable Property TipoHCM_pvh As Byte
		Get
			Return Me.GetByte(Me.GetField(Me.fields.TipoHCM_pvh, ColumnNames.TipoHCM_pvh))
		End Get
        Set(value As Byte)
        Me.SetByte(Me.GetField(Me.fields.TipoHCM_pvh, ColumnNames.TipoHCM_pvh), value)
		End Set
	End Property
	
	Public Overridable Property NumCadHCM_pvh As Integer
		Get
			Return Me.GetInteger(Me.GetField(Me.fields.NumCadHCM_pvh, ColumnNames.NumCadHCM_pvh))
		End Get
        Set(value As Integer)
        Me.SetInteger(Me.GetField(Me.fields.NumCadHCM_pvh, ColumnNames.NumCadHCM_pvh), value)
		End Set
	End Property
	
	Public Overridable Property UsrAlteracao_pvh As String
		Get
			Return Me.GetString(Me.GetField(Me.fields.UsrAlteracao_pvh, ColumnNames.UsrAlteracao_pvh))
		End Get
        Set(value As String)
        Me.SetString(Me.GetField(Me.fields.UsrAlteracao_pvh, ColumnNames.UsrAlteracao_pvh), value)
		End Set
	End Property
	
	Public Overridable Property DtAlteracao_pvh As DateTime
		Get
			Return Me.GetDateTime(Me.GetField(Me.fields.DtAlteracao_pvh, ColumnNames.DtAlteracao_pvh))
		End Get
        Set(value As DateTime)
        Me.SetDateTime(Me.GetField(Me.fields.DtAlteracao_pvh, ColumnNames.DtAlteracao_pvh), value)
		End Set
	End Property
	

#End Region  

#Region "String Properties"

   ''' <summary>
   ''' The s_ properties map a database null to an empty string in both directions. Other text is
   ''' parsed by the matching SetXAsString helper and then assigned through the typed property, so
   ''' the same typed setter runs either way.
   ''' </summary>
   Public Overridable Property s_Num_pvh As String
		Get
            If Me.IsColumnNull(ColumnNames.Num_pvh) Then
				return String.Empty
			Else
				return Me.GetIntegerAsString(Me.GetField(Me.fields.Num_pvh, ColumnNames.Num_pvh))
 			End If
		End Get
		Set(ByVal Value As String)
            ' Visual Basic string equality treats Nothing as equal to String.Empty. Assigning
            ' Nothing therefore also nulls the column instead of trying to parse it.
            If String.Empty = value Then
                Me.SetColumnNull( ColumnNames.Num_pvh)
            Else
			    Me.Num_pvh = Me.SetIntegerAsString(value)	
            End If	
		End Set
	End Property 
    	
    Public Overridable Property s_CodPes_pvh As String
		Get
            If Me.IsColumnNull(ColumnNames.CodPes_pvh) Then
				return String.Empty
			Else
				return Me.GetIntegerAsString(Me.GetField(Me.fields.CodPes_pvh, ColumnNames.CodPes_pvh))
 			End If
		End Get
		Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull( ColumnNames.CodPes_pvh)
            Else
			    Me.CodPes_pvh = Me.SetIntegerAsString(value)	
            End If	
		End Set
	End Property 
    	
    Public Overridable Property s_EmpresaHCM_pvh As String
		Get
            If Me.IsColumnNull(ColumnNames.EmpresaHCM_pvh) Then
				return String.Empty
			Else
				return Me.GetShortAsString(Me.GetField(Me.fields.EmpresaHCM_pvh, ColumnNames.EmpresaHCM_pvh))
 			End If
		End Get
		Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull( ColumnNames.EmpresaHCM_pvh)
            Else
			    Me.EmpresaHCM_pvh = Me.SetShortAsString(value)	
            End If	
		End Set
	End Property 
    	
    Public Overridable Property s_TipoHCM_pvh As String
		Get
            If Me.IsColumnNull(ColumnNames.TipoHCM_pvh) Then
				return String.Empty
			Else
				return Me.GetByteAsString(Me.GetField(Me.fields.TipoHCM_pvh, ColumnNames.TipoHCM_pvh))
 			End If
		End Get
		Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull( ColumnNames.TipoHCM_pvh)
            Else
			    Me.TipoHCM_pvh = Me.SetByteAsString(value)	
            End If	
		End Set
	End Property 
    	
    Public Overridable Property s_NumCadHCM_pvh As String
		Get
            If Me.IsColumnNull(ColumnNames.NumCadHCM_pvh) Then
				return String.Empty
			Else
				return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCadHCM_pvh, ColumnNames.NumCadHCM_pvh))
 			End If
		End Get
		Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull( ColumnNames.NumCadHCM_pvh)
            Else
			    Me.NumCadHCM_pvh = Me.SetIntegerAsString(value)	
            End If	
		End Set
	End Property 
    	
    Public Overridable Property s_UsrAlteracao_pvh As String
		Get
            If Me.IsColumnNull(ColumnNames.UsrAlteracao_pvh) Then
				return String.Empty
			Else
				return Me.GetStringAsString(Me.GetField(Me.fields.UsrAlteracao_pvh, ColumnNames.UsrAlteracao_pvh))
 			End If
		End Get
		Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull( ColumnNames.UsrAlteracao_pvh)
            Else
			    Me.UsrAlteracao_pvh = Me.SetStringAsString(value)	
            End If	
		End Set
	End Property 
    	
    Public Overridable Property s_DtAlteracao_pvh As String
		Get
            If Me.IsColumnNull(ColumnNames.DtAlteracao_pvh) Then
				return String.Empty
			Else
				return Me.GetDateTimeAsString(Me.GetField(Me.fields.DtAlteracao_pvh, ColumnNames.DtAlteracao_pvh))
 			End If
		End Get
		Set(ByVal Value As String)
            If String.Empty = value Then
                Me.SetColumnNull( ColumnNames.DtAlteracao_pvh)
            Else
			    Me.DtAlteracao_pvh = Me.SetDateTimeAsString(value)	
            End If	
		End Set
	End Property 
    	

#End Region  

#Region "Fields"
    ''' <summary>
    ''' One Field slot per column. The properties hand these slots to GetField along with the column
    ''' name.
    ''' </summary>
    Private Class MyFields
	
        Public Property Num_pvh As UAUADODB.Field
        Public Property CodPes_pvh As UAUADODB.Field
        Public Property EmpresaHCM_pvh As UAUADODB.Field
        Public Property TipoHCM_pvh As UAUADODB.Field
        Public Property NumCadHCM_pvh As UAUADODB.Field
        Public Property UsrAlteracao_pvh As UAUADODB.Field
        Public Property DtAlteracao_pvh As UAUADODB.Field

    End Class
#End Region	

#Region "JoinClause"

    ''' <summary>
    ''' Wraps a JoinParameter and offers join conditions on this table's columns. Conditions are
    ''' kept in the JoinParameter's dictionary keyed by column name, so a column that is already
    ''' joined returns its existing condition.
    ''' </summary>
    <ComVisible(false)> _
    Public Class JoinClause
    	
		Public Sub New(JParameter As Talledex.UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
				
				Return _tearOff
			End Get
		End Property
		
		<ComVisible(False)> _
		Public Class TearOffJoinParameter
		
			Public Sub New(clause As Talledex.UAU.DAL.JoinParameter)
				
				Me._clause = clause
				
			End Sub
		
			''' <summary>
			''' Looks the column up in JoinConditions first. Only when the column is absent does it
			''' create an Igual condition tagged with the table name and add it. Unlike the Where
			''' tear-off, repeated reads return the same stored condition.
			''' </summary>
			Public ReadOnly Property Num_pvh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.Num_pvh) Then
							where = _clause.JoinConditions(ColumnNames.Num_pvh)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_pvh, Parameters.Num_pvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "PessoasVinculoHCM")
							Me._clause.AddJoinCondition(where)
						End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_pvh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.CodPes_pvh) Then
							where = _clause.JoinConditions(ColumnNames.CodPes_pvh)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CodPes_pvh, Parameters.CodPes_pvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "PessoasVinculoHCM")
							Me._clause.AddJoinCondition(where)
						End If
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaHCM_pvh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaHCM_pvh) Then
							where = _clause.JoinConditions(ColumnNames.EmpresaHCM_pvh)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.EmpresaHCM_pvh, Parameters.EmpresaHCM_pvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "PessoasVinculoHCM")
							Me._clause.AddJoinCondition(where)
						End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoHCM_pvh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.TipoHCM_pvh) Then
							where = _clause.JoinConditions(ColumnNames.TipoHCM_pvh)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TipoHCM_pvh, Parameters.TipoHCM_pvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "PessoasVinculoHCM")
							Me._clause.AddJoinCondition(where)
						End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCadHCM_pvh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.NumCadHCM_pvh) Then
							where = _clause.JoinConditions(ColumnNames.NumCadHCM_pvh)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumCadHCM_pvh, Parameters.NumCadHCM_pvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "PessoasVinculoHCM")
							Me._clause.AddJoinCondition(where)
						End If
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlteracao_pvh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.UsrAlteracao_pvh) Then
							where = _clause.JoinConditions(ColumnNames.UsrAlteracao_pvh)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.UsrAlteracao_pvh, Parameters.UsrAlteracao_pvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "PessoasVinculoHCM")
							Me._clause.AddJoinCondition(where)
						End If
					Return where
				End Get
			End Property

			Public ReadOnly Property DtAlteracao_pvh() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
						If _clause.JoinConditions.ContainsKey(ColumnNames.DtAlteracao_pvh) Then
							where = _clause.JoinConditions(ColumnNames.DtAlteracao_pvh)
						Else
							where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DtAlteracao_pvh, Parameters.DtAlteracao_pvh, "", Talledex.UAU.DAL.WhereParameter.Operand.Igual, False, Nothing, "PessoasVinculoHCM")
							Me._clause.AddJoinCondition(where)
						End If
					Return where
				End Get
			End Property


			private _clause as Talledex.UAU.DAL.JoinParameter
		End Class

		''' <summary>
		''' Adds a column of the joined table to the result columns. The work is done entirely by
		''' the JoinParameter.
		''' </summary>
		Public Sub AddResultColumn(ColumnName as String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Empties the shared dictionary and every cached property. If the caches were not cleared,
		''' the properties would keep returning conditions that are no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_pvh_J = Nothing
			Me._CodPes_pvh_J = Nothing
			Me._EmpresaHCM_pvh_J = Nothing
			Me._TipoHCM_pvh_J = Nothing
			Me._NumCadHCM_pvh_J = Nothing
			Me._UsrAlteracao_pvh_J = Nothing
			Me._DtAlteracao_pvh_J = Nothing
		End Sub
			
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter as UAUADODB.Parameter, Optional Operand as Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Igual) as Talledex.UAU.DAL.JoinCondition
			Dim columnName As String
			Dim joinCondition As Talledex.UAU.DAL.JoinCondition
			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & "." & "[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			' Looking the key up before adding means each distinct column name appears at most
			' once in JoinConditions.
			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				joinCondition = Me._joinparameter.JoinConditions(columnName)
			Else
				joinCondition = New Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joinCondition)
			End If
			Return joinCondition
		End Function

        ''' <summary>
        ''' Caches the condition from the tear-off for the lifetime of this JoinClause wrapper. The
        ''' other six columns follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Num_pvh() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Num_pvh_J Is Nothing Then
                    _Num_pvh_J = TearOff.Num_pvh
                End If
                Return _Num_pvh_J
            End Get
        End Property

        Public ReadOnly Property CodPes_pvh() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CodPes_pvh_J Is Nothing Then
                    _CodPes_pvh_J = TearOff.CodPes_pvh
                End If
                Return _CodPes_pvh_J
            End Get
        End Property

        Public ReadOnly Property EmpresaHCM_pvh() As Talledex.UAU.DAL.JoinCondition
            Get
                If _EmpresaHCM_pvh_J Is Nothing Then
                    _EmpresaHCM_pvh_J = TearOff.EmpresaHCM_pvh
                End If
                Return _EmpresaHCM_pvh_J
            End Get
        End Property

        Public ReadOnly Property TipoHCM_pvh() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoHCM_pvh_J Is Nothing Then
                    _TipoHCM_pvh_J = TearOff.TipoHCM_pvh
                End If
                Return _TipoHCM_pvh_J
            End Get
        End Property

        Public ReadOnly Property NumCadHCM_pvh() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumCadHCM_pvh_J Is Nothing Then
                    _NumCadHCM_pvh_J = TearOff.NumCadHCM_pvh
                End If
                Return _NumCadHCM_pvh_J
            End Get
        End Property

        Public ReadOnly Property UsrAlteracao_pvh() As Talledex.UAU.DAL.JoinCondition
            Get
                If _UsrAlteracao_pvh_J Is Nothing Then
                    _UsrAlteracao_pvh_J = TearOff.UsrAlteracao_pvh
                End If
                Return _UsrAlteracao_pvh_J
            End Get
        End Property

        Public ReadOnly Property DtAlteracao_pvh() As Talledex.UAU.DAL.JoinCondition
            Get
                If _DtAlteracao_pvh_J Is Nothing Then
                    _DtAlteracao_pvh_J = TearOff.DtAlteracao_pvh
                End If
                Return _DtAlteracao_pvh_J
            End Get
        End Property

		Private _Num_pvh_J As Talledex.UAU.DAL.JoinCondition = Nothing 
		Private _CodPes_pvh_J As Talledex.UAU.DAL.JoinCondition = Nothing 
		Private _EmpresaHCM_pvh_J As Talledex.UAU.DAL.JoinCondition = Nothing 
		Private _TipoHCM_pvh_J As Talledex.UAU.DAL.JoinCondition = Nothing 
		Private _NumCadHCM_pvh_J As Talledex.UAU.DAL.JoinCondition = Nothing 
		Private _UsrAlteracao_pvh_J As Talledex.UAU.DAL.JoinCondition = Nothing 
		Private _DtAlteracao_pvh_J As Talledex.UAU.DAL.JoinCondition = Nothing 
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter
        
    End Class 
    ''' <summary>
    ''' The indexer builds a new JoinClause wrapper on every lookup, so the wrapper's cached fields
    ''' do not carry over between lookups. The conditions themselves live in the underlying
    ''' JoinParameter and persist. An unknown alias returns Nothing.
    ''' </summary>
    <ComVisible(false)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter
    	Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
                End If
            End Get
        End Property
    End Class 

#End Region  

    Private _joins As JoinsProxy = Nothing 
    ''' <summary>
    ''' On first access this creates the proxy and registers it with the Query through SetJoins.
    ''' Joins added later through the proxy are then already visible to the Query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
               _joins = New JoinsProxy()
               Me.Query.SetJoins(_joins)
            End If
        
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Validation runs before AddNew, Insert and Alter. The bare Throw rethrows with the original
    ''' stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objPessoasVinculoHCMInfo As PessoasVinculoHCMInfo)

        Try
            ValidaDadosNotNull(objPessoasVinculoHCMInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_pvh As Int32)
    End Sub

    ''' <summary>
    ''' Collects the names of missing required fields into one comma-terminated list and throws a
    ''' single ExceptionValoresInvalidos. If both fields are missing, the list is
    ''' "UsrAlteracao_pvh,DtAlteracao_pvh,". The key and the numeric columns are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPessoasVinculoHCMInfo As PessoasVinculoHCMInfo)
        Dim msgErro As String = ""
        Try
            ' A string that is Nothing counts as missing. An empty string passes this check.
            If objPessoasVinculoHCMInfo.UsrAlteracao_pvh Is Nothing Then
                msgErro = msgErro & "UsrAlteracao_pvh,"
            End If

            ' A date equal to the value CDate parses from the midnight literal is reported as
            ' missing.
            If objPessoasVinculoHCMInfo.DtAlteracao_pvh = CDate("#12:00:00 AM#") Then
                msgErro = msgErro & "DtAlteracao_pvh,"
            End If

            If Not msgErro = "" Then
                Throw New ExceptionValoresInvalidos("", msgErro)
            End If

        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first. When rows are loaded, it looks for a row with the same key and adds a new
    ''' row only if the search ends at EOF; otherwise the found row is overwritten. With no rows
    ''' loaded it always adds. The key is never copied from the info object.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPessoasVinculoHCMInfo As PessoasVinculoHCMInfo)
        Try

            ValidaDados(objPessoasVinculoHCMInfo)

            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objPessoasVinculoHCMInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The six non-key columns are copied onto whichever row is current, whether new or
            ' found. Num_pvh is left to the database or the existing row.
            Me.CodPes_pvh = objPessoasVinculoHCMInfo.CodPes_pvh
            Me.EmpresaHCM_pvh = objPessoasVinculoHCMInfo.EmpresaHCM_pvh
            Me.TipoHCM_pvh = objPessoasVinculoHCMInfo.TipoHCM_pvh
            Me.NumCadHCM_pvh = objPessoasVinculoHCMInfo.NumCadHCM_pvh
            Me.UsrAlteracao_pvh = objPessoasVinculoHCMInfo.UsrAlteracao_pvh
            Me.DtAlteracao_pvh = objPessoasVinculoHCMInfo.DtAlteracao_pvh

        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, runs the base insert, then returns the Num_pvh held by the info object once that
    ''' insert has returned.
    ''' </summary>
    Public Function Insert(ByVal objPessoasVinculoHCMInfo As PessoasVinculoHCMInfo) As Int32
        Try

            Me.ValidaDados(objPessoasVinculoHCMInfo)

            MyBase.Insert(objPessoasVinculoHCMInfo)

            Return objPessoasVinculoHCMInfo.Num_pvh 

        Catch e As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same validation as Insert. The update itself is done by the base Alter with the info object.
    ''' </summary>
    Public Sub Alter(ByVal objPessoasVinculoHCMInfo As PessoasVinculoHCMInfo)
        Try

            Me.ValidaDados(objPessoasVinculoHCMInfo)

            MyBase.Alter(objPessoasVinculoHCMInfo)

        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that holds only the key and passes it to the other overload. Its other
    ''' fields keep their defaults, which that overload does not read.
    ''' </summary>
    Public Sub Delete(ByVal Num_pvh As Int32)
        Try
            Me.ValidaDELETE(Num_pvh)

            Dim objPessoasVinculoHCMInfo As New PessoasVinculoHCMInfo()
            objPessoasVinculoHCMInfo.Num_pvh = Num_pvh
            Me.Delete(objPessoasVinculoHCMInfo)

        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database first. Then, if rows are loaded, it finds the row with the same key
    ''' in the local record set, removes it and accepts the change, so the loaded data no longer
    ''' shows a row that has already been deleted.
    ''' </summary>
    Public Sub Delete(ByVal objPessoasVinculoHCMInfo As PessoasVinculoHCMInfo)

        Dim objTransfer As New PessoasVinculoHCM()

        Try
            Me.ValidaDELETE(objPessoasVinculoHCMInfo.Num_pvh)

            MyBase.Delete(objPessoasVinculoHCMInfo)

            If Me.RowCount <> 0 Then
                ' The position and filter are saved before FindByPrimaryKey moves the cursor, and
                ' restored at the end. The caller keeps its place in the record set.
                Me.ArmazenarPosicaoEFiltro()

                Dim objRecuperar As New PessoasVinculoHCMInfo()
                objRecuperar.Num_pvh = objPessoasVinculoHCMInfo.Num_pvh
                Me.FindByPrimaryKey(objRecuperar)

                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Accepting only the current row commits the local removal right away. It is
                    ' not left as a pending change that a later save would try to send again.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch e As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new info object from the current row's values. Later edits to the entity do not
    ''' change the returned object.
    ''' </summary>
    Public Function GetInfoData() As PessoasVinculoHCMInfo

        Dim objPessoasVinculoHCM As New PessoasVinculoHCMInfo()
        ' This condition is false when the view is at BOF or EOF, that is, when there is
        ' no current row. The returned object then keeps all its default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objPessoasVinculoHCM.Num_pvh = Me.Num_pvh
            objPessoasVinculoHCM.CodPes_pvh = Me.CodPes_pvh
            objPessoasVinculoHCM.EmpresaHCM_pvh = Me.EmpresaHCM_pvh
            objPessoasVinculoHCM.TipoHCM_pvh = Me.TipoHCM_pvh
            objPessoasVinculoHCM.NumCadHCM_pvh = Me.NumCadHCM_pvh
            objPessoasVinculoHCM.UsrAlteracao_pvh = Me.UsrAlteracao_pvh
            objPessoasVinculoHCM.DtAlteracao_pvh = Me.DtAlteracao_pvh

        End If

        Return objPessoasVinculoHCM

    End Function

End Class
