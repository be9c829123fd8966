' Maps the CampanhaDescontoAliquotas table onto a recordset-backed entity. Typed properties read
' and write the current row, and the s_ string twins turn empty text into database nulls. Where
' and Aggregate hand out lazily built clause objects whose properties register parameters with the
' entity's Query on first read, and the matching reset methods must both drop those caches and
' flush the Query. Insert, update and delete commands are built from the Parameters templates,
' with Num_cda treated as the identity key: it is left out of the INSERT column list, bound last
' as an output parameter and used alone for DELETE. The Info-based AddNew, Insert, Alter and
' Delete run validation first and then hand off to the base class; Delete also removes the
' matching row from whatever is loaded.
Imports Talledex.UAU.DAL
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Collections.Specialized
Imports UAUADODB

''' <summary>
''' Per-instance state lives in the lazily built Where, Aggregate and Joins helpers, the MyFields
''' slots and the ColumnNamesCOM cache. No field here is Shared, so two instances never see each
''' other's conditions or caches.
''' </summary>
Public MustInherit Class _CampanhaDescontoAliquotas
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Kept out of COM. It groups equality conditions on the nine columns for the owning entity's
    ''' Query.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is kept so that every condition can be added to its Query under its
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built once per WhereClause on first use and reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, each read of a property here builds a new
        ''' Equal WhereParameter and adds it to the query. Reading TearOff.Tipo_cda twice therefore
        ''' adds two conditions on that column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' The same pattern holds for all nine properties: the column name comes from
            ''' ColumnNames, the parameter template from Parameters, and the operand is Equal.
            ''' </summary>
            Public ReadOnly Property Num_cda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_cda, Parameters.Num_cda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCd_cda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCd_cda, Parameters.NumCd_cda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_cda, Parameters.Tipo_cda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoObra_cda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoObra_cda, Parameters.TipoObra_cda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParcelaInicial_cda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ParcelaInicial_cda, Parameters.ParcelaInicial_cda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParcelaFinal_cda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ParcelaFinal_cda, Parameters.ParcelaFinal_cda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcDesconto_cda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcDesconto_cda, Parameters.PorcDesconto_cda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDesconto_cda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoDesconto_cda, Parameters.TipoDesconto_cda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AteHabiteSe_cda() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AteHabiteSe_cda, Parameters.AteHabiteSe_cda, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Back-reference through which the nested class reaches the owning clause's private
            ''' _entity.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The first read registers a condition through TearOff and caches it; later reads return
        ''' that same object without adding another. Reading Where.Num_cda three times leaves one
        ''' Num_cda condition in the query until WhereClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Num_cda() As WhereParameter 
            Get
                If _Num_cda_W Is Nothing Then
                    _Num_cda_W = TearOff.Num_cda
                End If
                Return _Num_cda_W
            End Get
        End Property

        Public ReadOnly Property NumCd_cda() As WhereParameter 
            Get
                If _NumCd_cda_W Is Nothing Then
                    _NumCd_cda_W = TearOff.NumCd_cda
                End If
                Return _NumCd_cda_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cda() As WhereParameter 
            Get
                If _Tipo_cda_W Is Nothing Then
                    _Tipo_cda_W = TearOff.Tipo_cda
                End If
                Return _Tipo_cda_W
            End Get
        End Property

        Public ReadOnly Property TipoObra_cda() As WhereParameter 
            Get
                If _TipoObra_cda_W Is Nothing Then
                    _TipoObra_cda_W = TearOff.TipoObra_cda
                End If
                Return _TipoObra_cda_W
            End Get
        End Property

        Public ReadOnly Property ParcelaInicial_cda() As WhereParameter 
            Get
                If _ParcelaInicial_cda_W Is Nothing Then
                    _ParcelaInicial_cda_W = TearOff.ParcelaInicial_cda
                End If
                Return _ParcelaInicial_cda_W
            End Get
        End Property

        Public ReadOnly Property ParcelaFinal_cda() As WhereParameter 
            Get
                If _ParcelaFinal_cda_W Is Nothing Then
                    _ParcelaFinal_cda_W = TearOff.ParcelaFinal_cda
                End If
                Return _ParcelaFinal_cda_W
            End Get
        End Property

        Public ReadOnly Property PorcDesconto_cda() As WhereParameter 
            Get
                If _PorcDesconto_cda_W Is Nothing Then
                    _PorcDesconto_cda_W = TearOff.PorcDesconto_cda
                End If
                Return _PorcDesconto_cda_W
            End Get
        End Property

        Public ReadOnly Property TipoDesconto_cda() As WhereParameter 
            Get
                If _TipoDesconto_cda_W Is Nothing Then
                    _TipoDesconto_cda_W = TearOff.TipoDesconto_cda
                End If
                Return _TipoDesconto_cda_W
            End Get
        End Property

        Public ReadOnly Property AteHabiteSe_cda() As WhereParameter 
            Get
                If _AteHabiteSe_cda_W Is Nothing Then
                    _AteHabiteSe_cda_W = TearOff.AteHabiteSe_cda
                End If
                Return _AteHabiteSe_cda_W
            End Get
        End Property

        ''' <summary>
        ''' Both halves are needed. Clearing only the caches would leave old conditions in the
        ''' Query. Flushing only the Query would leave cached properties returning parameters it no
        ''' longer holds, so the next read would register nothing.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_cda_W = Nothing
            _NumCd_cda_W = Nothing
            _Tipo_cda_W = Nothing
            _TipoObra_cda_W = Nothing
            _ParcelaInicial_cda_W = Nothing
            _ParcelaFinal_cda_W = Nothing
            _PorcDesconto_cda_W = Nothing
            _TipoDesconto_cda_W = Nothing
            _AteHabiteSe_cda_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' Nothing means the column has no cached condition since creation or the last
        ''' WhereClauseReset.
        ''' </summary>
        Private _Num_cda_W As WhereParameter = Nothing
        Private _NumCd_cda_W As WhereParameter = Nothing
        Private _Tipo_cda_W As WhereParameter = Nothing
        Private _TipoObra_cda_W As WhereParameter = Nothing
        Private _ParcelaInicial_cda_W As WhereParameter = Nothing
        Private _ParcelaFinal_cda_W As WhereParameter = Nothing
        Private _PorcDesconto_cda_W As WhereParameter = Nothing
        Private _TipoDesconto_cda_W As WhereParameter = Nothing
        Private _AteHabiteSe_cda_W As WhereParameter = Nothing

        ''' <summary>
        ''' Used by both WhereClause and its tear-off; this is the entity whose Query receives the
        ''' conditions.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause per entity, created on first access, so cached conditions persist across
    ''' reads of Where.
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
    ''' Mirrors WhereClause for aggregate parameters. These are added with AddAggregateParameter
    ''' and, unlike the where conditions, without the QuerySource.
    ''' </summary>
    <ComVisible(False)>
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

        ''' <summary>
        ''' Each read adds a fresh AggregateParameter to the query, so repeated reads add repeated
        ''' aggregates on the same column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_cda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_cda, Parameters.Num_cda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCd_cda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCd_cda, Parameters.NumCd_cda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_cda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_cda, Parameters.Tipo_cda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoObra_cda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoObra_cda, Parameters.TipoObra_cda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParcelaInicial_cda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParcelaInicial_cda, Parameters.ParcelaInicial_cda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ParcelaFinal_cda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ParcelaFinal_cda, Parameters.ParcelaFinal_cda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PorcDesconto_cda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcDesconto_cda, Parameters.PorcDesconto_cda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDesconto_cda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoDesconto_cda, Parameters.TipoDesconto_cda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AteHabiteSe_cda() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AteHabiteSe_cda, Parameters.AteHabiteSe_cda)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class

        ''' <summary>
        ''' Cached like the WhereClause properties: the first read adds the aggregate, and later
        ''' reads return the same one until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_cda() As AggregateParameter 
            Get
                If _Num_cda_W Is Nothing Then
                    _Num_cda_W = TearOff.Num_cda
                End If
                Return _Num_cda_W
            End Get
        End Property

        Public ReadOnly Property NumCd_cda() As AggregateParameter 
            Get
                If _NumCd_cda_W Is Nothing Then
                    _NumCd_cda_W = TearOff.NumCd_cda
                End If
                Return _NumCd_cda_W
            End Get
        End Property

        Public ReadOnly Property Tipo_cda() As AggregateParameter 
            Get
                If _Tipo_cda_W Is Nothing Then
                    _Tipo_cda_W = TearOff.Tipo_cda
                End If
                Return _Tipo_cda_W
            End Get
        End Property

        Public ReadOnly Property TipoObra_cda() As AggregateParameter 
            Get
                If _TipoObra_cda_W Is Nothing Then
                    _TipoObra_cda_W = TearOff.TipoObra_cda
                End If
                Return _TipoObra_cda_W
            End Get
        End Property

        Public ReadOnly Property ParcelaInicial_cda() As AggregateParameter 
            Get
                If _ParcelaInicial_cda_W Is Nothing Then
                    _ParcelaInicial_cda_W = TearOff.ParcelaInicial_cda
                End If
                Return _ParcelaInicial_cda_W
            End Get
        End Property

        Public ReadOnly Property ParcelaFinal_cda() As AggregateParameter 
            Get
                If _ParcelaFinal_cda_W Is Nothing Then
                    _ParcelaFinal_cda_W = TearOff.ParcelaFinal_cda
                End If
                Return _ParcelaFinal_cda_W
            End Get
        End Property

        Public ReadOnly Property PorcDesconto_cda() As AggregateParameter 
            Get
                If _PorcDesconto_cda_W Is Nothing Then
                    _PorcDesconto_cda_W = TearOff.PorcDesconto_cda
                End If
                Return _PorcDesconto_cda_W
            End Get
        End Property

        Public ReadOnly Property TipoDesconto_cda() As AggregateParameter 
            Get
                If _TipoDesconto_cda_W Is Nothing Then
                    _TipoDesconto_cda_W = TearOff.TipoDesconto_cda
                End If
                Return _TipoDesconto_cda_W
            End Get
        End Property

        Public ReadOnly Property AteHabiteSe_cda() As AggregateParameter 
            Get
                If _AteHabiteSe_cda_W Is Nothing Then
                    _AteHabiteSe_cda_W = TearOff.AteHabiteSe_cda
                End If
                Return _AteHabiteSe_cda_W
            End Get
        End Property

        ''' <summary>
        ''' Drops all nine caches and flushes the Query's aggregate parameters together, so the next
        ''' property read adds a new aggregate that the Query actually holds.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_cda_W = Nothing
        _NumCd_cda_W = Nothing
        _Tipo_cda_W = Nothing
        _TipoObra_cda_W = Nothing
        _ParcelaInicial_cda_W = Nothing
        _ParcelaFinal_cda_W = Nothing
        _PorcDesconto_cda_W = Nothing
        _TipoDesconto_cda_W = Nothing
        _AteHabiteSe_cda_W = Nothing
                Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' Nothing means no aggregate has been added for that column since creation or the last
        ''' reset.
        ''' </summary>
        Private _Num_cda_W As AggregateParameter = Nothing
        Private _NumCd_cda_W As AggregateParameter = Nothing
        Private _Tipo_cda_W As AggregateParameter = Nothing
        Private _TipoObra_cda_W As AggregateParameter = Nothing
        Private _ParcelaInicial_cda_W As AggregateParameter = Nothing
        Private _ParcelaFinal_cda_W As AggregateParameter = Nothing
        Private _PorcDesconto_cda_W As AggregateParameter = Nothing
        Private _TipoDesconto_cda_W As AggregateParameter = Nothing
        Private _AteHabiteSe_cda_W As AggregateParameter = Nothing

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
    ''' Builds the INSERT from the parameter set of CreateParameters. Every parameter except Num_cda
    ''' becomes a bracketed column and a ? placeholder, and a trailing SELECT hands SCOPE_IDENTITY()
    ''' back through the Num_cda output parameter.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command 	
        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim auxColumn As StringBuilder = New StringBuilder()
        Dim auxParameter As StringBuilder = New StringBuilder()

        ' adCmdText: the statement is sent as SQL text with ? markers, not as a stored procedure
        ' name.
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        
        ' The column name is the parameter name with its @ stripped, so the Parameters templates
        ' must be named @ plus the column they feed.
        For Each objParameter As Parameter In cmd.Parameters
            If objParameter.Name <> _CampanhaDescontoAliquotas.Parameters.Num_cda.Name Then 		
                auxColumn.Append("[")
                auxColumn.Append(objParameter.Name.Replace("@",""))
                auxColumn.Append("],")
                auxParameter.Append("?,")
            End If
        Next

        Dim param As  Parameter = new ParameterClass()

        ' Marked as output so that the value picked up by the trailing SELECT ? = SCOPE_IDENTITY()
        ' flows back after execution instead of being sent in.
        cmd.Parameters.Item(_CampanhaDescontoAliquotas.Parameters.Num_cda.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' ToString(0, Length - 1) cuts the trailing comma left by the loop. With the eight non-key
        ' parameters and the default QuerySource, the text becomes INSERT INTO
        ' [CampanhaDescontoAliquotas] (eight bracketed columns) VALUES (?,?,?,?,?,?,?,?) SELECT ?
        ' = SCOPE_IDENTITY(). The ? marks bind by position, so the ninth one lines up with Num_cda
        ' only because CreateParameters appends it last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, auxColumn.ToString(0, auxColumn.Length - 1), auxParameter.ToString(0, auxParameter.Length - 1), "?")
        Return cmd
    End Function
	
    ''' <summary>
    ''' Uses the same nine parameters as the insert, Num_cda included, and leaves the statement text
    ''' to GetSQLUpdate, which receives the collection in the order CreateParameters appends it.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd    
    End Function
	
    ''' <summary>
    ''' Needs only the key. The command text is the declaration text that
    ''' UAUADODBUtil.CriaDeclaracaoParametros builds from the single Num_cda parameter, followed by
    ''' a DELETE whose condition comes from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command	
        Dim sql As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_cda)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += ("DELETE FROM [" +(Me.QuerySource + ("] WHERE " + Me.GetWherePrimaryKey)))
        
        Return cmd
    End Function
	
    ''' <summary>
    ''' Appends the nine parameter templates in a fixed order shared by the insert and update
    ''' commands. Each Parameters property is evaluated again for every command that calls this.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        
        cmd.Parameters.Append(_CampanhaDescontoAliquotas.Parameters.NumCd_cda)

        cmd.Parameters.Append(_CampanhaDescontoAliquotas.Parameters.Tipo_cda)

        cmd.Parameters.Append(_CampanhaDescontoAliquotas.Parameters.TipoObra_cda)

        cmd.Parameters.Append(_CampanhaDescontoAliquotas.Parameters.ParcelaInicial_cda)

        cmd.Parameters.Append(_CampanhaDescontoAliquotas.Parameters.ParcelaFinal_cda)

        cmd.Parameters.Append(_CampanhaDescontoAliquotas.Parameters.PorcDesconto_cda)

        cmd.Parameters.Append(_CampanhaDescontoAliquotas.Parameters.TipoDesconto_cda)

        cmd.Parameters.Append(_CampanhaDescontoAliquotas.Parameters.AteHabiteSe_cda)

        ' Must stay last: GetInsertCommand binds it to the final ? of SELECT ? = SCOPE_IDENTITY(),
        ' after the eight VALUES placeholders.
        cmd.Parameters.Append(_CampanhaDescontoAliquotas.Parameters.Num_cda)
    End Sub
	
    ''' <summary>
    ''' Num_cda is the sole key field. CreateParameters, the insert text and the delete command all
    ''' assume that one column.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        
        Return new String() {"Num_cda"}

    End Function
    
    ''' <summary>
    ''' Agrees with the key returned above and with the output parameter set in GetInsertCommand.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        
        Return "Num_cda"

    End Function
    
    ''' <summary>
    ''' Puts the cursor on the zero-based row Index by rewinding and stepping forward. An Index of 0
    ''' or below lands on the first row. An Index equal to or above RowCount steps RowCount - 1
    ''' times and ends on the last row. With RowCount 5, Item(2) moves twice to the third row and
    ''' Item(9) moves four times.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        
        ' With RowCount 0, any Index of 0 or more lands here. The loop bound is then -2, so
        ' nothing moves and only Rewind runs.
        If Index >= Me.RowCount Then 			
            Me.Rewind
            For I As Integer = 0 to Me.RowCount-2				
                Me.MoveNext    
            Next
            Return
        End If

        If Index <= 0 Then
            Me.Rewind
            Return
        End If

        Me.Rewind
        For I As Integer = 0 to Index-1
            Me.MoveNext
        Next

    End Sub

    ''' <summary>
    ''' Created on first access and handed to Query.SetJoins at that moment only; later reads return
    ''' the same proxy without calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If (_joins is nothing) Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
	
    ''' <summary>
    ''' Single validation entry point used by AddNew, Insert and Alter before any row or database
    ''' change. An exception from ValidaDadosNotNull is rethrown with its original stack.
    ''' </summary>
    Private Sub ValidaDados(ByVal objCampanhaDescontoAliquotasInfo As CampanhaDescontoAliquotasInfo)
        Try
            ValidaDadosNotNull(objCampanhaDescontoAliquotasInfo)
        Catch ex As Exception
            'NOP
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Called by both Delete overloads with the key before anything is removed.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Num_cda As Integer)
        
    End Sub
    
    ''' <summary>
    ''' Messages gathered in erros are raised together as one ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objCampanhaDescontoAliquotasInfo As CampanhaDescontoAliquotasInfo)
        Dim erros As String = ""
        Try
            If erros <> "" Then
                Throw New ExceptionValoresInvalidos("", erros)
            End If
        Catch ex As Exception
            'NOP
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Acts like an upsert. If rows are loaded and FindByPrimaryKey finds the info's key, that row
    ''' is overwritten in place; if nothing is loaded, or FindByPrimaryKey leaves DefaultView at
    ''' EOF, a new row is added. With three rows loaded and a matching Num_cda, the count stays
    ''' three.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objCampanhaDescontoAliquotasInfo As CampanhaDescontoAliquotasInfo)

        Try
            ValidaDados(objCampanhaDescontoAliquotasInfo)

            ' With an empty recordset the search is skipped and a new row is added straight away.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objCampanhaDescontoAliquotasInfo)
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            ' Num_cda is not copied. A new row leaves it to the identity column, and on a found
            ' row the key is what located it.
            Me.NumCd_cda = objCampanhaDescontoAliquotasInfo.NumCd_cda 
            Me.Tipo_cda = objCampanhaDescontoAliquotasInfo.Tipo_cda 
            Me.TipoObra_cda = objCampanhaDescontoAliquotasInfo.TipoObra_cda 
            ' A null ParcelaInicial_cda or ParcelaFinal_cda in the info is copied as a database
            ' null rather than as a number; the other columns are copied as values.
            If objCampanhaDescontoAliquotasInfo.IsColumnNull(objCampanhaDescontoAliquotasInfo.ColumnNames().ParcelaInicial_cda) Then
                Me.SetColumnNull(objCampanhaDescontoAliquotasInfo.ColumnNames().ParcelaInicial_cda)
            Else
                Me.ParcelaInicial_cda = objCampanhaDescontoAliquotasInfo.ParcelaInicial_cda
            End If
            If objCampanhaDescontoAliquotasInfo.IsColumnNull(objCampanhaDescontoAliquotasInfo.ColumnNames().ParcelaFinal_cda) Then
                Me.SetColumnNull(objCampanhaDescontoAliquotasInfo.ColumnNames().ParcelaFinal_cda)
            Else
                Me.ParcelaFinal_cda = objCampanhaDescontoAliquotasInfo.ParcelaFinal_cda
            End If
            Me.PorcDesconto_cda = objCampanhaDescontoAliquotasInfo.PorcDesconto_cda 
            Me.TipoDesconto_cda = objCampanhaDescontoAliquotasInfo.TipoDesconto_cda 
            Me.AteHabiteSe_cda = objCampanhaDescontoAliquotasInfo.AteHabiteSe_cda 
        Catch ex As Exception
            'NOP
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, lets the base class insert the info, then returns the Num_cda the info holds once
    ''' MyBase.Insert has finished.
    ''' </summary>
    Public Function Insert(ByVal objCampanhaDescontoAliquotasInfo As CampanhaDescontoAliquotasInfo) As Integer

        Try
            ValidaDados(objCampanhaDescontoAliquotasInfo)
            MyBase.Insert(objCampanhaDescontoAliquotasInfo)
            Return objCampanhaDescontoAliquotasInfo.Num_cda
        Catch ex As Exception
            'NOP
            Throw
        End Try
    End Function

    ''' <summary>
    ''' An exception from validation stops the call before MyBase.Alter runs.
    ''' </summary>
    Public Sub Alter(ByVal objCampanhaDescontoAliquotasInfo As CampanhaDescontoAliquotasInfo)

        Try
            ValidaDados(objCampanhaDescontoAliquotasInfo)
            MyBase.Alter(objCampanhaDescontoAliquotasInfo)
        Catch ex As Exception
            'NOP
            Throw
        End Try
    End Sub
	
    ''' <summary>
    ''' Wraps a bare key in an info holding only Num_cda and hands it to the info overload, which
    ''' does the actual delete.
    ''' </summary>
    Public Sub Delete(ByVal Num_cda As Integer)

        Try
            ValidaDELETE(Num_cda)
            Dim objCampanhaDescontoAliquotasInfo As CampanhaDescontoAliquotasInfo = New CampanhaDescontoAliquotasInfo()
            objCampanhaDescontoAliquotasInfo.Num_cda = Num_cda
            Me.Delete(objCampanhaDescontoAliquotasInfo)
		Catch ex As Exception
            'NOP
            Throw
        End Try
    End Sub
	        
    ''' <summary>
    ''' Deletes through the base class first. Then, if rows are loaded, it removes the same key from
    ''' the local recordset so the entity stops showing it.
    ''' </summary>
    Public Sub Delete(ByVal objCampanhaDescontoAliquotasInfo As CampanhaDescontoAliquotasInfo)
        Dim objCampanhaDescontoAliquotas As CampanhaDescontoAliquotas = New CampanhaDescontoAliquotas()
        Try
            ValidaDELETE(objCampanhaDescontoAliquotasInfo.Num_cda)
            MyBase.Delete(objCampanhaDescontoAliquotasInfo)
            ' With nothing loaded there is no local row to remove, so only the base delete
            ' happens.
            If Me.RowCount <> 0 Then 
                ' FindByPrimaryKey moves the cursor, so the search and the local delete sit
                ' between ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro. Keep any new cursor
                ' moves inside that pair.
                Me.ArmazenarPosicaoEFiltro()
                ' A fresh info carrying only Num_cda, so the search uses the key alone.
                Dim wObjInfo As CampanhaDescontoAliquotasInfo = New CampanhaDescontoAliquotasInfo()
				
                wObjInfo.Num_cda = objCampanhaDescontoAliquotasInfo.Num_cda
														
                Me.FindByPrimaryKey(wObjInfo)
                If Not (Me.DefaultView.EOF) Then
                    ' Deletes only the current row from the view, then accepts that change for the
                    ' current row only. If the key is not loaded, EOF skips both steps.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            'NOP
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an info from the current row. When the cursor is at BOF or EOF, with no current
    ''' row, the info comes back with no values copied.
    ''' </summary>
    Public Function GetInfoData() As CampanhaDescontoAliquotasInfo
        Dim info As CampanhaDescontoAliquotasInfo = New CampanhaDescontoAliquotasInfo()
        If ((Me.DefaultView.EOF = false) _
                    AndAlso (Me.DefaultView.BOF = false)) Then
            ' Num_cda is copied here, unlike in AddNew, so the returned info keeps the row's key.
            info.Num_cda = Me.Num_cda 
            info.NumCd_cda = Me.NumCd_cda 
            info.Tipo_cda = Me.Tipo_cda 
            info.TipoObra_cda = Me.TipoObra_cda 
            ' A null in the row leaves the info's field untouched rather than reading the short
            ' column.
            If Not Me.IsColumnNull("ParcelaInicial_cda") Then
                info.ParcelaInicial_cda = Me.ParcelaInicial_cda 
            End If
            If Not Me.IsColumnNull("ParcelaFinal_cda") Then
                info.ParcelaFinal_cda = Me.ParcelaFinal_cda 
            End If
            info.PorcDesconto_cda = Me.PorcDesconto_cda 
            info.TipoDesconto_cda = Me.TipoDesconto_cda 
            info.AteHabiteSe_cda = Me.AteHabiteSe_cda 
        End If
        GetInfoData = info
    End Function

    ''' <summary>
    ''' One MyFields per entity; every typed property passes one of its slots to GetField.
    ''' </summary>
    Private fields as MyFields = New MyFields()

    ''' <summary>
    ''' Holds one Field slot per column, each starting as Nothing. The typed properties hand a slot
    ''' to GetField together with the column name.
    ''' </summary>
    Private Class MyFields
        Private _Num_cda As Field = Nothing 
        Private _NumCd_cda As Field = Nothing 
        Private _Tipo_cda As Field = Nothing 
        Private _TipoObra_cda As Field = Nothing 
        Private _ParcelaInicial_cda As Field = Nothing 
        Private _ParcelaFinal_cda As Field = Nothing 
        Private _PorcDesconto_cda As Field = Nothing 
        Private _TipoDesconto_cda As Field = Nothing 
        Private _AteHabiteSe_cda As Field = Nothing 

        Public Property [Num_cda]() as Field
            Get
                Return _Num_cda
            End Get
            Set(ByVal Value As Field)
                _Num_cda = Value
            End Set
        End Property

        Public Property [NumCd_cda]() as Field
            Get
                Return _NumCd_cda
            End Get
            Set(ByVal Value As Field)
                _NumCd_cda = Value
            End Set
        End Property

        Public Property [Tipo_cda]() as Field
            Get
                Return _Tipo_cda
            End Get
            Set(ByVal Value As Field)
                _Tipo_cda = Value
            End Set
        End Property

        Public Property [TipoObra_cda]() as Field
            Get
                Return _TipoObra_cda
            End Get
            Set(ByVal Value As Field)
                _TipoObra_cda = Value
            End Set
        End Property

        Public Property [ParcelaInicial_cda]() as Field
            Get
                Return _ParcelaInicial_cda
            End Get
            Set(ByVal Value As Field)
                _ParcelaInicial_cda = Value
            End Set
        End Property

        Public Property [ParcelaFinal_cda]() as Field
            Get
                Return _ParcelaFinal_cda
            End Get
            Set(ByVal Value As Field)
                _ParcelaFinal_cda = Value
            End Set
        End Property

        Public Property [PorcDesconto_cda]() as Field
            Get
                Return _PorcDesconto_cda
            End Get
            Set(ByVal Value As Field)
                _PorcDesconto_cda = Value
            End Set
        End Property

        Public Property [TipoDesconto_cda]() as Field
            Get
                Return _TipoDesconto_cda
            End Get
            Set(ByVal Value As Field)
                _TipoDesconto_cda = Value
            End Set
        End Property

        Public Property [AteHabiteSe_cda]() as Field
            Get
                Return _AteHabiteSe_cda
            End Get
            Set(ByVal Value As Field)
                _AteHabiteSe_cda = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The table name set here feeds LoadAll, LoadByPrimaryKey, the INSERT and DELETE text, and the
    ''' where conditions.
    ''' </summary>
    Public Sub New() 
        Me.QuerySource = "CampanhaDescontoAliquotas"
    End Sub

    ''' <summary>
    ''' Plain pass-through to the base AddNew; Overloads lets it sit beside the info-taking AddNew
    ''' above.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
		
    ''' <summary>
    ''' Loads every row of QuerySource with no parameters and returns LoadFromSql's result.
    ''' </summary>
    Public Function LoadAll() As Boolean
    
        Dim parameters As ListDictionary = Nothing
    
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
    
    End Function

    ''' <summary>
    ''' Binds the key as the @-named Num_cda parameter and prefixes the declaration text from
    ''' CriaDeclaracaoParametros. It then selects the rows matching GetWherePrimaryKey and returns
    ''' whatever LoadFromSql reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_cda As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim strWherePrimaryKey As String = ""
				
        parameters.Add(_CampanhaDescontoAliquotas.Parameters.Num_cda, Num_cda)

        Dim sqlStr as String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        sqlStr += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWherePrimaryKey + Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sqlStr, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Builds a CampanhaDescontoAliquotasColumnNames on the first call and returns that same
    ''' instance afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As CampanhaDescontoAliquotasColumnNames 
        If fe is Nothing then
            fe = new CampanhaDescontoAliquotasColumnNames()
        End If

        Return fe
    End Function

    Private fe As CampanhaDescontoAliquotasColumnNames 

    ''' <summary>
    ''' Every typed property reads and writes the current row's field, fetched through GetField from
    ''' its MyFields slot and column name. The .NET types follow the Parameters SQL types: Int to
    ''' Integer, TinyInt to Byte, SmallInt to Short, Bit to Boolean and adDouble to Double.
    ''' </summary>
    Public Overridable Property Num_cda() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_cda, ColumnNames.Num_cda))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_cda, ColumnNames.Num_cda), Value)
        End Set
    End Property

    Public Overridable Property NumCd_cda() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCd_cda, ColumnNames.NumCd_cda))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCd_cda, ColumnNames.NumCd_cda), Value)
        End Set
    End Property

    Public Overridable Property Tipo_cda() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Tipo_cda, ColumnNames.Tipo_cda))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Tipo_cda, ColumnNames.Tipo_cda), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter for this column, so a setter value is limited to 0
    ''' through 255 by the type.
    ''' </summary>
    Public Overridable Property TipoObra_cda() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoObra_cda, ColumnNames.TipoObra_cda))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoObra_cda, ColumnNames.TipoObra_cda), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short matches the SmallInt parameter. Use s_ParcelaInicial_cda or SetColumnNull when the
    ''' column should hold null.
    ''' </summary>
    Public Overridable Property ParcelaInicial_cda() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.ParcelaInicial_cda, ColumnNames.ParcelaInicial_cda))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.ParcelaInicial_cda, ColumnNames.ParcelaInicial_cda), Value)
        End Set
    End Property

    Public Overridable Property ParcelaFinal_cda() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.ParcelaFinal_cda, ColumnNames.ParcelaFinal_cda))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.ParcelaFinal_cda, ColumnNames.ParcelaFinal_cda), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double matches the adDouble parameter built in Parameters.
    ''' </summary>
    Public Overridable Property PorcDesconto_cda() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.PorcDesconto_cda, ColumnNames.PorcDesconto_cda))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.PorcDesconto_cda, ColumnNames.PorcDesconto_cda), Value)
        End Set
    End Property

    Public Overridable Property TipoDesconto_cda() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoDesconto_cda, ColumnNames.TipoDesconto_cda))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoDesconto_cda, ColumnNames.TipoDesconto_cda), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean matches the Bit parameter.
    ''' </summary>
    Public Overridable Property AteHabiteSe_cda() As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.AteHabiteSe_cda, ColumnNames.AteHabiteSe_cda))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.AteHabiteSe_cda, ColumnNames.AteHabiteSe_cda), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of Num_cda: a null column reads as an empty string, and writing an empty string
    ''' sets the column to null instead of parsing it.
    ''' </summary>
    Public Overridable Property s_Num_cda() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_cda) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_cda, ColumnNames.Num_cda))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_cda)
            Else
                ' A non-empty value is converted by SetIntegerAsString and then assigned through
                ' the typed property, so it lands in the same field as a direct write.
                Me.Num_cda = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCd_cda() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCd_cda) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCd_cda, ColumnNames.NumCd_cda))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCd_cda)
            Else
                Me.NumCd_cda = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_cda() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_cda) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Tipo_cda, ColumnNames.Tipo_cda))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_cda)
            Else
                Me.Tipo_cda = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoObra_cda() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoObra_cda) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoObra_cda, ColumnNames.TipoObra_cda))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoObra_cda)
            Else
                Me.TipoObra_cda = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' With a null ParcelaInicial_cda the getter returns empty text. Assigning that empty text back
    ''' stores null, so a read followed by a write keeps the column null.
    ''' </summary>
    Public Overridable Property s_ParcelaInicial_cda() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ParcelaInicial_cda) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.ParcelaInicial_cda, ColumnNames.ParcelaInicial_cda))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ParcelaInicial_cda)
            Else
                Me.ParcelaInicial_cda = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ParcelaFinal_cda() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ParcelaFinal_cda) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.ParcelaFinal_cda, ColumnNames.ParcelaFinal_cda))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ParcelaFinal_cda)
            Else
                Me.ParcelaFinal_cda = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text goes through GetDoubleAsString and SetDoubleAsString, so formatting and parsing follow
    ''' those base helpers.
    ''' </summary>
    Public Overridable Property s_PorcDesconto_cda() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcDesconto_cda) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.PorcDesconto_cda, ColumnNames.PorcDesconto_cda))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.PorcDesconto_cda)
            Else
                Me.PorcDesconto_cda = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoDesconto_cda() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoDesconto_cda) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoDesconto_cda, ColumnNames.TipoDesconto_cda))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoDesconto_cda)
            Else
                Me.TipoDesconto_cda = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Empty text stores null; any other text goes through SetBooleanAsString before reaching
    ''' AteHabiteSe_cda.
    ''' </summary>
    Public Overridable Property s_AteHabiteSe_cda() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AteHabiteSe_cda) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AteHabiteSe_cda, ColumnNames.AteHabiteSe_cda))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AteHabiteSe_cda)
            Else
                Me.AteHabiteSe_cda = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

End Class
