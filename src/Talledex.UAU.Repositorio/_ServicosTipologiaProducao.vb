' Maps one table, named by QuerySource, onto an ADO record set for SQL Server builds, since the
' whole class sits inside a TARGET_DB check and emits bracketed names and SCOPE_IDENTITY. Callers
' put filters, aggregates and joins on the entity's Query through the Where, Aggregate and Joins
' properties, then load rows with LoadAll or LoadByPrimaryKey. Rows are read and written through
' the typed and string column properties. Insert, Alter, AddNew and the Delete overloads first
' validate a ServicosTipologiaProducaoInfo, then hand it to the base entity. The base class asks
' for the commands it runs through the Get*Command overrides, which all take their parameters from
' the Parameters class.
Option Infer On
#If TARGET_DB <> "ORACLE" Then
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Abstract base for the table entity: it supplies the column metadata, the command builders and
''' the validation that the SqlClientEntity base relies on. Num_stp is both the only primary-key
''' column and the identity column.
''' </summary>
Public MustInherit Class _ServicosTipologiaProducao
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource is the table name used by every SQL string built here: INSERT, DELETE,
		' LoadAll and LoadByPrimaryKey, and as the source passed with each where parameter.
		Me.QuerySource = "ServicosTipologiaProducao"
	End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Filter builder reached through the entity's Where property. Each column property adds an
    ''' equality WhereParameter to the owning entity's Query the first time it is read, and returns
    ''' the same object afterwards, so callers can set its value or operand. WhereClauseReset drops
    ''' these cached parameters and the query's where list together.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
    ''' <summary>
    ''' Uncached variant: every property read builds a new WhereParameter and registers it with the
    ''' query. This lets one column be constrained more than once, for example a lower and an upper
    ''' bound, where the cached properties of WhereClause would hand back a single parameter.
    ''' </summary>
    <ComVisible(False)> Public Class TearOffWhereParameter

        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub
	
	
        Public ReadOnly Property Num_stp() As WhereParameter
            Get
                ' The column name, the typed parameter template and Operand.Equal are fixed here;
                ' the caller adjusts the operand and value on the returned object after it has
                ' been added.
                Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_stp, Parameters.Num_stp, WhereParameter.Operand.Equal)
                ' Registration happens inside the getter, so merely reading this property, even in
                ' a debugger watch, adds a condition to the query.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                Return whereParam
            End Get
        End Property

        Public ReadOnly Property Obra_stp() As WhereParameter
            Get
                Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obra_stp, Parameters.Obra_stp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                Return whereParam
            End Get
        End Property

        Public ReadOnly Property Empresa_stp() As WhereParameter
            Get
                Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_stp, Parameters.Empresa_stp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                Return whereParam
            End Get
        End Property

        Public ReadOnly Property CodTipProd_stp() As WhereParameter
            Get
                Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodTipProd_stp, Parameters.CodTipProd_stp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                Return whereParam
            End Get
        End Property

        Public ReadOnly Property Item_stp() As WhereParameter
            Get
                Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Item_stp, Parameters.Item_stp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                Return whereParam
            End Get
        End Property

        Public ReadOnly Property Serv_stp() As WhereParameter
            Get
                Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Serv_stp, Parameters.Serv_stp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                Return whereParam
            End Get
        End Property

        Public ReadOnly Property Prod_stp() As WhereParameter
            Get
                Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Prod_stp, Parameters.Prod_stp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                Return whereParam
            End Get
        End Property

        Public ReadOnly Property Contrato_stp() As WhereParameter
            Get
                Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Contrato_stp, Parameters.Contrato_stp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                Return whereParam
            End Get
        End Property


        ''' <summary>
        ''' The WhereClause that created this tear-off; its private _entity is reached through this
        ''' field, since nested classes can see the outer class's private members.
        ''' </summary>
        Private _clause as WhereClause
    End Class
	
	''' <summary>
	''' Created on first use and bound to this WhereClause, so every cached column property below
	''' goes through one shared tear-off instance.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			if _tearOff Is Nothing then
				_tearOff = new TearOffWhereParameter(Me)
			end if

			return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffWhereParameter
#End Region 	

        ''' <summary>
        ''' Cache check: the first read registers a parameter through TearOff, and later reads
        ''' return that same object without adding another condition. The cache lasts until
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_stp() As WhereParameter 
            Get
                If _Num_stp_W Is Nothing Then
                    _Num_stp_W = TearOff.Num_stp
                End If
                Return _Num_stp_W
            End Get
        End Property

        Public ReadOnly Property Obra_stp() As WhereParameter 
            Get
                If _Obra_stp_W Is Nothing Then
                    _Obra_stp_W = TearOff.Obra_stp
                End If
                Return _Obra_stp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_stp() As WhereParameter 
            Get
                If _Empresa_stp_W Is Nothing Then
                    _Empresa_stp_W = TearOff.Empresa_stp
                End If
                Return _Empresa_stp_W
            End Get
        End Property

        Public ReadOnly Property CodTipProd_stp() As WhereParameter 
            Get
                If _CodTipProd_stp_W Is Nothing Then
                    _CodTipProd_stp_W = TearOff.CodTipProd_stp
                End If
                Return _CodTipProd_stp_W
            End Get
        End Property

        Public ReadOnly Property Item_stp() As WhereParameter 
            Get
                If _Item_stp_W Is Nothing Then
                    _Item_stp_W = TearOff.Item_stp
                End If
                Return _Item_stp_W
            End Get
        End Property

        Public ReadOnly Property Serv_stp() As WhereParameter 
            Get
                If _Serv_stp_W Is Nothing Then
                    _Serv_stp_W = TearOff.Serv_stp
                End If
                Return _Serv_stp_W
            End Get
        End Property

        Public ReadOnly Property Prod_stp() As WhereParameter 
            Get
                If _Prod_stp_W Is Nothing Then
                    _Prod_stp_W = TearOff.Prod_stp
                End If
                Return _Prod_stp_W
            End Get
        End Property

        Public ReadOnly Property Contrato_stp() As WhereParameter 
            Get
                If _Contrato_stp_W Is Nothing Then
                    _Contrato_stp_W = TearOff.Contrato_stp
                End If
                Return _Contrato_stp_W
            End Get
        End Property

	''' <summary>
	''' One cache slot per column, each starting as Nothing. These must be cleared together with the
	''' query's where list, or a cached property would return a parameter the query no longer holds.
	''' </summary>
	Private _Num_stp_W As WhereParameter = Nothing
	Private _Obra_stp_W As WhereParameter = Nothing
	Private _Empresa_stp_W As WhereParameter = Nothing
	Private _CodTipProd_stp_W As WhereParameter = Nothing
	Private _Item_stp_W As WhereParameter = Nothing
	Private _Serv_stp_W As WhereParameter = Nothing
	Private _Prod_stp_W As WhereParameter = Nothing
	Private _Contrato_stp_W As WhereParameter = Nothing


		''' <summary>
		''' Clears every cached column parameter and then flushes the query's where parameters.
		''' Doing both keeps the next read of a column property registering a fresh parameter
		''' instead of returning one that was flushed.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_stp_W = Nothing
		_Obra_stp_W = Nothing
		_Empresa_stp_W = Nothing
		_CodTipProd_stp_W = Nothing
		_Item_stp_W = Nothing
		_Serv_stp_W = Nothing
		_Prod_stp_W = Nothing
		_Contrato_stp_W = Nothing
			' Without this flush the query would still hold the old conditions even though the
			' cache slots are empty, and rereading a property would add a duplicate.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity passed here owns the Query that all where parameters are added to; Where
		''' passes Me.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity as BusinessEntity
    End Class

    ''' <summary>
    ''' Aggregate builder with the same design as WhereClause: each cached column property adds an
    ''' AggregateParameter to the entity's Query on first read and returns it afterwards.
    ''' AggregateClauseReset clears the caches and the query's aggregate list together.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

#Region "TearOff's"
    ''' <summary>
    ''' Uncached: each property read creates and registers another AggregateParameter, so one column
    ''' can carry several aggregates at once.
    ''' </summary>
    <ComVisible(False)> Public Class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub


        Public ReadOnly Property Num_stp() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_stp, Parameters.Num_stp)
                ' Unlike the where tear-off, no query source is passed here; the parameter is
                ' built from the column name and the parameter template alone.
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property Obra_stp() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_stp, Parameters.Obra_stp)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property Empresa_stp() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_stp, Parameters.Empresa_stp)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property CodTipProd_stp() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodTipProd_stp, Parameters.CodTipProd_stp)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property Item_stp() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Item_stp, Parameters.Item_stp)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property Serv_stp() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Serv_stp, Parameters.Serv_stp)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property Prod_stp() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Prod_stp, Parameters.Prod_stp)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property

        Public ReadOnly Property Contrato_stp() As AggregateParameter
            Get
                Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_stp, Parameters.Contrato_stp)
                Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
                Return aggregateParam
            End Get
        End Property


        Private _clause As AggregateClause
    End Class

	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffAggregateParameter
#End Region

        ''' <summary>
        ''' The first read adds an aggregate for the column through TearOff, and later reads reuse
        ''' it until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Num_stp() As AggregateParameter
            Get
                If _Num_stp_W Is Nothing Then
                    _Num_stp_W = TearOff.Num_stp
                End If
                Return _Num_stp_W
            End Get
        End Property

        Public ReadOnly Property Obra_stp() As AggregateParameter
            Get
                If _Obra_stp_W Is Nothing Then
                    _Obra_stp_W = TearOff.Obra_stp
                End If
                Return _Obra_stp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_stp() As AggregateParameter
            Get
                If _Empresa_stp_W Is Nothing Then
                    _Empresa_stp_W = TearOff.Empresa_stp
                End If
                Return _Empresa_stp_W
            End Get
        End Property

        Public ReadOnly Property CodTipProd_stp() As AggregateParameter
            Get
                If _CodTipProd_stp_W Is Nothing Then
                    _CodTipProd_stp_W = TearOff.CodTipProd_stp
                End If
                Return _CodTipProd_stp_W
            End Get
        End Property

        Public ReadOnly Property Item_stp() As AggregateParameter
            Get
                If _Item_stp_W Is Nothing Then
                    _Item_stp_W = TearOff.Item_stp
                End If
                Return _Item_stp_W
            End Get
        End Property

        Public ReadOnly Property Serv_stp() As AggregateParameter
            Get
                If _Serv_stp_W Is Nothing Then
                    _Serv_stp_W = TearOff.Serv_stp
                End If
                Return _Serv_stp_W
            End Get
        End Property

        Public ReadOnly Property Prod_stp() As AggregateParameter
            Get
                If _Prod_stp_W Is Nothing Then
                    _Prod_stp_W = TearOff.Prod_stp
                End If
                Return _Prod_stp_W
            End Get
        End Property

        Public ReadOnly Property Contrato_stp() As AggregateParameter
            Get
                If _Contrato_stp_W Is Nothing Then
                    _Contrato_stp_W = TearOff.Contrato_stp
                End If
                Return _Contrato_stp_W
            End Get
        End Property

	Private _Num_stp_W As AggregateParameter = Nothing
	Private _Obra_stp_W As AggregateParameter = Nothing
	Private _Empresa_stp_W As AggregateParameter = Nothing
	Private _CodTipProd_stp_W As AggregateParameter = Nothing
	Private _Item_stp_W As AggregateParameter = Nothing
	Private _Serv_stp_W As AggregateParameter = Nothing
	Private _Prod_stp_W As AggregateParameter = Nothing
	Private _Contrato_stp_W As AggregateParameter = Nothing


		''' <summary>
		''' Empties the eight cache slots and then flushes the query's aggregate parameters, for the
		''' same reason as WhereClauseReset: slots and query list must stay in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_stp_W = Nothing
		_Obra_stp_W = Nothing
		_Empresa_stp_W = Nothing
		_CodTipProd_stp_W = Nothing
		_Item_stp_W = Nothing
		_Serv_stp_W = Nothing
		_Prod_stp_W = Nothing
		_Contrato_stp_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _entity As BusinessEntity
    End Class
	
	''' <summary>
	''' Lazily creates one WhereClause bound to this entity. Its caches then live as long as the
	''' entity unless WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where as WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
    ''' <summary>
    ''' Lazily creates one AggregateClause bound to this entity, in the same way as Where.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property
	
	Private _whereClause As WhereClause = nothing
    Private _aggregateClause As AggregateClause = Nothing
#End Region	

	''' <summary>
	''' Builds a parameterised INSERT for every column except Num_stp, followed by a SELECT that
	''' writes SCOPE_IDENTITY() into the Num_stp output parameter. Column names come from the
	''' parameter names with the at sign removed, so each parameter name must match its column.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sbFields As New Text.StringBuilder
        Dim sbParams As New Text.StringBuilder
        ' CommandType 1 is the ADO value for command text, matching the SQL string built below.
        cmd.CommandType = 1

       ' Fills cmd.Parameters in a fixed order with Num_stp last; the positional markers built
       ' below depend on that order.
       CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        ' For the seven non-key parameters this yields
        ' "[Obra_stp],[Empresa_stp],[CodTipProd_stp],[Item_stp],[Serv_stp],[Prod_stp],[Contrato_stp],"
        ' and "?,?,?,?,?,?,?,", each with one trailing comma that the Format call trims.
        For Each p In cmd.Parameters
            ' Num_stp is skipped because it is the identity column: the server assigns it, and it
            ' comes back through the SELECT instead.
            If p.Name <> _ServicosTipologiaProducao.Parameters.Num_stp.Name Then
                sbFields.Append("[")
                sbFields.Append(p.Name.Replace("@", ""))
                sbFields.Append("],")
                sbParams.Append("?,")
            End If

        Next

        Dim pParameterReturnValue As UAUADODB.Parameter = New UAUADODB.ParameterClass()
        ' Marking Num_stp as output lets the value assigned by SCOPE_IDENTITY() be read back from
        ' the command after it runs.
        cmd.Parameters(_ServicosTipologiaProducao.Parameters.Num_stp.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

        ' ADO binds question-mark markers by position: the seven in VALUES match the first seven
        ' appended parameters, and the final marker in the SELECT matches Num_stp, the last one
        ' appended. ToString(0, Length - 1) removes the trailing comma from both lists. Length is
        ' never zero here, because CreateParameters always supplies seven non-key parameters.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
                                        " SELECT {3} = SCOPE_IDENTITY() " & _
                                        " ", New Object() {Me.QuerySource, sbFields.ToString(0, sbFields.Length - 1), _
                                            sbParams.ToString(0, sbParams.Length - 1), "?"})
		Return cmd	

	End Function
	
	''' <summary>
	''' Uses the same eight parameters as the insert, in the same order. The SET and WHERE text
	''' comes from the base GetSQLUpdate, which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = 1

        CreateParameters(cmd)


		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd
	
	End Function
	
	''' <summary>
	''' Builds a delete keyed only on Num_stp: a parameter declaration block from
	''' UAUADODBUtil.CriaDeclaracaoParametros, followed by a DELETE whose WHERE text is supplied by
	''' the base GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
        Dim sqlCmd As New System.Text.StringBuilder
		Dim cmd as UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = 1

        ' Only the key parameter is added, because the WHERE clause from GetWherePrimaryKey needs
        ' nothing else.
        cmd.Parameters.Append(_ServicosTipologiaProducao.Parameters.Num_stp)

        ' The declaration text is built from the parameters already appended, so Append has to
        ' come before this call.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' Appended with &= so the declaration prefix stays ahead of the DELETE statement in one
        ' batch.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return cmd
	
	End Function
	
    ''' <summary>
    ''' Appends one fresh parameter per column. Each read of a Parameters property calls the factory
    ''' again, so every command gets its own parameter objects. The order here is the positional
    ''' order that the insert's markers depend on.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_ServicosTipologiaProducao.Parameters.Obra_stp)
        cmd.Parameters.Append(_ServicosTipologiaProducao.Parameters.Empresa_stp)
        cmd.Parameters.Append(_ServicosTipologiaProducao.Parameters.CodTipProd_stp)
        cmd.Parameters.Append(_ServicosTipologiaProducao.Parameters.Item_stp)
        cmd.Parameters.Append(_ServicosTipologiaProducao.Parameters.Serv_stp)
        cmd.Parameters.Append(_ServicosTipologiaProducao.Parameters.Prod_stp)
        cmd.Parameters.Append(_ServicosTipologiaProducao.Parameters.Contrato_stp)
        ' Must stay last: the insert puts its output marker at the very end of the SQL, and
        ' positional binding pairs that marker with the last parameter.
        cmd.Parameters.Append(_ServicosTipologiaProducao.Parameters.Num_stp)
	
    End Sub
	
	''' <summary>
	''' The single key column, Num_stp; GetDeleteCommand and LoadByPrimaryKey both rely on the base
	''' building its WHERE text from this list.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		Return New String() {_ServicosTipologiaProducao.ColumnNames.Num_stp}
	
	End Function
	
	''' <summary>
	''' The identity column is the same Num_stp that the insert leaves out of its column list and
	''' reads back through SCOPE_IDENTITY().
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
	
		Return _ServicosTipologiaProducao.ColumnNames.Num_stp
	
	End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and then stepping forward. An Index of 0
    ''' or below stays at the rewound position. Index 2 takes two steps, landing on the third row.
    ''' An Index at or above RowCount takes one step per row after the first: with RowCount 3 and
    ''' Index 5 it steps twice.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)
        Dim i As Int32
        ' With an empty set, RowCount is 0, so an Index of 0 takes this branch. The loop runs from
        ' 0 To -2 and does nothing, leaving the cursor where Rewind put it.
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

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The first read creates the proxy and registers it with the Query through SetJoins, once
    ''' only, so joins added later through this proxy reach the query that is already registered.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins

        End Get
    End Property

    ''' <summary>
    ''' Validation entry point shared by AddNew, Insert and Alter. At present it runs only the
    ''' not-null check, and any exception is rethrown unchanged to the caller.
    ''' </summary>
    Private Sub ValidaDados(ByVal objServicosTipologiaProducaoInfo As ServicosTipologiaProducaoInfo)
        Try

            ValidaDadosNotNull(objServicosTipologiaProducaoInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_stp As Int32)

    End Sub


    ''' <summary>
    ''' Collects the name of each required field that is Nothing: Obra_stp, CodTipProd_stp, Item_stp
    ''' and Serv_stp. Empresa_stp, Prod_stp and Contrato_stp are not checked here. All the missing
    ''' names are reported in one exception rather than failing on the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objServicosTipologiaProducaoInfo As ServicosTipologiaProducaoInfo)
        Dim sCampos As String = ""
        Try

            If objServicosTipologiaProducaoInfo.Obra_stp Is Nothing Then
                sCampos = sCampos + "Obra_stp,"
            End If
            If objServicosTipologiaProducaoInfo.CodTipProd_stp Is Nothing Then
                sCampos = sCampos + "CodTipProd_stp,"
            End If
            If objServicosTipologiaProducaoInfo.Item_stp Is Nothing Then
                sCampos = sCampos + "Item_stp,"
            End If
            If objServicosTipologiaProducaoInfo.Serv_stp Is Nothing Then
                sCampos = sCampos + "Serv_stp,"
            End If

            ' Example: with Obra_stp and Serv_stp both Nothing, sCampos is "Obra_stp,Serv_stp,"
            ' with the trailing comma kept. That string goes to ExceptionValoresInvalidos as its
            ' second argument, with an empty first argument.
            If sCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", sCampos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Upsert into the loaded rows. After validation, if rows are loaded it looks for the info's
    ''' key with FindByPrimaryKey, and adds a new row only when the view ends at EOF. Otherwise the
    ''' row it found is overwritten. Seven columns are then copied across; Num_stp is not, because
    ''' it is the identity value.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objServicosTipologiaProducaoInfo As ServicosTipologiaProducaoInfo)
        Try
            ValidaDados(objServicosTipologiaProducaoInfo)
            ' RowCount is an Int32 used as a Boolean: any nonzero count counts as True, and 0
            ' skips the search and goes straight to MyBase.AddNew.
            If Me.RowCount Then
                Me.FindByPrimaryKey(objServicosTipologiaProducaoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' These assignments go to whichever row is current: the new row, or the row found by
            ' key. If FindByPrimaryKey leaves a match current, the stored values are replaced.
            Me.Obra_stp = objServicosTipologiaProducaoInfo.Obra_stp
					
            Me.Empresa_stp = objServicosTipologiaProducaoInfo.Empresa_stp
					
            Me.CodTipProd_stp = objServicosTipologiaProducaoInfo.CodTipProd_stp
					
            Me.Item_stp = objServicosTipologiaProducaoInfo.Item_stp
					
            Me.Serv_stp = objServicosTipologiaProducaoInfo.Serv_stp
					
            Me.Prod_stp = objServicosTipologiaProducaoInfo.Prod_stp
					
            Me.Contrato_stp = objServicosTipologiaProducaoInfo.Contrato_stp
					
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then passes the info to the base Insert typed as Info. The Int32 returned is
    ''' whatever Num_stp the info holds once MyBase.Insert returns.
    ''' </summary>
    Public Function Insert(ByVal objServicosTipologiaProducaoInfo As ServicosTipologiaProducaoInfo) As Int32
        Try

            ValidaDados(objServicosTipologiaProducaoInfo)
            MyBase.Insert(CType(objServicosTipologiaProducaoInfo, Info))
            
            ' Read from the info object, not from this entity's rows, so the result depends on the
            ' base Insert writing the new key back into the info.
            Return objServicosTipologiaProducaoInfo.Num_stp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates with the same required-field rule as Insert, then hands the info to the base Alter
    ''' typed as Info.
    ''' </summary>
    Public Sub Alter(ByVal objServicosTipologiaProducaoInfo As ServicosTipologiaProducaoInfo)
        Try

            ValidaDados(objServicosTipologiaProducaoInfo)
            MyBase.Alter(CType(objServicosTipologiaProducaoInfo, Info))

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload: wraps the key in an info whose other fields are left unset and
    ''' delegates to Delete(info), so both paths share one deletion routine.
    ''' </summary>
    Public Sub Delete(ByVal Num_stp As Int32)
        Try
    
            ValidaDELETE(Num_stp)
            Dim objServicosTipologiaProducaoInfo As ServicosTipologiaProducaoInfo = New ServicosTipologiaProducaoInfo()
            objServicosTipologiaProducaoInfo.Num_stp = Num_stp
            Me.Delete(objServicosTipologiaProducaoInfo)
        
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class and then, if rows are loaded, removes the row with the same
    ''' key from the loaded view, saving and restoring the caller's position and filter around the
    ''' search.
    ''' </summary>
    Public Sub Delete(ByVal objServicosTipologiaProducaoInfo As ServicosTipologiaProducaoInfo)
	Dim objServicosTipologiaProducao As ServicosTipologiaProducao = New ServicosTipologiaProducao()
        Try

            ValidaDELETE(objServicosTipologiaProducaoInfo.Num_stp)
            MyBase.Delete(CType(objServicosTipologiaProducaoInfo,Info))
            ' Int32 used as a Boolean again: with no loaded rows there is nothing to remove
            ' locally, and the position save and restore is skipped.
            If (Me.RowCount) Then
                ' The search below moves the cursor and may change the filter, so both are saved
                ' first and restored by RestaurarPosicaoFiltro at the end.
                Me.ArmazenarPosicaoEFiltro()
                ' A separate info carrying only Num_stp, so the lookup matches on the key alone.
                Dim objFind As ServicosTipologiaProducaoInfo = New ServicosTipologiaProducaoInfo()
                objFind.Num_stp = objServicosTipologiaProducaoInfo.Num_stp

                Me.FindByPrimaryKey(objFind)
                If Me.DefaultView.EOF = False Then
                    ' Deletes only the current row, then accepts that change for the current row
                    ' alone, so other pending edits in the set are left as they are.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a matching row was found, putting the cursor and filter back
                ' as they were before this method moved them.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Snapshot of the current row into a new info object, including Num_stp, which AddNew does not
    ''' copy in the other direction.
    ''' </summary>
    Public Function GetInfoData() As ServicosTipologiaProducaoInfo
        Dim objServicosTipologiaProducaoInfo As ServicosTipologiaProducaoInfo = New ServicosTipologiaProducaoInfo()
        
        ' A blank info comes back when the view is at BOF or EOF, that is, when there is no
        ' current row. Otherwise the current row's values are copied.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objServicosTipologiaProducaoInfo.Num_stp = Me.Num_stp
            objServicosTipologiaProducaoInfo.Obra_stp = Me.Obra_stp
            objServicosTipologiaProducaoInfo.Empresa_stp = Me.Empresa_stp
            objServicosTipologiaProducaoInfo.CodTipProd_stp = Me.CodTipProd_stp
            objServicosTipologiaProducaoInfo.Item_stp = Me.Item_stp
            objServicosTipologiaProducaoInfo.Serv_stp = Me.Serv_stp
            objServicosTipologiaProducaoInfo.Prod_stp = Me.Prod_stp
            objServicosTipologiaProducaoInfo.Contrato_stp = Me.Contrato_stp
        End If
        Return objServicosTipologiaProducaoInfo
    End Function
