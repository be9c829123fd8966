' Wraps the HistProcContabilProuauEmpresa table in an entity built on SqlClientEntity. Typed and
' string properties read and write the eight columns of the current row, and LoadAll or
' LoadByPrimaryKey fill the rows from SQL text. WhereClause and AggregateClause register
' conditions and aggregates on the entity's shared Query. JoinsProxy is registered on that same
' Query the first time Joins is read, and it hands out JoinClause wrappers whose conditions live
' in each JoinParameter. Parameter names are the ColumnNames constants with @ in front, and
' CreateParameters fixes the column order that the INSERT and UPDATE commands rely on. The
' Info-based AddNew, Insert, Alter and Delete run their validation first, and Delete also removes
' the matching loaded row when one is found.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so instances come only from a derived class. That class inherits the
''' nested query helpers, the column mapping and the Info-based data methods below.
''' </summary>
Public MustInherit Class _HistProcContabilProuauEmpresa
    Inherits SqlClientEntity

    ''' <summary>
    ''' Each read calls the factory again; nothing is cached in this class. SQL types follow the
    ''' properties: Int for Num, SmallInt (Short) for Empresa and the month columns, TinyInt (Byte,
    ''' 0 to 255) for Status and Execucoes.
    ''' </summary>
    <ComVisibleAttribute(False)>
    Public Class Parameters
        ''' <summary>
        ''' Num_hpcpe and Empresa_hpcpe together form the key that LoadByPrimaryKey,
        ''' GetDeleteCommand and GetPrimaryKeyFields work with.
        ''' </summary>
        Public Shared ReadOnly Property Num_hpcpe() As Parameter
            Get
                ' The name keeps the @ prefix. GetInsertCommand and AddJoinCondition strip it to
                ' recover the column name, so it has to stay equal to ColumnNames.Num_hpcpe with @
                ' in front.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_hpcpe", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_hpcpe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_hpcpe", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_hpcpe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_hpcpe", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicio_hpcpe() As Parameter
            Get
                ' Both date columns use DateTime, which matches the DateTime typed properties and
                ' the GetDateTimeAsString call on the string side.
                Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_hpcpe", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataFim_hpcpe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataFim_hpcpe", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Execucoes_hpcpe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Execucoes_hpcpe", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MesInicial_hpcpe() As Parameter
            Get
                ' The two Mes columns share Empresa's SmallInt type and are read and written as
                ' Short in the typed properties.
                Return UAUADODBUtil.CriaADODBAParameter("@MesInicial_hpcpe", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property MesFinal_hpcpe() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesFinal_hpcpe", SqlDbType.SmallInt, 0)
            End Get
        End Property

    End Class

#Region "Where Clause"
    <ComVisibleAttribute(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the owning entity. Every condition made through this clause is added to that
        ''' entity's Query together with its QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and reused. It holds only a back reference to this clause,
        ''' so one instance serves every read.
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
        ''' Every property read here builds a new condition and adds it to the query, so reading the
        ''' same column twice adds two conditions on it.
        ''' </summary>
        <ComVisibleAttribute(False)>
        Public class TearOffWhereParameter

            ''' <summary>
            ''' The clause is kept only to reach its entity; the tear-off has no state of its own
            ''' beyond this reference.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_hpcpe() As WhereParameter
                Get
                    ' Each condition pairs the column name constant with a newly built parameter
                    ' from Parameters and starts with the Equal operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_hpcpe, Parameters.Num_hpcpe, WhereParameter.Operand.Equal)
                    ' The condition joins the query at read time, before the caller sees it. A
                    ' read whose result is ignored therefore still leaves a condition on the
                    ' query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_hpcpe() As WhereParameter
                Get
                    ' The remaining columns follow the same pattern; only the column constant and
                    ' the parameter change.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_hpcpe, Parameters.Empresa_hpcpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_hpcpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_hpcpe, Parameters.Status_hpcpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataInicio_hpcpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_hpcpe, Parameters.DataInicio_hpcpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFim_hpcpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_hpcpe, Parameters.DataFim_hpcpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Execucoes_hpcpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Execucoes_hpcpe, Parameters.Execucoes_hpcpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesInicial_hpcpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesInicial_hpcpe, Parameters.MesInicial_hpcpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesFinal_hpcpe() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesFinal_hpcpe, Parameters.MesFinal_hpcpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The condition is cached, so repeated reads through this property add it to the query
        ''' only once until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_hpcpe() As WhereParameter
			Get
			    If _Num_hpcpe_W Is Nothing Then
			        _Num_hpcpe_W = TearOff.Num_hpcpe
                End If
                Return _Num_hpcpe_W
            End Get
		End Property

        Public ReadOnly Property Empresa_hpcpe() As WhereParameter
			Get
			    If _Empresa_hpcpe_W Is Nothing Then
			        _Empresa_hpcpe_W = TearOff.Empresa_hpcpe
                End If
                Return _Empresa_hpcpe_W
            End Get
		End Property

        Public ReadOnly Property Status_hpcpe() As WhereParameter
			Get
			    If _Status_hpcpe_W Is Nothing Then
			        _Status_hpcpe_W = TearOff.Status_hpcpe
                End If
                Return _Status_hpcpe_W
            End Get
		End Property

        Public ReadOnly Property DataInicio_hpcpe() As WhereParameter
			Get
			    If _DataInicio_hpcpe_W Is Nothing Then
			        _DataInicio_hpcpe_W = TearOff.DataInicio_hpcpe
                End If
                Return _DataInicio_hpcpe_W
            End Get
		End Property

        Public ReadOnly Property DataFim_hpcpe() As WhereParameter
			Get
			    If _DataFim_hpcpe_W Is Nothing Then
			        _DataFim_hpcpe_W = TearOff.DataFim_hpcpe
                End If
                Return _DataFim_hpcpe_W
            End Get
		End Property

        Public ReadOnly Property Execucoes_hpcpe() As WhereParameter
			Get
			    If _Execucoes_hpcpe_W Is Nothing Then
			        _Execucoes_hpcpe_W = TearOff.Execucoes_hpcpe
                End If
                Return _Execucoes_hpcpe_W
            End Get
		End Property

        Public ReadOnly Property MesInicial_hpcpe() As WhereParameter
			Get
			    If _MesInicial_hpcpe_W Is Nothing Then
			        _MesInicial_hpcpe_W = TearOff.MesInicial_hpcpe
                End If
                Return _MesInicial_hpcpe_W
            End Get
		End Property

        Public ReadOnly Property MesFinal_hpcpe() As WhereParameter
			Get
			    If _MesFinal_hpcpe_W Is Nothing Then
			        _MesFinal_hpcpe_W = TearOff.MesFinal_hpcpe
                End If
                Return _MesFinal_hpcpe_W
            End Get
		End Property

        ''' <summary>
        ''' Clearing the caches and flushing the query belong together. Without the flush the old
        ''' conditions stay in the query; without clearing the caches the properties would return
        ''' conditions no longer in it.
        ''' </summary>
        Public Sub WhereClauseReset()

			' After the reset, the next read of a column property goes back through TearOff and
			' adds exactly one new condition for that column.
			_Num_hpcpe_W = Nothing
			_Empresa_hpcpe_W = Nothing
			_Status_hpcpe_W = Nothing
			_DataInicio_hpcpe_W = Nothing
			_DataFim_hpcpe_W = Nothing
			_Execucoes_hpcpe_W = Nothing
			_MesInicial_hpcpe_W = Nothing
			_MesFinal_hpcpe_W = Nothing
				Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' Nothing means no condition is cached for that column on this clause. The field is set by
        ''' the first property read and cleared by WhereClauseReset.
        ''' </summary>
        Private _Num_hpcpe_W As WhereParameter = Nothing
        Private _Empresa_hpcpe_W As WhereParameter = Nothing
        Private _Status_hpcpe_W As WhereParameter = Nothing
        Private _DataInicio_hpcpe_W As WhereParameter = Nothing
        Private _DataFim_hpcpe_W As WhereParameter = Nothing
        Private _Execucoes_hpcpe_W As WhereParameter = Nothing
        Private _MesInicial_hpcpe_W As WhereParameter = Nothing
        Private _MesFinal_hpcpe_W As WhereParameter = Nothing

        ''' <summary>
        ''' The tear-off reaches this through Me._clause._entity, which works because a nested class
        ''' can read the private members of its containing class.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class


