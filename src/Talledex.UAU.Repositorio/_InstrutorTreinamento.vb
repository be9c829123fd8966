' Maps the InstrutorTreinamento table onto a recordset-backed entity built on SqlClientEntity,
' with three key columns and three data columns. Query building goes through three lazily created
' helpers, Where, Aggregate and Joins. Each registers parameters or join conditions on the shared
' Me.Query when its properties are read, so reading a property is what adds it to the next query.
' Typed and string properties read and write the current row of the loaded data. AddNew, Insert,
' Alter and the Delete overloads move values between that row, InstrutorTreinamentoInfo objects
' and the base class. The Get*Command overrides build positional ADO commands from the Parameters
' class, whose fixed order decides the column order of each statement.
#Region "Imports"
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
#End Region

''' <summary>
''' Declared MustInherit, so only a derived class can be created. QuerySource is fixed to the table
''' name in the constructor and feeds every SQL string built below.
''' </summary>
Public MustInherit Class _InstrutorTreinamento
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Every typed and string property hands its slot to
    ''' GetField together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields

    Public Sub New()
        ' Every generated statement (INSERT, DELETE, SELECT) and every where parameter takes its
        ' table name from QuerySource, so this value must match the database table.
        Me.QuerySource = "InstrutorTreinamento"
    End Sub

    ''' <summary>
    ''' Plain pass-through to the base AddNew. The overload further down that takes an
    ''' InstrutorTreinamentoInfo adds find-or-create behavior on top.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality where parameters for this entity. Its column properties cache one parameter
    ''' per column, while TearOff creates and registers a fresh parameter on every read.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off helper is created once per WhereClause and keeps a back reference
                ' to it, so it can reach the entity's query.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Each read creates a new Equal parameter and adds it to the entity's query under
            ''' QuerySource. Reading it twice therefore adds two conditions on Emp_InstTr.
            ''' </summary>
            Public ReadOnly Property Emp_InstTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_InstTr, Parameters.Emp_InstTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSol_InstTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSol_InstTr, Parameters.NumSol_InstTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_InstTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_InstTr, Parameters.CodPes_InstTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CargaHor_InstTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CargaHor_InstTr, Parameters.CargaHor_InstTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The column name contains a non-ASCII character. It is passed through unchanged from
            ''' ColumnNames and Parameters, so both must spell it identically.
            ''' </summary>
            Public ReadOnly Property Observação_InstTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Observação_InstTr, Parameters.Observação_InstTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_InstTr() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_InstTr, Parameters.Anexos_InstTr, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
    
        ''' <summary>
        ''' The first read goes through TearOff and registers the parameter. Later reads return the
        ''' cached one without adding anything to the query, until WhereClauseReset clears the
        ''' cache.
        ''' </summary>
        Public ReadOnly Property Emp_InstTr() As WhereParameter 
            Get
                If _Emp_InstTr_W Is Nothing Then
                    _Emp_InstTr_W = TearOff.Emp_InstTr
                End If
                Return _Emp_InstTr_W
            End Get
        End Property

        Public ReadOnly Property NumSol_InstTr() As WhereParameter 
            Get
                If _NumSol_InstTr_W Is Nothing Then
                    _NumSol_InstTr_W = TearOff.NumSol_InstTr
                End If
                Return _NumSol_InstTr_W
            End Get
        End Property

        Public ReadOnly Property CodPes_InstTr() As WhereParameter 
            Get
                If _CodPes_InstTr_W Is Nothing Then
                    _CodPes_InstTr_W = TearOff.CodPes_InstTr
                End If
                Return _CodPes_InstTr_W
            End Get
        End Property

        Public ReadOnly Property CargaHor_InstTr() As WhereParameter 
            Get
                If _CargaHor_InstTr_W Is Nothing Then
                    _CargaHor_InstTr_W = TearOff.CargaHor_InstTr
                End If
                Return _CargaHor_InstTr_W
            End Get
        End Property

        Public ReadOnly Property Observação_InstTr() As WhereParameter 
            Get
                If _Observação_InstTr_W Is Nothing Then
                    _Observação_InstTr_W = TearOff.Observação_InstTr
                End If
                Return _Observação_InstTr_W
            End Get
        End Property

        Public ReadOnly Property Anexos_InstTr() As WhereParameter 
            Get
                If _Anexos_InstTr_W Is Nothing Then
                    _Anexos_InstTr_W = TearOff.Anexos_InstTr
                End If
                Return _Anexos_InstTr_W
            End Get
        End Property

        Private _Emp_InstTr_W As WhereParameter = Nothing
        Private _NumSol_InstTr_W As WhereParameter = Nothing
        Private _CodPes_InstTr_W As WhereParameter = Nothing
        Private _CargaHor_InstTr_W As WhereParameter = Nothing
        Private _Observação_InstTr_W As WhereParameter = Nothing
        Private _Anexos_InstTr_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed together. Clearing only the cache would leave the old conditions
        ''' in the query. Flushing only the query would leave cached parameters that the next
        ''' property read returns without registering them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Emp_InstTr_W = Nothing
            _NumSol_InstTr_W = Nothing
            _CodPes_InstTr_W = Nothing
            _CargaHor_InstTr_W = Nothing
            _Observação_InstTr_W = Nothing
            _Anexos_InstTr_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause exists per entity, created on first use and kept afterwards, so its cached
    ''' parameters persist across queries until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
        
            Return _whereClause
        End Get
    End Property
    
    Dim _whereClause As WhereClause = Nothing
#End Region    

#Region "Aggregate Clause"
    ''' <summary>
    ''' Uses the same caching and tear-off scheme as WhereClause, but parameters are added with
    ''' AddAggregateParameter and carry no operand or table name.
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

                Return _tearOff
            End Get
        End Property

        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Emp_InstTr() As AggregateParameter
                Get
                    ' A new aggregate parameter for Emp_InstTr is created and added to the query
                    ' on every read of this tear-off property.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_InstTr, Parameters.Emp_InstTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSol_InstTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSol_InstTr, Parameters.NumSol_InstTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPes_InstTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_InstTr, Parameters.CodPes_InstTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CargaHor_InstTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CargaHor_InstTr, Parameters.CargaHor_InstTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Observação_InstTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observação_InstTr, Parameters.Observação_InstTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_InstTr() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_InstTr, Parameters.Anexos_InstTr)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    
        ''' <summary>
        ''' Cached after the first read, so repeated reads add the aggregate only once until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Emp_InstTr() As AggregateParameter 
            Get
                If _Emp_InstTr_W Is Nothing Then
                    _Emp_InstTr_W = TearOff.Emp_InstTr
                End If
                Return _Emp_InstTr_W
            End Get
        End Property

        Public ReadOnly Property NumSol_InstTr() As AggregateParameter 
            Get
                If _NumSol_InstTr_W Is Nothing Then
                    _NumSol_InstTr_W = TearOff.NumSol_InstTr
                End If
                Return _NumSol_InstTr_W
            End Get
        End Property

        Public ReadOnly Property CodPes_InstTr() As AggregateParameter 
            Get
                If _CodPes_InstTr_W Is Nothing Then
                    _CodPes_InstTr_W = TearOff.CodPes_InstTr
                End If
                Return _CodPes_InstTr_W
            End Get
        End Property

        Public ReadOnly Property CargaHor_InstTr() As AggregateParameter 
            Get
                If _CargaHor_InstTr_W Is Nothing Then
                    _CargaHor_InstTr_W = TearOff.CargaHor_InstTr
                End If
                Return _CargaHor_InstTr_W
            End Get
        End Property

        Public ReadOnly Property Observação_InstTr() As AggregateParameter 
            Get
                If _Observação_InstTr_W Is Nothing Then
                    _Observação_InstTr_W = TearOff.Observação_InstTr
                End If
                Return _Observação_InstTr_W
            End Get
        End Property

        Public ReadOnly Property Anexos_InstTr() As AggregateParameter 
            Get
                If _Anexos_InstTr_W Is Nothing Then
                    _Anexos_InstTr_W = TearOff.Anexos_InstTr
                End If
                Return _Anexos_InstTr_W
            End Get
        End Property

        Private _Emp_InstTr_W As AggregateParameter = Nothing
        Private _NumSol_InstTr_W As AggregateParameter = Nothing
        Private _CodPes_InstTr_W As AggregateParameter = Nothing
        Private _CargaHor_InstTr_W As AggregateParameter = Nothing
        Private _Observação_InstTr_W As AggregateParameter = Nothing
        Private _Anexos_InstTr_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Mirrors WhereClauseReset. It clears the six cached parameters and flushes the query's
        ''' aggregate list, so the cache and the query stay in step.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Emp_InstTr_W = Nothing
        _NumSol_InstTr_W = Nothing
        _CodPes_InstTr_W = Nothing
        _CargaHor_InstTr_W = Nothing
        _Observação_InstTr_W = Nothing
        _Anexos_InstTr_W = Nothing
                Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Created on first use and reused, like Where, so aggregate parameters cached in it outlive a
    ''' single query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
        
            Return _aggregateClause
        End Get
    End Property
    
    Dim _aggregateClause As AggregateClause = Nothing
