' Maps the HistoricoPrecoInsGeral table onto a SqlClientEntity, with Num_hpig as the key. The load
' methods pass SELECT text to LoadFromSql, and the overridden insert, update and delete builders
' make positional ADO commands from the Parameters set. Where, Aggregate and Joins hand out
' builders that are created on first use. Reading one of their column properties registers a
' WhereParameter, AggregateParameter or JoinCondition with the entity's Query. AddNew, Insert and
' Alter validate a HistoricoPrecoInsGeralInfo before writing it, Delete removes the row from the
' database and then from the loaded recordset, and GetInfoData copies the current row back into an
' info object.
Option Explicit On
Option Strict On

Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL

Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _HistoricoPrecoInsGeral
  Inherits SqlClientEntity

  ''' <summary>
  ''' Holds one Field slot per column; the typed column properties pass each slot, together with its
  ''' column name, to GetField.
  ''' </summary>
  Private fields As MyFields = New MyFields()
  ''' <summary>
  ''' Created on the first read of Where and then reused, so its cached parameters persist until
  ''' WhereClauseReset.
  ''' </summary>
  Private _whereClause As WhereClause = Nothing
  ''' <summary>
  ''' Created on the first read of Aggregate and then reused, so its cached parameters persist until
  ''' AggregateClauseReset.
  ''' </summary>
  Private _aggregateClause As AggregateClause = Nothing

  Public Sub New()
    ' This table name goes into the SELECT, INSERT and DELETE text built in this class, and it is
    ' the source name when where parameters are registered.
    Me.QuerySource = "HistoricoPrecoInsGeral"
  End Sub

  Public Overrides Sub AddNew()
    MyBase.AddNew()
  End Sub

  Public Function LoadAll() As Boolean
    ' No parameters are needed, because the statement is plain text that returns every row and
    ' column.
    Dim parametros As ListDictionary = Nothing
    Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
  End Function

  Public Overridable Function LoadByPrimaryKey(ByVal Num_hpig As Integer) As Boolean
    ' The key value goes into a parameter list, and CriaDeclaracaoParametros turns that list into
    ' declaration text placed ahead of the SELECT.
    Dim parametros As ListDictionary = New ListDictionary()
    Dim sWhere As String = ""
    parametros.Add(Parameters.Num_hpig, Num_hpig)
    Dim sSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
    ' sWhere is still empty at this point, so the text ends with "WHERE ". The key condition from
    ' GetWherePrimaryKey is appended only when the final text is passed to LoadFromSql.
    sSql = sSql + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sWhere
    sWhere = MyBase.GetWherePrimaryKey()
    Return MyBase.LoadFromSql(sSql + sWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)
  End Function

#Region "Where Clause"

  ''' <summary>
  ''' Builds filter conditions for this entity's Query. Each column property creates its
  ''' WhereParameter on the first read and returns that same object afterwards, so reading
  ''' Where.CodIns_hpig twice registers only one condition.
  ''' </summary>
  <ComVisible(False)> _
  Public Class WhereClause

#Region "TearOff's"

    ''' <summary>
    ''' Unlike the cached properties of WhereClause, every read here creates and registers a new
    ''' WhereParameter. This allows several conditions on the same column, such as two conditions on
    ''' DataAlt_hpig.
    ''' </summary>
    <ComVisible(False)> _
    Public Class TearOffWhereParameter

      Public Sub New(ByVal clause As WhereClause)
        Me._clause = clause
      End Sub

      Public ReadOnly Property Num_hpig() As WhereParameter
        Get
          ' The parameter starts with the Equal operand and is added to the entity's Query under
          ' QuerySource before it is returned, so the read itself puts it into the filter.
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_hpig, Parameters.Num_hpig, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property PrecoAnt_hpig() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoAnt_hpig, Parameters.PrecoAnt_hpig, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property PrecoPos_hpig() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.PrecoPos_hpig, Parameters.PrecoPos_hpig, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DataAlt_hpig() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_hpig, Parameters.DataAlt_hpig, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Origem_hpig() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_hpig, Parameters.Origem_hpig, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DescrOrigem_hpig() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrOrigem_hpig, Parameters.DescrOrigem_hpig, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property UsrAlt_hpig() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_hpig, Parameters.UsrAlt_hpig, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CodIns_hpig() As WhereParameter
        Get
          Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_hpig, Parameters.CodIns_hpig, WhereParameter.Operand.Equal)
          Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
          Return where
        End Get
      End Property

      Private _clause As WhereClause
    End Class