#End Region    

#Region "Aggregate Clause"
    <ComVisibleAttribute(False)>
    Public class AggregateClause

        ''' <summary>
        ''' Holds the entity whose Query receives each aggregate built through this clause.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
		''' <summary>
		''' Built on first read and reused, like the where tear-off, and it holds only the back
		''' reference.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

    	''' <summary>
    	''' Every property read here builds a new aggregate and adds it to the query, so reading the
    	''' same column twice adds two aggregates on it.
    	''' </summary>
    	<ComVisibleAttribute(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_hpcpe() As AggregateParameter
				Get
					' No operand is set here. Unlike the where tear-off, no table name goes to the
					' query with the aggregate.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_hpcpe, Parameters.Num_hpcpe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_hpcpe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_hpcpe, Parameters.Empresa_hpcpe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_hpcpe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_hpcpe, Parameters.Status_hpcpe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_hpcpe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_hpcpe, Parameters.DataInicio_hpcpe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_hpcpe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_hpcpe, Parameters.DataFim_hpcpe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Execucoes_hpcpe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Execucoes_hpcpe, Parameters.Execucoes_hpcpe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MesInicial_hpcpe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesInicial_hpcpe, Parameters.MesInicial_hpcpe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property MesFinal_hpcpe() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesFinal_hpcpe, Parameters.MesFinal_hpcpe)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' The aggregate is cached, so repeated reads through this property add it only once until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_hpcpe() As AggregateParameter 
			Get
				If _Num_hpcpe_W Is Nothing Then
					_Num_hpcpe_W = TearOff.Num_hpcpe
				End If
				Return _Num_hpcpe_W
			End Get
		End Property

		Public ReadOnly Property Empresa_hpcpe() As AggregateParameter 
			Get
				If _Empresa_hpcpe_W Is Nothing Then
					_Empresa_hpcpe_W = TearOff.Empresa_hpcpe
				End If
				Return _Empresa_hpcpe_W
			End Get
		End Property

		Public ReadOnly Property Status_hpcpe() As AggregateParameter 
			Get
				If _Status_hpcpe_W Is Nothing Then
					_Status_hpcpe_W = TearOff.Status_hpcpe
				End If
				Return _Status_hpcpe_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_hpcpe() As AggregateParameter 
			Get
				If _DataInicio_hpcpe_W Is Nothing Then
					_DataInicio_hpcpe_W = TearOff.DataInicio_hpcpe
				End If
				Return _DataInicio_hpcpe_W
			End Get
		End Property

		Public ReadOnly Property DataFim_hpcpe() As AggregateParameter 
			Get
				If _DataFim_hpcpe_W Is Nothing Then
					_DataFim_hpcpe_W = TearOff.DataFim_hpcpe
				End If
				Return _DataFim_hpcpe_W
			End Get
		End Property

		Public ReadOnly Property Execucoes_hpcpe() As AggregateParameter 
			Get
				If _Execucoes_hpcpe_W Is Nothing Then
					_Execucoes_hpcpe_W = TearOff.Execucoes_hpcpe
				End If
				Return _Execucoes_hpcpe_W
			End Get
		End Property

		Public ReadOnly Property MesInicial_hpcpe() As AggregateParameter 
			Get
				If _MesInicial_hpcpe_W Is Nothing Then
					_MesInicial_hpcpe_W = TearOff.MesInicial_hpcpe
				End If
				Return _MesInicial_hpcpe_W
			End Get
		End Property

		Public ReadOnly Property MesFinal_hpcpe() As AggregateParameter 
			Get
				If _MesFinal_hpcpe_W Is Nothing Then
					_MesFinal_hpcpe_W = TearOff.MesFinal_hpcpe
				End If
				Return _MesFinal_hpcpe_W
			End Get
		End Property

		''' <summary>
		''' The caches and the query's aggregate list are cleared together, for the same reason as
		''' in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_hpcpe_W = Nothing
		_Empresa_hpcpe_W = Nothing
		_Status_hpcpe_W = Nothing
		_DataInicio_hpcpe_W = Nothing
		_DataFim_hpcpe_W = Nothing
		_Execucoes_hpcpe_W = Nothing
		_MesInicial_hpcpe_W = Nothing
		_MesFinal_hpcpe_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' One cache per column, the aggregate counterpart of the where caches. Nothing means the
		''' aggregate has not been added since construction or the last AggregateClauseReset.
		''' </summary>
		Private _Num_hpcpe_W As AggregateParameter = Nothing
		Private _Empresa_hpcpe_W As AggregateParameter = Nothing
		Private _Status_hpcpe_W As AggregateParameter = Nothing
		Private _DataInicio_hpcpe_W As AggregateParameter = Nothing
		Private _DataFim_hpcpe_W As AggregateParameter = Nothing
		Private _Execucoes_hpcpe_W As AggregateParameter = Nothing
		Private _MesInicial_hpcpe_W As AggregateParameter = Nothing
		Private _MesFinal_hpcpe_W As AggregateParameter = Nothing


		''' <summary>
		''' The entity whose Query collects the aggregates; it is set once in the constructor and
		''' never replaced.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
End Class


#End region 

#Region "Join Clause" 
    <ComVisibleAttribute(False)>
    Public Class JoinClause
        
        ''' <summary>
        ''' The clause only wraps a JoinParameter. The conditions live in that parameter's
        ''' JoinConditions, so several JoinClause objects over one JoinParameter see the same
        ''' conditions.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built on the JoinParameter itself rather than on this clause, so conditions made through
        ''' the tear-off go straight into JoinConditions.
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
        ''' Passes the name straight to the JoinParameter; this class keeps no list of result
        ''' columns of its own.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)

            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        ''' <summary>
        ''' Clears only the result columns on the JoinParameter. Join conditions and the per-column
        ''' caches are left as they are.
        ''' </summary>
        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Protected, so only derived classes reach it. The dictionary and the eight caches are
        ''' cleared together; otherwise a cached property would hand back a condition that is no
        ''' longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            _joinparameter.JoinConditions.Clear()
            _Num_hpcpe_J = Nothing
            _Empresa_hpcpe_J = Nothing
            _Status_hpcpe_J = Nothing
            _DataInicio_hpcpe_J = Nothing
            _DataFim_hpcpe_J = Nothing
            _Execucoes_hpcpe_J = Nothing
            _MesInicial_hpcpe_J = Nothing
            _MesFinal_hpcpe_J = Nothing

        End Sub

        ''' <summary>
        ''' ColumnParameter supplies both the key text and the parameter of a new condition. Operand
        ''' is used only when a condition is created, so a repeat call with a different Operand
        ''' returns the old condition with its original operand. Example: AddJoinCondition(Nothing,
        ''' Parameters.Status_hpcpe) gives the condition keyed Status_hpcpe, which is the same entry
        ''' TearOff.Status_hpcpe returns.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim strFromTable As String

            ' Without a source clause the key is the bare column name, e.g. "@Empresa_hpcpe" gives
            ' "Empresa_hpcpe". With one, the key is qualified by that clause's alias, e.g. alias H
            ' gives "[H].[Empresa_hpcpe]".
            If (FromJoinClause Is Nothing) Then
                strFromTable = ColumnParameter.Name.Replace("@", "")
            Else
                strFromTable = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' Conditions are keyed by the column text. A second call with the same key returns the
            ' existing condition unchanged instead of adding another.
            If _joinparameter.JoinConditions.ContainsKey(strFromTable) Then
                Return (_joinparameter.JoinConditions.Item(strFromTable))
            Else
                ' The middle arguments match the ones the tear-off passes. The last one is Nothing
                ' here, where the tear-off passes the table name.
                Dim objJoinCondition As New JoinCondition(strFromTable, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(objJoinCondition)
                Return objJoinCondition
            End If

        End Function

        Public ReadOnly Property Num_hpcpe() As JoinCondition
            Get
                ' The cache belongs to this JoinClause only. A JoinClause fetched again from
                ' JoinsProxy starts with empty caches, but its tear-off still finds the stored
                ' condition by key, so the same object comes back.
                If _Num_hpcpe_J is nothing Then
                    _Num_hpcpe_J = TearOff.Num_hpcpe
                End If
                Return _Num_hpcpe_J
            End Get
        End Property

        Public ReadOnly Property Empresa_hpcpe() As JoinCondition
            Get
                If _Empresa_hpcpe_J is nothing Then
                    _Empresa_hpcpe_J = TearOff.Empresa_hpcpe
                End If
                Return _Empresa_hpcpe_J
            End Get
        End Property

        Public ReadOnly Property Status_hpcpe() As JoinCondition
            Get
                If _Status_hpcpe_J is nothing Then
                    _Status_hpcpe_J = TearOff.Status_hpcpe
                End If
                Return _Status_hpcpe_J
            End Get
        End Property

        Public ReadOnly Property DataInicio_hpcpe() As JoinCondition
            Get
                If _DataInicio_hpcpe_J is nothing Then
                    _DataInicio_hpcpe_J = TearOff.DataInicio_hpcpe
                End If
                Return _DataInicio_hpcpe_J
            End Get
        End Property

        Public ReadOnly Property DataFim_hpcpe() As JoinCondition
            Get
                If _DataFim_hpcpe_J is nothing Then
                    _DataFim_hpcpe_J = TearOff.DataFim_hpcpe
                End If
                Return _DataFim_hpcpe_J
            End Get
        End Property

        Public ReadOnly Property Execucoes_hpcpe() As JoinCondition
            Get
                If _Execucoes_hpcpe_J is nothing Then
                    _Execucoes_hpcpe_J = TearOff.Execucoes_hpcpe
                End If
                Return _Execucoes_hpcpe_J
            End Get
        End Property

        Public ReadOnly Property MesInicial_hpcpe() As JoinCondition
            Get
                If _MesInicial_hpcpe_J is nothing Then
                    _MesInicial_hpcpe_J = TearOff.MesInicial_hpcpe
                End If
                Return _MesInicial_hpcpe_J
            End Get
        End Property

        Public ReadOnly Property MesFinal_hpcpe() As JoinCondition
            Get
                If _MesFinal_hpcpe_J is nothing Then
                    _MesFinal_hpcpe_J = TearOff.MesFinal_hpcpe
                End If
                Return _MesFinal_hpcpe_J
            End Get
        End Property

        ''' <summary>
        ''' Each field stays Nothing until the matching property is first read, and
        ''' ClearJoinConditions resets it to Nothing.
        ''' </summary>
        Private _Num_hpcpe_J As JoinCondition
        Private _Empresa_hpcpe_J As JoinCondition
        Private _Status_hpcpe_J As JoinCondition
        Private _DataInicio_hpcpe_J As JoinCondition
        Private _DataFim_hpcpe_J As JoinCondition
        Private _Execucoes_hpcpe_J As JoinCondition
        Private _MesInicial_hpcpe_J As JoinCondition
        Private _MesFinal_hpcpe_J As JoinCondition

        ''' <summary>
        ''' Comes from the JoinsProxy list; this clause only wraps it, so changes made here are seen
        ''' by every JoinClause over the same alias.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these reads never add a second condition for a
        ''' column; an existing one is returned.
        ''' </summary>
        <ComVisibleAttribute(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Keeps the JoinParameter whose JoinConditions dictionary these properties read and
            ''' extend.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
                    
            Public ReadOnly Property Num_hpcpe() As JoinCondition
                Get
                    ' Keyed by the bare column name, the same key AddJoinCondition uses when
                    ' FromJoinClause is Nothing. Both paths therefore return one shared condition
                    ' for that column.
                    If _clause.JoinConditions.ContainsKey(HistProcContabilProuauEmpresa.ColumnNames.Num_hpcpe) Then
                        Return (_clause.JoinConditions.Item(HistProcContabilProuauEmpresa.ColumnNames.Num_hpcpe))
                    Else
                        ' The last argument names the table with the same text that New assigns to
                        ' QuerySource. The operand starts as Equal, as in the where tear-off.
                        Dim objJoinCondition As JoinCondition = New JoinCondition(HistProcContabilProuauEmpresa.ColumnNames.Num_hpcpe, HistProcContabilProuauEmpresa.Parameters.Num_hpcpe, "", WhereParameter.Operand.Equal, False, Nothing, "HistProcContabilProuauEmpresa")
                        _clause.AddJoinCondition(objJoinCondition)
                        Return objJoinCondition
                    End If
    
                End Get
            End Property

            Public ReadOnly Property Empresa_hpcpe() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(HistProcContabilProuauEmpresa.ColumnNames.Empresa_hpcpe) Then
                        Return (_clause.JoinConditions.Item(HistProcContabilProuauEmpresa.ColumnNames.Empresa_hpcpe))
                    Else
                        Dim objJoinCondition As JoinCondition = New JoinCondition(HistProcContabilProuauEmpresa.ColumnNames.Empresa_hpcpe, HistProcContabilProuauEmpresa.Parameters.Empresa_hpcpe, "", WhereParameter.Operand.Equal, False, Nothing, "HistProcContabilProuauEmpresa")
                        _clause.AddJoinCondition(objJoinCondition)
                        Return objJoinCondition
                    End If
    
                End Get
            End Property

            Public ReadOnly Property Status_hpcpe() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(HistProcContabilProuauEmpresa.ColumnNames.Status_hpcpe) Then
                        Return (_clause.JoinConditions.Item(HistProcContabilProuauEmpresa.ColumnNames.Status_hpcpe))
                    Else
                        Dim objJoinCondition As JoinCondition = New JoinCondition(HistProcContabilProuauEmpresa.ColumnNames.Status_hpcpe, HistProcContabilProuauEmpresa.Parameters.Status_hpcpe, "", WhereParameter.Operand.Equal, False, Nothing, "HistProcContabilProuauEmpresa")
                        _clause.AddJoinCondition(objJoinCondition)
                        Return objJoinCondition
                    End If
    
                End Get
            End Property

            Public ReadOnly Property DataInicio_hpcpe() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(HistProcContabilProuauEmpresa.ColumnNames.DataInicio_hpcpe) Then
                        Return (_clause.JoinConditions.Item(HistProcContabilProuauEmpresa.ColumnNames.DataInicio_hpcpe))
                    Else
                        Dim objJoinCondition As JoinCondition = New JoinCondition(HistProcContabilProuauEmpresa.ColumnNames.DataInicio_hpcpe, HistProcContabilProuauEmpresa.Parameters.DataInicio_hpcpe, "", WhereParameter.Operand.Equal, False, Nothing, "HistProcContabilProuauEmpresa")
                        _clause.AddJoinCondition(objJoinCondition)
                        Return objJoinCondition
                    End If
    
                End Get
            End Property

            Public ReadOnly Property DataFim_hpcpe() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(HistProcContabilProuauEmpresa.ColumnNames.DataFim_hpcpe) Then
                        Return (_clause.JoinConditions.Item(HistProcContabilProuauEmpresa.ColumnNames.DataFim_hpcpe))
                    Else
                        Dim objJoinCondition As JoinCondition = New JoinCondition(HistProcContabilProuauEmpresa.ColumnNames.DataFim_hpcpe, HistProcContabilProuauEmpresa.Parameters.DataFim_hpcpe, "", WhereParameter.Operand.Equal, False, Nothing, "HistProcContabilProuauEmpresa")
                        _clause.AddJoinCondition(objJoinCondition)
                        Return objJoinCondition
                    End If
    
                End Get
            End Property

            Public ReadOnly Property Execucoes_hpcpe() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(HistProcContabilProuauEmpresa.ColumnNames.Execucoes_hpcpe) Then
                        Return (_clause.JoinConditions.Item(HistProcContabilProuauEmpresa.ColumnNames.Execucoes_hpcpe))
                    Else
                        Dim objJoinCondition As JoinCondition = New JoinCondition(HistProcContabilProuauEmpresa.ColumnNames.Execucoes_hpcpe, HistProcContabilProuauEmpresa.Parameters.Execucoes_hpcpe, "", WhereParameter.Operand.Equal, False, Nothing, "HistProcContabilProuauEmpresa")
                        _clause.AddJoinCondition(objJoinCondition)
                        Return objJoinCondition
                    End If
    
                End Get
            End Property

            Public ReadOnly Property MesInicial_hpcpe() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(HistProcContabilProuauEmpresa.ColumnNames.MesInicial_hpcpe) Then
                        Return (_clause.JoinConditions.Item(HistProcContabilProuauEmpresa.ColumnNames.MesInicial_hpcpe))
                    Else
                        Dim objJoinCondition As JoinCondition = New JoinCondition(HistProcContabilProuauEmpresa.ColumnNames.MesInicial_hpcpe, HistProcContabilProuauEmpresa.Parameters.MesInicial_hpcpe, "", WhereParameter.Operand.Equal, False, Nothing, "HistProcContabilProuauEmpresa")
                        _clause.AddJoinCondition(objJoinCondition)
                        Return objJoinCondition
                    End If
    
                End Get
            End Property

            Public ReadOnly Property MesFinal_hpcpe() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(HistProcContabilProuauEmpresa.ColumnNames.MesFinal_hpcpe) Then
                        Return (_clause.JoinConditions.Item(HistProcContabilProuauEmpresa.ColumnNames.MesFinal_hpcpe))
                    Else
                        Dim objJoinCondition As JoinCondition = New JoinCondition(HistProcContabilProuauEmpresa.ColumnNames.MesFinal_hpcpe, HistProcContabilProuauEmpresa.Parameters.MesFinal_hpcpe, "", WhereParameter.Operand.Equal, False, Nothing, "HistProcContabilProuauEmpresa")
                        _clause.AddJoinCondition(objJoinCondition)
                        Return objJoinCondition
                    End If
    
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
    End Class

    <ComVisibleAttribute(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Each read wraps the stored join in a new JoinClause, so the per-column caches in
        ''' JoinClause do not survive between reads. The conditions themselves are kept in the
        ''' JoinParameter and do survive. An unknown alias returns Nothing.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains guards the lookup. For an unknown alias the getter returns Nothing
                ' without calling MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property
    End Class
#End Region

    ''' <summary>
    ''' COM-visible copy of ColumnNames, whose constants are hidden from COM. The strings here must
    ''' stay equal to those constants.
    ''' </summary>
    <ComClass()>
    Public class HistProcContabilProuauEmpresaColumnNames

        Public ReadOnly Property Num_hpcpe() As String
            Get
                Return "Num_hpcpe"
            End Get
        End Property

        Public ReadOnly Property Empresa_hpcpe() As String
            Get
                Return "Empresa_hpcpe"
            End Get
        End Property

        Public ReadOnly Property Status_hpcpe() As String
            Get
                Return "Status_hpcpe"
            End Get
        End Property

        Public ReadOnly Property DataInicio_hpcpe() As String
            Get
                Return "DataInicio_hpcpe"
            End Get
        End Property

        Public ReadOnly Property DataFim_hpcpe() As String
            Get
                Return "DataFim_hpcpe"
            End Get
        End Property

        Public ReadOnly Property Execucoes_hpcpe() As String
            Get
                Return "Execucoes_hpcpe"
            End Get
        End Property

        Public ReadOnly Property MesInicial_hpcpe() As String
            Get
                Return "MesInicial_hpcpe"
            End Get
        End Property

        Public ReadOnly Property MesFinal_hpcpe() As String
            Get
                Return "MesFinal_hpcpe"
            End Get
        End Property

    End Class
#Region "Property Entities"

	''' <summary>
	''' These names are used as join-condition keys and must equal the parameter names without "@".
	''' AddJoinCondition derives its key from the parameter name, and the join tear-off uses these
	''' constants.
	''' </summary>
	<ComVisibleAttribute(False)> _
    Public Class ColumnNames
		
        ''' <summary>
        ''' Num_hpcpe and Empresa_hpcpe are the two key columns returned by GetPrimaryKeyFields,
        ''' Empresa first.
        ''' </summary>
        Public Const Num_hpcpe As String = "Num_hpcpe"
        Public Const Empresa_hpcpe As String = "Empresa_hpcpe"
        Public Const Status_hpcpe As String = "Status_hpcpe"
        Public Const DataInicio_hpcpe As String = "DataInicio_hpcpe"
        Public Const DataFim_hpcpe As String = "DataFim_hpcpe"
        Public Const Execucoes_hpcpe As String = "Execucoes_hpcpe"
        Public Const MesInicial_hpcpe As String = "MesInicial_hpcpe"
        Public Const MesFinal_hpcpe As String = "MesFinal_hpcpe"

    End Class

#End Region
	
    ''' <summary>
    ''' Holds one Field slot per column. Each typed property hands its slot and the column name to
    ''' GetField, and the slots start out as Nothing.
    ''' </summary>
    Private Class MyFields
        Public Property Num_hpcpe As UAUADODB.Field
        Public Property Empresa_hpcpe As UAUADODB.Field
        Public Property Status_hpcpe As UAUADODB.Field
        Public Property DataInicio_hpcpe As UAUADODB.Field
        Public Property DataFim_hpcpe As UAUADODB.Field
        Public Property Execucoes_hpcpe As UAUADODB.Field
        Public Property MesInicial_hpcpe As UAUADODB.Field
        Public Property MesFinal_hpcpe As UAUADODB.Field

    End Class
    ''' <summary>
    ''' Created along with the entity and shared by every typed property below.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Both clause helpers start as Nothing and are created on the first read of Where or
    ''' Aggregate.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' QuerySource names the table used in every SQL text this class builds.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "HistProcContabilProuauEmpresa"
    End Sub

    ''' <summary>
    ''' Adds no work of its own. The Info-based AddNew overload below calls MyBase.AddNew, which
    ''' runs the base implementation and skips this override and any override in a derived class.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
		
    End Sub

    ''' <summary>
    ''' Loads every row of the table, with no filter and no parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Nothing is passed as the parameter list because the statement has no parameters.
        Dim listaParametros As ListDictionary = Nothing
        ' Here the table name is not wrapped in brackets, unlike in LoadByPrimaryKey and the
        ' command builders.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

    End Function

	''' <summary>
	''' The parameter declarations come first, then the SELECT. wherePrimaryKey is still empty when
	''' sqlCmd is built, so the key condition from GetWherePrimaryKey is appended only in the return
	''' call.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Empresa_hpcpe As Short, Num_hpcpe As Integer) As Boolean

		' The list maps each key parameter to its value. It feeds both the declaration text and
		' the LoadFromSql call.
		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		' Parameters are added Empresa then Num, matching GetPrimaryKeyFields.
		listaParametros.Add(Parameters.Empresa_hpcpe, Empresa_hpcpe)
		listaParametros.Add(Parameters.Num_hpcpe, Num_hpcpe)

		' The declaration text is built from the list, so it names the key parameters in the order
		' they were added.
		Dim sqlCmd as string = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros) 
		sqlCmd += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(sqlCmd & wherePrimaryKey, listaParametros, CommandTypeEnum.adCmdText)

	End Function
	
    ''' <summary>
    ''' Created on first call and reused afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistProcContabilProuauEmpresaColumnNames

        ' The column-name object holds no state, so one instance per entity serves every call.
        If _HistProcContabilProuauEmpresaColumnNamesCOM Is Nothing Then
            _HistProcContabilProuauEmpresaColumnNamesCOM = New HistProcContabilProuauEmpresaColumnNames()
        End If
        Return _HistProcContabilProuauEmpresaColumnNamesCOM
    End Function

    Private _HistProcContabilProuauEmpresaColumnNamesCOM as HistProcContabilProuauEmpresaColumnNames

    ''' <summary>
    ''' Reads and writes go to the current row through GetField, which takes this column's MyFields
    ''' slot and its name. The Integer helpers match the Int parameter type.
    ''' </summary>
    Public Overridable Property Num_hpcpe As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_hpcpe, "Num_hpcpe"))
        End Get
        Set(byVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_hpcpe, "Num_hpcpe"), Value)
        End Set
	End Property

    ''' <summary>
    ''' Short holds -32768 to 32767, matching the SmallInt parameter declared for this column.
    ''' </summary>
    Public Overridable Property Empresa_hpcpe As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_hpcpe, "Empresa_hpcpe"))
        End Get
        Set(byVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_hpcpe, "Empresa_hpcpe"), Value)
        End Set
	End Property

    ''' <summary>
    ''' The Byte helpers match the TinyInt parameter, and Execucoes_hpcpe uses the same pair.
    ''' </summary>
    Public Overridable Property Status_hpcpe As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Status_hpcpe, "Status_hpcpe"))
        End Get
        Set(byVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Status_hpcpe, "Status_hpcpe"), Value)
        End Set
	End Property

    ''' <summary>
    ''' DataInicio and DataFim use the same DateTime helpers. To store a null, use SetColumnNull or
    ''' assign an empty string to the matching s_ property.
    ''' </summary>
    Public Overridable Property DataInicio_hpcpe As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_hpcpe, "DataInicio_hpcpe"))
        End Get
        Set(byVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_hpcpe, "DataInicio_hpcpe"), Value)
        End Set
	End Property

    Public Overridable Property DataFim_hpcpe As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFim_hpcpe, "DataFim_hpcpe"))
        End Get
        Set(byVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataFim_hpcpe, "DataFim_hpcpe"), Value)
        End Set
	End Property

    Public Overridable Property Execucoes_hpcpe As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Execucoes_hpcpe, "Execucoes_hpcpe"))
        End Get
        Set(byVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Execucoes_hpcpe, "Execucoes_hpcpe"), Value)
        End Set
	End Property

    ''' <summary>
    ''' MesInicial and MesFinal are Short like Empresa and go through the same Short helpers.
    ''' </summary>
    Public Overridable Property MesInicial_hpcpe As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.MesInicial_hpcpe, "MesInicial_hpcpe"))
        End Get
        Set(byVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.MesInicial_hpcpe, "MesInicial_hpcpe"), Value)
        End Set
	End Property

    Public Overridable Property MesFinal_hpcpe As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.MesFinal_hpcpe, "MesFinal_hpcpe"))
        End Get
        Set(byVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.MesFinal_hpcpe, "MesFinal_hpcpe"), Value)
        End Set
	End Property



