' Maps the NotaFiscalEndereco table onto a SqlClientEntity. Typed and string properties read and
' write the current row, and LoadAll, LoadByPrimaryKey, AddNew, Insert, Alter and Delete move rows
' between the entity and NotaFiscalEnderecoInfo objects. Nested WhereClause, AggregateClause and
' JoinClause objects turn columns into query parameters or join conditions registered on the
' entity's Query, and each caches one object per column until it is reset or cleared. Parameters
' and ColumnNames supply the column names, SQL types and sizes that the insert, update and delete
' commands and the key lookups share.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Being MustInherit, this class is used through a derived class. Its constructor fixes
''' QuerySource, the table name that the where-parameter registrations and the SELECT, INSERT and
''' DELETE texts in this class read.
''' </summary>
Public MustInherit Class _NotaFiscalEndereco
    Inherits SqlClientEntity

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters on the entity's Query. Each column property hands back one cached
    ''' WhereParameter per clause, while the TearOff properties add a fresh one on every read.
    ''' ComVisible(False) keeps this class out of the COM surface.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Holds the entity so the nested tear-off can reach entity.Query and entity.QuerySource
        ''' through this clause's private _entity, which a nested class may read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the caching properties on WhereClause, each read of a property here creates a
        ''' WhereParameter with Operand.Equal and registers it on the query. Reading Empresa_NfEnd
        ''' twice therefore adds two conditions on that column, and the returned object is the only
        ''' handle to each new condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Keeps the owning clause; every property dereferences it, so a tear-off built with
            ''' Nothing fails on its first property read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_NfEnd() As WhereParameter
                Get
                    ' The column name comes from ColumnNames and the typed ADO parameter from
                    ' Parameters, so the SQL type and size match those used by the insert and
                    ' update commands for the same column.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Empresa_NfEnd, Parameters.Empresa_NfEnd, WhereParameter.Operand.Equal)
                    ' The filter is registered against QuerySource, the table name set in the
                    ' outer constructor, before the parameter is returned; the property read
                    ' itself is what adds the condition.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumNf_NfEnd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumNf_NfEnd, Parameters.NumNf_NfEnd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Tipo_NfEnd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Tipo_NfEnd, Parameters.Tipo_NfEnd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumBrrLogBrr_NfEnd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumBrrLogBrr_NfEnd, Parameters.NumBrrLogBrr_NfEnd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumLogrLogBrr_NfEnd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumLogrLogBrr_NfEnd, Parameters.NumLogrLogBrr_NfEnd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumEnd_NfEnd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumEnd_NfEnd, Parameters.NumEnd_NfEnd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Compl_NfEnd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Compl_NfEnd, Parameters.Compl_NfEnd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CNPJ_NfEnd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CNPJ_NfEnd, Parameters.CNPJ_NfEnd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TipoPes_NfEnd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoPes_NfEnd, Parameters.TipoPes_NfEnd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property InscrEst_NfEnd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.InscrEst_NfEnd, Parameters.InscrEst_NfEnd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property InscrMunic_NfEnd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.InscrMunic_NfEnd, Parameters.InscrMunic_NfEnd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Estrangeiro_NfEnd() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Estrangeiro_NfEnd, Parameters.Estrangeiro_NfEnd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property


            ''' <summary>
            ''' Back-reference to the owning WhereClause, set only in the constructor.
            ''' </summary>
            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Created on first read and then reused, so all caching properties of this clause share
        ''' one tear-off bound to this clause's entity.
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
        ''' The first read registers the condition through the tear-off and stores it; later reads
        ''' return the stored parameter without adding another, so the caller can read it repeatedly
        ''' to set value and operand. The same pattern holds for each column property below.
        ''' </summary>
        Public ReadOnly Property Empresa_NfEnd() As WhereParameter
            Get
                If _Empresa_NfEnd_W Is Nothing Then
                    _Empresa_NfEnd_W = TearOff.Empresa_NfEnd
                End If
                Return _Empresa_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property NumNf_NfEnd() As WhereParameter
            Get
                If _NumNf_NfEnd_W Is Nothing Then
                    _NumNf_NfEnd_W = TearOff.NumNf_NfEnd
                End If
                Return _NumNf_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property Tipo_NfEnd() As WhereParameter
            Get
                If _Tipo_NfEnd_W Is Nothing Then
                    _Tipo_NfEnd_W = TearOff.Tipo_NfEnd
                End If
                Return _Tipo_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property NumBrrLogBrr_NfEnd() As WhereParameter
            Get
                If _NumBrrLogBrr_NfEnd_W Is Nothing Then
                    _NumBrrLogBrr_NfEnd_W = TearOff.NumBrrLogBrr_NfEnd
                End If
                Return _NumBrrLogBrr_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property NumLogrLogBrr_NfEnd() As WhereParameter
            Get
                If _NumLogrLogBrr_NfEnd_W Is Nothing Then
                    _NumLogrLogBrr_NfEnd_W = TearOff.NumLogrLogBrr_NfEnd
                End If
                Return _NumLogrLogBrr_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property NumEnd_NfEnd() As WhereParameter
            Get
                If _NumEnd_NfEnd_W Is Nothing Then
                    _NumEnd_NfEnd_W = TearOff.NumEnd_NfEnd
                End If
                Return _NumEnd_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property Compl_NfEnd() As WhereParameter
            Get
                If _Compl_NfEnd_W Is Nothing Then
                    _Compl_NfEnd_W = TearOff.Compl_NfEnd
                End If
                Return _Compl_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property CNPJ_NfEnd() As WhereParameter
            Get
                If _CNPJ_NfEnd_W Is Nothing Then
                    _CNPJ_NfEnd_W = TearOff.CNPJ_NfEnd
                End If
                Return _CNPJ_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property TipoPes_NfEnd() As WhereParameter
            Get
                If _TipoPes_NfEnd_W Is Nothing Then
                    _TipoPes_NfEnd_W = TearOff.TipoPes_NfEnd
                End If
                Return _TipoPes_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property InscrEst_NfEnd() As WhereParameter
            Get
                If _InscrEst_NfEnd_W Is Nothing Then
                    _InscrEst_NfEnd_W = TearOff.InscrEst_NfEnd
                End If
                Return _InscrEst_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property InscrMunic_NfEnd() As WhereParameter
            Get
                If _InscrMunic_NfEnd_W Is Nothing Then
                    _InscrMunic_NfEnd_W = TearOff.InscrMunic_NfEnd
                End If
                Return _InscrMunic_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property Estrangeiro_NfEnd() As WhereParameter
            Get
                If _Estrangeiro_NfEnd_W Is Nothing Then
                    _Estrangeiro_NfEnd_W = TearOff.Estrangeiro_NfEnd
                End If
                Return _Estrangeiro_NfEnd_W
            End Get
        End Property

        ''' <summary>
        ''' Clearing the cached parameters and flushing the query's where list go together: flushing
        ''' alone would leave these properties returning parameters the query no longer holds, and
        ''' clearing alone would leave the old filters active. After a reset the next read of a
        ''' column property registers a fresh parameter.
        ''' </summary>
        Public Sub WhereClauseReset()
            _Empresa_NfEnd_W = Nothing
            _NumNf_NfEnd_W = Nothing
            _Tipo_NfEnd_W = Nothing
            _NumBrrLogBrr_NfEnd_W = Nothing
            _NumLogrLogBrr_NfEnd_W = Nothing
            _NumEnd_NfEnd_W = Nothing
            _Compl_NfEnd_W = Nothing
            _CNPJ_NfEnd_W = Nothing
            _TipoPes_NfEnd_W = Nothing
            _InscrEst_NfEnd_W = Nothing
            _InscrMunic_NfEnd_W = Nothing
            _Estrangeiro_NfEnd_W = Nothing

            Me._entity.Query.FlushWhereParameters()
        End Sub

        ''' <summary>
        ''' One cache slot per column; Nothing means the caching property for that column has not
        ''' registered a condition since construction or the last WhereClauseReset. Conditions added
        ''' straight through TearOff are not tracked here.
        ''' </summary>
        Private _Empresa_NfEnd_W As WhereParameter = Nothing
        Private _NumNf_NfEnd_W As WhereParameter = Nothing
        Private _Tipo_NfEnd_W As WhereParameter = Nothing
        Private _NumBrrLogBrr_NfEnd_W As WhereParameter = Nothing
        Private _NumLogrLogBrr_NfEnd_W As WhereParameter = Nothing
        Private _NumEnd_NfEnd_W As WhereParameter = Nothing
        Private _Compl_NfEnd_W As WhereParameter = Nothing
        Private _CNPJ_NfEnd_W As WhereParameter = Nothing
        Private _TipoPes_NfEnd_W As WhereParameter = Nothing
        Private _InscrEst_NfEnd_W As WhereParameter = Nothing
        Private _InscrMunic_NfEnd_W As WhereParameter = Nothing
        Private _Estrangeiro_NfEnd_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives each parameter; set only in the constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Created lazily by TearOff and not cleared by WhereClauseReset, since the tear-off holds
        ''' no query state of its own.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps a JoinParameter supplied by the caller or by JoinsProxy and exposes NotaFiscalEndereco
    ''' columns as join conditions on it. Conditions live in the JoinParameter's JoinConditions
    ''' dictionary keyed by column text, so two JoinClause wrappers over the same JoinParameter see
    ''' the same conditions even though each keeps its own cache fields.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is the only state that outlives this wrapper; the other fields are
        ''' caches over it.
        ''' </summary>
        Public Sub New(JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the where tear-off, these properties are idempotent per column: they look up the
        ''' condition by column name first and add one only when it is missing, so repeated reads do
        ''' not duplicate a join condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter
            ''' <summary>
            ''' Receives the JoinParameter itself rather than the JoinClause, so its lookups go
            ''' straight to the shared dictionary.
            ''' </summary>
            Public Sub New(JParameter As JoinParameter)
                Me._clause = JParameter
            End Sub

            Public ReadOnly Property Empresa_NfEnd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    ' The key is the bare column name, for example "Empresa_NfEnd".
                    ' AddJoinCondition with no FromJoinClause derives the same key from
                    ' "@Empresa_NfEnd", so both routes land on one condition for this column.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_NfEnd) Then
                        condicao = Me._clause.JoinConditions(ColumnNames.Empresa_NfEnd)
                    Else
                        condicao = New JoinCondition(ColumnNames.Empresa_NfEnd, Parameters.Empresa_NfEnd, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEndereco")
                        ' The lookup above relies on AddJoinCondition storing the condition under
                        ' its column name; otherwise each read would add another condition. New
                        ' conditions start with Operand.Equal and carry "NotaFiscalEndereco" in
                        ' their last argument.
                        Me._clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumNf_NfEnd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNf_NfEnd) Then
                        condicao = Me._clause.JoinConditions(ColumnNames.NumNf_NfEnd)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumNf_NfEnd, Parameters.NumNf_NfEnd, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEndereco")
                        Me._clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Tipo_NfEnd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_NfEnd) Then
                        condicao = Me._clause.JoinConditions(ColumnNames.Tipo_NfEnd)
                    Else
                        condicao = New JoinCondition(ColumnNames.Tipo_NfEnd, Parameters.Tipo_NfEnd, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEndereco")
                        Me._clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumBrrLogBrr_NfEnd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumBrrLogBrr_NfEnd) Then
                        condicao = Me._clause.JoinConditions(ColumnNames.NumBrrLogBrr_NfEnd)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumBrrLogBrr_NfEnd, Parameters.NumBrrLogBrr_NfEnd, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEndereco")
                        Me._clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumLogrLogBrr_NfEnd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumLogrLogBrr_NfEnd) Then
                        condicao = Me._clause.JoinConditions(ColumnNames.NumLogrLogBrr_NfEnd)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumLogrLogBrr_NfEnd, Parameters.NumLogrLogBrr_NfEnd, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEndereco")
                        Me._clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumEnd_NfEnd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEnd_NfEnd) Then
                        condicao = Me._clause.JoinConditions(ColumnNames.NumEnd_NfEnd)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumEnd_NfEnd, Parameters.NumEnd_NfEnd, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEndereco")
                        Me._clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Compl_NfEnd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Compl_NfEnd) Then
                        condicao = Me._clause.JoinConditions(ColumnNames.Compl_NfEnd)
                    Else
                        condicao = New JoinCondition(ColumnNames.Compl_NfEnd, Parameters.Compl_NfEnd, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEndereco")
                        Me._clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CNPJ_NfEnd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CNPJ_NfEnd) Then
                        condicao = Me._clause.JoinConditions(ColumnNames.CNPJ_NfEnd)
                    Else
                        condicao = New JoinCondition(ColumnNames.CNPJ_NfEnd, Parameters.CNPJ_NfEnd, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEndereco")
                        Me._clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property TipoPes_NfEnd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPes_NfEnd) Then
                        condicao = Me._clause.JoinConditions(ColumnNames.TipoPes_NfEnd)
                    Else
                        condicao = New JoinCondition(ColumnNames.TipoPes_NfEnd, Parameters.TipoPes_NfEnd, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEndereco")
                        Me._clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property InscrEst_NfEnd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.InscrEst_NfEnd) Then
                        condicao = Me._clause.JoinConditions(ColumnNames.InscrEst_NfEnd)
                    Else
                        condicao = New JoinCondition(ColumnNames.InscrEst_NfEnd, Parameters.InscrEst_NfEnd, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEndereco")
                        Me._clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property InscrMunic_NfEnd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.InscrMunic_NfEnd) Then
                        condicao = Me._clause.JoinConditions(ColumnNames.InscrMunic_NfEnd)
                    Else
                        condicao = New JoinCondition(ColumnNames.InscrMunic_NfEnd, Parameters.InscrMunic_NfEnd, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEndereco")
                        Me._clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Estrangeiro_NfEnd() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Estrangeiro_NfEnd) Then
                        condicao = Me._clause.JoinConditions(ColumnNames.Estrangeiro_NfEnd)
                    Else
                        condicao = New JoinCondition(ColumnNames.Estrangeiro_NfEnd, Parameters.Estrangeiro_NfEnd, "", WhereParameter.Operand.Equal, False, Nothing, "NotaFiscalEndereco")
                        Me._clause.AddJoinCondition(condicao)
                    End If

                    Return condicao
                End Get
            End Property


            ''' <summary>
            ''' The shared JoinParameter; set only in the constructor.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Built on first read from the same JoinParameter and kept for the life of this wrapper.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards the name as given to the JoinParameter, with no check against ColumnNames.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Forwards to the JoinParameter, so its effect applies to any other wrapper over the same
        ''' JoinParameter as well.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared dictionary and this wrapper's cache fields together; clearing only
        ''' the dictionary would leave the properties below returning conditions that are no longer
        ''' in the join. Other JoinClause wrappers over the same JoinParameter keep their own
        ''' caches, which this does not touch. Being Protected, it is callable only from derived
        ''' classes.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_NfEnd_J = Nothing
            Me._NumNf_NfEnd_J = Nothing
            Me._Tipo_NfEnd_J = Nothing
            Me._NumBrrLogBrr_NfEnd_J = Nothing
            Me._NumLogrLogBrr_NfEnd_J = Nothing
            Me._NumEnd_NfEnd_J = Nothing
            Me._Compl_NfEnd_J = Nothing
            Me._CNPJ_NfEnd_J = Nothing
            Me._TipoPes_NfEnd_J = Nothing
            Me._InscrEst_NfEnd_J = Nothing
            Me._InscrMunic_NfEnd_J = Nothing
            Me._Estrangeiro_NfEnd_J = Nothing
            Return
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim aliasColuna As String
            If FromJoinClause Is Nothing Then
                ' Only the "@" is removed. ColumnParameter must not be Nothing, because its Name
                ' is read in both branches.
                aliasColuna = ColumnParameter.Name.Replace("@", "")
            Else
                ' The alias comes from FromJoinClause's private JoinParameter, readable here
                ' because both objects are JoinClause instances.
                aliasColuna = String.Format("[{0}].[{1}]", FromJoinClause._joinparameter.JoinedAlias, ColumnParameter.Name.Replace("@", ""))
            End If

            Dim condicao As JoinCondition
            If Me._joinparameter.JoinConditions.ContainsKey(aliasColuna) Then
                condicao = Me._joinparameter.JoinConditions(aliasColuna)
            Else
                ' New conditions pass Nothing as the last argument, where the column tear-offs
                ' pass "NotaFiscalEndereco".
                condicao = New JoinCondition(aliasColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condicao)
            End If

            Return condicao
        End Function

        ''' <summary>
        ''' Cached per wrapper: the first read fetches or creates the condition through TearOff and
        ''' later reads skip the dictionary. Because TearOff reuses existing conditions, a new
        ''' wrapper from JoinsProxy gets back the condition already stored for this column. The
        ''' other column properties below follow the same pattern.
        ''' </summary>
        Public ReadOnly Property Empresa_NfEnd As JoinCondition
            Get
                If Me._Empresa_NfEnd_J Is Nothing Then
                    Me._Empresa_NfEnd_J = Me.TearOff.Empresa_NfEnd
                End If
                Return Me._Empresa_NfEnd_J
            End Get
        End Property

        Public ReadOnly Property NumNf_NfEnd As JoinCondition
            Get
                If Me._NumNf_NfEnd_J Is Nothing Then
                    Me._NumNf_NfEnd_J = Me.TearOff.NumNf_NfEnd
                End If
                Return Me._NumNf_NfEnd_J
            End Get
        End Property

        Public ReadOnly Property Tipo_NfEnd As JoinCondition
            Get
                If Me._Tipo_NfEnd_J Is Nothing Then
                    Me._Tipo_NfEnd_J = Me.TearOff.Tipo_NfEnd
                End If
                Return Me._Tipo_NfEnd_J
            End Get
        End Property

        Public ReadOnly Property NumBrrLogBrr_NfEnd As JoinCondition
            Get
                If Me._NumBrrLogBrr_NfEnd_J Is Nothing Then
                    Me._NumBrrLogBrr_NfEnd_J = Me.TearOff.NumBrrLogBrr_NfEnd
                End If
                Return Me._NumBrrLogBrr_NfEnd_J
            End Get
        End Property

        Public ReadOnly Property NumLogrLogBrr_NfEnd As JoinCondition
            Get
                If Me._NumLogrLogBrr_NfEnd_J Is Nothing Then
                    Me._NumLogrLogBrr_NfEnd_J = Me.TearOff.NumLogrLogBrr_NfEnd
                End If
                Return Me._NumLogrLogBrr_NfEnd_J
            End Get
        End Property

        Public ReadOnly Property NumEnd_NfEnd As JoinCondition
            Get
                If Me._NumEnd_NfEnd_J Is Nothing Then
                    Me._NumEnd_NfEnd_J = Me.TearOff.NumEnd_NfEnd
                End If
                Return Me._NumEnd_NfEnd_J
            End Get
        End Property

        Public ReadOnly Property Compl_NfEnd As JoinCondition
            Get
                If Me._Compl_NfEnd_J Is Nothing Then
                    Me._Compl_NfEnd_J = Me.TearOff.Compl_NfEnd
                End If
                Return Me._Compl_NfEnd_J
            End Get
        End Property

        Public ReadOnly Property CNPJ_NfEnd As JoinCondition
            Get
                If Me._CNPJ_NfEnd_J Is Nothing Then
                    Me._CNPJ_NfEnd_J = Me.TearOff.CNPJ_NfEnd
                End If
                Return Me._CNPJ_NfEnd_J
            End Get
        End Property

        Public ReadOnly Property TipoPes_NfEnd As JoinCondition
            Get
                If Me._TipoPes_NfEnd_J Is Nothing Then
                    Me._TipoPes_NfEnd_J = Me.TearOff.TipoPes_NfEnd
                End If
                Return Me._TipoPes_NfEnd_J
            End Get
        End Property

        Public ReadOnly Property InscrEst_NfEnd As JoinCondition
            Get
                If Me._InscrEst_NfEnd_J Is Nothing Then
                    Me._InscrEst_NfEnd_J = Me.TearOff.InscrEst_NfEnd
                End If
                Return Me._InscrEst_NfEnd_J
            End Get
        End Property

        Public ReadOnly Property InscrMunic_NfEnd As JoinCondition
            Get
                If Me._InscrMunic_NfEnd_J Is Nothing Then
                    Me._InscrMunic_NfEnd_J = Me.TearOff.InscrMunic_NfEnd
                End If
                Return Me._InscrMunic_NfEnd_J
            End Get
        End Property

        Public ReadOnly Property Estrangeiro_NfEnd As JoinCondition
            Get
                If Me._Estrangeiro_NfEnd_J Is Nothing Then
                    Me._Estrangeiro_NfEnd_J = Me.TearOff.Estrangeiro_NfEnd
                End If
                Return Me._Estrangeiro_NfEnd_J
            End Get
        End Property

        ''' <summary>
        ''' Cache slots per column, cleared only by ClearJoinConditions.
        ''' </summary>
        Private _Empresa_NfEnd_J As JoinCondition = Nothing
        Private _NumNf_NfEnd_J As JoinCondition = Nothing
        Private _Tipo_NfEnd_J As JoinCondition = Nothing
        Private _NumBrrLogBrr_NfEnd_J As JoinCondition = Nothing
        Private _NumLogrLogBrr_NfEnd_J As JoinCondition = Nothing
        Private _NumEnd_NfEnd_J As JoinCondition = Nothing
        Private _Compl_NfEnd_J As JoinCondition = Nothing
        Private _CNPJ_NfEnd_J As JoinCondition = Nothing
        Private _TipoPes_NfEnd_J As JoinCondition = Nothing
        Private _InscrEst_NfEnd_J As JoinCondition = Nothing
        Private _InscrMunic_NfEnd_J As JoinCondition = Nothing
        Private _Estrangeiro_NfEnd_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped join; AddJoinCondition on another JoinClause also reads it to obtain
        ''' JoinedAlias.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class