#End Region    

    ''' <summary>
    ''' Builds a positional INSERT whose column list and ? placeholders both come from the
    ''' parameters CreateParameters appended, so that order decides which bound value lands in which
    ''' column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim strParam As StringBuilder = New StringBuilder
        Dim strValues As StringBuilder = New StringBuilder
        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)
         
        ' The @ is stripped from each parameter name to get the column. Example: the six
        ' parameters give
        ' [Emp_InstTr],[NumSol_InstTr],[CodPes_InstTr],[CargaHor_InstTr],[Observação_InstTr],[Anexos_InstTr],
        ' and six ? marks, each with a trailing comma.
        For Each parameter As UAUADODB.Parameter In cmd.Parameters 
            strParam.Append("[")
            strParam.Append(parameter.Name.Replace("@",""))
            strParam.Append("],")
            strValues.Append("?,")
        Next parameter
        
        ' ToString(0, Length - 1) drops the final comma. CreateParameters always appends six
        ' parameters, so neither builder is empty here. The result is INSERT INTO
        ' [InstrutorTreinamento] (...) VALUES (?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                             Me.QuerySource, _
                                             strParam.ToString(0, strParam.Length - 1), _
                                             strValues.ToString(0, strValues.Length - 1))
        
        Return cmd
        
    End Function	

    ''' <summary>
    ''' The update text comes from the base GetSQLUpdate, which receives the full six-parameter
    ''' collection in CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        
         Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
         cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
         CreateParameters(cmd)	
         cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)         
         Return cmd

    End Function	

    ''' <summary>
    ''' Only the three key parameters are appended, in the order Emp, NumSol, CodPes. The text
    ''' starts with what CriaDeclaracaoParametros produces for them, followed by a DELETE filtered
    ''' by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        
        Dim whereClausule As StringBuilder = New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        
        'Add primary key parameters   
        cmd.Parameters.Append(Parameters.Emp_InstTr)
        cmd.Parameters.Append(Parameters.NumSol_InstTr)
        cmd.Parameters.Append(Parameters.CodPes_InstTr)
 
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd) + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
         
        Return cmd

    End Function	

	''' <summary>
	''' Appends all six column parameters in a fixed order shared by the insert and update commands.
	''' Changing this order changes the INSERT column list and the positions of the values bound to
	''' it.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
        cmd.Parameters.Append(Parameters.Emp_InstTr)
        cmd.Parameters.Append(Parameters.NumSol_InstTr)
        cmd.Parameters.Append(Parameters.CodPes_InstTr)
        cmd.Parameters.Append(Parameters.CargaHor_InstTr)
        cmd.Parameters.Append(Parameters.Observação_InstTr)
        cmd.Parameters.Append(Parameters.Anexos_InstTr)
    End sub
    
	''' <summary>
	''' Names the three key columns as a fixed array. These are the same three columns bound by
	''' GetDeleteCommand and LoadByPrimaryKey, though listed here starting with CodPes_InstTr.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() { "CodPes_InstTr", "Emp_InstTr", "NumSol_InstTr" }
    End Function
    
    
