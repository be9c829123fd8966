' Maps the ObraShopping table onto a recordset-backed entity built on SqlClientEntity. It offers
' typed and string accessors for seven columns, plus load, insert, update and delete commands
' keyed on the composite key Empresa_obrs plus Obra_obrs. The Where, Aggregate and Joins builders
' expose column properties that register parameters on the entity's shared Query object, so merely
' reading them changes the next query. The Parameters factory and the append order in
' CreateParameters feed the INSERT and UPDATE text. The Info-based methods run ValidaDados before
' delegating to the base class, and the reset methods must run before a fresh query is built.
#Region "Using using"

Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL.DynamicQuery

#End Region

''' <summary>
''' Base entity for the ObraShopping table; every generated statement takes its table name from
''' QuerySource, which the constructor fixes.
''' </summary>
Public MustInherit Class _ObraShopping
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource must be set before any load or command is built, because LoadAll,
    ''' LoadByPrimaryKey and the Get*Command methods all read it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ObraShopping"
    End Sub

    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every row of the table with no parameters, passing Nothing as the parameter list;
    ''' unlike the other statements here, the table name is not bracketed.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim paramList As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row(s) matching the composite key. The parameter declarations come first in the
    ''' SQL text, then the SELECT, then the key condition from GetWherePrimaryKey. The two
    ''' parameters are added in the same order as GetPrimaryKeyFields lists the key columns.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_obrs As Int16, ByVal Obra_obrs As String) As Boolean
        Dim paramList As ListDictionary = New ListDictionary
        Dim wherePK As String = ""
        paramList.Add(Parameters.Empresa_obrs, Empresa_obrs)
        paramList.Add(Parameters.Obra_obrs, Obra_obrs)
        ' The text returned by CriaDeclaracaoParametros for the two key parameters is placed ahead
        ' of the SELECT so that the WHERE condition can refer to them.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK
        ' wherePK is still empty when it is concatenated on the line above, so the key condition
        ' actually enters the statement only through the append in the LoadFromSql call below.
        wherePK = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sql & wherePK, paramList, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns a column-name holder for COM callers, created on first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As ObraShoppingColumnNames
        ' A Static local in an instance method lives once per instance, so each entity keeps its
        ' own holder rather than sharing one across instances.
        Static objColumnNamesCOM As ObraShoppingColumnNames
        If objColumnNamesCOM Is Nothing Then
            objColumnNamesCOM = New ObraShoppingColumnNames
        End If
        Return objColumnNamesCOM
    End Function