#Region "Parameters"
	''' <summary>
	''' Templates for the command parameters. Each name is the column name prefixed with an at sign,
	''' which GetInsertCommand strips to rebuild the column names. Size is 0 for the integer types
	''' and the declared length for VarChar.
	''' </summary>
	<ComVisible(False)> Public Class Parameters
	
        ''' <summary>
        ''' Every read calls CriaADODBAParameter again rather than returning a stored object, so
        ''' each caller receives its own parameter.
        ''' </summary>
        Public Shared ReadOnly Property Num_stp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_stp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_stp As UAUADODB.Parameter
            Get
                ' The VarChar lengths are 5 for Obra_stp, 30 for CodTipProd_stp, 50 for Item_stp
                ' and 10 for Serv_stp.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_stp", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_stp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_stp", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodTipProd_stp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodTipProd_stp", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Item_stp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_stp", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_stp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Serv_stp", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_stp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_stp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_stp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_stp", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

	End Class
#End Region	

	
    ''' <summary>
    ''' Wrapper over one JoinParameter obtained from JoinsProxy. Its column properties add or reuse
    ''' join conditions keyed by column name in the JoinParameter's JoinConditions dictionary, and
    ''' cache them per wrapper.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

#Region "TearOff's"
        ''' <summary>
        ''' Condition factory: for each column it returns the condition already stored under that
        ''' column name, or creates an equality condition tagged with the table name and adds it. So
        ''' repeated reads never duplicate a key.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
	
	        Public ReadOnly Property Num_stp() As JoinCondition
		        Get
                    ' The dictionary lives on the JoinParameter rather than on this wrapper, so a
                    ' condition added through one JoinClause is found again through any later
                    ' wrapper for the same alias.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_stp) Then
                        Return _clause.JoinConditions(ColumnNames.Num_stp)
                    Else
                        ' The empty string, False and Nothing fill the remaining constructor slots
                        ' unchanged for every column; only the column name and parameter template
                        ' differ.
                        Dim joincon As JoinCondition = New JoinCondition(ColumnNames.Num_stp, Parameters.Num_stp, "", WhereParameter.Operand.Equal, False, Nothing, "ServicosTipologiaProducao")
                        _clause.AddJoinCondition(joincon)
                        Return joincon
                    End If
                End Get
            End Property

            Public ReadOnly Property Obra_stp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_stp) Then
                        Return _clause.JoinConditions(ColumnNames.Obra_stp)
                    Else
                        Dim joincon As JoinCondition = New JoinCondition(ColumnNames.Obra_stp, Parameters.Obra_stp, "", WhereParameter.Operand.Equal, False, Nothing, "ServicosTipologiaProducao")
                        _clause.AddJoinCondition(joincon)
                        Return joincon
                    End If
                End Get
            End Property

            Public ReadOnly Property Empresa_stp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_stp) Then
                        Return _clause.JoinConditions(ColumnNames.Empresa_stp)
                    Else
                        Dim joincon As JoinCondition = New JoinCondition(ColumnNames.Empresa_stp, Parameters.Empresa_stp, "", WhereParameter.Operand.Equal, False, Nothing, "ServicosTipologiaProducao")
                        _clause.AddJoinCondition(joincon)
                        Return joincon
                    End If
                End Get
            End Property

            Public ReadOnly Property CodTipProd_stp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodTipProd_stp) Then
                        Return _clause.JoinConditions(ColumnNames.CodTipProd_stp)
                    Else
                        Dim joincon As JoinCondition = New JoinCondition(ColumnNames.CodTipProd_stp, Parameters.CodTipProd_stp, "", WhereParameter.Operand.Equal, False, Nothing, "ServicosTipologiaProducao")
                        _clause.AddJoinCondition(joincon)
                        Return joincon
                    End If
                End Get
            End Property

            Public ReadOnly Property Item_stp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Item_stp) Then
                        Return _clause.JoinConditions(ColumnNames.Item_stp)
                    Else
                        Dim joincon As JoinCondition = New JoinCondition(ColumnNames.Item_stp, Parameters.Item_stp, "", WhereParameter.Operand.Equal, False, Nothing, "ServicosTipologiaProducao")
                        _clause.AddJoinCondition(joincon)
                        Return joincon
                    End If
                End Get
            End Property

            Public ReadOnly Property Serv_stp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Serv_stp) Then
                        Return _clause.JoinConditions(ColumnNames.Serv_stp)
                    Else
                        Dim joincon As JoinCondition = New JoinCondition(ColumnNames.Serv_stp, Parameters.Serv_stp, "", WhereParameter.Operand.Equal, False, Nothing, "ServicosTipologiaProducao")
                        _clause.AddJoinCondition(joincon)
                        Return joincon
                    End If
                End Get
            End Property

            Public ReadOnly Property Prod_stp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_stp) Then
                        Return _clause.JoinConditions(ColumnNames.Prod_stp)
                    Else
                        Dim joincon As JoinCondition = New JoinCondition(ColumnNames.Prod_stp, Parameters.Prod_stp, "", WhereParameter.Operand.Equal, False, Nothing, "ServicosTipologiaProducao")
                        _clause.AddJoinCondition(joincon)
                        Return joincon
                    End If
                End Get
            End Property

            Public ReadOnly Property Contrato_stp() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_stp) Then
                        Return _clause.JoinConditions(ColumnNames.Contrato_stp)
                    Else
                        Dim joincon As JoinCondition = New JoinCondition(ColumnNames.Contrato_stp, Parameters.Contrato_stp, "", WhereParameter.Operand.Equal, False, Nothing, "ServicosTipologiaProducao")
                        _clause.AddJoinCondition(joincon)
                        Return joincon
                    End If
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Created once per JoinClause and bound to the same JoinParameter, so both this tear-off
        ''' and the cached properties below look in one conditions dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get

                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter
#End Region

        ''' <summary>
        ''' Adds a column from the joined table to the result columns, using the JoinParameter
        ''' methods; ClearResultColumn removes all of them.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears the dictionary and every cached condition together. Clearing only the dictionary
        ''' would leave cached properties returning conditions the join no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_stp_J = Nothing
            Me._Obra_stp_J = Nothing
            Me._Empresa_stp_J = Nothing
            Me._CodTipProd_stp_J = Nothing
            Me._Item_stp_J = Nothing
            Me._Serv_stp_J = Nothing
            Me._Prod_stp_J = Nothing
            Me._Contrato_stp_J = Nothing
        End Sub
        ''' <summary>
        ''' Lets a condition compare against a column of another joined table or of the base table.
        ''' The dictionary key identifies the source, and an existing condition under that key is
        ''' returned instead of a second one being added. In that case the Operand argument is
        ''' ignored.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause,ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim key As String
            ' With no source clause the key is the bare column, for example "@Obra_stp" becomes
            ' "Obra_stp". With a source whose alias is "T1" it becomes "[T1].[Obra_stp]".
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim joincon As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                joincon = Me._joinparameter.JoinConditions(key)
            Else
                ' Unlike the tear-off conditions, no table name is passed, and the key, which may
                ' be alias-qualified, is used as the column.
                joincon = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincon)
            End If
            
            Return joincon
        End Function

        ''' <summary>
        ''' The first read fetches or creates the condition through TearOff; later reads on this
        ''' wrapper return the cached object.
        ''' </summary>
        Public ReadOnly Property Num_stp() As JoinCondition
            Get
                If _Num_stp_J Is Nothing Then
                    _Num_stp_J = TearOff.Num_stp
                End If

                Return _Num_stp_J
            End Get
        End Property

        Public ReadOnly Property Obra_stp() As JoinCondition
            Get
                If _Obra_stp_J Is Nothing Then
                    _Obra_stp_J = TearOff.Obra_stp
                End If

                Return _Obra_stp_J
            End Get
        End Property

        Public ReadOnly Property Empresa_stp() As JoinCondition
            Get
                If _Empresa_stp_J Is Nothing Then
                    _Empresa_stp_J = TearOff.Empresa_stp
                End If

                Return _Empresa_stp_J
            End Get
        End Property

        Public ReadOnly Property CodTipProd_stp() As JoinCondition
            Get
                If _CodTipProd_stp_J Is Nothing Then
                    _CodTipProd_stp_J = TearOff.CodTipProd_stp
                End If

                Return _CodTipProd_stp_J
            End Get
        End Property

        Public ReadOnly Property Item_stp() As JoinCondition
            Get
                If _Item_stp_J Is Nothing Then
                    _Item_stp_J = TearOff.Item_stp
                End If

                Return _Item_stp_J
            End Get
        End Property

        Public ReadOnly Property Serv_stp() As JoinCondition
            Get
                If _Serv_stp_J Is Nothing Then
                    _Serv_stp_J = TearOff.Serv_stp
                End If

                Return _Serv_stp_J
            End Get
        End Property

        Public ReadOnly Property Prod_stp() As JoinCondition
            Get
                If _Prod_stp_J Is Nothing Then
                    _Prod_stp_J = TearOff.Prod_stp
                End If

                Return _Prod_stp_J
            End Get
        End Property

        Public ReadOnly Property Contrato_stp() As JoinCondition
            Get
                If _Contrato_stp_J Is Nothing Then
                    _Contrato_stp_J = TearOff.Contrato_stp
                End If

                Return _Contrato_stp_J
            End Get
        End Property


        ''' <summary>
        ''' Per-wrapper caches. JoinsProxy builds a new JoinClause on each lookup, so these start
        ''' empty every time, and the dictionary lookup in the tear-off is what keeps conditions
        ''' unique.
        ''' </summary>
        Private _Num_stp_J As JoinCondition = Nothing
        Private _Obra_stp_J As JoinCondition = Nothing
        Private _Empresa_stp_J As JoinCondition = Nothing
        Private _CodTipProd_stp_J As JoinCondition = Nothing
        Private _Item_stp_J As JoinCondition = Nothing
        Private _Serv_stp_J As JoinCondition = Nothing
        Private _Prod_stp_J As JoinCondition = Nothing
        Private _Contrato_stp_J As JoinCondition = Nothing

        ''' <summary>
        ''' The JoinParameter is the shared state; this wrapper adds only typed access and caches to
        ''' it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        Private _joinparameter As JoinParameter

    End Class
#Region "JoinsProxy"
    ''' <summary>
    ''' Join list registered with the Query by the Joins property; its indexer wraps each stored
    ''' join in this table's typed JoinClause.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter
	
        ''' <summary>
        ''' Returns Nothing when the alias is not present, so callers must check for Nothing before
        ''' reading column conditions.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    ' A new wrapper on every call: state held on the JoinParameter persists, while
                    ' the wrapper's caches do not.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
	
    End Class
#End Region 

#Region "ColumnNames"
	''' <summary>
	''' Column-name constants used by the where, aggregate and join builders, the key methods and
	''' the property accessors. Each value equals its parameter name without the at sign.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
		
		Public Const Num_stp As String = "Num_stp"
		Public Const Obra_stp As String = "Obra_stp"
		Public Const Empresa_stp As String = "Empresa_stp"
		Public Const CodTipProd_stp As String = "CodTipProd_stp"
		Public Const Item_stp As String = "Item_stp"
		Public Const Serv_stp As String = "Serv_stp"
		Public Const Prod_stp As String = "Prod_stp"
		Public Const Contrato_stp As String = "Contrato_stp"
		
	End Class
	
	''' <summary>
	''' ComClass counterpart of ColumnNames: the same eight strings as read-only instance
	''' properties, reached through ColumnNamesCOM.
	''' </summary>
	<ComClass()> Public Class ServicosTipologiaProducaoColumnNames
			
		public Readonly Property Num_stp() As String 		
		Get
			Return "Num_stp"
		End Get		
		End Property
					
		public Readonly Property Obra_stp() As String 		
		Get
			Return "Obra_stp"
		End Get		
		End Property
					
		public Readonly Property Empresa_stp() As String 		
		Get
			Return "Empresa_stp"
		End Get		
		End Property
					
		public Readonly Property CodTipProd_stp() As String 		
		Get
			Return "CodTipProd_stp"
		End Get		
		End Property
					
		public Readonly Property Item_stp() As String 		
		Get
			Return "Item_stp"
		End Get		
		End Property
					
		public Readonly Property Serv_stp() As String 		
		Get
			Return "Serv_stp"
		End Get		
		End Property
					
		public Readonly Property Prod_stp() As String 		
		Get
			Return "Prod_stp"
		End Get		
		End Property
					
		public Readonly Property Contrato_stp() As String 		
		Get
			Return "Contrato_stp"
		End Get		
		End Property

	End Class 