#Region "Where Clause"
    ''' <summary>
    ''' Moves the cursor to the zero-based row Index, always starting again from the first row. An
    ''' Index of 0 or less stays on the first row. An Index of RowCount or more moves RowCount - 1
    ''' times, to the last row. For example, Index 3 rewinds and moves three times, landing on the
    ''' fourth row.
    ''' </summary>
    Public Sub [Item](ByVal Index As Integer)
        ' With an empty recordset, any Index of 0 or more lands here. The loop bound is then -2,
        ' so the loop runs no times and only Rewind happens.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            For Row As Integer = 0 To (Me.RowCount - 2)
                Me.MoveNext()
            Next
            Return
        End If
        If (Index <= 0) Then
            Me.Rewind()
            Return
        End If
        Me.Rewind()
        ' Index is below RowCount in this branch, so the Index moves never go past the last row.
        For Row As Integer = 0 To (Index - 1)
            Me.MoveNext()
        Next
    End Sub
#End Region

#Region "Strongly Typed ListParameters"
    ''' <summary>
    ''' JoinsProxy is created once and handed to Query.SetJoins on first read. Later reads return
    ''' the same proxy, so joins added through it stay attached to this entity's query.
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
    
    Private _joins As JoinsProxy = Nothing
 #End Region
   
    ''' <summary>
    ''' Called first by AddNew, Insert and Alter, so all three share one validation path. The bare
    ''' Throw rethrows without resetting the stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objInstrutorTreinamentoInfo As InstrutorTreinamentoInfo)

        Try
           ValidaDadosNotNull(objInstrutorTreinamentoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal CodPes_InstTr As Integer, ByVal Emp_InstTr As Short, ByVal NumSol_InstTr As Integer)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objInstrutorTreinamentoInfo As InstrutorTreinamentoInfo)
        Dim strMessage As String = ""

        Try
            If strMessage <> "" Then
                Throw New ExceptionValoresInvalidos("", strMessage)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Find-or-create: when rows are loaded, it first looks for the row with the Info's key and
    ''' edits that row in place if found. Only a miss or an empty recordset adds a new row. The six
    ''' column values are then written onto whichever row is current.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objInstrutorTreinamentoInfo As InstrutorTreinamentoInfo)

        Try
            'Valida os campos do objeto
            ValidaDados(objInstrutorTreinamentoInfo)

            'Verifica se o registro já existe no banco, Caso não exista, inclui um novo registro na tabela. 
            'Caso contrário, apenas edita o registro encontrado para a chave primária.
            If Me.RowCount <> 0 Then

                ' Moves the cursor within the loaded rows. The EOF test right after treats ending
                ' at EOF as not found.
                FindByPrimaryKey(objInstrutorTreinamentoInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                ' Nothing is loaded, so no search is possible and a new row is added.
                MyBase.AddNew()
            End If

            'Define os dados do objeto
            Me.Emp_InstTr = objInstrutorTreinamentoInfo.Emp_InstTr

            Me.NumSol_InstTr = objInstrutorTreinamentoInfo.NumSol_InstTr

            Me.CodPes_InstTr = objInstrutorTreinamentoInfo.CodPes_InstTr

            Me.CargaHor_InstTr = objInstrutorTreinamentoInfo.CargaHor_InstTr

            ' The two nullable columns are written as null rather than as a default value when the
            ' Info marks them null, so editing an existing row can clear them.
            If objInstrutorTreinamentoInfo.IsColumnNull(objInstrutorTreinamentoInfo.ColumnNames().Observação_InstTr) Then
                Me.SetColumnNull (objInstrutorTreinamentoInfo.ColumnNames().Observação_InstTr)
            Else
                Me.Observação_InstTr = objInstrutorTreinamentoInfo.Observação_InstTr
            End If

            If objInstrutorTreinamentoInfo.IsColumnNull(objInstrutorTreinamentoInfo.ColumnNames().Anexos_InstTr) Then
                Me.SetColumnNull (objInstrutorTreinamentoInfo.ColumnNames().Anexos_InstTr)
            Else
                Me.Anexos_InstTr = objInstrutorTreinamentoInfo.Anexos_InstTr
            End If

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Sub Insert(ByVal objInstrutorTreinamentoInfo As InstrutorTreinamentoInfo)

        Try
            ValidaDados(objInstrutorTreinamentoInfo)
            ' Validation runs before the Info is handed to the base Insert, so a validation
            ' exception means nothing was passed on.
            MyBase.Insert(CType(objInstrutorTreinamentoInfo, Info))

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Public Sub Alter(ByVal objInstrutorTreinamentoInfo As InstrutorTreinamentoInfo)

        Try
            ValidaDados(objInstrutorTreinamentoInfo)
            ' As with Insert, validation comes first and the Info reaches the base Alter only if
            ' it passes.
            MyBase.Alter(CType(objInstrutorTreinamentoInfo, Info))

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Key-only overload. It builds an Info holding just the three key values and calls the Info
    ''' overload, so both paths share the same database and in-memory deletion. Note the parameter
    ''' order: CodPes, Emp, NumSol.
    ''' </summary>
    Public Sub Delete(ByVal CodPes_InstTr As Integer, ByVal Emp_InstTr As Short, ByVal NumSol_InstTr As Integer)

        Try
            ValidaDELETE(CodPes_InstTr, Emp_InstTr, NumSol_InstTr)

            Dim objInstrutorTreinamentoInfo As InstrutorTreinamentoInfo = new InstrutorTreinamentoInfo

            objInstrutorTreinamentoInfo.Emp_InstTr = Emp_InstTr
            objInstrutorTreinamentoInfo.NumSol_InstTr = NumSol_InstTr
            objInstrutorTreinamentoInfo.CodPes_InstTr = CodPes_InstTr

            Delete(objInstrutorTreinamentoInfo)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base class first. Then, if rows are loaded, it removes the same row from
    ''' the in-memory view so the loaded data matches the table.
    ''' </summary>
    Public Sub Delete(ByVal objInstrutorTreinamentoInfo As InstrutorTreinamentoInfo)

        Dim objInstrutorTreinamento As InstrutorTreinamento = New InstrutorTreinamento

        Try
            ValidaDELETE(objInstrutorTreinamentoInfo.CodPes_InstTr, objInstrutorTreinamentoInfo.Emp_InstTr, objInstrutorTreinamentoInfo.NumSol_InstTr)

            MyBase.Delete(CType(objInstrutorTreinamentoInfo, Info))

            If Me.RowCount <> 0 Then
                ' The search below moves the cursor, so the current position and filter are saved
                ' first. They are restored after the search whether or not a row was found.
                ArmazenarPosicaoEFiltro()

                ' A separate Info carries only the three key values into FindByPrimaryKey.
                Dim objInstrutorTreinamentoInfo2 As InstrutorTreinamentoInfo = New InstrutorTreinamentoInfo

                objInstrutorTreinamentoInfo2.Emp_InstTr = objInstrutorTreinamentoInfo.Emp_InstTr
                objInstrutorTreinamentoInfo2.NumSol_InstTr = objInstrutorTreinamentoInfo.NumSol_InstTr
                objInstrutorTreinamentoInfo2.CodPes_InstTr = objInstrutorTreinamentoInfo.CodPes_InstTr

                FindByPrimaryKey(objInstrutorTreinamentoInfo2)

                ' When the key is not among the loaded rows, the view ends at EOF and nothing is
                ' removed locally.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' AcceptChanges is applied only to the current record, the one just deleted
                    ' from the view.
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw

        End Try

    End Sub





    ''' <summary>
    ''' Copies the current row into a new info object. The copy is skipped when EOF or BOF is true,
    ''' which means there is no current row. In that case the object comes back with its default values.
    ''' </summary>
    Public Function GetInfoData() As InstrutorTreinamentoInfo

        Dim objInstrutorTreinamentoInfo As InstrutorTreinamentoInfo = New InstrutorTreinamentoInfo

        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
             
            objInstrutorTreinamentoInfo.Emp_InstTr = Me.Emp_InstTr

            objInstrutorTreinamentoInfo.NumSol_InstTr = Me.NumSol_InstTr

            objInstrutorTreinamentoInfo.CodPes_InstTr = Me.CodPes_InstTr

            objInstrutorTreinamentoInfo.CargaHor_InstTr = Me.CargaHor_InstTr

            ' A null column leaves the Info's own default for Observação_InstTr. The key columns
            ' and CargaHor_InstTr are copied without a null check.
            If Not Me.IsColumnNull("Observação_InstTr") Then
                objInstrutorTreinamentoInfo.Observação_InstTr = Me.Observação_InstTr
            End If

            If Not Me.IsColumnNull("Anexos_InstTr") Then
                objInstrutorTreinamentoInfo.Anexos_InstTr = Me.Anexos_InstTr
            End If

        End If

        Return objInstrutorTreinamentoInfo

    End Function
    
    Public Function LoadAll() As Boolean
           Dim sqlParameters as System.Collections.Specialized.ListDictionary = Nothing
        ' Runs with no parameters and no brackets around the table name, and returns whatever
        ' LoadFromSql reports.
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, sqlParameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function
    
    ''' <summary>
    ''' Binds the three key values through a parameter dictionary, then builds the text in three
    ''' parts: the declarations from CriaDeclaracaoParametros, SELECT * FROM [InstrutorTreinamento]
    ''' WHERE, and the predicate from GetWherePrimaryKey.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(CodPes_InstTr As Integer, Emp_InstTr As Short, NumSol_InstTr As Integer) As Boolean
        Dim sqlParameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
        Dim sqlWhere As String = ""
        
        sqlParameters.Add(Parameters.Emp_InstTr, Emp_InstTr)
        
        sqlParameters.Add(Parameters.NumSol_InstTr, NumSol_InstTr)
        
        sqlParameters.Add(Parameters.CodPes_InstTr, CodPes_InstTr)

        Dim strsql As String = UAUADODBUtil.CriaDeclaracaoParametros(CType(sqlParameters,System.Collections.IDictionary))
         
        ' sqlWhere is still empty at this point, so this line ends with WHERE. The key predicate
        ' is appended two lines below.
        strsql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere

        sqlWhere = GetWherePrimaryKey( )
        
        strsql += sqlWhere
        
        Return Me.LoadFromSql(strsql, sqlParameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function


#Region "InstrutorTreinamentoColumnNames"
    Private _columnNames As InstrutorTreinamentoColumnNames = Nothing

    ''' <summary>
    ''' Lazily builds one InstrutorTreinamentoColumnNames per entity. Through a ComClass, it gives
    ''' COM clients the same names as the ColumnNames constants, since ColumnNames is marked
    ''' ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As InstrutorTreinamentoColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New InstrutorTreinamentoColumnNames()
        End If
        Return _columnNames
    End Function


    <ComClass()> Public Class InstrutorTreinamentoColumnNames

        Public ReadOnly Property Emp_InstTr() As String
            Get
                Return ColumnNames.Emp_InstTr
            End Get
        End Property

        Public ReadOnly Property NumSol_InstTr() As String
            Get
                Return ColumnNames.NumSol_InstTr
            End Get
        End Property

        Public ReadOnly Property CodPes_InstTr() As String
            Get
                Return ColumnNames.CodPes_InstTr
            End Get
        End Property

        Public ReadOnly Property CargaHor_InstTr() As String
            Get
                Return ColumnNames.CargaHor_InstTr
            End Get
        End Property

        Public ReadOnly Property Observação_InstTr() As String
            Get
                Return ColumnNames.Observação_InstTr
            End Get
        End Property

        Public ReadOnly Property Anexos_InstTr() As String
            Get
                Return ColumnNames.Anexos_InstTr
            End Get
        End Property

    End Class


#End Region	

#Region "Properties"

    Public Overridable Property Emp_InstTr() As Short
        Get
            Return Me.GetShort(Me.GetField(fields.Emp_InstTr, ColumnNames.Emp_InstTr))
        End Get
        Set(ByVal Value As Short)
            Me.SetShort(Me.GetField(fields.Emp_InstTr, ColumnNames.Emp_InstTr), Value)
        End Set
    End Property

    Public Overridable Property NumSol_InstTr() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.NumSol_InstTr, ColumnNames.NumSol_InstTr))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.NumSol_InstTr, ColumnNames.NumSol_InstTr), Value)
        End Set
    End Property

    Public Overridable Property CodPes_InstTr() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.CodPes_InstTr, ColumnNames.CodPes_InstTr))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.CodPes_InstTr, ColumnNames.CodPes_InstTr), Value)
        End Set
    End Property

    Public Overridable Property CargaHor_InstTr() As Integer
        Get
            Return Me.GetInteger(Me.GetField(fields.CargaHor_InstTr, ColumnNames.CargaHor_InstTr))
        End Get
        Set(ByVal Value As Integer)
            Me.SetInteger(Me.GetField(fields.CargaHor_InstTr, ColumnNames.CargaHor_InstTr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text column matching the VarChar 255 parameter. This getter and setter do no null check;
    ''' s_Observação_InstTr and IsColumnNull handle null.
    ''' </summary>
    Public Overridable Property Observação_InstTr() As String
        Get
            Return Me.GetString(Me.GetField(fields.Observação_InstTr, ColumnNames.Observação_InstTr))
        End Get
        Set(ByVal Value As String)
            Me.SetString(Me.GetField(fields.Observação_InstTr, ColumnNames.Observação_InstTr), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte-typed, matching the TinyInt parameter for Anexos_InstTr.
    ''' </summary>
    Public Overridable Property Anexos_InstTr() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Anexos_InstTr, ColumnNames.Anexos_InstTr))
        End Get
        Set(ByVal Value As Byte)
            Me.SetByte(Me.GetField(fields.Anexos_InstTr, ColumnNames.Anexos_InstTr), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' String view of Emp_InstTr. A null column reads as an empty string, and assigning an empty
    ''' string stores null, so the two map onto each other. Any other value goes through
    ''' SetShortAsString and is written through the typed property.
    ''' </summary>
    Public Overridable Property s_Emp_InstTr() As String
        Get
            If Me.IsColumnNull(ColumnNames.Emp_InstTr) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.Emp_InstTr, ColumnNames.Emp_InstTr))
            End If
        End Get
        Set
                            
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Emp_InstTr)
            Else
                Me.Emp_InstTr = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumSol_InstTr() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumSol_InstTr) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumSol_InstTr, ColumnNames.NumSol_InstTr))
            End If
        End Get
        Set
                            
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumSol_InstTr)
            Else
                Me.NumSol_InstTr = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPes_InstTr() As String
        Get
            If Me.IsColumnNull(ColumnNames.CodPes_InstTr) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.CodPes_InstTr, ColumnNames.CodPes_InstTr))
            End If
        End Get
        Set
                            
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodPes_InstTr)
            Else
                Me.CodPes_InstTr = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: assigning "40" passes it to SetIntegerAsString and stores the result in
    ''' CargaHor_InstTr. Assigning "" sets the column null, and reading the property back then gives
    ''' "".
    ''' </summary>
    Public Overridable Property s_CargaHor_InstTr() As String
        Get
            If Me.IsColumnNull(ColumnNames.CargaHor_InstTr) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.CargaHor_InstTr, ColumnNames.CargaHor_InstTr))
            End If
        End Get
        Set
                            
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CargaHor_InstTr)
            Else
                Me.CargaHor_InstTr = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Observação_InstTr() As String
        Get
            If Me.IsColumnNull(ColumnNames.Observação_InstTr) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Observação_InstTr, ColumnNames.Observação_InstTr))
            End If
        End Get
        Set
                            
            ' Only an exactly empty string means null; a string of spaces is stored as text. In
            ' VB, comparing with = treats Nothing as equal to an empty string, so assigning
            ' Nothing also stores null.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Observação_InstTr)
            Else
                Me.Observação_InstTr = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_InstTr() As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_InstTr) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.Anexos_InstTr, ColumnNames.Anexos_InstTr))
            End If
        End Get
        Set
                            
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Anexos_InstTr)
            Else
                Me.Anexos_InstTr = Me.SetByteAsString(Value)
            End If
        End Set
    End Property