#End Region

#Region "JoinsProxy"
    ''' <summary>
    ''' List of joins that the outer Joins property hands to Query.SetJoins; the indexer gives a
    ''' typed JoinClause view over a stored JoinParameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter


        ''' <summary>
        ''' Returns Nothing for an unknown alias instead of throwing, so callers must test the
        ''' result. Each read builds a new JoinClause whose caches start empty, while the conditions
        ''' themselves persist in the JoinParameter.
        ''' </summary>
        Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region

#Region "AggregateClause"
    ''' <summary>
    ''' Same structure as WhereClause, applied to aggregates: cached per-column properties, a
    ''' tear-off that adds a new AggregateParameter on each read, and a reset that clears both the
    ''' caches and the query's aggregate list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity whose Query collects the aggregate parameters.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each read constructs an AggregateParameter from the column name and typed parameter and
        ''' registers it with AddAggregateParameter. No table name is passed, unlike the where
        ''' tear-off, which also passes QuerySource.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_NfEnd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_NfEnd, Parameters.Empresa_NfEnd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumNf_NfEnd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumNf_NfEnd, Parameters.NumNf_NfEnd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Tipo_NfEnd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_NfEnd, Parameters.Tipo_NfEnd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumBrrLogBrr_NfEnd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumBrrLogBrr_NfEnd, Parameters.NumBrrLogBrr_NfEnd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumLogrLogBrr_NfEnd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumLogrLogBrr_NfEnd, Parameters.NumLogrLogBrr_NfEnd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumEnd_NfEnd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumEnd_NfEnd, Parameters.NumEnd_NfEnd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Compl_NfEnd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Compl_NfEnd, Parameters.Compl_NfEnd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CNPJ_NfEnd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CNPJ_NfEnd, Parameters.CNPJ_NfEnd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TipoPes_NfEnd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoPes_NfEnd, Parameters.TipoPes_NfEnd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property InscrEst_NfEnd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.InscrEst_NfEnd, Parameters.InscrEst_NfEnd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property InscrMunic_NfEnd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.InscrMunic_NfEnd, Parameters.InscrMunic_NfEnd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Estrangeiro_NfEnd() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Estrangeiro_NfEnd, Parameters.Estrangeiro_NfEnd)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property


            ''' <summary>
            ''' Owning clause; its private _entity supplies the Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Created on first read and reused by each caching property of this clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers one aggregate for the column; later reads return that same
        ''' parameter, so the caller can configure it without adding a second one. Reading through
        ''' TearOff instead adds another aggregate on each read.
        ''' </summary>
        Public ReadOnly Property Empresa_NfEnd() As AggregateParameter
            Get
                If _Empresa_NfEnd_W Is Nothing Then
                    _Empresa_NfEnd_W = TearOff.Empresa_NfEnd
                End If
                Return _Empresa_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property NumNf_NfEnd() As AggregateParameter
            Get
                If _NumNf_NfEnd_W Is Nothing Then
                    _NumNf_NfEnd_W = TearOff.NumNf_NfEnd
                End If
                Return _NumNf_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property Tipo_NfEnd() As AggregateParameter
            Get
                If _Tipo_NfEnd_W Is Nothing Then
                    _Tipo_NfEnd_W = TearOff.Tipo_NfEnd
                End If
                Return _Tipo_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property NumBrrLogBrr_NfEnd() As AggregateParameter
            Get
                If _NumBrrLogBrr_NfEnd_W Is Nothing Then
                    _NumBrrLogBrr_NfEnd_W = TearOff.NumBrrLogBrr_NfEnd
                End If
                Return _NumBrrLogBrr_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property NumLogrLogBrr_NfEnd() As AggregateParameter
            Get
                If _NumLogrLogBrr_NfEnd_W Is Nothing Then
                    _NumLogrLogBrr_NfEnd_W = TearOff.NumLogrLogBrr_NfEnd
                End If
                Return _NumLogrLogBrr_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property NumEnd_NfEnd() As AggregateParameter
            Get
                If _NumEnd_NfEnd_W Is Nothing Then
                    _NumEnd_NfEnd_W = TearOff.NumEnd_NfEnd
                End If
                Return _NumEnd_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property Compl_NfEnd() As AggregateParameter
            Get
                If _Compl_NfEnd_W Is Nothing Then
                    _Compl_NfEnd_W = TearOff.Compl_NfEnd
                End If
                Return _Compl_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property CNPJ_NfEnd() As AggregateParameter
            Get
                If _CNPJ_NfEnd_W Is Nothing Then
                    _CNPJ_NfEnd_W = TearOff.CNPJ_NfEnd
                End If
                Return _CNPJ_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property TipoPes_NfEnd() As AggregateParameter
            Get
                If _TipoPes_NfEnd_W Is Nothing Then
                    _TipoPes_NfEnd_W = TearOff.TipoPes_NfEnd
                End If
                Return _TipoPes_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property InscrEst_NfEnd() As AggregateParameter
            Get
                If _InscrEst_NfEnd_W Is Nothing Then
                    _InscrEst_NfEnd_W = TearOff.InscrEst_NfEnd
                End If
                Return _InscrEst_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property InscrMunic_NfEnd() As AggregateParameter
            Get
                If _InscrMunic_NfEnd_W Is Nothing Then
                    _InscrMunic_NfEnd_W = TearOff.InscrMunic_NfEnd
                End If
                Return _InscrMunic_NfEnd_W
            End Get
        End Property

        Public ReadOnly Property Estrangeiro_NfEnd() As AggregateParameter
            Get
                If _Estrangeiro_NfEnd_W Is Nothing Then
                    _Estrangeiro_NfEnd_W = TearOff.Estrangeiro_NfEnd
                End If
                Return _Estrangeiro_NfEnd_W
            End Get
        End Property

        ''' <summary>
        ''' Mirrors WhereClauseReset: the caches are cleared and FlushAggregateParameters empties
        ''' the query's aggregate list, so the next property read registers afresh. Where parameters
        ''' are left as they are.
        ''' </summary>
        Public Sub AggregateClauseReset()
            _Empresa_NfEnd_W = Nothing
            _NumNf_NfEnd_W = Nothing
            _Tipo_NfEnd_W = Nothing
            _NumBrrLogBrr_NfEnd_W = Nothing
            _NumLogrLogBrr_NfEnd_W = Nothing
            _NumEnd_NfEnd_W = Nothing
            _Compl_NfEnd_W = Nothing
            _CNPJ_NfEnd_W = Nothing
            _TipoPes_NfEnd_W = Nothing
            _InscrEst_NfEnd_W = Nothing
            _InscrMunic_NfEnd_W = Nothing
            _Estrangeiro_NfEnd_W = Nothing

            Me._entity.Query.FlushAggregateParameters()
        End Sub

        ''' <summary>
        ''' One cached AggregateParameter per column; Nothing until the first read or after
        ''' AggregateClauseReset.
        ''' </summary>
        Private _Empresa_NfEnd_W As AggregateParameter = Nothing
        Private _NumNf_NfEnd_W As AggregateParameter = Nothing
        Private _Tipo_NfEnd_W As AggregateParameter = Nothing
        Private _NumBrrLogBrr_NfEnd_W As AggregateParameter = Nothing
        Private _NumLogrLogBrr_NfEnd_W As AggregateParameter = Nothing
        Private _NumEnd_NfEnd_W As AggregateParameter = Nothing
        Private _Compl_NfEnd_W As AggregateParameter = Nothing
        Private _CNPJ_NfEnd_W As AggregateParameter = Nothing
        Private _TipoPes_NfEnd_W As AggregateParameter = Nothing
        Private _InscrEst_NfEnd_W As AggregateParameter = Nothing
        Private _InscrMunic_NfEnd_W As AggregateParameter = Nothing
        Private _Estrangeiro_NfEnd_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        ''' <summary>
        ''' Not cleared by AggregateClauseReset; the tear-off carries no query state.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region

    ''' <summary>
    ''' QuerySource must be set before any clause or load is used, because the where tear-offs,
    ''' LoadAll, LoadByPrimaryKey and the insert and delete commands read it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.QuerySource = "NotaFiscalEndereco"
    End Sub

    ''' <summary>
    ''' Forwards to the base unchanged; the overload taking a NotaFiscalEnderecoInfo is the one that
    ''' also fills the new row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Selects every row and column of QuerySource. listaParametros stays Nothing because the text
    ''' has no placeholders, and the Boolean result is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row whose composite key matches. The three values go into a ListDictionary keyed
    ''' by their ADO parameters, a declaration prefix is built from that list, and the key condition
    ''' from GetWherePrimaryKey follows the WHERE. The Short, Integer and Byte arguments line up
    ''' with the SmallInt, Int and TinyInt parameters. Overridable, so a subclass may replace the
    ''' lookup.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Empresa_NfEnd As Short, NumNf_NfEnd As Integer, Tipo_NfEnd As Byte) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim whereSql As String = ""

        ' ListDictionary keeps insertion order: Empresa, NumNf, Tipo, the same order in which
        ' GetPrimaryKeyFields lists the key columns and GetDeleteCommand appends its parameters.
        listaParametros.Add(_NotaFiscalEndereco.Parameters.Empresa_NfEnd, Empresa_NfEnd)
        listaParametros.Add(_NotaFiscalEndereco.Parameters.NumNf_NfEnd, NumNf_NfEnd)
        listaParametros.Add(_NotaFiscalEndereco.Parameters.Tipo_NfEnd, Tipo_NfEnd)

        Dim sqlAccess As String = ""
        sqlAccess = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' whereSql is still empty here, so the text ends in "WHERE "; the real condition is
        ' appended in the LoadFromSql call below. With QuerySource NotaFiscalEndereco the final
        ' text is the prefix, then "SELECT * FROM [NotaFiscalEndereco] WHERE ", then the key
        ' condition.
        sqlAccess += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSql

        ' GetWherePrimaryKey comes from the base class and is also used by GetDeleteCommand, so
        ' both statements filter on the same key columns.
        whereSql = GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sqlAccess + whereSql, listaParametros, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Creates the COM-visible wrapper on first call and reuses it for the entity's lifetime; COM
    ''' clients cannot reach the constants directly because ColumnNames is ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As NotaFiscalEnderecoColumnNames
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New NotaFiscalEnderecoColumnNames()
        End If

        Return _columnNamesCOM
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Factory for typed ADO parameters, one per column; each property read calls
    ''' CriaADODBAParameter anew. The names carry an "@" that GetInsertCommand and AddJoinCondition
    ''' strip to get the column name, so each name must equal its column name after the "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_NfEnd As UAUADODB.Parameter
            Get
                ' SmallInt pairs with the Short property Empresa_NfEnd; the size argument is 0 for
                ' each fixed-width type here.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_NfEnd", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumNf_NfEnd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumNf_NfEnd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_NfEnd As UAUADODB.Parameter
            Get
                ' TinyInt pairs with Byte, as it also does for TipoPes_NfEnd.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_NfEnd", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumBrrLogBrr_NfEnd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumBrrLogBrr_NfEnd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumLogrLogBrr_NfEnd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumLogrLogBrr_NfEnd", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumEnd_NfEnd As UAUADODB.Parameter
            Get
                ' VarChar lengths given to the ADO parameters: 20 here, 60 for Compl_NfEnd, 14 for
                ' CNPJ_NfEnd and 30 for InscrEst_NfEnd and InscrMunic_NfEnd.
                Return UAUADODBUtil.CriaADODBAParameter("@NumEnd_NfEnd", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Compl_NfEnd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Compl_NfEnd", SqlDbType.VarChar, 60)
            End Get
        End Property

        Public Shared ReadOnly Property CNPJ_NfEnd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CNPJ_NfEnd", SqlDbType.VarChar, 14)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPes_NfEnd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPes_NfEnd", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property InscrEst_NfEnd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InscrEst_NfEnd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property InscrMunic_NfEnd As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@InscrMunic_NfEnd", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Estrangeiro_NfEnd As UAUADODB.Parameter
            Get
                ' Bit pairs with the Boolean property Estrangeiro_NfEnd.
                Return UAUADODBUtil.CriaADODBAParameter("@Estrangeiro_NfEnd", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Constant column names used by the clause tear-offs, GetPrimaryKeyFields and the property
    ''' accessors. Renaming one also requires changing the matching "@" name in Parameters, because
    ''' GetInsertCommand builds its column list from parameter names.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        Public Const Empresa_NfEnd As String = "Empresa_NfEnd"
        Public Const NumNf_NfEnd As String = "NumNf_NfEnd"
        Public Const Tipo_NfEnd As String = "Tipo_NfEnd"
        Public Const NumBrrLogBrr_NfEnd As String = "NumBrrLogBrr_NfEnd"
        Public Const NumLogrLogBrr_NfEnd As String = "NumLogrLogBrr_NfEnd"
        Public Const NumEnd_NfEnd As String = "NumEnd_NfEnd"
        Public Const Compl_NfEnd As String = "Compl_NfEnd"
        Public Const CNPJ_NfEnd As String = "CNPJ_NfEnd"
        Public Const TipoPes_NfEnd As String = "TipoPes_NfEnd"
        Public Const InscrEst_NfEnd As String = "InscrEst_NfEnd"
        Public Const InscrMunic_NfEnd As String = "InscrMunic_NfEnd"
        Public Const Estrangeiro_NfEnd As String = "Estrangeiro_NfEnd"
    End Class

    ''' <summary>
    ''' Exposes the same names to COM as instance properties; each returns its constant from
    ''' ColumnNames, so the two sets cannot drift apart.
    ''' </summary>
    <ComClass()> _
    Public Class NotaFiscalEnderecoColumnNames

        Public ReadOnly Property Empresa_NfEnd() As String
            Get
                Return ColumnNames.Empresa_NfEnd
            End Get
        End Property

        Public ReadOnly Property NumNf_NfEnd() As String
            Get
                Return ColumnNames.NumNf_NfEnd
            End Get
        End Property

        Public ReadOnly Property Tipo_NfEnd() As String
            Get
                Return ColumnNames.Tipo_NfEnd
            End Get
        End Property

        Public ReadOnly Property NumBrrLogBrr_NfEnd() As String
            Get
                Return ColumnNames.NumBrrLogBrr_NfEnd
            End Get
        End Property

        Public ReadOnly Property NumLogrLogBrr_NfEnd() As String
            Get
                Return ColumnNames.NumLogrLogBrr_NfEnd
            End Get
        End Property

        Public ReadOnly Property NumEnd_NfEnd() As String
            Get
                Return ColumnNames.NumEnd_NfEnd
            End Get
        End Property

        Public ReadOnly Property Compl_NfEnd() As String
            Get
                Return ColumnNames.Compl_NfEnd
            End Get
        End Property

        Public ReadOnly Property CNPJ_NfEnd() As String
            Get
                Return ColumnNames.CNPJ_NfEnd
            End Get
        End Property

        Public ReadOnly Property TipoPes_NfEnd() As String
            Get
                Return ColumnNames.TipoPes_NfEnd
            End Get
        End Property

        Public ReadOnly Property InscrEst_NfEnd() As String
            Get
                Return ColumnNames.InscrEst_NfEnd
            End Get
        End Property

        Public ReadOnly Property InscrMunic_NfEnd() As String
            Get
                Return ColumnNames.InscrMunic_NfEnd
            End Get
        End Property

        Public ReadOnly Property Estrangeiro_NfEnd() As String
            Get
                Return ColumnNames.Estrangeiro_NfEnd
            End Get
        End Property

    End Class
#End Region

#Region "MyFields"
    ''' <summary>
    ''' One UAUADODB.Field slot per column, passed together with the column name to GetField by each
    ''' typed property. The slots start as Nothing, and the instance lives in the private fields
    ''' member for the entity's lifetime.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_NfEnd As UAUADODB.Field
        Public Property NumNf_NfEnd As UAUADODB.Field
        Public Property Tipo_NfEnd As UAUADODB.Field
        Public Property NumBrrLogBrr_NfEnd As UAUADODB.Field
        Public Property NumLogrLogBrr_NfEnd As UAUADODB.Field
        Public Property NumEnd_NfEnd As UAUADODB.Field
        Public Property Compl_NfEnd As UAUADODB.Field
        Public Property CNPJ_NfEnd As UAUADODB.Field
        Public Property TipoPes_NfEnd As UAUADODB.Field
        Public Property InscrEst_NfEnd As UAUADODB.Field
        Public Property InscrMunic_NfEnd As UAUADODB.Field
        Public Property Estrangeiro_NfEnd As UAUADODB.Field

    End Class
#End Region

#Region "Where Clause Implementation"

    ''' <summary>
    ''' Created on first read and then reused, so the where caches persist across reads until
    ''' WhereClauseReset.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause Implementation"

    ''' <summary>
    ''' Created on first read and reused, so the aggregate caches persist until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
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
    ''' Builds a positional INSERT over all twelve columns. Column names are recovered from the
    ''' parameter names by dropping "@", and one "?" is written per parameter, so the placeholders
    ''' stay in the same order in which CreateParameters appends the values.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim colNames, colValues As StringBuilder

        colNames = New StringBuilder()
        colValues = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        ' With the twelve parameters this yields
        ' "[Empresa_NfEnd],[NumNf_NfEnd],...,[Estrangeiro_NfEnd]," and twelve "?,", each list
        ' ending in a comma.
        For Each field As UAUADODB.Parameter In cmd.Parameters
            colNames.Append("[")
            colNames.Append(field.Name.Replace("@", ""))
            colNames.Append("],")
            colValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. At least one parameter
        ' is needed; with none, Length - 1 is -1 and ToString throws.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colNames.ToString(0, colNames.Length - 1), colValues.ToString(0, colValues.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Supplies all twelve parameters, keys included, and lets the base GetSQLUpdate build the
    ''' statement text from that collection in the order CreateParameters appends them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Deletes by composite key only: just the three key parameters are appended, in the order
    ''' Empresa, NumNf, Tipo, matching GetPrimaryKeyFields.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_NfEnd)
        cmd.Parameters.Append(Parameters.NumNf_NfEnd)
        cmd.Parameters.Append(Parameters.Tipo_NfEnd)

        ' The text starts with the declaration built by CriaDeclaracaoParametros for those three
        ' parameters, and the DELETE is appended after it, in the same way LoadByPrimaryKey builds
        ' its SELECT.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Fixed column order shared by insert and update. Adding a column means adding a Parameters
    ''' property and appending it here; GetInsertCommand then picks it up from the collection with
    ''' no further change.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_NfEnd)
        cmd.Parameters.Append(Parameters.NumNf_NfEnd)
        cmd.Parameters.Append(Parameters.Tipo_NfEnd)
        cmd.Parameters.Append(Parameters.NumBrrLogBrr_NfEnd)
        cmd.Parameters.Append(Parameters.NumLogrLogBrr_NfEnd)
        cmd.Parameters.Append(Parameters.NumEnd_NfEnd)
        cmd.Parameters.Append(Parameters.Compl_NfEnd)
        cmd.Parameters.Append(Parameters.CNPJ_NfEnd)
        cmd.Parameters.Append(Parameters.TipoPes_NfEnd)
        cmd.Parameters.Append(Parameters.InscrEst_NfEnd)
        cmd.Parameters.Append(Parameters.InscrMunic_NfEnd)
        cmd.Parameters.Append(Parameters.Estrangeiro_NfEnd)

    End Sub

    ''' <summary>
    ''' Composite key of three columns, returned to the base class. Its order matches the three key
    ''' parameters in LoadByPrimaryKey and GetDeleteCommand and the Short, Integer and Byte key
    ''' arguments of LoadByPrimaryKey and Delete.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() { _
            ColumnNames.Empresa_NfEnd, _
            ColumnNames.NumNf_NfEnd, _
            ColumnNames.Tipo_NfEnd _
        }
    End Function

