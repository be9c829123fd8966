' Maps the HistoricoItensSolicitacao table onto an SqlClientEntity: typed and string-valued
' properties read and write the current row, and overridden command builders supply the INSERT,
' UPDATE and DELETE text that the base class runs. Queries are composed through three lazily
' created builders, Where, Aggregate and Joins. These register WhereParameter, AggregateParameter
' and JoinCondition objects on the base Query, so conditions pile up on the entity until they are
' reset. The Info-based methods validate a HistoricoItensSolicitacaoInfo, then either edit the
' loaded rows or delegate to the base Insert, Alter and Delete, and they keep loaded rows in step
' after a delete. Num_his is both key and identity: it is left out of inserted values and comes
' back as an output parameter.
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Declared MustInherit, so it is only used through a derived class. This layer fixes the table
''' name, the column set, the parameter types and the SQL text that SqlClientEntity runs for
''' HistoricoItensSolicitacao.
''' </summary>
Public MustInherit Class _HistoricoItensSolicitacao
    Inherits SqlClientEntity


#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the owning entity's query. Each column property creates its
    ''' WhereParameter on first read and caches it, so reading Where.Num_his twice still adds only
    ''' one condition. The condition is registered on the entity's Query, under its QuerySource, at
    ''' the moment it is created, not when the query runs.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "TearOff Class"

        ''' <summary>
        ''' Unlike the cached properties of WhereClause, every property read here creates and
        ''' registers a new WhereParameter. Reading TearOff.DataAlt_his twice therefore puts two
        ''' separate conditions on the query, which is the way to filter one column more than once.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
            Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning clause so each property can reach its private _entity field, which
            ''' the class nesting makes visible here.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every column follows the same steps: the column name from ColumnNames, a fresh typed
            ''' Parameter from Parameters, operand Equal, then registration on the entity's Query
            ''' before returning. The caller gets the very object that was registered, so setting
            ''' its value or operand afterwards changes the live condition.
            ''' </summary>
            Public ReadOnly Property Num_his() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_his, Parameters.Num_his, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumIsap_his() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIsap_his, Parameters.NumIsap_his, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_his() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_his, Parameters.DataAlt_his, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CoefAprovadoAnt_his() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CoefAprovadoAnt_his, Parameters.CoefAprovadoAnt_his, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrecoAprovadoAnt_his() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoAprovadoAnt_his, Parameters.PrecoAprovadoAnt_his, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CoefAprovadoPos_his() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CoefAprovadoPos_his, Parameters.CoefAprovadoPos_his, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrecoAprovadoPos_his() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoAprovadoPos_his, Parameters.PrecoAprovadoPos_his, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_his() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_his, Parameters.UsrAlt_his, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
#End Region	

        ''' <summary>
        ''' Asks the tear-off only while _Num_his_W is Nothing, then returns the cached parameter.
        ''' Only the first read registers a condition, and the cache lasts until WhereClauseReset
        ''' runs.
        ''' </summary>
        Public ReadOnly Property Num_his() As WhereParameter 
            Get
                If _Num_his_W Is Nothing Then
                    _Num_his_W = TearOff.Num_his
                End If
                Return _Num_his_W
            End Get
        End Property

        Public ReadOnly Property NumIsap_his() As WhereParameter 
            Get
                If _NumIsap_his_W Is Nothing Then
                    _NumIsap_his_W = TearOff.NumIsap_his
                End If
                Return _NumIsap_his_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_his() As WhereParameter 
            Get
                If _DataAlt_his_W Is Nothing Then
                    _DataAlt_his_W = TearOff.DataAlt_his
                End If
                Return _DataAlt_his_W
            End Get
        End Property

        Public ReadOnly Property CoefAprovadoAnt_his() As WhereParameter 
            Get
                If _CoefAprovadoAnt_his_W Is Nothing Then
                    _CoefAprovadoAnt_his_W = TearOff.CoefAprovadoAnt_his
                End If
                Return _CoefAprovadoAnt_his_W
            End Get
        End Property

        Public ReadOnly Property PrecoAprovadoAnt_his() As WhereParameter 
            Get
                If _PrecoAprovadoAnt_his_W Is Nothing Then
                    _PrecoAprovadoAnt_his_W = TearOff.PrecoAprovadoAnt_his
                End If
                Return _PrecoAprovadoAnt_his_W
            End Get
        End Property

        Public ReadOnly Property CoefAprovadoPos_his() As WhereParameter 
            Get
                If _CoefAprovadoPos_his_W Is Nothing Then
                    _CoefAprovadoPos_his_W = TearOff.CoefAprovadoPos_his
                End If
                Return _CoefAprovadoPos_his_W
            End Get
        End Property

        Public ReadOnly Property PrecoAprovadoPos_his() As WhereParameter 
            Get
                If _PrecoAprovadoPos_his_W Is Nothing Then
                    _PrecoAprovadoPos_his_W = TearOff.PrecoAprovadoPos_his
                End If
                Return _PrecoAprovadoPos_his_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_his() As WhereParameter 
            Get
                If _UsrAlt_his_W Is Nothing Then
                    _UsrAlt_his_W = TearOff.UsrAlt_his
                End If
                Return _UsrAlt_his_W
            End Get
        End Property

        ''' <summary>
        ''' One cache slot per column. Nothing means that column has not been filtered through this
        ''' clause since the last reset.
        ''' </summary>
        Private _Num_his_W As WhereParameter = Nothing
        Private _NumIsap_his_W As WhereParameter = Nothing
        Private _DataAlt_his_W As WhereParameter = Nothing
        Private _CoefAprovadoAnt_his_W As WhereParameter = Nothing
        Private _PrecoAprovadoAnt_his_W As WhereParameter = Nothing
        Private _CoefAprovadoPos_his_W As WhereParameter = Nothing
        Private _PrecoAprovadoPos_his_W As WhereParameter = Nothing
        Private _UsrAlt_his_W As WhereParameter = Nothing

		''' <summary>
		''' The owner whose Query receives every parameter. TearOffWhereParameter reaches it through
		''' this private field.
		''' </summary>
		Private _entity As BusinessEntity

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		

        ''' <summary>
        ''' A single tear-off per clause, created on first use. The tear-off holds no state of its
        ''' own beyond the clause reference, so sharing it is harmless to the caches.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Both halves are needed. Clearing only the caches would leave old conditions on the
        ''' query. Flushing only the query would leave cached parameters that are no longer
        ''' registered, so later reads would hand back objects that filter nothing.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_his_W = Nothing
            _NumIsap_his_W = Nothing
            _DataAlt_his_W = Nothing
            _CoefAprovadoAnt_his_W = Nothing
            _PrecoAprovadoAnt_his_W = Nothing
            _CoefAprovadoPos_his_W = Nothing
            _PrecoAprovadoPos_his_W = Nothing
            _UsrAlt_his_W = Nothing
				Me._entity.Query.FlushWhereParameters()

        End Sub
    
    End Class

#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Uses the same lazy, cached-per-column scheme as WhereClause, but each column yields an
    ''' AggregateParameter. That parameter is added through Query.AddAggregateParameter, with no
    ''' QuerySource and no operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
        Private _tearOff As TearOffAggregateParameter

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers an aggregate over Num_his and caches it. Later reads reuse it
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_his() As AggregateParameter
            Get
                If _Num_his_W Is Nothing Then
                    _Num_his_W = TearOff.Num_his
                End If
                Return _Num_his_W
            End Get
        End Property

        Public ReadOnly Property NumIsap_his() As AggregateParameter
            Get
                If _NumIsap_his_W Is Nothing Then
                    _NumIsap_his_W = TearOff.NumIsap_his
                End If
                Return _NumIsap_his_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_his() As AggregateParameter
            Get
                If _DataAlt_his_W Is Nothing Then
                    _DataAlt_his_W = TearOff.DataAlt_his
                End If
                Return _DataAlt_his_W
            End Get
        End Property

        Public ReadOnly Property CoefAprovadoAnt_his() As AggregateParameter
            Get
                If _CoefAprovadoAnt_his_W Is Nothing Then
                    _CoefAprovadoAnt_his_W = TearOff.CoefAprovadoAnt_his
                End If
                Return _CoefAprovadoAnt_his_W
            End Get
        End Property

        Public ReadOnly Property PrecoAprovadoAnt_his() As AggregateParameter
            Get
                If _PrecoAprovadoAnt_his_W Is Nothing Then
                    _PrecoAprovadoAnt_his_W = TearOff.PrecoAprovadoAnt_his
                End If
                Return _PrecoAprovadoAnt_his_W
            End Get
        End Property

        Public ReadOnly Property CoefAprovadoPos_his() As AggregateParameter
            Get
                If _CoefAprovadoPos_his_W Is Nothing Then
                    _CoefAprovadoPos_his_W = TearOff.CoefAprovadoPos_his
                End If
                Return _CoefAprovadoPos_his_W
            End Get
        End Property

        Public ReadOnly Property PrecoAprovadoPos_his() As AggregateParameter
            Get
                If _PrecoAprovadoPos_his_W Is Nothing Then
                    _PrecoAprovadoPos_his_W = TearOff.PrecoAprovadoPos_his
                End If
                Return _PrecoAprovadoPos_his_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_his() As AggregateParameter
            Get
                If _UsrAlt_his_W Is Nothing Then
                    _UsrAlt_his_W = TearOff.UsrAlt_his
                End If
                Return _UsrAlt_his_W
            End Get
        End Property


        ''' <summary>
        ''' One cached aggregate per column, Nothing until requested.
        ''' </summary>
        Private _Num_his_W As AggregateParameter = Nothing
        Private _NumIsap_his_W As AggregateParameter = Nothing
        Private _DataAlt_his_W As AggregateParameter = Nothing
        Private _CoefAprovadoAnt_his_W As AggregateParameter = Nothing
        Private _PrecoAprovadoAnt_his_W As AggregateParameter = Nothing
        Private _CoefAprovadoPos_his_W As AggregateParameter = Nothing
        Private _PrecoAprovadoPos_his_W As AggregateParameter = Nothing
        Private _UsrAlt_his_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity


        ''' <summary>
        ''' Clears every cache slot and the query's aggregate list together, for the same reason
        ''' WhereClauseReset does both. Otherwise the cached parameters and the registered ones
        ''' would drift apart.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_his_W = Nothing
        _NumIsap_his_W = Nothing
        _DataAlt_his_W = Nothing
        _CoefAprovadoAnt_his_W = Nothing
        _PrecoAprovadoAnt_his_W = Nothing
        _CoefAprovadoPos_his_W = Nothing
        _PrecoAprovadoPos_his_W = Nothing
        _UsrAlt_his_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' Each read adds a new aggregate. Two reads of TearOff.PrecoAprovadoPos_his register two
        ''' aggregates over the same column, which the cached AggregateClause properties never do.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        ''' <summary>
        ''' Pairs the column name with a fresh Parameter and registers it before returning it, so
        ''' the returned object is the one the query will use.
        ''' </summary>
        Public ReadOnly Property Num_his() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_his, Parameters.Num_his)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumIsap_his() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumIsap_his, Parameters.NumIsap_his)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataAlt_his() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_his, Parameters.DataAlt_his)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CoefAprovadoAnt_his() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CoefAprovadoAnt_his, Parameters.CoefAprovadoAnt_his)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property PrecoAprovadoAnt_his() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoAprovadoAnt_his, Parameters.PrecoAprovadoAnt_his)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CoefAprovadoPos_his() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CoefAprovadoPos_his, Parameters.CoefAprovadoPos_his)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property PrecoAprovadoPos_his() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoAprovadoPos_his, Parameters.PrecoAprovadoPos_his)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property UsrAlt_his() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_his, Parameters.UsrAlt_his)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            Private _clause as AggregateClause
        End Class
    
    End Class
#End Region	

#Region "Join Clause"
    ''' <summary>
    ''' Wraps one JoinParameter. The conditions live in that parameter's JoinConditions dictionary,
    ''' not in this wrapper. They therefore survive when JoinsProxy builds a new JoinClause for the
    ''' same alias, but the cached fields below do not.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

#Region "TearOff Class"

        ''' <summary>
        ''' Unlike the Where and Aggregate tear-offs, these properties are idempotent. Each one
        ''' looks up an existing condition by column name and creates and adds one only when none is
        ''' there, so repeated reads return the same JoinCondition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
            Public Class TearOffJoinParameter

            ''' <summary>
            ''' Takes the JoinParameter itself rather than a JoinClause, so lookups and additions go
            ''' straight to the shared dictionary.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
		
            Public ReadOnly Property Num_his() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' When a condition for Num_his already exists it is returned as is, keeping
                    ' any operand or value set earlier.
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.Num_his)) Then
                        where = _clause.JoinConditions(ColumnNames.Num_his)
                    Else
                        ' A new condition pairs the column with a fresh Num_his parameter and
                        ' operand Equal, and passes this table's name, HistoricoItensSolicitacao,
                        ' as its last argument. It is then handed to the JoinParameter.
                        where = New JoinCondition(ColumnNames.Num_his, Parameters.Num_his, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoItensSolicitacao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumIsap_his() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.NumIsap_his)) Then
                        where = _clause.JoinConditions(ColumnNames.NumIsap_his)
                    Else
                        where = New JoinCondition(ColumnNames.NumIsap_his, Parameters.NumIsap_his, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoItensSolicitacao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_his() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_his)) Then
                        where = _clause.JoinConditions(ColumnNames.DataAlt_his)
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_his, Parameters.DataAlt_his, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoItensSolicitacao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CoefAprovadoAnt_his() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.CoefAprovadoAnt_his)) Then
                        where = _clause.JoinConditions(ColumnNames.CoefAprovadoAnt_his)
                    Else
                        where = New JoinCondition(ColumnNames.CoefAprovadoAnt_his, Parameters.CoefAprovadoAnt_his, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoItensSolicitacao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrecoAprovadoAnt_his() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.PrecoAprovadoAnt_his)) Then
                        where = _clause.JoinConditions(ColumnNames.PrecoAprovadoAnt_his)
                    Else
                        where = New JoinCondition(ColumnNames.PrecoAprovadoAnt_his, Parameters.PrecoAprovadoAnt_his, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoItensSolicitacao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CoefAprovadoPos_his() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.CoefAprovadoPos_his)) Then
                        where = _clause.JoinConditions(ColumnNames.CoefAprovadoPos_his)
                    Else
                        where = New JoinCondition(ColumnNames.CoefAprovadoPos_his, Parameters.CoefAprovadoPos_his, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoItensSolicitacao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property PrecoAprovadoPos_his() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.PrecoAprovadoPos_his)) Then
                        where = _clause.JoinConditions(ColumnNames.PrecoAprovadoPos_his)
                    Else
                        where = New JoinCondition(ColumnNames.PrecoAprovadoPos_his, Parameters.PrecoAprovadoPos_his, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoItensSolicitacao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_his() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (_clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_his)) Then
                        where = _clause.JoinConditions(ColumnNames.UsrAlt_his)
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_his, Parameters.UsrAlt_his, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoItensSolicitacao")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property


            Private _clause as JoinParameter
        End Class