#Region "Where Clauses"

    ''' <summary>
    ''' Builds WHERE conditions on the entity's Query. Use the cached properties of this class to
    ''' get one parameter per column, or TearOff to register a fresh one on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily and kept for the life of this clause; it holds a back-reference to this
        ''' clause so it can reach _entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"

        ''' <summary>
        ''' Each property here builds a new WhereParameter with the Equal operand and registers it
        ''' on the entity's Query each time it is read. Reading TearOff.Empresa_obrs twice therefore
        ''' adds two conditions on that column.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_obrs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_obrs, Parameters.Empresa_obrs, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, keyed by the entity's QuerySource;
                    ' this side effect is what places the condition into the generated query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_obrs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_obrs, Parameters.Obra_obrs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ABLVagaLojista_obrs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ABLVagaLojista_obrs, Parameters.ABLVagaLojista_obrs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DifDespesasEmpreendedor_obrs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DifDespesasEmpreendedor_obrs, Parameters.DifDespesasEmpreendedor_obrs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcEmpreendedorFPP_obrs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcEmpreendedorFPP_obrs, Parameters.PorcEmpreendedorFPP_obrs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcFundoReserva_obrs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcFundoReserva_obrs, Parameters.PorcFundoReserva_obrs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MetodoCalcCRD_obrs() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MetodoCalcCRD_obrs, Parameters.MetodoCalcCRD_obrs, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning clause, used to reach the entity and its Query.
            ''' </summary>
            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Caches the first tear-off result. Reading Where.Empresa_obrs twice registers only one
        ''' parameter and returns the same object, so values set on it persist until
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_obrs() As WhereParameter 
            Get
                If _Empresa_obrs_W Is Nothing Then
                    _Empresa_obrs_W = TearOff.Empresa_obrs
                End If
                Return _Empresa_obrs_W
            End Get
        End Property

        Public ReadOnly Property Obra_obrs() As WhereParameter 
            Get
                If _Obra_obrs_W Is Nothing Then
                    _Obra_obrs_W = TearOff.Obra_obrs
                End If
                Return _Obra_obrs_W
            End Get
        End Property

        Public ReadOnly Property ABLVagaLojista_obrs() As WhereParameter 
            Get
                If _ABLVagaLojista_obrs_W Is Nothing Then
                    _ABLVagaLojista_obrs_W = TearOff.ABLVagaLojista_obrs
                End If
                Return _ABLVagaLojista_obrs_W
            End Get
        End Property

        Public ReadOnly Property DifDespesasEmpreendedor_obrs() As WhereParameter 
            Get
                If _DifDespesasEmpreendedor_obrs_W Is Nothing Then
                    _DifDespesasEmpreendedor_obrs_W = TearOff.DifDespesasEmpreendedor_obrs
                End If
                Return _DifDespesasEmpreendedor_obrs_W
            End Get
        End Property

        Public ReadOnly Property PorcEmpreendedorFPP_obrs() As WhereParameter 
            Get
                If _PorcEmpreendedorFPP_obrs_W Is Nothing Then
                    _PorcEmpreendedorFPP_obrs_W = TearOff.PorcEmpreendedorFPP_obrs
                End If
                Return _PorcEmpreendedorFPP_obrs_W
            End Get
        End Property

        Public ReadOnly Property PorcFundoReserva_obrs() As WhereParameter 
            Get
                If _PorcFundoReserva_obrs_W Is Nothing Then
                    _PorcFundoReserva_obrs_W = TearOff.PorcFundoReserva_obrs
                End If
                Return _PorcFundoReserva_obrs_W
            End Get
        End Property

        Public ReadOnly Property MetodoCalcCRD_obrs() As WhereParameter 
            Get
                If _MetodoCalcCRD_obrs_W Is Nothing Then
                    _MetodoCalcCRD_obrs_W = TearOff.MetodoCalcCRD_obrs
                End If
                Return _MetodoCalcCRD_obrs_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column for the properties above. Nothing means no parameter has been
        ''' registered through the cached path yet.
        ''' </summary>
        Private _Empresa_obrs_W As WhereParameter = nothing
        Private _Obra_obrs_W As WhereParameter = nothing
        Private _ABLVagaLojista_obrs_W As WhereParameter = nothing
        Private _DifDespesasEmpreendedor_obrs_W As WhereParameter = nothing
        Private _PorcEmpreendedorFPP_obrs_W As WhereParameter = nothing
        Private _PorcFundoReserva_obrs_W As WhereParameter = nothing
        Private _MetodoCalcCRD_obrs_W As WhereParameter = nothing

        ''' <summary>
        ''' Clears every cached slot and then flushes the Query's where parameters. Both steps are
        ''' needed: flushing alone would leave the caches returning objects that are no longer
        ''' registered, and clearing alone would leave the old conditions in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_obrs_W = Nothing
            _Obra_obrs_W = Nothing
            _ABLVagaLojista_obrs_W = Nothing
            _DifDespesasEmpreendedor_obrs_W = Nothing
            _PorcEmpreendedorFPP_obrs_W = Nothing
            _PorcFundoReserva_obrs_W = Nothing
            _MetodoCalcCRD_obrs_W = Nothing
            ' Flushes all where parameters on the entity's Query, including any added through
            ' TearOff that were never cached here.
            Me._entity.Query.FlushWhereParameters()


        End Sub
    
        ''' <summary>
        ''' Entity whose Query receives every parameter registered through this clause.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns. Parameters are registered on the entity's Query
    ''' through AddAggregateParameter, which takes no QuerySource argument.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Lazily created once and reused, holding this clause so its properties can reach
        ''' _entity.Query.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read creates and registers a new AggregateParameter for the column; the caching
            ''' happens only in the outer AggregateClause properties.
            ''' </summary>
            Public ReadOnly Property Empresa_obrs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_obrs, Parameters.Empresa_obrs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property Obra_obrs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.Obra_obrs, Parameters.Obra_obrs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property ABLVagaLojista_obrs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.ABLVagaLojista_obrs, Parameters.ABLVagaLojista_obrs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property DifDespesasEmpreendedor_obrs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.DifDespesasEmpreendedor_obrs, Parameters.DifDespesasEmpreendedor_obrs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property PorcEmpreendedorFPP_obrs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.PorcEmpreendedorFPP_obrs, Parameters.PorcEmpreendedorFPP_obrs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property PorcFundoReserva_obrs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.PorcFundoReserva_obrs, Parameters.PorcFundoReserva_obrs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Public ReadOnly Property MetodoCalcCRD_obrs() As AggregateParameter
                Get
                    Dim param As AggregateParameter = New AggregateParameter(ColumnNames.MetodoCalcCRD_obrs, Parameters.MetodoCalcCRD_obrs)
                    Me._clause._entity.Query.AddAggregateParameter(param)
                    Return param
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' First read registers the aggregate through TearOff and caches it; later reads return the
        ''' same registered parameter until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Empresa_obrs() As AggregateParameter
            Get
                If _Empresa_obrs_W Is Nothing Then
                    _Empresa_obrs_W = TearOff.Empresa_obrs
                End If
                Return _Empresa_obrs_W
            End Get
        End Property

        Public ReadOnly Property Obra_obrs() As AggregateParameter
            Get
                If _Obra_obrs_W Is Nothing Then
                    _Obra_obrs_W = TearOff.Obra_obrs
                End If
                Return _Obra_obrs_W
            End Get
        End Property

        Public ReadOnly Property ABLVagaLojista_obrs() As AggregateParameter
            Get
                If _ABLVagaLojista_obrs_W Is Nothing Then
                    _ABLVagaLojista_obrs_W = TearOff.ABLVagaLojista_obrs
                End If
                Return _ABLVagaLojista_obrs_W
            End Get
        End Property

        Public ReadOnly Property DifDespesasEmpreendedor_obrs() As AggregateParameter
            Get
                If _DifDespesasEmpreendedor_obrs_W Is Nothing Then
                    _DifDespesasEmpreendedor_obrs_W = TearOff.DifDespesasEmpreendedor_obrs
                End If
                Return _DifDespesasEmpreendedor_obrs_W
            End Get
        End Property

        Public ReadOnly Property PorcEmpreendedorFPP_obrs() As AggregateParameter
            Get
                If _PorcEmpreendedorFPP_obrs_W Is Nothing Then
                    _PorcEmpreendedorFPP_obrs_W = TearOff.PorcEmpreendedorFPP_obrs
                End If
                Return _PorcEmpreendedorFPP_obrs_W
            End Get
        End Property

        Public ReadOnly Property PorcFundoReserva_obrs() As AggregateParameter
            Get
                If _PorcFundoReserva_obrs_W Is Nothing Then
                    _PorcFundoReserva_obrs_W = TearOff.PorcFundoReserva_obrs
                End If
                Return _PorcFundoReserva_obrs_W
            End Get
        End Property

        Public ReadOnly Property MetodoCalcCRD_obrs() As AggregateParameter
            Get
                If _MetodoCalcCRD_obrs_W Is Nothing Then
                    _MetodoCalcCRD_obrs_W = TearOff.MetodoCalcCRD_obrs
                End If
                Return _MetodoCalcCRD_obrs_W
            End Get
        End Property


        ''' <summary>
        ''' Per-column caches for the aggregate properties; Nothing means the column has not been
        ''' added through the cached path.
        ''' </summary>
        Private _Empresa_obrs_W As AggregateParameter = nothing
        Private _Obra_obrs_W As AggregateParameter = nothing
        Private _ABLVagaLojista_obrs_W As AggregateParameter = nothing
        Private _DifDespesasEmpreendedor_obrs_W As AggregateParameter = nothing
        Private _PorcEmpreendedorFPP_obrs_W As AggregateParameter = nothing
        Private _PorcFundoReserva_obrs_W As AggregateParameter = nothing
        Private _MetodoCalcCRD_obrs_W As AggregateParameter = nothing
    
    
        ''' <summary>
        ''' Clears the cached slots and flushes the aggregate parameters from the Query. This lets
        ''' the next read of a property register a new aggregate instead of returning a stale one.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_obrs_W = Nothing
        _Obra_obrs_W = Nothing
        _ABLVagaLojista_obrs_W = Nothing
        _DifDespesasEmpreendedor_obrs_W = Nothing
        _PorcEmpreendedorFPP_obrs_W = Nothing
        _PorcFundoReserva_obrs_W = Nothing
        _MetodoCalcCRD_obrs_W = Nothing
            ' Removes every aggregate parameter from the Query, including ones registered directly
            ' through TearOff.
            Me._entity.Query.FlushAggregateParameters()
    
        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class	