#End Region	

#Region "Properties"
	''' <summary>
	''' The typed accessors pass this entity's MyFields slot and the column name to the base
	''' GetField, then read or write through the base typed getters and setters.
	''' </summary>
	Public Overridable Property Num_stp As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_stp, ColumnNames.Num_stp))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Num_stp, ColumnNames.Num_stp), Value)
		End Set
	End Property

    Public Overridable Property Obra_stp As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_stp, ColumnNames.Obra_stp))
        End Get
        Set(ByVal Value As [String])
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_stp, ColumnNames.Obra_stp), Value)
        End Set
    End Property

    Public Overridable Property Empresa_stp As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_stp, ColumnNames.Empresa_stp))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_stp, ColumnNames.Empresa_stp), Value)
        End Set
    End Property

    Public Overridable Property CodTipProd_stp As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodTipProd_stp, ColumnNames.CodTipProd_stp))
        End Get
        Set(ByVal Value As [String])
            MyBase.SetString(MyBase.GetField(Me.fields.CodTipProd_stp, ColumnNames.CodTipProd_stp), Value)
        End Set
    End Property

    Public Overridable Property Item_stp As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Item_stp, ColumnNames.Item_stp))
        End Get
        Set(ByVal Value As [String])
            MyBase.SetString(MyBase.GetField(Me.fields.Item_stp, ColumnNames.Item_stp), Value)
        End Set
    End Property

    Public Overridable Property Serv_stp As [String]
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Serv_stp, ColumnNames.Serv_stp))
        End Get
        Set(ByVal Value As [String])
            MyBase.SetString(MyBase.GetField(Me.fields.Serv_stp, ColumnNames.Serv_stp), Value)
        End Set
    End Property

    Public Overridable Property Prod_stp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Prod_stp, ColumnNames.Prod_stp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Prod_stp, ColumnNames.Prod_stp), Value)
        End Set
    End Property

    Public Overridable Property Contrato_stp As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Contrato_stp, ColumnNames.Contrato_stp))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Contrato_stp, ColumnNames.Contrato_stp), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the column: a null column reads as String.Empty, and assigning String.Empty
    ''' stores null. Other text is converted by SetIntegerAsString and written through the typed
    ''' Num_stp property.
    ''' </summary>
    Public Overridable Property s_Num_stp As String
        Get
            If Me.IsColumnNull(_ServicosTipologiaProducao.ColumnNames.Num_stp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_stp, ColumnNames.Num_stp))
            End If
        End Get
        Set(ByVal value As String)
            ' Empty and null are treated as one: there is no way to store an empty string through
            ' any s_ setter, because it becomes null.
            If String.Empty = value Then
                Me.SetColumnNull(_ServicosTipologiaProducao.ColumnNames.Num_stp)
            Else
                Me.Num_stp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns the same rule applies, so an empty Obra_stp assigned here is stored as null
    ''' rather than as an empty string.
    ''' </summary>
    Public Overridable Property s_Obra_stp As String
        Get
            If Me.IsColumnNull(_ServicosTipologiaProducao.ColumnNames.Obra_stp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_stp, ColumnNames.Obra_stp))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_ServicosTipologiaProducao.ColumnNames.Obra_stp)
            Else
                Me.Obra_stp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: assigning "3" converts through SetShortAsString and lands in Empresa_stp as an
    ''' Int16, while assigning "" makes the column null.
    ''' </summary>
    Public Overridable Property s_Empresa_stp As String
        Get
            If Me.IsColumnNull(_ServicosTipologiaProducao.ColumnNames.Empresa_stp) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_stp, ColumnNames.Empresa_stp))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_ServicosTipologiaProducao.ColumnNames.Empresa_stp)
            Else
                Me.Empresa_stp = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodTipProd_stp As String
        Get
            If Me.IsColumnNull(_ServicosTipologiaProducao.ColumnNames.CodTipProd_stp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodTipProd_stp, ColumnNames.CodTipProd_stp))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_ServicosTipologiaProducao.ColumnNames.CodTipProd_stp)
            Else
                Me.CodTipProd_stp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_stp As String
        Get
            If Me.IsColumnNull(_ServicosTipologiaProducao.ColumnNames.Item_stp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Item_stp, ColumnNames.Item_stp))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_ServicosTipologiaProducao.ColumnNames.Item_stp)
            Else
                Me.Item_stp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Serv_stp As String
        Get
            If Me.IsColumnNull(_ServicosTipologiaProducao.ColumnNames.Serv_stp) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Serv_stp, ColumnNames.Serv_stp))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_ServicosTipologiaProducao.ColumnNames.Serv_stp)
            Else
                Me.Serv_stp = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null and empty pairing for Prod_stp: a null column reads back as "", and "" written
    ''' here makes it null again.
    ''' </summary>
    Public Overridable Property s_Prod_stp As String
        Get
            If Me.IsColumnNull(_ServicosTipologiaProducao.ColumnNames.Prod_stp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Prod_stp, ColumnNames.Prod_stp))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_ServicosTipologiaProducao.ColumnNames.Prod_stp)
            Else
                Me.Prod_stp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_stp As String
        Get
            If Me.IsColumnNull(_ServicosTipologiaProducao.ColumnNames.Contrato_stp) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Contrato_stp, ColumnNames.Contrato_stp))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull(_ServicosTipologiaProducao.ColumnNames.Contrato_stp)
            Else
                Me.Contrato_stp = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property


#End Region

	''' <summary>
	''' Holds one ADO Field reference per column; the property accessors pass these slots to
	''' GetField with the column name.
	''' </summary>
	Private class MyFields
		Public Property Num_stp As UAUADODB.Field
		Public Property Obra_stp As UAUADODB.Field
		Public Property Empresa_stp As UAUADODB.Field
		Public Property CodTipProd_stp As UAUADODB.Field
		Public Property Item_stp As UAUADODB.Field
		Public Property Serv_stp As UAUADODB.Field
		Public Property Prod_stp As UAUADODB.Field
		Public Property Contrato_stp As UAUADODB.Field
	End Class

    ''' <summary>
    ''' A single instance per entity, created with the entity, so every accessor uses the same
    ''' slots.
    ''' </summary>
    Private fields As MyFields = New MyFields()
	
	''' <summary>
	''' Passes straight through to the base AddNew; the Info overload above is the one that
	''' validates and fills the row.
	''' </summary>
	Public overrides Sub AddNew()
		MyBase.AddNew()
	End sub 
	
    ''' <summary>
    ''' Loads every row of the table with no parameters, passing Nothing as the criteria. The result
    ''' is the base LoadFromSql's Boolean.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim criteria As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, criteria, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
		
    ''' <summary>
    ''' Loads the row for one key. It builds the parameter declarations from paramList, then SELECT
    ''' * with the WHERE text from GetWherePrimaryKey, and runs them through LoadFromSql with the
    ''' same parameter list.
    ''' </summary>
    Public Overridable Overloads Function LoadByPrimaryKey(ByVal Num_stp As Int32) As Boolean
	
        Dim paramList As ListDictionary = New ListDictionary()
        Dim w As [String] = ""
        paramList.Add(_ServicosTipologiaProducao.Parameters.Num_stp, Num_stp)

        Dim sqlCmd As [String] = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        ' w is still empty at this point, so this line ends the text at "WHERE " and the real
        ' condition is added later.
        sqlCmd &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & w
		
		' The WHERE text must be fetched before the LoadFromSql call below, which is where it is
		' appended to sqlCmd.
		w = MyBase.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(sqlCmd   + w, paramList, UAUADODB.CommandTypeEnum.adCmdText)
	
    End Function
	
    Private aqp As ServicosTipologiaProducaoColumnNames = Nothing
    ''' <summary>
    ''' Lazily creates one column-name object and returns the same instance on every later call.
    ''' </summary>
    public Function ColumnNamesCOM () As ServicosTipologiaProducaoColumnNames
		If aqp is Nothing Then
			aqp = New ServicosTipologiaProducaoColumnNames()
		End If
		Return aqp
	End function

End Class

#End If