#Region "String Properties"

#Region "Format String Property"

    ''' <summary>
    ''' In these string properties an empty string stores a null, and a null column reads back as an
    ''' empty string. Empty and null cannot be told apart through them. Non-empty text is converted
    ''' by the matching Set...AsString call.
    ''' </summary>
    Public Overridable Property s_Num_hpcpe As String
        Get
            ' The null test comes first, so a null column never reaches the GetIntegerAsString
            ' conversion.
            If Me.IsColumnNull("Num_hpcpe") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_hpcpe, "Num_hpcpe"))
            End If
        End Get
        Set(ByVal value As String)
            ' VB string equality treats Nothing as equal to an empty string, so assigning Nothing
            ' here also stores a null.
            If String.Empty = value Then
                Me.SetColumnNull("Num_hpcpe")
            Else
                ' Non-empty text goes through the typed property, so it is stored by the same
                ' SetInteger path as a direct assignment to Num_hpcpe.
                Me.Num_hpcpe = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_hpcpe As String
        Get
            If Me.IsColumnNull("Empresa_hpcpe") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_hpcpe, "Empresa_hpcpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Empresa_hpcpe")
            Else
                Me.Empresa_hpcpe = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_hpcpe As String
        Get
            If Me.IsColumnNull("Status_hpcpe") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_hpcpe, "Status_hpcpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Status_hpcpe")
            Else
                Me.Status_hpcpe = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataInicio_hpcpe As String
        Get
            If Me.IsColumnNull("DataInicio_hpcpe") Then
                Return String.Empty
            Else
                ' The date text comes from GetDateTimeAsString, so its format is set there, not in
                ' this class.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_hpcpe, "DataInicio_hpcpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataInicio_hpcpe")
            Else
                Me.DataInicio_hpcpe = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataFim_hpcpe As String
        Get
            If Me.IsColumnNull("DataFim_hpcpe") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFim_hpcpe, "DataFim_hpcpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataFim_hpcpe")
            Else
                Me.DataFim_hpcpe = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Execucoes_hpcpe As String
        Get
            If Me.IsColumnNull("Execucoes_hpcpe") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Execucoes_hpcpe, "Execucoes_hpcpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("Execucoes_hpcpe")
            Else
                Me.Execucoes_hpcpe = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_MesInicial_hpcpe As String
        Get
            If Me.IsColumnNull("MesInicial_hpcpe") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.MesInicial_hpcpe, "MesInicial_hpcpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("MesInicial_hpcpe")
            Else
                Me.MesInicial_hpcpe = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_MesFinal_hpcpe As String
        Get
            If Me.IsColumnNull("MesFinal_hpcpe") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.MesFinal_hpcpe, "MesFinal_hpcpe"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("MesFinal_hpcpe")
            Else
                Me.MesFinal_hpcpe = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property


#End Region

#End Region

    ''' <summary>
    ''' Created on first read and reused. Conditions added through it stay on Query until
    ''' WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = new WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created on first read and reused. Aggregates added through it stay on Query until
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

    Protected Overrides Function GetInsertCommand() As Command

        ' One builder collects the bracketed column names and the other collects one ? per column.
        Dim parameterBuilder As New StringBuilder()
        Dim parameterValuesBuilder As New StringBuilder()	
		Dim cmd As Command = New Command()
        ' adCmdText marks the command as SQL text. The text itself is filled in only after the
        ' parameters exist.
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' The column list and the "?" placeholders come from the same loop over the parameters.
        ' Column N therefore always pairs with the Nth positional value, and reordering
        ' CreateParameters changes both together.
        For Each p As Parameter In cmd.Parameters
            parameterBuilder.Append("[")
            ' Example: @DataFim_hpcpe becomes [DataFim_hpcpe], with its trailing comma.
            parameterBuilder.Append(p.Name.Replace("@", ""))
            parameterBuilder.Append("],")
            parameterValuesBuilder.Append("?,")
        Next
		
		' The trailing comma is cut with Length - 1. CreateParameters always appends eight
		' parameters, so neither builder is empty here. Example: INSERT INTO
		' [HistProcContabilProuauEmpresa] ([Num_hpcpe],[Empresa_hpcpe],...,[MesFinal_hpcpe])
		' VALUES (?,?,?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
							Me.QuerySource, _
							parameterBuilder.ToString(0, parameterBuilder.Length - 1), _
							parameterValuesBuilder.ToString(0, parameterValuesBuilder.Length - 1))


        Return cmd

    End Function

    ''' <summary>
    ''' The base class builds the UPDATE text from the full eight-parameter list.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' CreateParameters must run before GetSQLUpdate, because the UPDATE text is built from the
        ' parameter list it fills.
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    Protected Overrides Function GetDeleteCommand() As Command

        Dim parameterBuilder As New StringBuilder()
        Dim cmd As Command = New Command()
        ' Only the two key parameters are appended, so the DELETE depends on no other column of
        ' the row.
        cmd.CommandType = CommandTypeEnum.adCmdText

		' Key parameters are appended Empresa first, then Num. This is the same order
		' GetPrimaryKeyFields returns, so keep the two in step.
		cmd.Parameters.Append(Parameters.Empresa_hpcpe)
		cmd.Parameters.Append(Parameters.Num_hpcpe)
		' The declaration text is built from the command's own parameter list and goes first; the
		' DELETE statement is appended after it.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The key condition text comes from the base class, and the statement takes the bracketed
		' table name from QuerySource.
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey() 
        Return cmd

    End Function

    ''' <summary>
    ''' This order sets both the INSERT column order and the order in which positional values are
    ''' bound.
    ''' </summary>
    Private Overloads Sub CreateParameters(ByVal cmd As Command)

        ' Num comes first here, while the key order elsewhere is Empresa then Num. The two orders
        ' are independent, so changing one does not require changing the other.
        cmd.Parameters.Append(Parameters.Num_hpcpe)
        cmd.Parameters.Append(Parameters.Empresa_hpcpe)
        cmd.Parameters.Append(Parameters.Status_hpcpe)
        cmd.Parameters.Append(Parameters.DataInicio_hpcpe)
        cmd.Parameters.Append(Parameters.DataFim_hpcpe)
        cmd.Parameters.Append(Parameters.Execucoes_hpcpe)
        cmd.Parameters.Append(Parameters.MesInicial_hpcpe)
        cmd.Parameters.Append(Parameters.MesFinal_hpcpe)

    End Sub

    ''' <summary>
    ''' Composite key of company and number, Empresa first. LoadByPrimaryKey, GetDeleteCommand and
    ''' both Delete overloads pass the pair in this order.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(){ColumnNames.Empresa_hpcpe,ColumnNames.Num_hpcpe}
    End Function

    Public Sub Item(ByVal Index As Integer)

        ' An Index at or past RowCount leaves the cursor on the last row, and zero or negative
        ' selects the first row. Otherwise Index is zero-based: Index 2 rewinds and moves twice,
        ' landing on the third row. Every call walks from the start, so cost grows with Index.
        If Index >= Me.RowCount Then 
            ' Example: with RowCount 5 and Index 7, the loop runs for i = 0 to 3, making four
            ' MoveNext calls and ending on the fifth row. With RowCount 0, any Index of zero or
            ' more takes this branch, and the loop does not run.
            Me.Rewind()
            For i As int32 = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then 
            Me.Rewind()
        Else
            Me.Rewind()
            ' Using Index - 1 as the upper bound gives exactly Index moves; Index 1 makes one
            ' move, to the second row.
            For i As int32 = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' Stays Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy

    ''' <summary>
    ''' The proxy is registered with Query once, on first read; later reads return the same
    ''' instance.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()

                ' The proxy is registered before it is returned, so any join added through it is
                ' already known to Query.
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#Region "Dados"

    ''' <summary>
    ''' A bare Throw rethrows the same exception with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistProcContabilProuauEmpresaInfo As HistProcContabilProuauEmpresaInfo)

		Try
		    ValidaDadosNotNull(objHistProcContabilProuauEmpresaInfo)
		Catch ex As Exception
		    Throw
		End Try

	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_hpcpe As Short, ByVal Num_hpcpe As Integer)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objHistProcContabilProuauEmpresaInfo As HistProcContabilProuauEmpresaInfo)

		Dim strRetorno As String 
		strRetorno = ""

		Try			
			If strRetorno <> "" Then
				Throw New ExceptionValoresInvalidos("", strRetorno)
			End If
		Catch ex As Exception
			Throw
		End Try

	End Sub