#End Region	

    ''' <summary>
    ''' Builds a positional INSERT. Column names come from the parameter names with "@" removed, and
    ''' one "?" is written per parameter, so the values bind in the order CreateParameters appends
    ''' them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        Dim column As StringBuilder = New StringBuilder
        Dim parameter As StringBuilder = New StringBuilder
        cmd.CommandType  = CommandTypeEnum.adCmdText 
        ' CreateParameters always appends seven parameters, so both builders below are non-empty
        ' and trimming the last character is valid.
        CreateParameters(cmd)
        ' For the seven parameters this yields
        ' "[Empresa_obrs],[Obra_obrs],...,[MetodoCalcCRD_obrs]," and "?,?,?,?,?,?,?,", each with
        ' one trailing comma.
        For Each param as UAUADODB.Parameter in  cmd.Parameters
            column.Append("[")
            column.Append(param.Name.Replace("@",""))
            column.Append("],")
            parameter.Append("?,")
        Next
        ' ToString(0, Length - 1) drops that trailing comma from both lists before they go into
        ' the column list and the VALUES list.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
             column.ToString(0, column.Length - 1), parameter.ToString(0, parameter.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert; the UPDATE text itself comes from GetSQLUpdate
    ''' in the base class, built from this parameter collection.
    ''' </summary>
    Protected Overrides function GetUpdateCommand() As UAUADODB.Command
         Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType  = CommandTypeEnum.adCmdText 
        CreateParameters(cmd)
        ' GetSQLUpdate receives the parameters in CreateParameters order, so changing that order
        ' changes what it receives.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
        
    end function

    ''' <summary>
    ''' Builds a DELETE restricted to the composite key. The key parameter declarations are placed
    ''' first, then the DELETE, then the base class's key condition.
    ''' </summary>
    Protected Overrides function GetDeleteCommand() As UAUADODB.Command                               
        Dim wherePKClause as StringBuilder =  New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' The key parameters are appended in the same order as GetPrimaryKeyFields lists the key
        ' columns.
        cmd.Parameters.Append(Parameters.Empresa_obrs)
        cmd.Parameters.Append(Parameters.Obra_obrs)
        ' CommandText temporarily holds only the declaration text, which is copied into the
        ' builder and then replaced by the full statement.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        wherePKClause.Append( cmd.CommandText )
        ' The DELETE must follow the declarations so the key condition can use the declared
        ' parameters.
        wherePKClause.AppendFormat("DELETE FROM [{0}] WHERE ", Me.QuerySource)
        wherePKClause.Append(  MyBase.GetWherePrimaryKey())
        cmd.CommandText = wherePKClause.ToString()
        Return cmd
    End Function
    
    ''' <summary>
    ''' Single source of the column order shared by insert and update. A column added here must also
    ''' be added to ColumnNames, Parameters and the accessors.
    ''' </summary>
    Private Sub CreateParameters(cmd  As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_obrs)
        cmd.Parameters.Append(Parameters.Obra_obrs)
        cmd.Parameters.Append(Parameters.ABLVagaLojista_obrs)
        cmd.Parameters.Append(Parameters.DifDespesasEmpreendedor_obrs)
        cmd.Parameters.Append(Parameters.PorcEmpreendedorFPP_obrs)
        cmd.Parameters.Append(Parameters.PorcFundoReserva_obrs)
        cmd.Parameters.Append(Parameters.MetodoCalcCRD_obrs)
    End Sub

''' <summary>
''' The key columns in the same order used by LoadByPrimaryKey and GetDeleteCommand.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() as String()

        Return New String(){ColumnNames.Empresa_obrs,ColumnNames.Obra_obrs}
end Function

''' <summary>
''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. Index 0 or
''' negative lands on the first row. Index &gt;= RowCount steps RowCount - 1 times from the
''' first row, to the last row. Example: with RowCount 5, Index 3 gives Rewind plus 3 MoveNext
''' (the fourth row), and Index 7 gives 4 MoveNext. Each call costs steps linear in Index.
''' </summary>
Public Sub Item(ByVal Index As Integer)

    If (Index >= MyBase.RowCount) Then

        MyBase.Rewind()

        ' With RowCount 0 and Index 0, this branch is taken and the loop from 0 to -2 runs zero
        ' times, leaving only the Rewind.
        For I As Integer = 0 To (MyBase.RowCount - 2)
            MyBase.MoveNext()
        Next

    ElseIf Index <= 0 Then

        MyBase.Rewind()

    Else
        MyBase.Rewind()
        For I As Integer = 0 To (Index - 1)
            MyBase.MoveNext()
        Next
    End If

End Sub

''' <summary>
''' Created on first access to Joins and registered on the Query once.
''' </summary>
Private _joins As JoinsProxy = Nothing
''' <summary>
''' Returns the same proxy on every access, so joins added through it remain on the Query.
''' </summary>
Public ReadOnly Property Joins() As JoinsProxy
    Get
        If _joins Is Nothing Then
            _joins = New JoinsProxy()
            ' Registration happens only when the proxy is created; later reads do not call
            ' SetJoins again.
            MyBase.Query.SetJoins(_joins)
        End If
        Return _joins
    End Get
End Property

#Region "JoinsProxy"
''' <summary>
''' Join list exposing a string indexer that wraps stored JoinParameter objects in JoinClause.
''' </summary>
<ComVisible(False)> _
Public Class JoinsProxy
    Inherits ListJoinsParameter


''' <summary>
''' Returns Nothing for an alias not in the list. A known alias gets a new JoinClause wrapper on
''' every read, so the wrapper's cached conditions do not survive between lookups. The conditions
''' themselves live in the JoinParameter and are found again by key.
''' </summary>
Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
    Get
        If (MyBase.Contains(JoinedAlias)) Then
            Return New JoinClause(MyBase.Item(JoinedAlias))
        Else
            Return Nothing
        End If
    End Get
End Property
End Class
#End Region


#Region "JoinClause"
''' <summary>
''' Wraps one JoinParameter and adds join conditions to it, either for this table's columns or for
''' columns of another joined alias.
''' </summary>
<ComVisible(False)> _
Public Class JoinClause

    Public Sub New(ByVal JParameter As JoinParameter)
        _joinparameter = JParameter
    End Sub

    ''' <summary>
    ''' Lazily created over the same JoinParameter; its properties find or add conditions keyed by
    ''' bare column name.
    ''' </summary>
    Public ReadOnly Property TearOff() As TearOffJoinParameter
        Get
            If _tearOff Is Nothing Then
                _tearOff = new TearOffJoinParameter(_joinparameter)
            End If
            Return _tearOff
        End Get            
    End Property

     ''' <summary>
     ''' Adds a column from the joined table to the result set through the wrapped JoinParameter.
     ''' </summary>
     Public Sub AddResultColumn(ByVal ColumnName As String)
        _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
     End Sub

    Public Sub ClearResultColumn()
        _joinparameter.ClearResultColumnFromJoinedTable()
    End Sub

    ''' <summary>
    ''' Clears the parameter's conditions and also every cached condition slot. Without clearing the
    ''' slots, the properties would keep returning conditions that are no longer in JoinConditions.
    ''' </summary>
    Protected Sub ClearJoinConditions()
        _joinparameter.JoinConditions.Clear()
        _Empresa_obrs_J = Nothing
        _Obra_obrs_J = Nothing
        _ABLVagaLojista_obrs_J = Nothing
        _DifDespesasEmpreendedor_obrs_J = Nothing
        _PorcEmpreendedorFPP_obrs_J = Nothing
        _PorcFundoReserva_obrs_J = Nothing
        _MetodoCalcCRD_obrs_J = Nothing
    End Sub

    ''' <summary>
    ''' Finds or adds a join condition keyed by column name. When a condition with that key already
    ''' exists it is returned as is, and the Operand argument is ignored.
    ''' </summary>
    Public Overloads Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
        Dim ColumnName As String
        ' With no FromJoinClause the key is the bare column name, for example "@Obra_obrs" becomes
        ' "Obra_obrs". This is the same key the TearOff properties use, so both paths resolve to
        ' one condition.
        If FromJoinClause Is Nothing Then
            ColumnName =  ColumnParameter.Name.Replace("@", "")
        Else
            ' With a source clause whose alias is "o", the parameter "@Obra_obrs" gives the key
            ' "[o].[Obra_obrs]", which is distinct from the bare-name key.
            ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
        End If
        Dim join As JoinCondition
        ' Looking the key up before adding keeps one condition per key in JoinConditions.
        If (_joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
            join = _joinparameter.JoinConditions(ColumnName)
        Else
            join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(join)
        End If
        Return join
    End Function

    ''' <summary>
    ''' Caches the condition from TearOff. Because TearOff itself finds existing conditions by key,
    ''' a new JoinClause wrapper from JoinsProxy still returns the same condition object.
    ''' </summary>
    Public ReadOnly Property Empresa_obrs() As JoinCondition 
        Get
            If _Empresa_obrs_J Is Nothing Then
                _Empresa_obrs_J = TearOff.Empresa_obrs
            End If
            Return _Empresa_obrs_J
        End Get
    End Property

    Public ReadOnly Property Obra_obrs() As JoinCondition 
        Get
            If _Obra_obrs_J Is Nothing Then
                _Obra_obrs_J = TearOff.Obra_obrs
            End If
            Return _Obra_obrs_J
        End Get
    End Property

    Public ReadOnly Property ABLVagaLojista_obrs() As JoinCondition 
        Get
            If _ABLVagaLojista_obrs_J Is Nothing Then
                _ABLVagaLojista_obrs_J = TearOff.ABLVagaLojista_obrs
            End If
            Return _ABLVagaLojista_obrs_J
        End Get
    End Property

    Public ReadOnly Property DifDespesasEmpreendedor_obrs() As JoinCondition 
        Get
            If _DifDespesasEmpreendedor_obrs_J Is Nothing Then
                _DifDespesasEmpreendedor_obrs_J = TearOff.DifDespesasEmpreendedor_obrs
            End If
            Return _DifDespesasEmpreendedor_obrs_J
        End Get
    End Property

    Public ReadOnly Property PorcEmpreendedorFPP_obrs() As JoinCondition 
        Get
            If _PorcEmpreendedorFPP_obrs_J Is Nothing Then
                _PorcEmpreendedorFPP_obrs_J = TearOff.PorcEmpreendedorFPP_obrs
            End If
            Return _PorcEmpreendedorFPP_obrs_J
        End Get
    End Property

    Public ReadOnly Property PorcFundoReserva_obrs() As JoinCondition 
        Get
            If _PorcFundoReserva_obrs_J Is Nothing Then
                _PorcFundoReserva_obrs_J = TearOff.PorcFundoReserva_obrs
            End If
            Return _PorcFundoReserva_obrs_J
        End Get
    End Property

    Public ReadOnly Property MetodoCalcCRD_obrs() As JoinCondition 
        Get
            If _MetodoCalcCRD_obrs_J Is Nothing Then
                _MetodoCalcCRD_obrs_J = TearOff.MetodoCalcCRD_obrs
            End If
            Return _MetodoCalcCRD_obrs_J
        End Get
    End Property


#Region "TearOff JoinClause"

    ''' <summary>
    ''' Get-or-add accessors over a JoinParameter. Each property checks JoinConditions for its
    ''' column name and only creates and adds a condition when none exists.
    ''' </summary>
    <ComVisible(False)> _
    Public class TearOffJoinParameter


        Public ReadOnly Property Empresa_obrs() As JoinCondition
            Get
                Dim where As JoinCondition
                ' The key is the ColumnNames constant, the bare column name, which matches the
                ' no-source key form of JoinClause.AddJoinCondition.
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_obrs) Then
                    where = Me._clause.JoinConditions(ColumnNames.Empresa_obrs)
                Else
                    ' Only the column, its parameter and the table name "ObraShopping" are
                    ' supplied; the other constructor arguments are left at their defaults.
                    where = New JoinCondition(ColumnNames.Empresa_obrs, Parameters.Empresa_obrs, ,,,, "ObraShopping")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property Obra_obrs() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_obrs) Then
                    where = Me._clause.JoinConditions(ColumnNames.Obra_obrs)
                Else
                    where = New JoinCondition(ColumnNames.Obra_obrs, Parameters.Obra_obrs, ,,,, "ObraShopping")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property ABLVagaLojista_obrs() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.ABLVagaLojista_obrs) Then
                    where = Me._clause.JoinConditions(ColumnNames.ABLVagaLojista_obrs)
                Else
                    where = New JoinCondition(ColumnNames.ABLVagaLojista_obrs, Parameters.ABLVagaLojista_obrs, ,,,, "ObraShopping")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property DifDespesasEmpreendedor_obrs() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DifDespesasEmpreendedor_obrs) Then
                    where = Me._clause.JoinConditions(ColumnNames.DifDespesasEmpreendedor_obrs)
                Else
                    where = New JoinCondition(ColumnNames.DifDespesasEmpreendedor_obrs, Parameters.DifDespesasEmpreendedor_obrs, ,,,, "ObraShopping")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property PorcEmpreendedorFPP_obrs() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcEmpreendedorFPP_obrs) Then
                    where = Me._clause.JoinConditions(ColumnNames.PorcEmpreendedorFPP_obrs)
                Else
                    where = New JoinCondition(ColumnNames.PorcEmpreendedorFPP_obrs, Parameters.PorcEmpreendedorFPP_obrs, ,,,, "ObraShopping")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property PorcFundoReserva_obrs() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.PorcFundoReserva_obrs) Then
                    where = Me._clause.JoinConditions(ColumnNames.PorcFundoReserva_obrs)
                Else
                    where = New JoinCondition(ColumnNames.PorcFundoReserva_obrs, Parameters.PorcFundoReserva_obrs, ,,,, "ObraShopping")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property

        Public ReadOnly Property MetodoCalcCRD_obrs() As JoinCondition
            Get
                Dim where As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.MetodoCalcCRD_obrs) Then
                    where = Me._clause.JoinConditions(ColumnNames.MetodoCalcCRD_obrs)
                Else
                    where = New JoinCondition(ColumnNames.MetodoCalcCRD_obrs, Parameters.MetodoCalcCRD_obrs, ,,,, "ObraShopping")
                    Me._clause.AddJoinCondition(where)
                End If
                Return where
            End Get
        End Property


        ''' <summary>
        ''' Takes the JoinParameter directly rather than the JoinClause, so conditions go straight
        ''' into the join's collection.
        ''' </summary>
        Public Sub New(ByVal clause As DAL.JoinParameter)
            Me._clause = clause
        End Sub
    
        Private _clause as JoinParameter
    End Class