#End Region	

        ''' <summary>
        ''' Holds the JoinParameter that every method here reads or changes. The clause keeps no
        ''' copy of the conditions.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Built once per wrapper on first use and bound to the same JoinParameter.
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
		''' Passes the column name to the JoinParameter as a result column taken from the joined
		''' table. The text is forwarded unchanged.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Removes every result column previously added through AddResultColumn on this
		''' JoinParameter.
		''' </summary>
		Public sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Removes every condition of this join, including ones created through the column
		''' properties. The cached JoinCondition fields above are set back to Nothing too.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_his_J = Nothing
			_NumIsap_his_J = Nothing
			_DataAlt_his_J = Nothing
			_CoefAprovadoAnt_his_J = Nothing
			_PrecoAprovadoAnt_his_J = Nothing
			_CoefAprovadoPos_his_J = Nothing
			_PrecoAprovadoPos_his_J = Nothing
			_UsrAlt_his_J = Nothing
		End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim ret As JoinCondition
            Dim FromTable As String

            If FromJoinClause Is Nothing Then
                FromTable = ColumnParameter.Name.Replace("@", "")
            Else
                ' The alias comes from the other clause's JoinParameter, so that clause must
                ' already be joined under its alias when this is called.
                FromTable = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            If _joinparameter.JoinConditions.ContainsKey(FromTable) Then
                ret = _joinparameter.JoinConditions(FromTable)
            Else
                ' New conditions get the requested operand and Nothing as their last argument,
                ' where the column properties pass this table's name.
                ret = New JoinCondition(FromTable, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(ret)
            End If

            Return ret
        End Function

        ''' <summary>
        ''' Caches the condition the tear-off returns. Because the tear-off already reuses existing
        ''' conditions, the cache only saves the dictionary lookup. ClearJoinConditions sets it back
        ''' to Nothing.
        ''' </summary>
        Public ReadOnly Property Num_his() As JoinCondition
            Get
                If _Num_his_J Is Nothing Then
                    _Num_his_J = TearOff.Num_his
                End If
                Return _Num_his_J
            End Get
        End Property

        Public ReadOnly Property NumIsap_his() As JoinCondition
            Get
                If _NumIsap_his_J Is Nothing Then
                    _NumIsap_his_J = TearOff.NumIsap_his
                End If
                Return _NumIsap_his_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_his() As JoinCondition
            Get
                If _DataAlt_his_J Is Nothing Then
                    _DataAlt_his_J = TearOff.DataAlt_his
                End If
                Return _DataAlt_his_J
            End Get
        End Property

        Public ReadOnly Property CoefAprovadoAnt_his() As JoinCondition
            Get
                If _CoefAprovadoAnt_his_J Is Nothing Then
                    _CoefAprovadoAnt_his_J = TearOff.CoefAprovadoAnt_his
                End If
                Return _CoefAprovadoAnt_his_J
            End Get
        End Property

        Public ReadOnly Property PrecoAprovadoAnt_his() As JoinCondition
            Get
                If _PrecoAprovadoAnt_his_J Is Nothing Then
                    _PrecoAprovadoAnt_his_J = TearOff.PrecoAprovadoAnt_his
                End If
                Return _PrecoAprovadoAnt_his_J
            End Get
        End Property

        Public ReadOnly Property CoefAprovadoPos_his() As JoinCondition
            Get
                If _CoefAprovadoPos_his_J Is Nothing Then
                    _CoefAprovadoPos_his_J = TearOff.CoefAprovadoPos_his
                End If
                Return _CoefAprovadoPos_his_J
            End Get
        End Property

        Public ReadOnly Property PrecoAprovadoPos_his() As JoinCondition
            Get
                If _PrecoAprovadoPos_his_J Is Nothing Then
                    _PrecoAprovadoPos_his_J = TearOff.PrecoAprovadoPos_his
                End If
                Return _PrecoAprovadoPos_his_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_his() As JoinCondition
            Get
                If _UsrAlt_his_J Is Nothing Then
                    _UsrAlt_his_J = TearOff.UsrAlt_his
                End If
                Return _UsrAlt_his_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper caches. JoinsProxy creates a new JoinClause on each lookup, so these start
        ''' as Nothing every time.
        ''' </summary>
        Private _Num_his_J As JoinCondition = Nothing
        Private _NumIsap_his_J As JoinCondition = Nothing
        Private _DataAlt_his_J As JoinCondition = Nothing
        Private _CoefAprovadoAnt_his_J As JoinCondition = Nothing
        Private _PrecoAprovadoAnt_his_J As JoinCondition = Nothing
        Private _CoefAprovadoPos_his_J As JoinCondition = Nothing
        Private _PrecoAprovadoPos_his_J As JoinCondition = Nothing
        Private _UsrAlt_his_J As JoinCondition = Nothing

		''' <summary>
		''' Never replaced after construction. Every member of the clause reads or changes this one
		''' object.
		''' </summary>
		Private _joinparameter As JoinParameter

	End Class

#End Region	

#Region "ColumnNames Class"

    ''' <summary>
    ''' Column-name constants used as keys by the Where, Aggregate and Join builders. Each one
    ''' equals the matching Parameters name without its leading "@", which is the form
    ''' GetInsertCommand writes into the column list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
		
        Public Const Num_his As String = "Num_his"
        Public Const NumIsap_his As String = "NumIsap_his"
        Public Const DataAlt_his As String = "DataAlt_his"
        Public Const CoefAprovadoAnt_his As String = "CoefAprovadoAnt_his"
        Public Const PrecoAprovadoAnt_his As String = "PrecoAprovadoAnt_his"
        Public Const CoefAprovadoPos_his As String = "CoefAprovadoPos_his"
        Public Const PrecoAprovadoPos_his As String = "PrecoAprovadoPos_his"
        Public Const UsrAlt_his As String = "UsrAlt_his"

	End Class

    ''' <summary>
    ''' A COM-exposed class with the same names as read-only properties. The nested ColumnNames
    ''' class is marked ComVisible(False) and offers only constants.
    ''' </summary>
    <ComClass()> _
    Public Class HistoricoItensSolicitacaoColumnNames

        public ReadOnly Property Num_his() As String
            Get
                Return "Num_his"
            End Get
        End Property

        public ReadOnly Property NumIsap_his() As String
            Get
                Return "NumIsap_his"
            End Get
        End Property

        public ReadOnly Property DataAlt_his() As String
            Get
                Return "DataAlt_his"
            End Get
        End Property

        public ReadOnly Property CoefAprovadoAnt_his() As String
            Get
                Return "CoefAprovadoAnt_his"
            End Get
        End Property

        public ReadOnly Property PrecoAprovadoAnt_his() As String
            Get
                Return "PrecoAprovadoAnt_his"
            End Get
        End Property

        public ReadOnly Property CoefAprovadoPos_his() As String
            Get
                Return "CoefAprovadoPos_his"
            End Get
        End Property

        public ReadOnly Property PrecoAprovadoPos_his() As String
            Get
                Return "PrecoAprovadoPos_his"
            End Get
        End Property

        public ReadOnly Property UsrAlt_his() As String
            Get
                Return "UsrAlt_his"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' The Static local in an instance function exists once per entity instance. The first call
    ''' creates the object and later calls on the same entity return that same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As HistoricoItensSolicitacaoColumnNames
        Static objColumnNames As HistoricoItensSolicitacaoColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New HistoricoItensSolicitacaoColumnNames()
        End If
        Return objColumnNames
    End Function
#End Region	

#Region "Parameters Class"

    ''' <summary>
    ''' Each Shared property builds and returns a new Parameter on every read, so commands and
    ''' conditions never share a parameter object. Every name is the column name prefixed with "@",
    ''' and GetInsertCommand and AddJoinCondition strip that prefix to get the column back.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        
        Public Shared ReadOnly Property Num_his() As Parameter
            Get
                ' Num_his is declared Int with size 0. The same parameter name is the one
                ' GetInsertCommand marks as the output that receives the identity.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_his", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumIsap_his() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumIsap_his", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_his() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_his", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CoefAprovadoAnt_his() As Parameter
            Get
                ' The four approved coefficient and price columns are created the same way, as
                ' adDouble with the two numeric arguments shown.
                Return UAUADODBUtil.CriaADODBAParameter("@CoefAprovadoAnt_his", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PrecoAprovadoAnt_his() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PrecoAprovadoAnt_his", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property CoefAprovadoPos_his() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CoefAprovadoPos_his", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property PrecoAprovadoPos_his() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PrecoAprovadoPos_his", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_his() As Parameter
            Get
                ' Declared VarChar with size 8. This is the only string column in the table.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_his", SqlDbType.VarChar, 8)
            End Get
        End Property

	End Class
#End Region	

#Region "Sql Functions"


    ''' <summary>
    ''' Builds a text command that inserts every column except Num_his and then reads the generated
    ''' identity back. All values are bound by position through "?" placeholders.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim strSQLInsert As StringBuilder = New StringBuilder
        Dim strSQLValues As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Appends all eight parameters with Num_his last. The final placeholder in the SQL relies
        ' on that order.
        Me.CreateParameters(cmd)

        ' Skips Num_his by name so the identity column never appears in the insert list. Each
        ' other column adds "[name]," to the column list and "?," to the values list.
        For Each p As Parameter In cmd.Parameters
            If p.Name <> Parameters.Num_his.Name
                strSQLInsert.Append("[")
                strSQLInsert.Append(p.Name.Replace("@", ""))
                strSQLInsert.Append("],")

                strSQLValues.Append("?,")
            End If
        Next

        Dim p_Num_his As Parameter = New ParameterClass()
        ' Makes Num_his an output parameter. The trailing SELECT ? = SCOPE_IDENTITY() assigns the
        ' identity generated by the insert into it. Its "?" is the eighth placeholder and Num_his
        ' is the eighth parameter, so moving Num_his in CreateParameters would bind the wrong
        ' values.
        cmd.Parameters(Parameters.Num_his.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' Trimming one character from each builder removes the trailing comma. With the seven
        ' non-key columns the values list is "?,?,?,?,?,?,?," (14 characters), cut to 13. The text
        ' becomes INSERT INTO [HistoricoItensSolicitacao] ([NumIsap_his],...,[UsrAlt_his]) VALUES
        ' (?,?,?,?,?,?,?) followed by the SELECT.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  " _
                        , New Object() _
                        {
                            Me.QuerySource, _
                            strSQLInsert.ToString(0, strSQLInsert.Length - 1), _
                            strSQLValues.ToString(0, strSQLValues.Length - 1), _
                            "?"
                        } _
                    )
        Return cmd
    End Function

    ''' <summary>
    ''' Reuses the same eight parameters in the same order. The statement text comes from the base
    ''' GetSQLUpdate, which receives the parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' The delete needs only the key, so Num_his is the sole parameter. The command text starts
    ''' with whatever UAUADODBUtil.CriaDeclaracaoParametros produces for that parameter, followed by
    ''' the DELETE on the base primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim SQLWhere As StringBuilder = New StringBuilder()

        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Num_his)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The table name is bracketed, and the WHERE text comes from the base class, which gets
		' the key columns from GetPrimaryKeyFields.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the parameter order for both insert and update. The insert binds by position, so the
    ''' first seven entries must match its column list and Num_his must stay last.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.NumIsap_his)
        cmd.Parameters.Append(Parameters.DataAlt_his)
        cmd.Parameters.Append(Parameters.CoefAprovadoAnt_his)
        cmd.Parameters.Append(Parameters.PrecoAprovadoAnt_his)
        cmd.Parameters.Append(Parameters.CoefAprovadoPos_his)
        cmd.Parameters.Append(Parameters.PrecoAprovadoPos_his)
        cmd.Parameters.Append(Parameters.UsrAlt_his)
        cmd.Parameters.Append(Parameters.Num_his)
    End Sub

    ''' <summary>
    ''' Num_his is the only key column. The base class builds its primary-key WHERE text and lookups
    ''' from this list.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Num_his"}
    End Function

    ''' <summary>
    ''' Naming Num_his as identity matches GetInsertCommand, which leaves it out of the values and
    ''' reads it back as output.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_his"
    End Function

#End Region	

    ''' <summary>
    ''' One Field slot per column, passed to the base GetField by every typed property.
    ''' </summary>
    Private fields As MyFields = New MyFields

    ''' <summary>
    ''' Sets the table name that every generated statement and every registered Where condition
    ''' uses.
    ''' </summary>
    Public Sub New()
        MyBase.QuerySource = "HistoricoItensSolicitacao"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes Nothing as the parameter list, since the statement has no placeholders. Unlike the
    ''' other statements it leaves the table name unbracketed.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The key value is carried as a declared parameter rather than written into the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_his As Integer) As Boolean
        Dim params As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        ' The dictionary key is a fresh Num_his Parameter object and the value is the requested
        ' key, which CriaDeclaracaoParametros turns into the declaration prefix.
        params.Add(Parameters.Num_his, Num_his)
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' At this point strWhere is still "", so the text ends with "WHERE ". The primary-key
        ' condition is computed on the next line and appended in the LoadFromSql call. The final
        ' text is the declarations, then SELECT * FROM [HistoricoItensSolicitacao] WHERE, then the
        ' key condition.
        strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSQL & strWhere, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Each typed property reads or writes the current row through the base GetField, with this
    ''' column's MyFields slot and its name, then converts with the matching Get or Set helper.
    ''' </summary>
    Public Overridable Property Num_his() As Integer 
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_his, "Num_his"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_his, "Num_his"), Value)
        End Set
    End Property

    Public Overridable Property NumIsap_his() As Integer 
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumIsap_his, "NumIsap_his"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumIsap_his, "NumIsap_his"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_his() As DateTime 
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_his, "DataAlt_his"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_his, "DataAlt_his"), Value)
        End Set
    End Property

    Public Overridable Property CoefAprovadoAnt_his() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.CoefAprovadoAnt_his, "CoefAprovadoAnt_his"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.CoefAprovadoAnt_his, "CoefAprovadoAnt_his"), Value)
        End Set
    End Property

    Public Overridable Property PrecoAprovadoAnt_his() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PrecoAprovadoAnt_his, "PrecoAprovadoAnt_his"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PrecoAprovadoAnt_his, "PrecoAprovadoAnt_his"), Value)
        End Set
    End Property

    Public Overridable Property CoefAprovadoPos_his() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.CoefAprovadoPos_his, "CoefAprovadoPos_his"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.CoefAprovadoPos_his, "CoefAprovadoPos_his"), Value)
        End Set
    End Property

    Public Overridable Property PrecoAprovadoPos_his() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.PrecoAprovadoPos_his, "PrecoAprovadoPos_his"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.PrecoAprovadoPos_his, "PrecoAprovadoPos_his"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_his() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_his, "UsrAlt_his"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_his, "UsrAlt_his"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string view of each column maps NULL to an empty string. Reading a NULL column returns
    ''' "" without calling the typed getter. Writing "" sets the column to NULL, and any other text
    ''' is converted by the base SetIntegerAsString and stored through Num_his. For example, "42"
    ''' stores 42.
    ''' </summary>
    Public Overridable Property s_Num_his() As String
        Get
            If MyBase.IsColumnNull("Num_his") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_his, "Num_his"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Num_his")
            Else
                Me.Num_his = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Behaves like s_Num_his for NumIsap_his: "" means NULL, and other text is converted and
    ''' stored through the typed property.
    ''' </summary>
    Public Overridable Property s_NumIsap_his() As String
        Get
            If MyBase.IsColumnNull("NumIsap_his") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumIsap_his, "NumIsap_his"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumIsap_his")
            Else
                Me.NumIsap_his = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text goes through the base SetDateTimeAsString, so the accepted formats are whatever
    ''' that conversion accepts. "" still means NULL.
    ''' </summary>
    Public Overridable Property s_DataAlt_his() As String
        Get
            If MyBase.IsColumnNull("DataAlt_his") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_his, "DataAlt_his"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataAlt_his")
            Else
                Me.DataAlt_his = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The four Double columns use GetDoubleAsString and SetDoubleAsString, with the same
    ''' empty-string-as-NULL rule.
    ''' </summary>
    Public Overridable Property s_CoefAprovadoAnt_his() As String
        Get
            If MyBase.IsColumnNull("CoefAprovadoAnt_his") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.CoefAprovadoAnt_his, "CoefAprovadoAnt_his"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CoefAprovadoAnt_his")
            Else
                Me.CoefAprovadoAnt_his = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PrecoAprovadoAnt_his() As String
        Get
            If MyBase.IsColumnNull("PrecoAprovadoAnt_his") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PrecoAprovadoAnt_his, "PrecoAprovadoAnt_his"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PrecoAprovadoAnt_his")
            Else
                Me.PrecoAprovadoAnt_his = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CoefAprovadoPos_his() As String
        Get
            If MyBase.IsColumnNull("CoefAprovadoPos_his") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.CoefAprovadoPos_his, "CoefAprovadoPos_his"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CoefAprovadoPos_his")
            Else
                Me.CoefAprovadoPos_his = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_PrecoAprovadoPos_his() As String
        Get
            If MyBase.IsColumnNull("PrecoAprovadoPos_his") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PrecoAprovadoPos_his, "PrecoAprovadoPos_his"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PrecoAprovadoPos_his")
            Else
                Me.PrecoAprovadoPos_his = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because "" is turned into NULL here, an empty user string cannot be stored through this
    ''' property. Assigning UsrAlt_his directly bypasses that rule.
    ''' </summary>
    Public Overridable Property s_UsrAlt_his() As String
        Get
            If MyBase.IsColumnNull("UsrAlt_his") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_his, "UsrAlt_his"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UsrAlt_his")
            Else
                Me.UsrAlt_his = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' One WhereClause per entity, bound to this instance, so every filter added through it lands
    ''' on this entity's Query.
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
    ''' Created on first access and kept for the life of the entity. AggregateClauseReset clears its
    ''' contents but keeps the object.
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

    ''' <summary>
    ''' Stays Nothing until Joins is first read, which is also when it is registered with the query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Positions the cursor by zero-based index, starting from the first row each time. Negative or
    ''' zero goes to the first row. An index at or past RowCount moves to the last row. Example:
    ''' with 5 rows, Item(2) lands on the third row and Item(7) makes 4 moves and ends on the last
    ''' row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An empty recordset also takes this branch: with RowCount 0 any Index of 0 or more is at
        ' least RowCount, so it rewinds and the loop, running 0 To -2, makes no moves. With
        ' RowCount 1, Item(1) likewise makes no moves and stays on the only row.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Exit Sub
        End If

        If Index <= 0 Then
            MyBase.Rewind()
            Exit Sub
        End If

        ' Every call rewinds first, so reaching row n costs n moves no matter where the cursor was
        ' before.
        MyBase.Rewind()
        For i = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub

#Region "MyFields Class"	
    ''' <summary>
    ''' Holds one Field reference per column for the typed properties to hand to the base GetField.
    ''' These are plain get/set slots with no logic.
    ''' </summary>
    Private Class MyFields
        Public Property Num_his() As Field 
            Get
                Return Me._Num_his
            End Get
            Set(ByVal value As Field)
                Me._Num_his = value
            End Set
        End Property

        Public Property NumIsap_his() As Field 
            Get
                Return Me._NumIsap_his
            End Get
            Set(ByVal value As Field)
                Me._NumIsap_his = value
            End Set
        End Property

        Public Property DataAlt_his() As Field 
            Get
                Return Me._DataAlt_his
            End Get
            Set(ByVal value As Field)
                Me._DataAlt_his = value
            End Set
        End Property

        Public Property CoefAprovadoAnt_his() As Field 
            Get
                Return Me._CoefAprovadoAnt_his
            End Get
            Set(ByVal value As Field)
                Me._CoefAprovadoAnt_his = value
            End Set
        End Property

        Public Property PrecoAprovadoAnt_his() As Field 
            Get
                Return Me._PrecoAprovadoAnt_his
            End Get
            Set(ByVal value As Field)
                Me._PrecoAprovadoAnt_his = value
            End Set
        End Property

        Public Property CoefAprovadoPos_his() As Field 
            Get
                Return Me._CoefAprovadoPos_his
            End Get
            Set(ByVal value As Field)
                Me._CoefAprovadoPos_his = value
            End Set
        End Property

        Public Property PrecoAprovadoPos_his() As Field 
            Get
                Return Me._PrecoAprovadoPos_his
            End Get
            Set(ByVal value As Field)
                Me._PrecoAprovadoPos_his = value
            End Set
        End Property

        Public Property UsrAlt_his() As Field 
            Get
                Return Me._UsrAlt_his
            End Get
            Set(ByVal value As Field)
                Me._UsrAlt_his = value
            End Set
        End Property

        Private _Num_his As Field
        Private _NumIsap_his As Field
        Private _DataAlt_his As Field
        Private _CoefAprovadoAnt_his As Field
        Private _PrecoAprovadoAnt_his As Field
        Private _CoefAprovadoPos_his As Field
        Private _PrecoAprovadoPos_his As Field
        Private _UsrAlt_his As Field
    End Class
#End Region	

#Region "DynamicQuery Methods"
        ''' <summary>
        ''' A list of join parameters keyed by alias. The indexer wraps the stored JoinParameter in
        ''' a new JoinClause on every call and returns Nothing for an unknown alias instead of
        ''' throwing.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class JoinsProxy
            Inherits DynamicQuery.ListJoinsParameter

            Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
                Get
                    ' Contains is checked first, so asking for an alias that was never joined
                    ' yields Nothing rather than an error from the base indexer.
                    If MyBase.Contains(JoinedAlias)
                        Return New JoinClause(MyBase.Item(JoinedAlias))
                    End If
                    Return Nothing
                End Get
            End Property
        End Class
        ''' <summary>
        ''' Created and handed to Query.SetJoins only once, on first read. Joins added to the
        ''' returned proxy are therefore the ones the entity's query uses.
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

#End Region	

#Region "Custom ADO VB Functions pra PRO_CAD_PES"
    ''' <summary>
    ''' Every Info-based write runs this first. It delegates to the not-null check, and the Catch
    ''' only rethrows with Throw, which keeps the original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objHistoricoItensSolicitacaoInfo as HistoricoItensSolicitacaoInfo)
        Try
            Me.ValidaDadosNotNull(objHistoricoItensSolicitacaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_his As Integer)
        Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Gathers the names of all failing fields before throwing, so one exception reports every
    ''' problem. If both checks fail the list is "DataAlt_his,UsrAlt_his," with its trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objHistoricoItensSolicitacaoInfo as HistoricoItensSolicitacaoInfo)
        Dim strValoresInval As String = ""
        Try
            If objHistoricoItensSolicitacaoInfo.DataAlt_his = "#12:00:00 AM#" Then
                strValoresInval = strValoresInval + "DataAlt_his,"
            End If

            ' Only Nothing is rejected. An empty UsrAlt_his string passes this check.
            If objHistoricoItensSolicitacaoInfo.UsrAlt_his Is Nothing Then
                strValoresInval = strValoresInval + "UsrAlt_his,"
            End If

            ' Throws ExceptionValoresInvalidos with an empty first argument and the collected
            ' list. The numeric fields are never checked here.
            If strValoresInval <> "" Then                
                Throw New ExceptionValoresInvalidos("", strValoresInval)                
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Edits the loaded rows from an Info object after validation. It either adds a new row or
    ''' overwrites a loaded row that has the same key.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objHistoricoItensSolicitacaoInfo as HistoricoItensSolicitacaoInfo)
        Try
            ValidaDados(objHistoricoItensSolicitacaoInfo)

            'Caso exista Pesquisa sobre o registro, tenta atualizá-lo
            If Me.RowCount <> 0
                ' The search uses the key from the info. If it leaves DefaultView at EOF, a new
                ' row is added. Otherwise the assignments below land on the current row and
                ' overwrite it.
                MyBase.FindByPrimaryKey(objHistoricoItensSolicitacaoInfo)

                If Me.DefaultView.EOF Then 'Insere o registro caso ele não exista no UAU
                    MyBase.AddNew()
                End If
            Else ' Se não existir nenhuma pesquisa feita, então Add ou Altera. Não Importando se a chave existe no banco (se já existir, vai dar erro, só que a info é inválida mesmo será o pk duplicado)
                MyBase.AddNew()
            End If

            ' Num_his is never copied, so a newly added row gets its key only from the identity
            ' produced on insert.
            Me.NumIsap_his = objHistoricoItensSolicitacaoInfo.NumIsap_his
            Me.DataAlt_his = objHistoricoItensSolicitacaoInfo.DataAlt_his
            Me.CoefAprovadoAnt_his = objHistoricoItensSolicitacaoInfo.CoefAprovadoAnt_his
            Me.PrecoAprovadoAnt_his = objHistoricoItensSolicitacaoInfo.PrecoAprovadoAnt_his
            Me.CoefAprovadoPos_his = objHistoricoItensSolicitacaoInfo.CoefAprovadoPos_his
            Me.PrecoAprovadoPos_his = objHistoricoItensSolicitacaoInfo.PrecoAprovadoPos_his
            Me.UsrAlt_his = objHistoricoItensSolicitacaoInfo.UsrAlt_his

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then inserts through the base class and returns the key.
    ''' </summary>
    Public Overloads Function Insert(ByVal objHistoricoItensSolicitacaoInfo as HistoricoItensSolicitacaoInfo) As Integer
        Try
            ValidaDados(objHistoricoItensSolicitacaoInfo)
	        
			MyBase.Insert(objHistoricoItensSolicitacaoInfo)

			' Assigning to the function name sets the return value. It is whatever Num_his the
			' info object holds after MyBase.Insert returns.
			Insert = objHistoricoItensSolicitacaoInfo.Num_his

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same validation as Insert before the base Alter, so an update is rejected for the
    ''' same missing fields.
    ''' </summary>
    Public Overloads Sub Alter (ByVal objHistoricoItensSolicitacaoInfo as HistoricoItensSolicitacaoInfo)
        Try
            ValidaDados(objHistoricoItensSolicitacaoInfo)
	        
			MyBase.Alter(objHistoricoItensSolicitacaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that carries only the key and delegates to the Info overload.
    ''' ValidaDELETE therefore runs twice, once here and once there.
    ''' </summary>
    Public Overloads Sub Delete (ByVal Num_his As Integer)
        Try
			ValidaDELETE(Num_his)
        
			Dim objHistoricoItensSolicitacaoInfo as New HistoricoItensSolicitacaoInfo
			objHistoricoItensSolicitacaoInfo.Num_his = Num_his

			Delete(objHistoricoItensSolicitacaoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same row from any loaded rows so the
    ''' in-memory data matches the table.
    ''' </summary>
    Public Overloads Sub Delete (ByVal objHistoricoItensSolicitacaoInfo as HistoricoItensSolicitacaoInfo)
		Dim objHistoricoItensSolicitacao as New HistoricoItensSolicitacao
        Try
 			ValidaDELETE(objHistoricoItensSolicitacaoInfo.Num_his)

            ' The database delete comes first. If it throws, the loaded rows are left untouched.
            MyBase.Delete(objHistoricoItensSolicitacaoInfo)  'Deleta do UAU
           
            If Me.RowCount <> 0 Then
                ' Saves the current position and filter. RestaurarPosicaoFiltro below puts them
                ' back once the search has moved the cursor.
                MyBase.ArmazenarPosicaoEFiltro()   'Dispara a query se necessario
                ' The search object carries only the key, so a match depends on Num_his alone.
                Dim objInfo = New HistoricoItensSolicitacaoInfo
                objInfo.Num_his = objHistoricoItensSolicitacaoInfo.Num_his

                'Proxima instrução vai pesquisar o registro para deleta-lo.
                'Significa que se já foi deletado anteriormente, não existirá mais. (Faz nada)
                MyBase.FindByPrimaryKey(objInfo)
				' Apaga o registro
				If Not Me.DefaultView.EOF Then
					' Removes the found row from the loaded view and then accepts that change for
					' the current row. The local removal is committed rather than left as a
					' pending edit.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

                ' Puts back the position and filter saved before the search, so the caller's
                ' cursor is where it was, less the deleted row.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info object. With no current row, EOF or BOF, it returns
    ''' the object just as constructed, with none of the fields copied.
    ''' </summary>
    Public Function GetInfoData() as HistoricoItensSolicitacaoInfo
        Dim objInfo As HistoricoItensSolicitacaoInfo
        objInfo = New HistoricoItensSolicitacaoInfo()

        ' Both checks are needed: EOF covers an empty or exhausted view, and BOF covers a cursor
        ' positioned before the first row.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objInfo.Num_his = Me.Num_his
            objInfo.NumIsap_his = Me.NumIsap_his
            objInfo.DataAlt_his = Me.DataAlt_his
            objInfo.CoefAprovadoAnt_his = Me.CoefAprovadoAnt_his
            objInfo.PrecoAprovadoAnt_his = Me.PrecoAprovadoAnt_his
            objInfo.CoefAprovadoPos_his = Me.CoefAprovadoPos_his
            objInfo.PrecoAprovadoPos_his = Me.PrecoAprovadoPos_his
            objInfo.UsrAlt_his = Me.UsrAlt_his
        End If
        Return objInfo
    End Function

#End Region	

End Class