#End Region

    Public ReadOnly Property Num_hpig() As WhereParameter
      Get
        ' The first read goes through TearOff, which registers the parameter; later reads return
        ' the cached object without adding another.
        If _Num_hpig_W Is Nothing Then
            _Num_hpig_W = TearOff.Num_hpig
        End If
        Return _Num_hpig_W
      End Get
    End Property


    Public ReadOnly Property PrecoAnt_hpig() As WhereParameter
      Get
        If _PrecoAnt_hpig_W Is Nothing Then
            _PrecoAnt_hpig_W = TearOff.PrecoAnt_hpig
        End If
        Return _PrecoAnt_hpig_W
      End Get
    End Property


    Public ReadOnly Property PrecoPos_hpig() As WhereParameter
      Get
        If _PrecoPos_hpig_W Is Nothing Then
            _PrecoPos_hpig_W = TearOff.PrecoPos_hpig
        End If
        Return _PrecoPos_hpig_W
      End Get
    End Property


    Public ReadOnly Property DataAlt_hpig() As WhereParameter
      Get
        If _DataAlt_hpig_W Is Nothing Then
            _DataAlt_hpig_W = TearOff.DataAlt_hpig
        End If
        Return _DataAlt_hpig_W
      End Get
    End Property


    Public ReadOnly Property Origem_hpig() As WhereParameter
      Get
        If _Origem_hpig_W Is Nothing Then
            _Origem_hpig_W = TearOff.Origem_hpig
        End If
        Return _Origem_hpig_W
      End Get
    End Property


    Public ReadOnly Property DescrOrigem_hpig() As WhereParameter
      Get
        If _DescrOrigem_hpig_W Is Nothing Then
            _DescrOrigem_hpig_W = TearOff.DescrOrigem_hpig
        End If
        Return _DescrOrigem_hpig_W
      End Get
    End Property


    Public ReadOnly Property UsrAlt_hpig() As WhereParameter
      Get
        If _UsrAlt_hpig_W Is Nothing Then
            _UsrAlt_hpig_W = TearOff.UsrAlt_hpig
        End If
        Return _UsrAlt_hpig_W
      End Get
    End Property


    Public ReadOnly Property CodIns_hpig() As WhereParameter
      Get
        If _CodIns_hpig_W Is Nothing Then
            _CodIns_hpig_W = TearOff.CodIns_hpig
        End If
        Return _CodIns_hpig_W
      End Get
    End Property

    ''' <summary>
    ''' Clears the cached parameters and flushes the Query's where list in one step. Flushing alone
    ''' would leave the cached properties returning parameters that are no longer in the Query and
    ''' would never be registered again.
    ''' </summary>
    Public Sub WhereClauseReset()

      _Num_hpig_W = Nothing
      _PrecoAnt_hpig_W = Nothing
      _PrecoPos_hpig_W = Nothing
      _DataAlt_hpig_W = Nothing
      _Origem_hpig_W = Nothing
      _DescrOrigem_hpig_W = Nothing
      _UsrAlt_hpig_W = Nothing
      _CodIns_hpig_W = Nothing
      Me._entity.Query.FlushWhereParameters()

    End Sub

    Private _Num_hpig_W As WhereParameter = Nothing
    Private _PrecoAnt_hpig_W As WhereParameter = Nothing
    Private _PrecoPos_hpig_W As WhereParameter = Nothing
    Private _DataAlt_hpig_W As WhereParameter = Nothing
    Private _Origem_hpig_W As WhereParameter = Nothing
    Private _DescrOrigem_hpig_W As WhereParameter = Nothing
    Private _UsrAlt_hpig_W As WhereParameter = Nothing
    Private _CodIns_hpig_W As WhereParameter = Nothing


    ''' <summary>
    ''' The entity gives this clause and its TearOff access to Query and QuerySource.
    ''' </summary>
    Public Sub New(ByVal entity As BusinessEntity)
      Me._entity = entity
    End Sub

    Private _entity As BusinessEntity
    Private _tearOff As TearOffWhereParameter = Nothing
    ''' <summary>
    ''' Created once per clause; it holds only the back reference to this clause.
    ''' </summary>
    Public ReadOnly Property TearOff As TearOffWhereParameter
      Get
          If _tearOff Is Nothing Then
            _tearOff = New TearOffWhereParameter(Me)
          End If

          Return _tearOff
      End Get
    End Property
  End Class

  Public ReadOnly Property Where() As WhereClause
    Get
      ' New WhereClause(Me) ties the builder to this entity's Query.
      If _whereClause Is Nothing Then
          _whereClause = New WhereClause(Me)
      End If

      Return _whereClause
    End Get
  End Property

  Private Class MyFields
    Public Property Num_hpig() As UAUADODB.Field
      Get
        Return _Num_hpig
      End Get
      Set(value As UAUADODB.Field)
        _Num_hpig = value
      End Set
    End Property

    Public Property PrecoAnt_hpig() As UAUADODB.Field
      Get
        Return _PrecoAnt_hpig
      End Get
      Set(value As UAUADODB.Field)
        _PrecoAnt_hpig = value
      End Set
    End Property

    Public Property PrecoPos_hpig() As UAUADODB.Field
      Get
        Return _PrecoPos_hpig
      End Get
      Set(value As UAUADODB.Field)
        _PrecoPos_hpig = value
      End Set
    End Property

    Public Property DataAlt_hpig() As UAUADODB.Field
      Get
        Return _DataAlt_hpig
      End Get
      Set(value As UAUADODB.Field)
        _DataAlt_hpig = value
      End Set
    End Property

    Public Property Origem_hpig() As UAUADODB.Field
      Get
        Return _Origem_hpig
      End Get
      Set(value As UAUADODB.Field)
        _Origem_hpig = value
      End Set
    End Property

    Public Property DescrOrigem_hpig() As UAUADODB.Field
      Get
        Return _DescrOrigem_hpig
      End Get
      Set(value As UAUADODB.Field)
        _DescrOrigem_hpig = value
      End Set
    End Property

    Public Property UsrAlt_hpig() As UAUADODB.Field
      Get
        Return _UsrAlt_hpig
      End Get
      Set(value As UAUADODB.Field)
        _UsrAlt_hpig = value
      End Set
    End Property

    Public Property CodIns_hpig() As UAUADODB.Field
      Get
        Return _CodIns_hpig
      End Get
      Set(value As UAUADODB.Field)
        _CodIns_hpig = value
      End Set
    End Property


    Private _Num_hpig As UAUADODB.Field
    Private _PrecoAnt_hpig As UAUADODB.Field
    Private _PrecoPos_hpig As UAUADODB.Field
    Private _DataAlt_hpig As UAUADODB.Field
    Private _Origem_hpig As UAUADODB.Field
    Private _DescrOrigem_hpig As UAUADODB.Field
    Private _UsrAlt_hpig As UAUADODB.Field
    Private _CodIns_hpig As UAUADODB.Field
  End Class

#End Region

#Region "Aggregate Clause"
  ''' <summary>
  ''' Uses the same caching scheme as WhereClause, but parameters go to the Query's aggregate list,
  ''' and AddAggregateParameter is not given QuerySource.
  ''' </summary>
  <ComVisible(False)> _
  Public Class AggregateClause

    Public Sub New(ByVal entity As BusinessEntity)
      Me._entity = entity
    End Sub

    Public ReadOnly Property Num_hpig() As AggregateParameter
      Get
        ' Cached after the first read, so only one AggregateParameter per column is registered
        ' until AggregateClauseReset.
        If _Num_hpig_W Is Nothing Then
            _Num_hpig_W = TearOff.Num_hpig
        End If
        Return _Num_hpig_W
      End Get
    End Property

    Public ReadOnly Property PrecoAnt_hpig() As AggregateParameter
      Get
        If _PrecoAnt_hpig_W Is Nothing Then
            _PrecoAnt_hpig_W = TearOff.PrecoAnt_hpig
        End If
        Return _PrecoAnt_hpig_W
      End Get
    End Property

    Public ReadOnly Property PrecoPos_hpig() As AggregateParameter
      Get
        If _PrecoPos_hpig_W Is Nothing Then
            _PrecoPos_hpig_W = TearOff.PrecoPos_hpig
        End If
        Return _PrecoPos_hpig_W
      End Get
    End Property

    Public ReadOnly Property DataAlt_hpig() As AggregateParameter
      Get
        If _DataAlt_hpig_W Is Nothing Then
            _DataAlt_hpig_W = TearOff.DataAlt_hpig
        End If
        Return _DataAlt_hpig_W
      End Get
    End Property

    Public ReadOnly Property Origem_hpig() As AggregateParameter
      Get
        If _Origem_hpig_W Is Nothing Then
            _Origem_hpig_W = TearOff.Origem_hpig
        End If
        Return _Origem_hpig_W
      End Get
    End Property

    Public ReadOnly Property DescrOrigem_hpig() As AggregateParameter
      Get
        If _DescrOrigem_hpig_W Is Nothing Then
            _DescrOrigem_hpig_W = TearOff.DescrOrigem_hpig
        End If
        Return _DescrOrigem_hpig_W
      End Get
    End Property

    Public ReadOnly Property UsrAlt_hpig() As AggregateParameter
      Get
        If _UsrAlt_hpig_W Is Nothing Then
            _UsrAlt_hpig_W = TearOff.UsrAlt_hpig
        End If
        Return _UsrAlt_hpig_W
      End Get
    End Property

    Public ReadOnly Property CodIns_hpig() As AggregateParameter
      Get
        If _CodIns_hpig_W Is Nothing Then
            _CodIns_hpig_W = TearOff.CodIns_hpig
        End If
        Return _CodIns_hpig_W
      End Get
    End Property


    ''' <summary>
    ''' Clears the cached parameters and flushes the Query's aggregate list, so the next property
    ''' read registers a fresh parameter.
    ''' </summary>
    Public Sub AggregateClauseReset()

      _Num_hpig_W = Nothing
      _PrecoAnt_hpig_W = Nothing
      _PrecoPos_hpig_W = Nothing
      _DataAlt_hpig_W = Nothing
      _Origem_hpig_W = Nothing
      _DescrOrigem_hpig_W = Nothing
      _UsrAlt_hpig_W = Nothing
      _CodIns_hpig_W = Nothing
      Me._entity.Query.FlushAggregateParameters()

    End Sub

    Private _Num_hpig_W As AggregateParameter = Nothing
    Private _PrecoAnt_hpig_W As AggregateParameter = Nothing
    Private _PrecoPos_hpig_W As AggregateParameter = Nothing
    Private _DataAlt_hpig_W As AggregateParameter = Nothing
    Private _Origem_hpig_W As AggregateParameter = Nothing
    Private _DescrOrigem_hpig_W As AggregateParameter = Nothing
    Private _UsrAlt_hpig_W As AggregateParameter = Nothing
    Private _CodIns_hpig_W As AggregateParameter = Nothing


    Private _entity As BusinessEntity
    Private _tearOff As TearOffAggregateParameter = Nothing
    Public ReadOnly Property TearOff As TearOffAggregateParameter
      Get
        If _tearOff Is Nothing Then
                _tearOff = New TearOffAggregateParameter(Me)
        End If

        Return _tearOff
      End Get
    End Property

    ''' <summary>
    ''' Each read creates and registers a new AggregateParameter built from the column name and its
    ''' ADO parameter.
    ''' </summary>
    <ComVisible(False)> _
    Public Class TearOffAggregateParameter

      Public Sub New(ByVal clause As AggregateClause)
        Me._clause = clause
      End Sub

      Public ReadOnly Property Num_hpig() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_hpig, Parameters.Num_hpig)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property PrecoAnt_hpig() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoAnt_hpig, Parameters.PrecoAnt_hpig)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property PrecoPos_hpig() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PrecoPos_hpig, Parameters.PrecoPos_hpig)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DataAlt_hpig() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_hpig, Parameters.DataAlt_hpig)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Origem_hpig() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_hpig, Parameters.Origem_hpig)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DescrOrigem_hpig() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrOrigem_hpig, Parameters.DescrOrigem_hpig)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property UsrAlt_hpig() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_hpig, Parameters.UsrAlt_hpig)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CodIns_hpig() As AggregateParameter
        Get
          Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_hpig, Parameters.CodIns_hpig)
          Me._clause._entity.Query.AddAggregateParameter(where)
          Return where
        End Get
      End Property


      Private _clause As AggregateClause
    End Class
  End Class

  Public ReadOnly Property Aggregate() As AggregateClause
    Get
      ' Created on the first read and kept for the life of the entity.
      If _aggregateClause Is Nothing Then
          _aggregateClause = New AggregateClause(Me)
      End If

      Return _aggregateClause
    End Get
  End Property

#End Region

#Region "Insert Method"
  ''' <summary>
  ''' Builds a positional INSERT followed by SELECT ? = SCOPE_IDENTITY(). The identity generated in
  ''' the same scope then flows back through the output parameter Num_hpig.
  ''' </summary>
  Protected Overrides Function GetInsertCommand() As UAUADODB.Command

    Dim cmd As UAUADODB.Command = New UAUADODB.Command

    Dim masterScript As StringBuilder = New StringBuilder()
    Dim slaveScript As StringBuilder = New StringBuilder()

    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
    ' CreateParameters appends Num_hpig last, and the final ? in the text relies on that.
    ' Positional markers bind in collection order, so the first seven markers take the column
    ' values and the eighth receives the identity.
    CreateParameters(cmd)

    Dim p As UAUADODB.Parameter
    For Each p In cmd.Parameters
      ' The key is left out of the column list because SCOPE_IDENTITY supplies it. Each other
      ' parameter adds its name in brackets without the @ prefix, so @PrecoAnt_hpig gives
      ' [PrecoAnt_hpig], plus one ? marker.
      If p.Name <> Parameters.Num_hpig.Name Then

        masterScript.Append("[")
        masterScript.Append(p.Name.Replace("@", ""))
        masterScript.Append("],")
        slaveScript.Append("?,")

      End If
    Next


     Dim identityParam As New UAUADODB.Parameter


     'Output do resultado do insert
     cmd.Parameters(Parameters.Num_hpig.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

     ' ToString(0, Length - 1) drops the trailing comma from each list. With the seven non-key
     ' columns the text reads INSERT INTO [HistoricoPrecoInsGeral]
     ' ([PrecoAnt_hpig],...,[CodIns_hpig]) VALUES (?,?,?,?,?,?,?) SELECT ? = SCOPE_IDENTITY().
     cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  " _
                                      , New Object() {QuerySource, _
                                                      masterScript.ToString(0, masterScript.Length - 1), _
                                                      slaveScript.ToString(0, slaveScript.Length - 1) _
                                                      , "?" _
                                                      })
    Return cmd
  End Function

#End Region

#Region "Update Method"
  Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    Dim cmd As UAUADODB.Command = New UAUADODB.Command()

    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

    ' Uses the same parameter set and order as the insert, including Num_hpig, and the base
    ' GetSQLUpdate builds the command text from that collection.
    CreateParameters(cmd)

    cmd.CommandText = GetSQLUpdate(cmd.Parameters)

    Return cmd
  End Function
#End Region

#Region "Delete Methods"
  Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
    Dim whereSQL As StringBuilder = New StringBuilder

    Dim cmd As UAUADODB.Command = New UAUADODB.Command()

    cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

    ' Only the key is needed to delete. The declaration text from CriaDeclaracaoParametros comes
    ' first, and the DELETE with the primary-key condition is appended to it.
    cmd.Parameters.Append(Parameters.Num_hpig)
    cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
    With cmd
      .CommandText = .CommandText + "DELETE FROM [" + QuerySource + "] WHERE " + GetWherePrimaryKey()
    End With

    Return cmd
  End Function

#End Region

#Region "Parameter Find By Primary Key"
  ''' <summary>
  ''' Appends a fresh parameter for each column in a fixed order, with the non-key columns first and
  ''' Num_hpig last. GetInsertCommand depends on that final position, so any new column must be
  ''' appended before Num_hpig.
  ''' </summary>
  Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

    cmd.Parameters.Append(Parameters.PrecoAnt_hpig)

    cmd.Parameters.Append(Parameters.PrecoPos_hpig)

    cmd.Parameters.Append(Parameters.DataAlt_hpig)

    cmd.Parameters.Append(Parameters.Origem_hpig)

    cmd.Parameters.Append(Parameters.DescrOrigem_hpig)

    cmd.Parameters.Append(Parameters.UsrAlt_hpig)

    cmd.Parameters.Append(Parameters.CodIns_hpig)

    cmd.Parameters.Append(Parameters.Num_hpig)

  End Sub