#Region "GotoPosition"
    ''' <summary>
    ''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. An
    ''' Index at or below 0 selects the first row. With 5 rows, Index 3 rewinds and calls
    ''' MoveNext three times, landing on the fourth row. Index 7 calls MoveNext four times, to
    ''' the last row.
    ''' </summary>
    Public Sub Item(Index As Integer)

        Dim i As Integer

        ' An Index at or past RowCount steps RowCount - 1 times from the first row, whatever
        ' its value.
        If Index >= Me.RowCount Then
            MyBase.Rewind()

            ' With RowCount 0 and Index 0 this branch still runs: Rewind is called and the loop
            ' from 0 to -2 runs no times.
            For i = 0 To Me.RowCount - 2
                MyBase.MoveNext()
            Next
            Exit Sub
        End If

        ' Negative indexes land here too, as does Index 0 once RowCount is at least 1.
        If Index <= 0 Then
            MyBase.Rewind()
            Exit Sub
        End If

        MyBase.Rewind()
        ' Index MoveNext calls from the first row put the cursor on the row at zero-based position
        ' Index; Index 2 runs the loop for i = 0 and 1.
        For i = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' The proxy is created once and handed to Query.SetJoins only at that moment; later reads
    ''' return the same proxy without calling SetJoins again.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property