#End Region	

        ''' <summary>
        ''' Per-column caches for the JoinClause properties, reset by ClearJoinConditions.
        ''' </summary>
        Private _Empresa_obrs_J As JoinCondition = nothing
        Private _Obra_obrs_J As JoinCondition = nothing
        Private _ABLVagaLojista_obrs_J As JoinCondition = nothing
        Private _DifDespesasEmpreendedor_obrs_J As JoinCondition = nothing
        Private _PorcEmpreendedorFPP_obrs_J As JoinCondition = nothing
        Private _PorcFundoReserva_obrs_J As JoinCondition = nothing
        Private _MetodoCalcCRD_obrs_J As JoinCondition = nothing
    Private _tearOff As TearOffJoinParameter = nothing
    
    ''' <summary>
    ''' Join parameter this wrapper reads and modifies; it is shared with the JoinsProxy list that
    ''' stores it.
    ''' </summary>
    Private _joinparameter as JoinParameter
End Class	
#End Region

#Region "Validações"
''' <summary>
''' Runs the null checks before any Info-based insert, alter or AddNew. Any exception is rethrown
''' with Throw alone, which keeps the original stack trace.
''' </summary>
Private Sub ValidaDados(objObraShoppingInfo as ObraShoppingInfo)
    Try
       
       
        ValidaDadosNotNull(objObraShoppingInfo)       
  
    Catch ex as Exception
        Throw
         
    End Try
    
End Sub

Private Sub ValidaDELETE(ByVal Empresa_obrs As Int16, ByVal Obra_obrs As String)

End Sub

''' <summary>
''' Collects the names of missing fields into one message and throws once, so several failures would
''' be reported together.
''' </summary>
Private Sub ValidaDadosNotNull(objObraShoppingInfo As ObraShoppingInfo)
    Dim msg As String ="" 
    Try 
        
        ' Obra_obrs is the only field checked here; each missing name is added with a trailing
        ' comma, for example "Obra_obrs,".
        If objObraShoppingInfo.Obra_obrs Is Nothing  Then msg &= "Obra_obrs,"
        If (msg <> "") Then
             ' The collected names are passed as the second argument of ExceptionValoresInvalidos;
             ' the first argument is an empty string.
             Throw New ExceptionValoresInvalidos("",msg)
        End If

    Catch ex As Exception
        Throw
         
    End Try

  End Sub
#End Region
#Region "Métodos"

''' <summary>
''' Adds or overwrites a row in the loaded recordset. If a row with the same key is already loaded,
''' that row is made current and its fields are replaced; otherwise a new row is added and filled.
''' </summary>
Public Overloads  Sub AddNew(objObraShoppingInfo As ObraShoppingInfo) 
    Try 
        ValidaDados(objObraShoppingInfo)  
        
        ' With no rows loaded there is nothing to search, so the lookup is skipped and a new row
        ' is always added.
        If (MyBase.RowCount <> 0) Then
            MyBase.FindByPrimaryKey(objObraShoppingInfo)
            ' EOF after FindByPrimaryKey means no match; when a match is found the cursor stays on
            ' it and the assignments below update that row.
            If (Me.DefaultView.EOF) Then
                MyBase.AddNew()
            End If
        Else
            MyBase.AddNew()
        End If

        
        Me.Empresa_obrs = objObraShoppingInfo.Empresa_obrs 
        Me.Obra_obrs = objObraShoppingInfo.Obra_obrs 
        Me.ABLVagaLojista_obrs = objObraShoppingInfo.ABLVagaLojista_obrs 
        Me.DifDespesasEmpreendedor_obrs = objObraShoppingInfo.DifDespesasEmpreendedor_obrs 
        Me.PorcEmpreendedorFPP_obrs = objObraShoppingInfo.PorcEmpreendedorFPP_obrs 
        ' The two nullable columns are copied as NULL when the source marks them null, rather than
        ' as the source's default value.
        If (objObraShoppingInfo.IsColumnNull(objObraShoppingInfo.ColumnNames().PorcFundoReserva_obrs)) Then
            MyBase.SetColumnNull(objObraShoppingInfo.ColumnNames().PorcFundoReserva_obrs)
        Else
            Me.PorcFundoReserva_obrs = objObraShoppingInfo.PorcFundoReserva_obrs 
            
        End If 

        If (objObraShoppingInfo.IsColumnNull(objObraShoppingInfo.ColumnNames().MetodoCalcCRD_obrs)) Then
            MyBase.SetColumnNull(objObraShoppingInfo.ColumnNames().MetodoCalcCRD_obrs)
        Else
            Me.MetodoCalcCRD_obrs = objObraShoppingInfo.MetodoCalcCRD_obrs 
            
        End If 

    Catch ex As Exception
        Throw

    End Try
End Sub

''' <summary>
''' Validates and then hands the Info to the base Insert; nothing is inserted when validation
''' throws.
''' </summary>
Public Overloads Sub Insert(objObraShoppingInfo As ObraShoppingInfo) 
    Try 
        ValidaDados(objObraShoppingInfo)  
        MyBase.Insert(objObraShoppingInfo)
    Catch ex As Exception
        Throw

    End Try
End Sub


''' <summary>
''' Same validate-then-delegate pattern for updates through the base Alter.
''' </summary>
Public Overloads  Sub Alter(objObraShoppingInfo As ObraShoppingInfo) 
    Try 
        ValidaDados(objObraShoppingInfo)
        MyBase.Alter(objObraShoppingInfo)
    Catch ex As Exception
        Throw

    End Try