#End Region

#Region "Find Methods"

  'Propriedades do banco de dados
  Protected Overrides Function GetPrimaryKeyFields() As String()
      ' Num_hpig is the only key column, and GetIdentityField returns the same name.
      Return New String() {"Num_hpig"}
  End Function

  Protected Overrides Function GetIdentityField() As String
    Return "Num_hpig"
  End Function

  ''' <summary>
  ''' Positions the cursor by counting MoveNext calls from the first row. An Index at or past
  ''' RowCount ends on the last row, and zero or a negative Index stays on the first row. With
  ''' RowCount 3, Item(2) makes 2 moves and lands on the third row, while Item(5) makes 2 moves.
  ''' </summary>
  Public Sub Item(Index As Integer)
    Dim i As Integer
    If Index >= RowCount Then
        Me.Rewind()
        ' On an empty recordset this loop runs zero times, because RowCount - 2 is below zero.
        For i = 0 To RowCount - 2
          Me.MoveNext()
        Next
    Else
        If Index <= 0 Then
            Rewind()
        Else
            Me.Rewind()

            For i = 0 To Index - 1
              Me.MoveNext()
            Next
        End If
    End If
  End Sub

#End Region

#Region "JoinClause"

  ''' <summary>
  ''' Wraps one JoinParameter taken from Joins by alias. The column properties cache the
  ''' JoinCondition they get from TearOff, and TearOff reuses any condition already stored in the
  ''' JoinParameter. Repeated reads through new JoinClause instances therefore still yield one
  ''' condition per column name.
  ''' </summary>
  <ComVisible(False)> _
  Public Class JoinClause

#Region "TearOff's"

    <ComVisible(False)> _
    Public Class TearOffJoinParameter

      Public Sub New(ByVal clause As JoinParameter)
        Me._clause = clause
      End Sub

      Public ReadOnly Property Num_hpig() As JoinCondition
        Get
          ' A condition already stored under the column name is returned as it is, so a second
          ' read does not add a duplicate.
          If _clause.JoinConditions.ContainsKey("Num_hpig") Then
            Return _clause.JoinConditions("Num_hpig")
          End If

          ' A new condition starts with the Equal operand and names this entity's own table in its
          ' last argument.
          Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_hpig, Parameters.Num_hpig, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoInsGeral")
          _clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property PrecoAnt_hpig() As JoinCondition
        Get
          If _clause.JoinConditions.ContainsKey("PrecoAnt_hpig") Then
            Return _clause.JoinConditions("PrecoAnt_hpig")
          End If

          Dim where As JoinCondition = New JoinCondition(ColumnNames.PrecoAnt_hpig, Parameters.PrecoAnt_hpig, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoInsGeral")
          _clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property PrecoPos_hpig() As JoinCondition
        Get
          If _clause.JoinConditions.ContainsKey("PrecoPos_hpig") Then
            Return _clause.JoinConditions("PrecoPos_hpig")
          End If

          Dim where As JoinCondition = New JoinCondition(ColumnNames.PrecoPos_hpig, Parameters.PrecoPos_hpig, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoInsGeral")
          _clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DataAlt_hpig() As JoinCondition
        Get
          If _clause.JoinConditions.ContainsKey("DataAlt_hpig") Then
            Return _clause.JoinConditions("DataAlt_hpig")
          End If

          Dim where As JoinCondition = New JoinCondition(ColumnNames.DataAlt_hpig, Parameters.DataAlt_hpig, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoInsGeral")
          _clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property Origem_hpig() As JoinCondition
        Get
          If _clause.JoinConditions.ContainsKey("Origem_hpig") Then
            Return _clause.JoinConditions("Origem_hpig")
          End If

          Dim where As JoinCondition = New JoinCondition(ColumnNames.Origem_hpig, Parameters.Origem_hpig, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoInsGeral")
          _clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property DescrOrigem_hpig() As JoinCondition
        Get
          If _clause.JoinConditions.ContainsKey("DescrOrigem_hpig") Then
            Return _clause.JoinConditions("DescrOrigem_hpig")
          End If

          Dim where As JoinCondition = New JoinCondition(ColumnNames.DescrOrigem_hpig, Parameters.DescrOrigem_hpig, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoInsGeral")
          _clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property UsrAlt_hpig() As JoinCondition
        Get
          If _clause.JoinConditions.ContainsKey("UsrAlt_hpig") Then
            Return _clause.JoinConditions("UsrAlt_hpig")
          End If

          Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_hpig, Parameters.UsrAlt_hpig, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoInsGeral")
          _clause.AddJoinCondition(where)
          Return where
        End Get
      End Property

      Public ReadOnly Property CodIns_hpig() As JoinCondition
        Get
          If _clause.JoinConditions.ContainsKey("CodIns_hpig") Then
            Return _clause.JoinConditions("CodIns_hpig")
          End If

          Dim where As JoinCondition = New JoinCondition(ColumnNames.CodIns_hpig, Parameters.CodIns_hpig, "", WhereParameter.Operand.Equal, False, Nothing, "HistoricoPrecoInsGeral")
          _clause.AddJoinCondition(where)
          Return where
        End Get
      End Property


      Private _clause As JoinParameter
    End Class

#End Region

    Private _Num_hpig_J As JoinCondition = Nothing
    Private _PrecoAnt_hpig_J As JoinCondition = Nothing
    Private _PrecoPos_hpig_J As JoinCondition = Nothing
    Private _DataAlt_hpig_J As JoinCondition = Nothing
    Private _Origem_hpig_J As JoinCondition = Nothing
    Private _DescrOrigem_hpig_J As JoinCondition = Nothing
    Private _UsrAlt_hpig_J As JoinCondition = Nothing
    Private _CodIns_hpig_J As JoinCondition = Nothing

    Private _joinparameter As JoinParameter
    Private _tearOff As TearOffJoinParameter

    Public Sub New(ByVal JParameter As JoinParameter)
      Me._joinparameter = JParameter
    End Sub

    Public ReadOnly Property TearOff As TearOffJoinParameter
      Get
        If _tearOff Is Nothing Then
          _tearOff = New TearOffJoinParameter(_joinparameter)
        End If

        Return _tearOff
      End Get
    End Property

    Public Sub AddResultColumn(ByVal ColumnName As String)
      _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
    End Sub

    Public Sub ClearResultColumn()
      _joinparameter.ClearResultColumnFromJoinedTable()
    End Sub

    ''' <summary>
    ''' Empties the JoinParameter's conditions and the cached fields together, so the properties
    ''' rebuild their conditions through TearOff afterwards.
    ''' </summary>
    Protected Sub ClearJoinConditions()
      _joinparameter.JoinConditions.Clear()
      _Num_hpig_J = Nothing
      _PrecoAnt_hpig_J = Nothing
      _PrecoPos_hpig_J = Nothing
      _DataAlt_hpig_J = Nothing
      _Origem_hpig_J = Nothing
      _DescrOrigem_hpig_J = Nothing
      _UsrAlt_hpig_J = Nothing
      _CodIns_hpig_J = Nothing
    End Sub

    Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
      Dim condicao As JoinCondition
      Dim sColuna As String

      If FromJoinClause Is Nothing Then
        sColuna = ColumnParameter.Name.Replace("@", "")
      Else
        sColuna = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
      End If

      If _joinparameter.JoinConditions.ContainsKey(sColuna) Then
        condicao = _joinparameter.JoinConditions(sColuna)
      Else
        ' The table argument is Nothing here, unlike the TearOff conditions, which name this
        ' table.
        condicao = New JoinCondition(sColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
        _joinparameter.AddJoinCondition(condicao)
      End If

      Return condicao
    End Function

    Public ReadOnly Property Num_hpig() As JoinCondition
      Get
        ' Cached after the first read; the TearOff path also returns an existing stored condition.
        If _Num_hpig_J Is Nothing Then
          _Num_hpig_J = TearOff.Num_hpig
        End If
        Return _Num_hpig_J
      End Get
    End Property

    Public ReadOnly Property PrecoAnt_hpig() As JoinCondition
      Get
        If _PrecoAnt_hpig_J Is Nothing Then
          _PrecoAnt_hpig_J = TearOff.PrecoAnt_hpig
        End If
        Return _PrecoAnt_hpig_J
      End Get
    End Property

    Public ReadOnly Property PrecoPos_hpig() As JoinCondition
      Get
        If _PrecoPos_hpig_J Is Nothing Then
          _PrecoPos_hpig_J = TearOff.PrecoPos_hpig
        End If
        Return _PrecoPos_hpig_J
      End Get
    End Property

    Public ReadOnly Property DataAlt_hpig() As JoinCondition
      Get
        If _DataAlt_hpig_J Is Nothing Then
          _DataAlt_hpig_J = TearOff.DataAlt_hpig
        End If
        Return _DataAlt_hpig_J
      End Get
    End Property

    Public ReadOnly Property Origem_hpig() As JoinCondition
      Get
        If _Origem_hpig_J Is Nothing Then
          _Origem_hpig_J = TearOff.Origem_hpig
        End If
        Return _Origem_hpig_J
      End Get
    End Property

    Public ReadOnly Property DescrOrigem_hpig() As JoinCondition
      Get
        If _DescrOrigem_hpig_J Is Nothing Then
          _DescrOrigem_hpig_J = TearOff.DescrOrigem_hpig
        End If
        Return _DescrOrigem_hpig_J
      End Get
    End Property

    Public ReadOnly Property UsrAlt_hpig() As JoinCondition
      Get
        If _UsrAlt_hpig_J Is Nothing Then
          _UsrAlt_hpig_J = TearOff.UsrAlt_hpig
        End If
        Return _UsrAlt_hpig_J
      End Get
    End Property

    Public ReadOnly Property CodIns_hpig() As JoinCondition
      Get
        If _CodIns_hpig_J Is Nothing Then
          _CodIns_hpig_J = TearOff.CodIns_hpig
        End If
        Return _CodIns_hpig_J
      End Get
    End Property

  End Class

  ''' <summary>
  ''' Common check for AddNew, Insert and Alter. It runs the not-null test and rethrows that test's
  ''' exception unchanged.
  ''' </summary>
  Private Sub ValidaDados(ByVal objHistoricoPrecoInsGeralInfo As HistoricoPrecoInsGeralInfo)

    Try
      'Campos not null
      ValidaDadosNotNull(objHistoricoPrecoInsGeralInfo)

    Catch ex As Exception
      Throw
    End Try

  End Sub

  Private Sub ValidaDELETE(ByVal Num_hpig As Integer)

  End Sub

  ''' <summary>
  ''' Gathers every missing required field before throwing, so one ExceptionValoresInvalidos lists
  ''' them all, each followed by a comma. With UsrAlt_hpig and CodIns_hpig both Nothing, the list is
  ''' UsrAlt_hpig,CodIns_hpig,.
  ''' </summary>
  Private Sub ValidaDadosNotNull(ByVal objHistoricoPrecoInsGeralInfo As HistoricoPrecoInsGeralInfo)

    Dim sCamposNull As String = ""

    Try

      ' A DataAlt_hpig equal to the value that CDate gives for the midnight literal counts as
      ' unset.
      If objHistoricoPrecoInsGeralInfo.DataAlt_hpig = CDate("#12:00:00 AM#") Then
        sCamposNull = sCamposNull + "DataAlt_hpig" + ","
      End If

      ' Only Nothing fails this check; an empty string passes.
      If objHistoricoPrecoInsGeralInfo.UsrAlt_hpig Is Nothing Then
        sCamposNull = sCamposNull + "UsrAlt_hpig" + ","
      End If

      If objHistoricoPrecoInsGeralInfo.CodIns_hpig Is Nothing Then
        sCamposNull = sCamposNull + "CodIns_hpig" + ","
      End If

      If sCamposNull <> "" Then
        Throw New ExceptionValoresInvalidos("", sCamposNull)
      End If

    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Validates first, then reuses a loaded row with the same key if FindByPrimaryKey finds one,
  ''' overwriting its values in place; otherwise a new row is added. Num_hpig is not copied from the
  ''' info.
  ''' </summary>
  Public Overloads Sub AddNew(ByVal objHistoricoPrecoInsGeralInfo As HistoricoPrecoInsGeralInfo)

    Try

      ValidaDados(objHistoricoPrecoInsGeralInfo)

      'Verifica se já possui registro no banco
      If Me.RowCount <> 0 Then
        ' The search runs only when rows are loaded, and ending at EOF means no row has that key.
        Me.FindByPrimaryKey(objHistoricoPrecoInsGeralInfo)

        If Me.DefaultView.EOF Then
          MyBase.AddNew()
        End If
      Else
        MyBase.AddNew()
      End If

      Me.PrecoAnt_hpig = objHistoricoPrecoInsGeralInfo.PrecoAnt_hpig
      Me.PrecoPos_hpig = objHistoricoPrecoInsGeralInfo.PrecoPos_hpig
      Me.DataAlt_hpig = objHistoricoPrecoInsGeralInfo.DataAlt_hpig
      Me.Origem_hpig = objHistoricoPrecoInsGeralInfo.Origem_hpig
      ' A null DescrOrigem_hpig in the info is written as a column null rather than as a value.
      If objHistoricoPrecoInsGeralInfo.IsColumnNull(objHistoricoPrecoInsGeralInfo.ColumnNames().DescrOrigem_hpig) Then
        Me.SetColumnNull(objHistoricoPrecoInsGeralInfo.ColumnNames().DescrOrigem_hpig)
      Else
        Me.DescrOrigem_hpig = objHistoricoPrecoInsGeralInfo.DescrOrigem_hpig
      End If
      Me.UsrAlt_hpig = objHistoricoPrecoInsGeralInfo.UsrAlt_hpig
      Me.CodIns_hpig = objHistoricoPrecoInsGeralInfo.CodIns_hpig

    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Validation failures throw before the base Insert runs, and the method returns the Num_hpig
  ''' that the info holds after the base Insert.
  ''' </summary>
  Public Function Insert(ByVal objHistoricoPrecoInsGeralInfo As HistoricoPrecoInsGeralInfo) As Integer

    Try

      ValidaDados(objHistoricoPrecoInsGeralInfo)
      MyBase.Insert(CType(objHistoricoPrecoInsGeralInfo, Info))

      Return objHistoricoPrecoInsGeralInfo.Num_hpig

    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Validation runs before the base Alter, so an info missing DataAlt_hpig, UsrAlt_hpig or
  ''' CodIns_hpig throws before Alter is reached.
  ''' </summary>
  Public Sub Alter(ByVal objHistoricoPrecoInsGeralInfo As HistoricoPrecoInsGeralInfo)

    Try

      ValidaDados(objHistoricoPrecoInsGeralInfo)

      MyBase.Alter(CType(objHistoricoPrecoInsGeralInfo, Info))

    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Builds an info that carries only the key and passes it to the info overload, which deletes
  ''' both in the database and in the recordset.
  ''' </summary>
  Public Sub Delete(ByVal Num_hpig As Integer)

    Try
      ValidaDELETE(Num_hpig)

      Dim objHistoricoPrecoInsGeralInfo As HistoricoPrecoInsGeralInfo = New HistoricoPrecoInsGeralInfo
      objHistoricoPrecoInsGeralInfo.Num_hpig = Num_hpig

      Delete(objHistoricoPrecoInsGeralInfo)

    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Deletes the row in the database through the base, then removes the same row from the recordset
  ''' if any rows are loaded.
  ''' </summary>
  Public Sub Delete(ByVal objHistoricoPrecoInsGeralInfo As HistoricoPrecoInsGeralInfo)

    Dim objHistoricoPrecoInsGeralDAL As New HistoricoPrecoInsGeral

    Try

      ValidaDELETE(objHistoricoPrecoInsGeralInfo.Num_hpig)

      MyBase.Delete(CType(objHistoricoPrecoInsGeralInfo, Info))

      'Deleta a recorrencia no reccord do recordset
      If Me.RowCount <> 0 Then
        ' Position and filter are saved first because FindByPrimaryKey moves the cursor, and
        ' RestaurarPosicaoFiltro restores them afterwards.
        Me.ArmazenarPosicaoEFiltro()

        Dim HistoricoPrecoInsGeralInfoFind As HistoricoPrecoInsGeralInfo = New HistoricoPrecoInsGeralInfo

        HistoricoPrecoInsGeralInfoFind.Num_hpig = objHistoricoPrecoInsGeralInfo.Num_hpig
        ' The search uses a fresh info that carries only the key.
        Me.FindByPrimaryKey(HistoricoPrecoInsGeralInfoFind)


        If Not Me.DefaultView.EOF Then
          ' Only when the key was found is the current row deleted from the view and AcceptChanges
          ' called for it, so the recordset stops showing the deleted row.
          Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
          Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
        End If

        Me.RestaurarPosicaoFiltro()
      End If

    Catch ex As Exception
      Throw
    End Try

  End Sub

  ''' <summary>
  ''' Copies the current row into a new info, or returns the info with its defaults when the cursor
  ''' is at BOF or EOF. A null DescrOrigem_hpig is skipped, so the info keeps its own default for
  ''' that field.
  ''' </summary>
  Public Function GetInfoData() As HistoricoPrecoInsGeralInfo

    Dim objHistoricoPrecoInsGeralInfo As HistoricoPrecoInsGeralInfo = New HistoricoPrecoInsGeralInfo


    If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

      objHistoricoPrecoInsGeralInfo.Num_hpig = Me.Num_hpig
      objHistoricoPrecoInsGeralInfo.PrecoAnt_hpig = Me.PrecoAnt_hpig
      objHistoricoPrecoInsGeralInfo.PrecoPos_hpig = Me.PrecoPos_hpig
      objHistoricoPrecoInsGeralInfo.DataAlt_hpig = Me.DataAlt_hpig
      objHistoricoPrecoInsGeralInfo.Origem_hpig = Me.Origem_hpig

      If Not Me.IsColumnNull("DescrOrigem_hpig") Then
        objHistoricoPrecoInsGeralInfo.DescrOrigem_hpig = Me.DescrOrigem_hpig
      End If
      objHistoricoPrecoInsGeralInfo.UsrAlt_hpig = Me.UsrAlt_hpig
      objHistoricoPrecoInsGeralInfo.CodIns_hpig = Me.CodIns_hpig

    End If

    Return objHistoricoPrecoInsGeralInfo

  End Function
#End Region

#Region "Where Clause"
  ''' <summary>
  ''' Created on the first read and passed to Query.SetJoins only once, so the Query and callers
  ''' share the same list.
  ''' </summary>
  Public ReadOnly Property Joins() As JoinsProxy
    Get
      If Not _joins Is Nothing Then
        Return _joins
      End If

      _joins = New JoinsProxy()
      Me.Query.SetJoins(_joins)
      Return _joins
    End Get
  End Property
  Private _joins As JoinsProxy = Nothing

#Region "JoinsProxy"
  <ComVisible(False)> _
  Public Class JoinsProxy
      Inherits DynamicQuery.ListJoinsParameter

      Public Sub New()
      End Sub

      ''' <summary>
      ''' Returns a new JoinClause around the stored JoinParameter on every read, or Nothing for an
      ''' unknown alias, so callers must check for Nothing before reading column properties.
      ''' </summary>
      Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
          Get
              If MyBase.Contains(JoinedAlias) Then
                  Return New JoinClause(MyBase.Item(JoinedAlias))
              End If

              Return Nothing
          End Get
      End Property
  End Class
#End Region

#End Region

End Class