#End Region

#Region "Valida Dados"
    ''' <summary>
    ''' Single validation entry used by AddNew, Insert and Alter. It runs ValidaDadosNotNull, and
    ''' the bare Throw rethrows any exception with its original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNotaFiscalEnderecoInfo As NotaFiscalEnderecoInfo)

        Try

            ValidaDadosNotNull(objNotaFiscalEnderecoInfo)

            Return
        Catch exc As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_NfEnd As Short, ByVal NumNf_NfEnd As Integer, ByVal Tipo_NfEnd As Byte)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objNotaFiscalEnderecoInfo As NotaFiscalEnderecoInfo)

        Dim msg As String = ""

        Try
            If msg <> "" Then
                Throw New ExceptionValoresInvalidos("", msg)
            End If

            Return
        Catch exc As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Upserts into the loaded rows: if rows are loaded and FindByPrimaryKey locates one with the
    ''' same key, its values are overwritten; otherwise a new row is added. Example: with rows
    ''' loaded and key (1, 500, 2) absent, the view ends on EOF and a new row is appended before the
    ''' assignments.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objNotaFiscalEnderecoInfo As NotaFiscalEnderecoInfo)
        Try

            ValidaDados(objNotaFiscalEnderecoInfo)

            'Verifica se a Linha existe para atualizar os valores
            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objNotaFiscalEnderecoInfo)
                ' EOF after the search means no loaded row has this key.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded, FindByPrimaryKey is skipped and a row is always added.
                MyBase.AddNew()
            End If
            ' The key columns and Estrangeiro_NfEnd are copied without a null test; the eight
            ' other columns are set null or copied according to IsColumnNull on the Info.
            Me.Empresa_NfEnd = objNotaFiscalEnderecoInfo.Empresa_NfEnd
            Me.NumNf_NfEnd = objNotaFiscalEnderecoInfo.NumNf_NfEnd
            Me.Tipo_NfEnd = objNotaFiscalEnderecoInfo.Tipo_NfEnd
            ' When the Info reports the column null, SetColumnNull is used, so the typed
            ' property's value is not written into the row.
            If objNotaFiscalEnderecoInfo.IsColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().NumBrrLogBrr_NfEnd) Then
                MyBase.SetColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().NumBrrLogBrr_NfEnd)
            Else
                Me.NumBrrLogBrr_NfEnd = objNotaFiscalEnderecoInfo.NumBrrLogBrr_NfEnd
            End If
            If objNotaFiscalEnderecoInfo.IsColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().NumLogrLogBrr_NfEnd) Then
                MyBase.SetColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().NumLogrLogBrr_NfEnd)
            Else
                Me.NumLogrLogBrr_NfEnd = objNotaFiscalEnderecoInfo.NumLogrLogBrr_NfEnd
            End If
            If objNotaFiscalEnderecoInfo.IsColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().NumEnd_NfEnd) Then
                MyBase.SetColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().NumEnd_NfEnd)
            Else
                Me.NumEnd_NfEnd = objNotaFiscalEnderecoInfo.NumEnd_NfEnd
            End If
            If objNotaFiscalEnderecoInfo.IsColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().Compl_NfEnd) Then
                MyBase.SetColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().Compl_NfEnd)
            Else
                Me.Compl_NfEnd = objNotaFiscalEnderecoInfo.Compl_NfEnd
            End If
            If objNotaFiscalEnderecoInfo.IsColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().CNPJ_NfEnd) Then
                MyBase.SetColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().CNPJ_NfEnd)
            Else
                Me.CNPJ_NfEnd = objNotaFiscalEnderecoInfo.CNPJ_NfEnd
            End If
            If objNotaFiscalEnderecoInfo.IsColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().TipoPes_NfEnd) Then
                MyBase.SetColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().TipoPes_NfEnd)
            Else
                Me.TipoPes_NfEnd = objNotaFiscalEnderecoInfo.TipoPes_NfEnd
            End If
            If objNotaFiscalEnderecoInfo.IsColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().InscrEst_NfEnd) Then
                MyBase.SetColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().InscrEst_NfEnd)
            Else
                Me.InscrEst_NfEnd = objNotaFiscalEnderecoInfo.InscrEst_NfEnd
            End If
            If objNotaFiscalEnderecoInfo.IsColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().InscrMunic_NfEnd) Then
                MyBase.SetColumnNull(objNotaFiscalEnderecoInfo.ColumnNames().InscrMunic_NfEnd)
            Else
                Me.InscrMunic_NfEnd = objNotaFiscalEnderecoInfo.InscrMunic_NfEnd
            End If
            Me.Estrangeiro_NfEnd = objNotaFiscalEnderecoInfo.Estrangeiro_NfEnd
            Return
        Catch exc As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Insert"
    ''' <summary>
    ''' Validation runs first, so a failing check throws before MyBase.Insert is called.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objNotaFiscalEnderecoInfo As NotaFiscalEnderecoInfo)

        Try

            ValidaDados(objNotaFiscalEnderecoInfo)

            MyBase.Insert(objNotaFiscalEnderecoInfo)

            Return
        Catch exc As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Alter"
    ''' <summary>
    ''' Validation runs first, so a failing check throws before MyBase.Alter is called.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objNotaFiscalEnderecoInfo As NotaFiscalEnderecoInfo)

        Try

            ValidaDados(objNotaFiscalEnderecoInfo)

            MyBase.Alter(objNotaFiscalEnderecoInfo)

            Return
        Catch exc As Exception
            Throw
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Convenience overload: wraps the three key values in a new Info and calls the Info overload,
    ''' so ValidaDELETE runs twice on this path, once here and once there.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Empresa_NfEnd As Short, ByVal NumNf_NfEnd As Integer, ByVal Tipo_NfEnd As Byte)

        Try

            ValidaDELETE(Empresa_NfEnd, NumNf_NfEnd, Tipo_NfEnd)

            Dim objNotaFiscalEnderecoInfo As NotaFiscalEnderecoInfo = New NotaFiscalEnderecoInfo()

            objNotaFiscalEnderecoInfo.Empresa_NfEnd = Empresa_NfEnd
            objNotaFiscalEnderecoInfo.NumNf_NfEnd = NumNf_NfEnd
            objNotaFiscalEnderecoInfo.Tipo_NfEnd = Tipo_NfEnd

            Delete(objNotaFiscalEnderecoInfo)

            Return
        Catch exc As Exception
            Throw
        End Try

    End Sub

#Region "Delete"
    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded view so the rows
    ''' in memory match. ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro bracket the search,
    ''' which moves the cursor. If no loaded row matches, the view is changed only by that restore.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objNotaFiscalEnderecoInfo As NotaFiscalEnderecoInfo)

        Try

            ValidaDELETE(objNotaFiscalEnderecoInfo.Empresa_NfEnd, objNotaFiscalEnderecoInfo.NumNf_NfEnd, objNotaFiscalEnderecoInfo.Tipo_NfEnd)

            MyBase.Delete(objNotaFiscalEnderecoInfo)
            ' The cleanup in memory runs only when rows are loaded; with none, only the base
            ' delete runs.
            If Me.RowCount <> 0 Then

                Me.ArmazenarPosicaoEFiltro()

                ' A new Info carrying only the three key values is used for the lookup, so the
                ' other fields of the caller's Info play no part in finding the row.
                Dim objNotaFiscalEnderecoInfo0 As New NotaFiscalEnderecoInfo()
                objNotaFiscalEnderecoInfo0.Empresa_NfEnd = objNotaFiscalEnderecoInfo.Empresa_NfEnd
                objNotaFiscalEnderecoInfo0.NumNf_NfEnd = objNotaFiscalEnderecoInfo.NumNf_NfEnd
                objNotaFiscalEnderecoInfo0.Tipo_NfEnd = objNotaFiscalEnderecoInfo.Tipo_NfEnd
                MyBase.FindByPrimaryKey(objNotaFiscalEnderecoInfo0)
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent on both calls limits the delete and its acceptance to the
                    ' matched row.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

            Return
        Catch exc As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "GetInfoData"
    Public Function GetInfoData() As NotaFiscalEnderecoInfo

        Dim objNotaFiscalEnderecoInfo As New NotaFiscalEnderecoInfo()

        ' EOF or BOF means the view has no current row. In that case the returned Info
        ' carries no values from the entity.
        If Not (Me.DefaultView.EOF Or Me.DefaultView.BOF) Then
            ' The key columns are copied directly, with no null test.
            objNotaFiscalEnderecoInfo.Empresa_NfEnd = Me.Empresa_NfEnd
            objNotaFiscalEnderecoInfo.NumNf_NfEnd = Me.NumNf_NfEnd
            objNotaFiscalEnderecoInfo.Tipo_NfEnd = Me.Tipo_NfEnd
            ' For a null column the matching Info property is left unassigned.
            If Not Me.IsColumnNull(ColumnNames.NumBrrLogBrr_NfEnd) Then
                objNotaFiscalEnderecoInfo.NumBrrLogBrr_NfEnd = Me.NumBrrLogBrr_NfEnd
            End If
            If Not Me.IsColumnNull(ColumnNames.NumLogrLogBrr_NfEnd) Then
                objNotaFiscalEnderecoInfo.NumLogrLogBrr_NfEnd = Me.NumLogrLogBrr_NfEnd
            End If
            If Not Me.IsColumnNull(ColumnNames.NumEnd_NfEnd) Then
                objNotaFiscalEnderecoInfo.NumEnd_NfEnd = Me.NumEnd_NfEnd
            End If
            If Not Me.IsColumnNull(ColumnNames.Compl_NfEnd) Then
                objNotaFiscalEnderecoInfo.Compl_NfEnd = Me.Compl_NfEnd
            End If
            If Not Me.IsColumnNull(ColumnNames.CNPJ_NfEnd) Then
                objNotaFiscalEnderecoInfo.CNPJ_NfEnd = Me.CNPJ_NfEnd
            End If
            If Not Me.IsColumnNull(ColumnNames.TipoPes_NfEnd) Then
                objNotaFiscalEnderecoInfo.TipoPes_NfEnd = Me.TipoPes_NfEnd
            End If
            If Not Me.IsColumnNull(ColumnNames.InscrEst_NfEnd) Then
                objNotaFiscalEnderecoInfo.InscrEst_NfEnd = Me.InscrEst_NfEnd
            End If
            If Not Me.IsColumnNull(ColumnNames.InscrMunic_NfEnd) Then
                objNotaFiscalEnderecoInfo.InscrMunic_NfEnd = Me.InscrMunic_NfEnd
            End If
            ' Estrangeiro_NfEnd is copied without a null test, as it is in AddNew.
            objNotaFiscalEnderecoInfo.Estrangeiro_NfEnd = Me.Estrangeiro_NfEnd
        End If
        Return objNotaFiscalEnderecoInfo

    End Function
#End Region

#Region "Propiedades"

    ''' <summary>
    ''' Each typed property resolves its Field through GetField, passing the MyFields slot and the
    ''' column name, then converts with the matching base Get or Set helper. Short here matches the
    ''' SmallInt parameter.
    ''' </summary>
    Public Overridable Property Empresa_NfEnd As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_NfEnd, ColumnNames.Empresa_NfEnd))
        End Get
        Set(value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_NfEnd, ColumnNames.Empresa_NfEnd), value)
        End Set
    End Property

    Public Overridable Property NumNf_NfEnd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumNf_NfEnd, ColumnNames.NumNf_NfEnd))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumNf_NfEnd, ColumnNames.NumNf_NfEnd), value)
        End Set
    End Property

    Public Overridable Property Tipo_NfEnd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_NfEnd, ColumnNames.Tipo_NfEnd))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_NfEnd, ColumnNames.Tipo_NfEnd), value)
        End Set
    End Property

    Public Overridable Property NumBrrLogBrr_NfEnd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumBrrLogBrr_NfEnd, ColumnNames.NumBrrLogBrr_NfEnd))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumBrrLogBrr_NfEnd, ColumnNames.NumBrrLogBrr_NfEnd), value)
        End Set
    End Property

    Public Overridable Property NumLogrLogBrr_NfEnd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumLogrLogBrr_NfEnd, ColumnNames.NumLogrLogBrr_NfEnd))
        End Get
        Set(value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumLogrLogBrr_NfEnd, ColumnNames.NumLogrLogBrr_NfEnd), value)
        End Set
    End Property

    ''' <summary>
    ''' NumEnd_NfEnd maps to a VarChar(20) parameter; the setter passes the value to SetString as
    ''' given, with no length check in this class.
    ''' </summary>
    Public Overridable Property NumEnd_NfEnd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NumEnd_NfEnd, ColumnNames.NumEnd_NfEnd))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NumEnd_NfEnd, ColumnNames.NumEnd_NfEnd), value)
        End Set
    End Property

    Public Overridable Property Compl_NfEnd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Compl_NfEnd, ColumnNames.Compl_NfEnd))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Compl_NfEnd, ColumnNames.Compl_NfEnd), value)
        End Set
    End Property

    Public Overridable Property CNPJ_NfEnd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CNPJ_NfEnd, ColumnNames.CNPJ_NfEnd))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CNPJ_NfEnd, ColumnNames.CNPJ_NfEnd), value)
        End Set
    End Property

    Public Overridable Property TipoPes_NfEnd As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoPes_NfEnd, ColumnNames.TipoPes_NfEnd))
        End Get
        Set(value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoPes_NfEnd, ColumnNames.TipoPes_NfEnd), value)
        End Set
    End Property

    Public Overridable Property InscrEst_NfEnd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.InscrEst_NfEnd, ColumnNames.InscrEst_NfEnd))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.InscrEst_NfEnd, ColumnNames.InscrEst_NfEnd), value)
        End Set
    End Property

    Public Overridable Property InscrMunic_NfEnd As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.InscrMunic_NfEnd, ColumnNames.InscrMunic_NfEnd))
        End Get
        Set(value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.InscrMunic_NfEnd, ColumnNames.InscrMunic_NfEnd), value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean here pairs with the Bit parameter for this column.
    ''' </summary>
    Public Overridable Property Estrangeiro_NfEnd As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Estrangeiro_NfEnd, ColumnNames.Estrangeiro_NfEnd))
        End Get
        Set(value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.Estrangeiro_NfEnd, ColumnNames.Estrangeiro_NfEnd), value)
        End Set
    End Property


    ''' <summary>
    ''' String view of the column: a null column reads as "", and assigning "" sets the column null
    ''' rather than parsing it. Any other text is converted by SetShortAsString and then written
    ''' through the typed setter. The other s_ properties below follow the same rule with their own
    ''' conversion helpers.
    ''' </summary>
    Public Overridable Property s_Empresa_NfEnd As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_NfEnd) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_NfEnd, ColumnNames.Empresa_NfEnd))
            End If
        End Get
        Set(value As String)
            ' String.Empty = value is also True when value is Nothing, because VB's = treats
            ' Nothing as an empty string, so assigning Nothing sets the column null too.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_NfEnd)
            Else
                Me.Empresa_NfEnd = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumNf_NfEnd As String
        Get
            If Me.IsColumnNull(ColumnNames.NumNf_NfEnd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumNf_NfEnd, ColumnNames.NumNf_NfEnd))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumNf_NfEnd)
            Else
                Me.NumNf_NfEnd = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_NfEnd As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_NfEnd) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_NfEnd, ColumnNames.Tipo_NfEnd))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_NfEnd)
            Else
                Me.Tipo_NfEnd = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumBrrLogBrr_NfEnd As String
        Get
            If Me.IsColumnNull(ColumnNames.NumBrrLogBrr_NfEnd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumBrrLogBrr_NfEnd, ColumnNames.NumBrrLogBrr_NfEnd))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumBrrLogBrr_NfEnd)
            Else
                Me.NumBrrLogBrr_NfEnd = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumLogrLogBrr_NfEnd As String
        Get
            If Me.IsColumnNull(ColumnNames.NumLogrLogBrr_NfEnd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumLogrLogBrr_NfEnd, ColumnNames.NumLogrLogBrr_NfEnd))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumLogrLogBrr_NfEnd)
            Else
                Me.NumLogrLogBrr_NfEnd = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns the same rule means assigning "" through s_NumEnd_NfEnd sets the column
    ''' null rather than storing an empty string.
    ''' </summary>
    Public Overridable Property s_NumEnd_NfEnd As String
        Get
            If Me.IsColumnNull(ColumnNames.NumEnd_NfEnd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumEnd_NfEnd, ColumnNames.NumEnd_NfEnd))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumEnd_NfEnd)
            Else
                Me.NumEnd_NfEnd = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Compl_NfEnd As String
        Get
            If Me.IsColumnNull(ColumnNames.Compl_NfEnd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Compl_NfEnd, ColumnNames.Compl_NfEnd))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Compl_NfEnd)
            Else
                Me.Compl_NfEnd = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CNPJ_NfEnd As String
        Get
            If Me.IsColumnNull(ColumnNames.CNPJ_NfEnd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CNPJ_NfEnd, ColumnNames.CNPJ_NfEnd))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CNPJ_NfEnd)
            Else
                Me.CNPJ_NfEnd = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoPes_NfEnd As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoPes_NfEnd) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoPes_NfEnd, ColumnNames.TipoPes_NfEnd))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TipoPes_NfEnd)
            Else
                Me.TipoPes_NfEnd = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_InscrEst_NfEnd As String
        Get
            If Me.IsColumnNull(ColumnNames.InscrEst_NfEnd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.InscrEst_NfEnd, ColumnNames.InscrEst_NfEnd))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.InscrEst_NfEnd)
            Else
                Me.InscrEst_NfEnd = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_InscrMunic_NfEnd As String
        Get
            If Me.IsColumnNull(ColumnNames.InscrMunic_NfEnd) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.InscrMunic_NfEnd, ColumnNames.InscrMunic_NfEnd))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.InscrMunic_NfEnd)
            Else
                Me.InscrMunic_NfEnd = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean text goes through SetBooleanAsString, and "" still means null, even though AddNew
    ''' and GetInfoData copy this column without a null test.
    ''' </summary>
    Public Overridable Property s_Estrangeiro_NfEnd As String
        Get
            If Me.IsColumnNull(ColumnNames.Estrangeiro_NfEnd) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Estrangeiro_NfEnd, ColumnNames.Estrangeiro_NfEnd))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Estrangeiro_NfEnd)
            Else
                Me.Estrangeiro_NfEnd = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Created lazily by Joins and registered with the query once.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The MyFields slots that each typed and string property hands to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first ColumnNamesCOM call and reused afterwards.
    ''' </summary>
    Private _columnNamesCOM As NotaFiscalEnderecoColumnNames
End Class