End Sub

''' <summary>
''' Builds an Info holding only the two key fields and delegates to the Info overload, which needs
''' only the key.
''' </summary>
Public Overloads  Sub  Delete(ByVal Empresa_obrs As Int16, ByVal Obra_obrs As String)
    Try
        ValidaDELETE(Empresa_obrs, Obra_obrs)
        Dim objinfoaux As ObraShoppingInfo = New ObraShoppingInfo
        objinfoaux.Empresa_obrs 	= Empresa_obrs
        objinfoaux.Obra_obrs 	= Obra_obrs

        Delete(objinfoaux)
    Catch ex As Exception
        Throw

    End Try
End Sub

''' <summary>
''' Deletes by key through the base class and then removes the same row from the locally loaded
''' recordset, keeping the cursor position and filter as they were.
''' </summary>
Public Overloads Sub Delete(objObraShoppingInfo As ObraShoppingInfo)
    Dim objamostraaux as ObraShopping = new ObraShopping
    Try
        ValidaDELETE(objObraShoppingInfo.Empresa_obrs , objObraShoppingInfo.Obra_obrs   )
        ' The base delete runs first; the local removal below is attempted only if it returns
        ' without throwing.
        MyBase.Delete(objObraShoppingInfo)
        ' With no rows loaded there is no local copy to remove, so the position save and restore
        ' is skipped.
        If (MyBase.RowCount <> 0 ) Then                
            ' FindByPrimaryKey moves the cursor and may change the filter, so they are saved here
            ' and restored at the end.
            MyBase.ArmazenarPosicaoEFiltro()
            dim objinfoaux As ObraShoppingInfo = New ObraShoppingInfo
            objinfoaux.Empresa_obrs = objObraShoppingInfo.Empresa_obrs 
            objinfoaux.Obra_obrs = objObraShoppingInfo.Obra_obrs 
            ' A fresh Info with only the key fields is used for the lookup.
            MyBase.FindByPrimaryKey(objinfoaux)
            If ((Me.DefaultView.EOF) = False) Then
                ' Deletes only the current record, the one found above, and accepts that change
                ' for the current record alone.
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent )
                Me.AcceptChanges(AffectEnum.adAffectCurrent ) 
            End If
            ' Must run after the find even when no row matched, so the saved position and filter
            ' come back in both cases.
            MyBase.RestaurarPosicaoFiltro()
        End If
    Catch ex As Exception
        Throw
         
    End Try