#End Region  

#Region "Columns Struct"
''' <summary>
''' Column-name constants used as keys for where, aggregate and join parameters and for null checks.
''' They must equal the Parameters names without the @, since other code derives column names by
''' stripping it.
''' </summary>
<ComVisible(False)> Public Class ColumnNames

        Public Const Emp_InstTr As String = "Emp_InstTr"
        Public Const NumSol_InstTr As String = "NumSol_InstTr"
        Public Const CodPes_InstTr As String = "CodPes_InstTr"
        Public Const CargaHor_InstTr As String = "CargaHor_InstTr"
        Public Const Observação_InstTr As String = "Observação_InstTr"
        Public Const Anexos_InstTr As String = "Anexos_InstTr"

End Class
#End Region	

#Region "Private Methods "
    ''' <summary>
    ''' Plain holder of one Field reference per column with no logic of its own. The entity owns its
    ''' single instance in fields.
    ''' </summary>
    Private Class MyFields
                Private _Emp_InstTr As UAUADODB.Field

        Public Property Emp_InstTr() As UAUADODB.Field
            Get
                Return Me._Emp_InstTr
            End Get
            Set
                Me._Emp_InstTr = Value
            End Set
        End Property
                Private _NumSol_InstTr As UAUADODB.Field

        Public Property NumSol_InstTr() As UAUADODB.Field
            Get
                Return Me._NumSol_InstTr
            End Get
            Set
                Me._NumSol_InstTr = Value
            End Set
        End Property
                Private _CodPes_InstTr As UAUADODB.Field

        Public Property CodPes_InstTr() As UAUADODB.Field
            Get
                Return Me._CodPes_InstTr
            End Get
            Set
                Me._CodPes_InstTr = Value
            End Set
        End Property
                Private _CargaHor_InstTr As UAUADODB.Field

        Public Property CargaHor_InstTr() As UAUADODB.Field
            Get
                Return Me._CargaHor_InstTr
            End Get
            Set
                Me._CargaHor_InstTr = Value
            End Set
        End Property
                Private _Observação_InstTr As UAUADODB.Field

        Public Property Observação_InstTr() As UAUADODB.Field
            Get
                Return Me._Observação_InstTr
            End Get
            Set
                Me._Observação_InstTr = Value
            End Set
        End Property
                Private _Anexos_InstTr As UAUADODB.Field

        Public Property Anexos_InstTr() As UAUADODB.Field
            Get
                Return Me._Anexos_InstTr
            End Get
            Set
                Me._Anexos_InstTr = Value
            End Set
        End Property


    End Class

#End Region

#Region "Parameters"
    ' Parameters struct to create parameters to be passed on commands
    <ComVisible(False)> Public class Parameters
    
        ''' <summary>
        ''' Each read calls CriaADODBAParameter again, so every command or dictionary that uses
        ''' Parameters gets the result of a separate call. Size 0 is passed for the fixed-width
        ''' integer types.
        ''' </summary>
        Public Shared ReadOnly Property Emp_InstTr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Emp_InstTr", SqlDbType.SmallInt,0)
            End Get
        End Property

        Public Shared ReadOnly Property NumSol_InstTr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSol_InstTr", SqlDbType.Int,0)
            End Get
        End Property

        Public Shared ReadOnly Property CodPes_InstTr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodPes_InstTr", SqlDbType.Int,0)
            End Get
        End Property

        Public Shared ReadOnly Property CargaHor_InstTr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CargaHor_InstTr", SqlDbType.Int,0)
            End Get
        End Property

        Public Shared ReadOnly Property Observação_InstTr As Parameter
            Get
                ' The only sized parameter: VarChar with length 255 for the text column.
                Return UAUADODBUtil.CriaADODBAParameter("@Observação_InstTr", SqlDbType.VarChar,255)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_InstTr As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_InstTr", SqlDbType.TinyInt,0)
            End Get
        End Property


    End Class
    #End Region	