#End Region

    Public Overloads Sub AddNew(ByVal objHistProcContabilProuauEmpresaInfo As HistProcContabilProuauEmpresaInfo)
	
		Try			
			
			' Validation runs before any row is added or searched for. If it throws, the loaded
			' rows and the cursor are unchanged.
			Me.ValidaDados(objHistProcContabilProuauEmpresaInfo)

			' With rows loaded and one matching the key, no row is added and the assignments below
			' write over the row the search found. Otherwise, and always when nothing is loaded, a
			' new row is added first.
			If Me.RowCount <> 0 Then
				
			' FindByPrimaryKey moves the current row. EOF after the search is taken to mean the
			' key was not found among the loaded rows.
			Me.FindByPrimaryKey(objHistProcContabilProuauEmpresaInfo)
			If Me.DefaultView.EOF = True Then
					MyBase.AddNew()
				End If
				
			Else
				MyBase.AddNew()
			End If
			
			' Key and status are copied unconditionally. Each of the five later columns takes the
			' null state of the info object when it is null there, and its value otherwise.
			Me.Num_hpcpe = objHistProcContabilProuauEmpresaInfo.Num_hpcpe
			Me.Empresa_hpcpe = objHistProcContabilProuauEmpresaInfo.Empresa_hpcpe
			Me.Status_hpcpe = objHistProcContabilProuauEmpresaInfo.Status_hpcpe
			
				' The null test uses the info object's column-name list, but SetColumnNull applies
				' that name to this entity. Those names must therefore equal this class's column
				' names.
				If objHistProcContabilProuauEmpresaInfo.IsColumnNull(objHistProcContabilProuauEmpresaInfo.ColumnNames().DataInicio_hpcpe) Then
					Me.SetColumnNull(objHistProcContabilProuauEmpresaInfo.ColumnNames().DataInicio_hpcpe)
				Else
					Me.DataInicio_hpcpe = objHistProcContabilProuauEmpresaInfo.DataInicio_hpcpe
				End If
			
				If objHistProcContabilProuauEmpresaInfo.IsColumnNull(objHistProcContabilProuauEmpresaInfo.ColumnNames().DataFim_hpcpe) Then
					Me.SetColumnNull(objHistProcContabilProuauEmpresaInfo.ColumnNames().DataFim_hpcpe)
				Else
					Me.DataFim_hpcpe = objHistProcContabilProuauEmpresaInfo.DataFim_hpcpe
				End If
			
				If objHistProcContabilProuauEmpresaInfo.IsColumnNull(objHistProcContabilProuauEmpresaInfo.ColumnNames().Execucoes_hpcpe) Then
					Me.SetColumnNull(objHistProcContabilProuauEmpresaInfo.ColumnNames().Execucoes_hpcpe)
				Else
					Me.Execucoes_hpcpe = objHistProcContabilProuauEmpresaInfo.Execucoes_hpcpe
				End If
			
				If objHistProcContabilProuauEmpresaInfo.IsColumnNull(objHistProcContabilProuauEmpresaInfo.ColumnNames().MesInicial_hpcpe) Then
					Me.SetColumnNull(objHistProcContabilProuauEmpresaInfo.ColumnNames().MesInicial_hpcpe)
				Else
					Me.MesInicial_hpcpe = objHistProcContabilProuauEmpresaInfo.MesInicial_hpcpe
				End If
			
				If objHistProcContabilProuauEmpresaInfo.IsColumnNull(objHistProcContabilProuauEmpresaInfo.ColumnNames().MesFinal_hpcpe) Then
					Me.SetColumnNull(objHistProcContabilProuauEmpresaInfo.ColumnNames().MesFinal_hpcpe)
				Else
					Me.MesFinal_hpcpe = objHistProcContabilProuauEmpresaInfo.MesFinal_hpcpe
				End If
			
			
		Catch Ex As Exception
			' A bare Throw passes the exception on unchanged. A row already added above is not
			' removed, and assignments already made stay in place.
			Throw
		End Try
	
	End Sub
	
	''' <summary>
	''' Validation runs first; if it throws, MyBase.Insert is never called.
	''' </summary>
	Public Sub Insert(ByVal objHistProcContabilProuauEmpresaInfo As HistProcContabilProuauEmpresaInfo)

		Try
			Me.ValidaDados(objHistProcContabilProuauEmpresaInfo)
			MyBase.Insert(objHistProcContabilProuauEmpresaInfo)

		Catch Ex As Exception
			Throw
		End Try

	End Sub


    ''' <summary>
    ''' Validation runs first; if it throws, MyBase.Alter is never called.
    ''' </summary>
    Public Sub Alter(ByVal objHistProcContabilProuauEmpresaInfo As HistProcContabilProuauEmpresaInfo)

		Try
			Me.ValidaDados(objHistProcContabilProuauEmpresaInfo)
			MyBase.Alter(objHistProcContabilProuauEmpresaInfo)

		Catch Ex As Exception
			Throw
		End Try

	End Sub
	
	''' <summary>
	''' Only the two key columns are set on the info passed on; every other column keeps its
	''' default.
	''' </summary>
	Public Sub Delete(ByVal Empresa_hpcpe As Short, ByVal Num_hpcpe As Integer)	
	
		Try			
			' The key pair is checked before the info object is built.
			Me.ValidaDELETE(Empresa_hpcpe, Num_hpcpe)		
			Dim objTabela As HistProcContabilProuauEmpresaInfo = New HistProcContabilProuauEmpresaInfo
			
			objTabela.Empresa_hpcpe = Empresa_hpcpe
			objTabela.Num_hpcpe = Num_hpcpe
		
			' This calls the Info overload, so when rows are loaded, the loaded row with this key
			' is removed too.
			Me.Delete(objTabela)
			
		Catch Ex As Exception
			Throw
		End Try

	End Sub

	Public Sub Delete(ByVal objHistProcContabilProuauEmpresaInfo As HistProcContabilProuauEmpresaInfo)

        Dim cliente As New HistProcContabilProuauEmpresa

		Try

			' ValidaDELETE receives the key pair read from the info object, in the same
			' Empresa-then-Num order.
			Me.ValidaDELETE(objHistProcContabilProuauEmpresaInfo.Empresa_hpcpe, objHistProcContabilProuauEmpresaInfo.Num_hpcpe)
			' The database delete runs before any change to the loaded rows.
			MyBase.Delete(objHistProcContabilProuauEmpresaInfo)

			' The loaded row is touched only after MyBase.Delete returns, so an exception there
			' leaves the loaded rows as they were. With no rows loaded, only the database delete
			' happens.
			If Me.RowCount <> 0 Then

				Me.ArmazenarPosicaoEFiltro()
				
				' A fresh info object carrying only the key pair is used for the search.
				Dim objHistProcContabilProuauEmpresaAuxInfo As HistProcContabilProuauEmpresaInfo = New HistProcContabilProuauEmpresaInfo()
				
				objHistProcContabilProuauEmpresaAuxInfo.Empresa_hpcpe = objHistProcContabilProuauEmpresaInfo.Empresa_hpcpe
				objHistProcContabilProuauEmpresaAuxInfo.Num_hpcpe = objHistProcContabilProuauEmpresaInfo.Num_hpcpe
				
				' FindByPrimaryKey moves the current row. The calls before and after bracket that
				' move.
				Me.FindByPrimaryKey(objHistProcContabilProuauEmpresaAuxInfo)
				
				' If the key is not among the loaded rows, nothing local is removed and no error
				' is raised.
				If Not Me.DefaultView.EOF = True Then
					' Both calls use adAffectCurrent, so only the row the search landed on is
					' removed and accepted.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				Me.RestaurarPosicaoFiltro()

			End If

		Catch Ex As Exception
			Throw
		End Try

	End Sub
	
   ''' <summary>
   ''' Copies the current row into a new info object. Key and status are always copied; columns that
   ''' are null in the row are left unset on the info.
   ''' </summary>
   Public Function GetInfoData() As HistProcContabilProuauEmpresaInfo

		' The object is created before the cursor check, so a caller gets an object even when no
		' row is current.
		Dim objHistProcContabilProuauEmpresaInfo As New HistProcContabilProuauEmpresaInfo()

        ' With the cursor at EOF or BOF, no column is read and the info keeps its defaults. That
        ' default object is returned, not Nothing.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then						
			objHistProcContabilProuauEmpresaInfo.Num_hpcpe = Me.Num_hpcpe
			objHistProcContabilProuauEmpresaInfo.Empresa_hpcpe = Me.Empresa_hpcpe
			objHistProcContabilProuauEmpresaInfo.Status_hpcpe = Me.Status_hpcpe
				' Null columns are skipped rather than read through the typed property, so they
				' stay unset on the info.
				If Not Me.IsColumnNull("DataInicio_hpcpe") Then
					objHistProcContabilProuauEmpresaInfo.DataInicio_hpcpe = Me.DataInicio_hpcpe
				End If
		
				If Not Me.IsColumnNull("DataFim_hpcpe") Then
					objHistProcContabilProuauEmpresaInfo.DataFim_hpcpe = Me.DataFim_hpcpe
				End If
		
				If Not Me.IsColumnNull("Execucoes_hpcpe") Then
					objHistProcContabilProuauEmpresaInfo.Execucoes_hpcpe = Me.Execucoes_hpcpe
				End If
		
				If Not Me.IsColumnNull("MesInicial_hpcpe") Then
					objHistProcContabilProuauEmpresaInfo.MesInicial_hpcpe = Me.MesInicial_hpcpe
				End If
		
				If Not Me.IsColumnNull("MesFinal_hpcpe") Then
					objHistProcContabilProuauEmpresaInfo.MesFinal_hpcpe = Me.MesFinal_hpcpe
				End If
		
		End If

		Return objHistProcContabilProuauEmpresaInfo

    End Function
End Class