End Sub

''' <summary>
''' Copies the current row into a new ObraShoppingInfo.
''' </summary>
Public Function GetInfoData() As ObraShoppingInfo
    Dim objGetInfoData as new ObraShoppingInfo()
    ' Fields are copied only when neither EOF nor BOF is set, that is, when there is a
    ' current row. Otherwise the returned info holds only its defaults.
    If (DefaultView.EOF = False AndAlso DefaultView.BOF = False) Then
        
        objGetInfoData.Empresa_obrs = Me.Empresa_obrs 
        objGetInfoData.Obra_obrs = Me.Obra_obrs 
        objGetInfoData.ABLVagaLojista_obrs = Me.ABLVagaLojista_obrs 
        objGetInfoData.DifDespesasEmpreendedor_obrs = Me.DifDespesasEmpreendedor_obrs 
        objGetInfoData.PorcEmpreendedorFPP_obrs = Me.PorcEmpreendedorFPP_obrs 
        ' The nullable columns are copied only when not NULL; otherwise the Info keeps its default
        ' for that field.
        If Not MyBase.IsColumnNull(ObraShopping.ColumnNames.PorcFundoReserva_obrs) Then
            objGetInfoData.PorcFundoReserva_obrs = Me.PorcFundoReserva_obrs 
      
        End If 

        If Not MyBase.IsColumnNull(ObraShopping.ColumnNames.MetodoCalcCRD_obrs) Then
            objGetInfoData.MetodoCalcCRD_obrs = Me.MetodoCalcCRD_obrs 
      
        End If 

    End If
    Return   objGetInfoData   
End Function
#End Region

#Region "Parameters"
''' <summary>
''' Factory for the ADO parameters, one per column. Each property calls CriaADODBAParameter on every
''' access and nothing is cached here, so each call to a property yields the value returned by that
''' call.
''' </summary>
<ComVisible(False)> _
Public Class Parameters 
    
    ''' <summary>
    ''' SmallInt matches the Int16 type of the Empresa_obrs property and of the key arguments.
    ''' </summary>
    Public Shared ReadOnly Property Empresa_obrs As UAUADODB.Parameter
Get
Return UAUADODBUtil.CriaADODBAParameter("@Empresa_obrs", SqlDbType.SmallInt , 0)   
End Get
End Property


    Public Shared ReadOnly Property Obra_obrs As UAUADODB.Parameter
Get
' VarChar is declared with size 5 for the string key column.
Return UAUADODBUtil.CriaADODBAParameter("@Obra_obrs", SqlDbType.VarChar , 5)   
End Get
End Property


    Public Shared ReadOnly Property ABLVagaLojista_obrs As UAUADODB.Parameter
Get
Return UAUADODBUtil.CriaADODBAParameter("@ABLVagaLojista_obrs", DataTypeEnum.adDouble , 18, 15)   
End Get
End Property


    Public Shared ReadOnly Property DifDespesasEmpreendedor_obrs As UAUADODB.Parameter
Get
' Bit backs the Boolean property DifDespesasEmpreendedor_obrs.
Return UAUADODBUtil.CriaADODBAParameter("@DifDespesasEmpreendedor_obrs", SqlDbType.Bit , 0)   
End Get
End Property


    Public Shared ReadOnly Property PorcEmpreendedorFPP_obrs As UAUADODB.Parameter
Get
Return UAUADODBUtil.CriaADODBAParameter("@PorcEmpreendedorFPP_obrs", DataTypeEnum.adDouble , 18, 15)   
End Get
End Property


    Public Shared ReadOnly Property PorcFundoReserva_obrs As UAUADODB.Parameter
Get
Return UAUADODBUtil.CriaADODBAParameter("@PorcFundoReserva_obrs", DataTypeEnum.adDouble , 18, 15)   
End Get
End Property


    Public Shared ReadOnly Property MetodoCalcCRD_obrs As UAUADODB.Parameter
Get
' TinyInt backs the Byte property MetodoCalcCRD_obrs.
Return UAUADODBUtil.CriaADODBAParameter("@MetodoCalcCRD_obrs", SqlDbType.TinyInt , 0)   
End Get
End Property    
End Class
    
''' <summary>
''' COM-visible instance view of ColumnNames, since COM callers cannot read shared constants; each
''' property returns the matching constant.
''' </summary>
<ComClass()> _
Public Class ObraShoppingColumnNames

    Public ReadOnly Property Empresa_obrs As String
        Get
            Return ColumnNames.Empresa_obrs
        End Get
    End Property
    Public ReadOnly Property Obra_obrs As String
        Get
            Return ColumnNames.Obra_obrs
        End Get
    End Property
    Public ReadOnly Property ABLVagaLojista_obrs As String
        Get
            Return ColumnNames.ABLVagaLojista_obrs
        End Get
    End Property
    Public ReadOnly Property DifDespesasEmpreendedor_obrs As String
        Get
            Return ColumnNames.DifDespesasEmpreendedor_obrs
        End Get
    End Property
    Public ReadOnly Property PorcEmpreendedorFPP_obrs As String
        Get
            Return ColumnNames.PorcEmpreendedorFPP_obrs
        End Get
    End Property
    Public ReadOnly Property PorcFundoReserva_obrs As String
        Get
            Return ColumnNames.PorcFundoReserva_obrs
        End Get
    End Property
    Public ReadOnly Property MetodoCalcCRD_obrs As String
        Get
            Return ColumnNames.MetodoCalcCRD_obrs
        End Get
    End Property
End Class

''' <summary>
''' Column-name constants used as IsColumnNull arguments, primary key fields and join-condition
''' keys. Each value equals the column's property name.
''' </summary>
<ComVisible(False)> _
Public Class ColumnNames
    Public Const Empresa_obrs As String = "Empresa_obrs"
    Public Const Obra_obrs As String = "Obra_obrs"
    Public Const ABLVagaLojista_obrs As String = "ABLVagaLojista_obrs"
    Public Const DifDespesasEmpreendedor_obrs As String = "DifDespesasEmpreendedor_obrs"
    Public Const PorcEmpreendedorFPP_obrs As String = "PorcEmpreendedorFPP_obrs"
    Public Const PorcFundoReserva_obrs As String = "PorcFundoReserva_obrs"
    Public Const MetodoCalcCRD_obrs As String = "MetodoCalcCRD_obrs"
End Class
#End Region	

#Region "Properties" 

''' <summary>
''' Each typed property resolves its column through GetField, using the slot in fields and the
''' column name, and then reads or writes through the base class's typed getter or setter.
''' </summary>
public overridable  Property Empresa_obrs As Int16
    Get
        Return MyBase.GetShort(MyBase.GetField(fields.Empresa_obrs,"Empresa_obrs"))
    End Get
    Set
        MyBase.SetShort(MyBase.GetField(fields.Empresa_obrs,"Empresa_obrs"),Value)
    End Set
End Property    

public overridable  Property Obra_obrs As String
    Get
        Return MyBase.GetString(MyBase.GetField(fields.Obra_obrs,"Obra_obrs"))
    End Get
    Set
        MyBase.SetString(MyBase.GetField(fields.Obra_obrs,"Obra_obrs"),Value)
    End Set
End Property    

public overridable  Property ABLVagaLojista_obrs As Double
    Get
        Return MyBase.GetDouble(MyBase.GetField(fields.ABLVagaLojista_obrs,"ABLVagaLojista_obrs"))
    End Get
    Set
        MyBase.SetDouble(MyBase.GetField(fields.ABLVagaLojista_obrs,"ABLVagaLojista_obrs"),Value)
    End Set
End Property    

public overridable  Property DifDespesasEmpreendedor_obrs As Boolean
    Get
        Return MyBase.GetBoolean(MyBase.GetField(fields.DifDespesasEmpreendedor_obrs,"DifDespesasEmpreendedor_obrs"))
    End Get
    Set
        MyBase.SetBoolean(MyBase.GetField(fields.DifDespesasEmpreendedor_obrs,"DifDespesasEmpreendedor_obrs"),Value)
    End Set
End Property    

public overridable  Property PorcEmpreendedorFPP_obrs As Double
    Get
        Return MyBase.GetDouble(MyBase.GetField(fields.PorcEmpreendedorFPP_obrs,"PorcEmpreendedorFPP_obrs"))
    End Get
    Set
        MyBase.SetDouble(MyBase.GetField(fields.PorcEmpreendedorFPP_obrs,"PorcEmpreendedorFPP_obrs"),Value)
    End Set
End Property    

public overridable  Property PorcFundoReserva_obrs As Double
    Get
        Return MyBase.GetDouble(MyBase.GetField(fields.PorcFundoReserva_obrs,"PorcFundoReserva_obrs"))
    End Get
    Set
        MyBase.SetDouble(MyBase.GetField(fields.PorcFundoReserva_obrs,"PorcFundoReserva_obrs"),Value)
    End Set
End Property    

public overridable  Property MetodoCalcCRD_obrs As Byte
    Get
        Return MyBase.GetByte(MyBase.GetField(fields.MetodoCalcCRD_obrs,"MetodoCalcCRD_obrs"))
    End Get
    Set
        MyBase.SetByte(MyBase.GetField(fields.MetodoCalcCRD_obrs,"MetodoCalcCRD_obrs"),Value)
    End Set
End Property

#End Region 
    
    
#Region "String Properties" 

''' <summary>
''' String views of the columns. An empty string maps to and from NULL, so assigning "" and then
''' reading gives "" back, with IsColumnNull true in between.
''' </summary>
public overridable   Property s_Empresa_obrs As String
    Get
        ' A NULL column returns String.Empty without calling the typed getter.
        If MyBase.IsColumnNull("Empresa_obrs") Then
            Return String.Empty
        End If
        Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_obrs,"Empresa_obrs"))
    End Get
    Set
        ' Only the exact empty string sets NULL; any other text is passed to the base conversion
        ' helper.
        If String.Empty = value Then
            MyBase.SetColumnNull("Empresa_obrs")
        Else
            
            ' The converted value is assigned through the typed property, so it takes the same
            ' GetField path as a direct typed assignment.
            Empresa_obrs = MyBase.SetShortAsString(value)
        End If
    End Set
End Property

public overridable   Property s_Obra_obrs As String
    Get
        If MyBase.IsColumnNull("Obra_obrs") Then
            Return String.Empty
        End If
        Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_obrs,"Obra_obrs"))
    End Get
    Set
        If String.Empty = value Then
            MyBase.SetColumnNull("Obra_obrs")
        Else
            
            Obra_obrs = MyBase.SetStringAsString(value)
        End If
    End Set
End Property

public overridable   Property s_ABLVagaLojista_obrs As String
    Get
        If MyBase.IsColumnNull("ABLVagaLojista_obrs") Then
            Return String.Empty
        End If
        Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ABLVagaLojista_obrs,"ABLVagaLojista_obrs"))
    End Get
    Set
        If String.Empty = value Then
            MyBase.SetColumnNull("ABLVagaLojista_obrs")
        Else
            
            ABLVagaLojista_obrs = MyBase.SetDoubleAsString(value)
        End If
    End Set
End Property

public overridable   Property s_DifDespesasEmpreendedor_obrs As String
    Get
        If MyBase.IsColumnNull("DifDespesasEmpreendedor_obrs") Then
            Return String.Empty
        End If
        Return MyBase.GetBooleanAsString(MyBase.GetField(fields.DifDespesasEmpreendedor_obrs,"DifDespesasEmpreendedor_obrs"))
    End Get
    Set
        If String.Empty = value Then
            MyBase.SetColumnNull("DifDespesasEmpreendedor_obrs")
        Else
            
            DifDespesasEmpreendedor_obrs = MyBase.SetBooleanAsString(value)
        End If
    End Set
End Property

public overridable   Property s_PorcEmpreendedorFPP_obrs As String
    Get
        If MyBase.IsColumnNull("PorcEmpreendedorFPP_obrs") Then
            Return String.Empty
        End If
        Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcEmpreendedorFPP_obrs,"PorcEmpreendedorFPP_obrs"))
    End Get
    Set
        If String.Empty = value Then
            MyBase.SetColumnNull("PorcEmpreendedorFPP_obrs")
        Else
            
            PorcEmpreendedorFPP_obrs = MyBase.SetDoubleAsString(value)
        End If
    End Set
End Property

public overridable   Property s_PorcFundoReserva_obrs As String
    Get
        If MyBase.IsColumnNull("PorcFundoReserva_obrs") Then
            Return String.Empty
        End If
        Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcFundoReserva_obrs,"PorcFundoReserva_obrs"))
    End Get
    Set
        If String.Empty = value Then
            MyBase.SetColumnNull("PorcFundoReserva_obrs")
        Else
            
            PorcFundoReserva_obrs = MyBase.SetDoubleAsString(value)
        End If
    End Set
End Property

public overridable   Property s_MetodoCalcCRD_obrs As String
    Get
        If MyBase.IsColumnNull("MetodoCalcCRD_obrs") Then
            Return String.Empty
        End If
        Return MyBase.GetByteAsString(MyBase.GetField(fields.MetodoCalcCRD_obrs,"MetodoCalcCRD_obrs"))
    End Get
    Set
        If String.Empty = value Then
            MyBase.SetColumnNull("MetodoCalcCRD_obrs")
        Else
            
            MetodoCalcCRD_obrs = MyBase.SetByteAsString(value)
        End If
    End Set
End Property
#End Region  

#Region "Where Clause"
''' <summary>
''' Created once per entity and reused, so its cached where parameters persist across queries until
''' WhereClauseReset is called.
''' </summary>
Public ReadOnly Property Where() As WhereClause
    Get
        If _whereClause Is Nothing Then
            _whereClause = New WhereClause(Me)
        End If
        Return _whereClause
    End Get
End Property

    ''' <summary>
    ''' Created once per entity and reused; its cached aggregates persist until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
    Get
        If _aggregateClause Is Nothing Then
            _aggregateClause = New AggregateClause(Me)
        End If
        Return _aggregateClause
    End Get
End Property


Private _whereClause As WhereClause = Nothing
Private _aggregateClause As AggregateClause = Nothing

#End Region


#Region "MyFields"

''' <summary>
''' One Field slot per column, passed to GetField by every typed and string property.
''' </summary>
Private Class MyFields       
    
    Public Property Empresa_obrs As Field

    
    Public Property Obra_obrs As Field

    
    Public Property ABLVagaLojista_obrs As Field

    
    Public Property DifDespesasEmpreendedor_obrs As Field

    
    Public Property PorcEmpreendedorFPP_obrs As Field

    
    Public Property PorcFundoReserva_obrs As Field

    
    Public Property MetodoCalcCRD_obrs As Field

End Class

#End Region


''' <summary>
''' Single instance per entity, shared by all column accessors.
''' </summary>
Private fields As New MyFields
End Class	