#Region "Join Classes"

	 ''' <summary>
	 ''' Wraps one JoinParameter from the joins list. Its column properties cache join conditions,
	 ''' while TearOff finds or creates them in the JoinParameter's JoinConditions dictionary, keyed
	 ''' by column name.
	 ''' </summary>
	 <ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is built on the wrapped JoinParameter, not on this clause, so
                    ' conditions it creates live in that JoinParameter.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns are stored on the wrapped JoinParameter, not on this wrapper, so they
        ''' survive when JoinsProxy hands out a new JoinClause for the same alias.
        ''' </summary>
        Public Overloads Sub AddResultColumn(Byval ColumnName As string)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Overloads Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears both the condition dictionary and the cached fields. Keeping the cache would hand
        ''' out conditions that are no longer in the dictionary.
        ''' </summary>
        Protected Overloads Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Emp_InstTr_J = Nothing
            Me._NumSol_InstTr_J = Nothing
            Me._CodPes_InstTr_J = Nothing
            Me._CargaHor_InstTr_J = Nothing
            Me._Observação_InstTr_J = Nothing
            Me._Anexos_InstTr_J = Nothing
        End Sub
        Public Overloads Function AddJoinCondition(ByVal FromJoinClause As JoinClause ,Byval ColumnParameter as Parameter,Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal)As JoinCondition

            Dim columnName As string
            ' Without a source clause, the key is the bare column name. With one, it is qualified
            ' by that clause's alias; for example, alias T and @CodPes_InstTr give
            ' [T].[CodPes_InstTr].
            If FromJoinClause is nothing then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
                
            Dim jcd As JoinCondition
            ' An existing condition with the same column name is returned instead of adding a
            ' second one. A new condition is created with the given operand.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                jcd = Me._joinparameter.JoinConditions(columnName)
            Else
                jcd = new JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jcd)
            End If
            Return jcd
        End Function


        ''' <summary>
        ''' Cached per JoinClause object. JoinsProxy.Item returns a new JoinClause on every access,
        ''' but TearOff's lookup by column name still finds the condition already stored in the
        ''' JoinParameter.
        ''' </summary>
        Public ReadOnly Property Emp_InstTr() As JoinCondition 
            Get
                If _Emp_InstTr_J Is Nothing Then
                    _Emp_InstTr_J = TearOff.Emp_InstTr
                End If
                Return _Emp_InstTr_J
            End Get
        End Property

        Public ReadOnly Property NumSol_InstTr() As JoinCondition 
            Get
                If _NumSol_InstTr_J Is Nothing Then
                    _NumSol_InstTr_J = TearOff.NumSol_InstTr
                End If
                Return _NumSol_InstTr_J
            End Get
        End Property

        Public ReadOnly Property CodPes_InstTr() As JoinCondition 
            Get
                If _CodPes_InstTr_J Is Nothing Then
                    _CodPes_InstTr_J = TearOff.CodPes_InstTr
                End If
                Return _CodPes_InstTr_J
            End Get
        End Property

        Public ReadOnly Property CargaHor_InstTr() As JoinCondition 
            Get
                If _CargaHor_InstTr_J Is Nothing Then
                    _CargaHor_InstTr_J = TearOff.CargaHor_InstTr
                End If
                Return _CargaHor_InstTr_J
            End Get
        End Property

        Public ReadOnly Property Observação_InstTr() As JoinCondition 
            Get
                If _Observação_InstTr_J Is Nothing Then
                    _Observação_InstTr_J = TearOff.Observação_InstTr
                End If
                Return _Observação_InstTr_J
            End Get
        End Property

        Public ReadOnly Property Anexos_InstTr() As JoinCondition 
            Get
                If _Anexos_InstTr_J Is Nothing Then
                    _Anexos_InstTr_J = TearOff.Anexos_InstTr
                End If
                Return _Anexos_InstTr_J
            End Get
        End Property


        Private _Emp_InstTr_J As JoinCondition = Nothing
        Private _NumSol_InstTr_J As JoinCondition = Nothing
        Private _CodPes_InstTr_J As JoinCondition = Nothing
        Private _CargaHor_InstTr_J As JoinCondition = Nothing
        Private _Observação_InstTr_J As JoinCondition = Nothing
        Private _Anexos_InstTr_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    
		''' <summary>
		''' Provides easy access to the JoinCondition for InstrutorTreinamento
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter
		
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
		    Public ReadOnly Property Emp_InstTr() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					' Unlike the where tear-off, this reuses an existing condition for the column
					' instead of adding a second one. Keys here are bare column names, so a
					' condition added through AddJoinCondition with a FromJoinClause, whose key is
					' alias-qualified, is not matched by this lookup.
					If ( Me._clause.JoinConditions.ContainsKey(ColumnNames.Emp_InstTr)) Then
						where = Me._clause.JoinConditions(ColumnNames.Emp_InstTr)
					Else
						' A new condition uses Equal and names InstrutorTreinamento as its table.
						where = New JoinCondition(ColumnNames.Emp_InstTr, Parameters.Emp_InstTr, "", WhereParameter.Operand.Equal, False, Nothing, "InstrutorTreinamento")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		    Public ReadOnly Property NumSol_InstTr() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If ( Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSol_InstTr)) Then
						where = Me._clause.JoinConditions(ColumnNames.NumSol_InstTr)
					Else
						where = New JoinCondition(ColumnNames.NumSol_InstTr, Parameters.NumSol_InstTr, "", WhereParameter.Operand.Equal, False, Nothing, "InstrutorTreinamento")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		    Public ReadOnly Property CodPes_InstTr() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If ( Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_InstTr)) Then
						where = Me._clause.JoinConditions(ColumnNames.CodPes_InstTr)
					Else
						where = New JoinCondition(ColumnNames.CodPes_InstTr, Parameters.CodPes_InstTr, "", WhereParameter.Operand.Equal, False, Nothing, "InstrutorTreinamento")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		    Public ReadOnly Property CargaHor_InstTr() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If ( Me._clause.JoinConditions.ContainsKey(ColumnNames.CargaHor_InstTr)) Then
						where = Me._clause.JoinConditions(ColumnNames.CargaHor_InstTr)
					Else
						where = New JoinCondition(ColumnNames.CargaHor_InstTr, Parameters.CargaHor_InstTr, "", WhereParameter.Operand.Equal, False, Nothing, "InstrutorTreinamento")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		    Public ReadOnly Property Observação_InstTr() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If ( Me._clause.JoinConditions.ContainsKey(ColumnNames.Observação_InstTr)) Then
						where = Me._clause.JoinConditions(ColumnNames.Observação_InstTr)
					Else
						where = New JoinCondition(ColumnNames.Observação_InstTr, Parameters.Observação_InstTr, "", WhereParameter.Operand.Equal, False, Nothing, "InstrutorTreinamento")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		    Public ReadOnly Property Anexos_InstTr() As JoinCondition
				Get
					Dim where As JoinCondition = Nothing
					If ( Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_InstTr)) Then
						where = Me._clause.JoinConditions(ColumnNames.Anexos_InstTr)
					Else
						where = New JoinCondition(ColumnNames.Anexos_InstTr, Parameters.Anexos_InstTr, "", WhereParameter.Operand.Equal, False, Nothing, "InstrutorTreinamento")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

		
			Private _clause as JoinParameter
		End Class

	End Class

    ''' <summary>
    ''' Utility Class contains at the end of the query construction the join clauses into the query source
    ''' </summary>
    <ComVisible(False)> _
	Public Class JoinsProxy 
		Inherits DynamicQuery.ListJoinsParameter
		
		''' <summary>
		''' Provides easy access to the JoinProxy class looking for a specif JoinClause
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias as string) As JoinClause
			Get
				' Returns Nothing for an unknown alias, so callers must check before using the
				' clause. For a known alias, a new JoinClause wraps the stored JoinParameter on
				' each access.
				Dim jcArguments As JoinClause
				
				If Me.Contains(JoinedAlias) Then
					jcArguments = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					jcArguments = Nothing
				End If
				Return jcArguments
			End Get
		End Property
    End Class
#End Region	

End Class
