' Maps rows of the Parcela_cot table onto an entity derived from SqlClientEntity, with a typed
' accessor and a string accessor for each of eight columns, six of which form the primary key.
' Rows are read through LoadAll or LoadByPrimaryKey, and the base class asks GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand for the ADO commands it runs. The Info-based methods
' AddNew, Insert, Alter, Delete and GetInfoData move values between a Parcela_cotInfo object and
' the current row, and copy Dtvenc_parc and Valorvenc_parc as null when the source holds null. The
' nested Where, Aggregate and Join classes add conditions to the entity's Query, caching one
' condition per column until their reset method clears both the cache and the Query. Column text
' is shared through the ColumnNames constants, and the factories in Parameters give each column
' its SQL type.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Text
''' <summary>
''' Declared MustInherit, so a derived class is needed before use; every statement it builds targets
''' the table held in QuerySource.
''' </summary>
Public MustInherit Class _Parcela_cot
    Inherits SqlClientEntity
		''' <summary>
		''' Holds one Field slot per column; every typed property passes the matching slot to
		''' GetField together with the column name.
		''' </summary>
		Dim fields As New MyFields()
    ''' <summary>
    ''' Created lazily by the Where property and kept for the entity's lifetime, so its cached where
    ''' parameters persist between queries until WhereClauseReset runs.
    ''' </summary>
    Dim _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created lazily by the Aggregate property and kept until the entity is discarded;
    ''' AggregateClauseReset clears what it caches.
    ''' </summary>
    Dim _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created on the first read of Joins, which is also the only point where it is attached to the
    ''' Query.
    ''' </summary>
    Dim _joins As JoinsProxy = Nothing

#Region "Constructor"
    Public Sub New()
        ' QuerySource is the table name used by LoadAll, LoadByPrimaryKey, the insert and delete
        ' commands, and every where registration made by the tear-offs.
        Me.QuerySource = "Parcela_cot"
    End Sub
#End Region

#Region " AddNew "
    Public Overrides Sub AddNew()
        ' Only forwards to the base; the Info overload of AddNew calls MyBase.AddNew itself rather
        ' than this override.
        Call MyBase.AddNew()
    End Sub
#End Region

#Region " LoadAll "
  Public Function LoadAll() As Boolean
        ' Loads every row and column of the table; the Boolean result comes straight from
        ' LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
    End Function
#End Region

#Region " LoadByPrimaryKey "
  ''' <summary>
  ''' Loads the row with the given composite key. The arguments are listed alphabetically, but the
  ''' parameters are added below in the order Empresa, NumCot, CondPag, CodForn, Parcela, NumEnt,
  ''' the same order GetDeleteCommand uses.
  ''' </summary>
  Public overridable Function LoadByPrimaryKey(
        ByVal CodForn_parc As Integer,
        ByVal CondPag_parc As Byte,
        ByVal Empresa_parc As Short,
        ByVal NumCot_parc As Integer,
        ByVal NumEnt_parc As Integer,
        ByVal Parcela_parc As Short) As Boolean

        Dim parameters As New System.Collections.Specialized.ListDictionary()
        Dim wherePK As String = ""

            parameters.Add(_Parcela_cot.Parameters.Empresa_parc, Empresa_parc)
            parameters.Add(_Parcela_cot.Parameters.NumCot_parc, NumCot_parc)
            parameters.Add(_Parcela_cot.Parameters.CondPag_parc, CondPag_parc)
            parameters.Add(_Parcela_cot.Parameters.CodForn_parc, CodForn_parc)
            parameters.Add(_Parcela_cot.Parameters.Parcela_parc, Parcela_parc)
            parameters.Add(_Parcela_cot.Parameters.NumEnt_parc, NumEnt_parc)

        ' The text returned for the parameter dictionary opens the batch, and the SELECT is
        ' appended after it.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' wherePK is still empty at this point, so this text ends with "WHERE "; the key condition
        ' is added when the call below appends the value GetWherePrimaryKey returns.
        sql &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK

        wherePK = Me.GetWherePrimaryKey()

        ' The same dictionary is passed again so LoadFromSql can supply the key values for the
        ' declared parameters.
        Return MyBase.LoadFromSql(sql & wherePK, parameters)

    End Function
#End Region

    ''' <summary>
    ''' Created on the first call of ColumnNamesCOM and reused by every later call.
    ''' </summary>
    Private _objParcela_cotColumnsNamesCom As Parcela_cotColumnNames
    ''' <summary>
    ''' Returns an instance whose properties mirror the ColumnNames constants, for callers that need
    ''' instance members rather than constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As Parcela_cotColumnNames
      If _objParcela_cotColumnsNamesCom Is Nothing Then
        _objParcela_cotColumnsNamesCom = New Parcela_cotColumnNames()
      End If
      Return _objParcela_cotColumnsNamesCom
    End Function

#Region "Propriedades"
      ''' <summary>
      ''' Each typed property reads and writes the current row through GetField, passing both the
      ''' Field slot from fields and the column name, and then uses the base Get or Set helper that
      ''' matches the column type.
      ''' </summary>
      Public Overridable Property Empresa_parc As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_parc, ColumnNames.Empresa_parc))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_parc, ColumnNames.Empresa_parc), Value)
        End Set
    End Property

      Public Overridable Property NumCot_parc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCot_parc, ColumnNames.NumCot_parc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCot_parc, ColumnNames.NumCot_parc), Value)
        End Set
    End Property

      Public Overridable Property CondPag_parc As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.CondPag_parc, ColumnNames.CondPag_parc))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.CondPag_parc, ColumnNames.CondPag_parc), Value)
        End Set
    End Property

      Public Overridable Property CodForn_parc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_parc, ColumnNames.CodForn_parc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodForn_parc, ColumnNames.CodForn_parc), Value)
        End Set
    End Property

      Public Overridable Property Parcela_parc As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Parcela_parc, ColumnNames.Parcela_parc))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Parcela_parc, ColumnNames.Parcela_parc), Value)
        End Set
    End Property

      ''' <summary>
      ''' Dtvenc_parc and Valorvenc_parc are the two columns that AddNew and GetInfoData test for
      ''' null before copying; the other six are copied without a null check.
      ''' </summary>
      Public Overridable Property Dtvenc_parc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.Dtvenc_parc, ColumnNames.Dtvenc_parc))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.Dtvenc_parc, ColumnNames.Dtvenc_parc), Value)
        End Set
    End Property

      Public Overridable Property Valorvenc_parc As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valorvenc_parc, ColumnNames.Valorvenc_parc))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Valorvenc_parc, ColumnNames.Valorvenc_parc), Value)
        End Set
    End Property

      Public Overridable Property NumEnt_parc As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumEnt_parc, ColumnNames.NumEnt_parc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumEnt_parc, ColumnNames.NumEnt_parc), Value)
        End Set
    End Property


#Region "Propriedades string"
    ''' <summary>
    ''' Each s_ property maps a null column to an empty string on read and an empty string to a null
    ''' column on write; any other text goes through the matching SetXAsString helper and then the
    ''' typed property.
    ''' </summary>
    Public overridable Property s_Empresa_parc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_parc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_parc, ColumnNames.Empresa_parc))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to an empty string, so assigning Nothing
            ' also marks the column null.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_parc)
            Else
                ' Writing through the overridable typed property, not SetShort directly, means a
                ' derived class overriding Empresa_parc also sees values set through
                ' s_Empresa_parc.
                Empresa_parc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public overridable Property s_NumCot_parc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCot_parc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCot_parc, ColumnNames.NumCot_parc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCot_parc)
            Else
                NumCot_parc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public overridable Property s_CondPag_parc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CondPag_parc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.CondPag_parc, ColumnNames.CondPag_parc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CondPag_parc)
            Else
                CondPag_parc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public overridable Property s_CodForn_parc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodForn_parc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_parc, ColumnNames.CodForn_parc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodForn_parc)
            Else
                CodForn_parc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public overridable Property s_Parcela_parc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Parcela_parc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Parcela_parc, ColumnNames.Parcela_parc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Parcela_parc)
            Else
                Parcela_parc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text conversion in both directions is left to the base DateTime helpers, so the formats this
    ''' setter accepts are those that SetDateTimeAsString accepts.
    ''' </summary>
    Public overridable Property s_Dtvenc_parc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Dtvenc_parc) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Dtvenc_parc, ColumnNames.Dtvenc_parc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Dtvenc_parc)
            Else
                Dtvenc_parc = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-to-null rule as the other string properties; non-empty text is converted by
    ''' SetDoubleAsString before it reaches Valorvenc_parc.
    ''' </summary>
    Public overridable Property s_Valorvenc_parc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Valorvenc_parc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valorvenc_parc, ColumnNames.Valorvenc_parc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Valorvenc_parc)
            Else
                Valorvenc_parc = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public overridable Property s_NumEnt_parc As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumEnt_parc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumEnt_parc, ColumnNames.NumEnt_parc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumEnt_parc)
            Else
                NumEnt_parc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property


#End Region

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Returns the same WhereClause on every read; conditions added through it build up on the
    ''' entity's Query until WhereClauseReset.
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
    ''' Aggregate counterpart of Where, returning one shared AggregateClause that
    ''' AggregateClauseReset clears.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property


#End Region

#Region "Query Data Helper Methods"
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        Dim Columns As New StringBuilder
        Dim Parameters As New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
            Columns.Append("[")
            Columns.Append(p.Name.Replace("@", ""))
            Columns.Append("],")
            Parameters.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from both lists, which needs at least
        ' one parameter; CreateParameters always supplies eight. The "?" placeholders are matched
        ' by position, in CreateParameters order.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Columns.ToString(0, Columns.Length - 1), Parameters.ToString(0, Parameters.Length - 1))

        Return cmd

    End Function


    ''' <summary>
    ''' Uses the same eight parameters as the insert; the UPDATE text itself comes from GetSQLUpdate
    ''' in the base class.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Builds a DELETE limited to the six key parameters: the declaration text for them comes
    ''' first, then the WHERE condition produced by GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sql As New StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Dtvenc_parc and Valorvenc_parc are left out because only key columns are needed to find
        ' the row to delete.
        cmd.Parameters.Append(_Parcela_cot.Parameters.Empresa_parc)
        cmd.Parameters.Append(_Parcela_cot.Parameters.NumCot_parc)
        cmd.Parameters.Append(_Parcela_cot.Parameters.CondPag_parc)
        cmd.Parameters.Append(_Parcela_cot.Parameters.CodForn_parc)
        cmd.Parameters.Append(_Parcela_cot.Parameters.Parcela_parc)
        cmd.Parameters.Append(_Parcela_cot.Parameters.NumEnt_parc)


        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey

        Return cmd

    End Function


    ''' <summary>
    ''' Appends all eight column parameters in a fixed order that the insert column list and
    ''' placeholders follow; a new column has to be added here and in Parameters.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_Parcela_cot.Parameters.Empresa_parc)
        cmd.Parameters.Append(_Parcela_cot.Parameters.NumCot_parc)
        cmd.Parameters.Append(_Parcela_cot.Parameters.CondPag_parc)
        cmd.Parameters.Append(_Parcela_cot.Parameters.CodForn_parc)
        cmd.Parameters.Append(_Parcela_cot.Parameters.Parcela_parc)
        cmd.Parameters.Append(_Parcela_cot.Parameters.Dtvenc_parc)
        cmd.Parameters.Append(_Parcela_cot.Parameters.Valorvenc_parc)
        cmd.Parameters.Append(_Parcela_cot.Parameters.NumEnt_parc)

    End Sub

    ''' <summary>
    ''' Lists the six key columns alphabetically; Dtvenc_parc and Valorvenc_parc are the only
    ''' columns outside the key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"CodForn_parc", "CondPag_parc", "Empresa_parc", "NumCot_parc", "NumEnt_parc", "Parcela_parc"}
    End Function


    ''' <summary>
    ''' Moves the cursor to a zero-based row index by rewinding and stepping forward. Index 3 with
    ''' RowCount 5 gives three MoveNext calls and lands on the fourth row. An Index of zero or less
    ''' stays on the first row. An Index at or past RowCount makes RowCount - 1 steps: with RowCount
    ''' 5 and Index 7 that is four steps, to the last row. With RowCount 0 the first branch runs and
    ''' the loop does nothing.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        Dim i As Integer

        If Index >= Me.RowCount Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If

        If Index <= 0 Then
            Rewind()
            Return
        End If

        Rewind()

        For i = 0 To (Index - 1)
            Me.MoveNext()
        Next

    End Sub


#End Region

#Region "Joins - Helper Joins"

    ' add the type specific proxy classes
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' SetJoins runs only on the first read, so the Query keeps pointing at this one proxy
            ' for the entity's lifetime.
            If _joins Is Nothing Then
                _joins = New JoinsProxy

                ' this sets the Query's Join property
                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property
#End Region

#Region "Funções CRUD para o VBx#"
    ''' <summary>
    ''' Runs the not-null check and rethrows any exception with a bare Throw, which keeps the
    ''' original stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objParcela_cotInfo As Parcela_cotInfo)
        Try
            ValidaDadosNotNull(objParcela_cotInfo)
        Catch excpObjParcela_cotInfo As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE( _
        ByVal CodForn_parc As Integer, _
        ByVal CondPag_parc As Byte, _
        ByVal Empresa_parc As Short, _
        ByVal NumCot_parc As Integer, _
        ByVal NumEnt_parc As Integer, _
        ByVal Parcela_parc As Short)
    End Sub

    ''' <summary>
    ''' Raises ExceptionValoresInvalidos carrying the strErro text whenever that text is not empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objParcela_cotInfo As Parcela_cotInfo)
        Dim strErro As String = ""
        Try
            If strErro <> "" Then
                Throw New ExceptionValoresInvalidos("", strErro)
            End If
        Catch excpObjParcela_cotInfo As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds or updates a row in the loaded set from an Info object. When rows are loaded,
    ''' FindByPrimaryKey looks for the same key; if the view is not at EOF the found row is
    ''' overwritten in place, otherwise a new row is added. With no rows loaded a new row is always
    ''' added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objParcela_cotInfo As Parcela_cotInfo)
        Try

            'Validação do Objeto
            ValidaDados(objParcela_cotInfo)

            ' RowCount is an Integer used as a condition, so any non-zero count counts as true.
            If RowCount Then
                Me.FindByPrimaryKey(objParcela_cotInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Key columns are copied every time, including when an existing row was found, where
            ' they rewrite the same values.
            Me.Empresa_parc = objParcela_cotInfo.Empresa_parc
            Me.NumCot_parc = objParcela_cotInfo.NumCot_parc
            Me.CondPag_parc = objParcela_cotInfo.CondPag_parc
            Me.CodForn_parc = objParcela_cotInfo.CodForn_parc
            Me.Parcela_parc = objParcela_cotInfo.Parcela_parc
            ' A null source value becomes a null column instead of a default value, so the row's
            ' null state follows the Info object.
            If objParcela_cotInfo.IsColumnNull(objParcela_cotInfo.ColumnNames().Dtvenc_parc) Then
                MyBase.SetColumnNull(objParcela_cotInfo.ColumnNames().Dtvenc_parc)
            Else
                Me.Dtvenc_parc = objParcela_cotInfo.Dtvenc_parc
            End If
            If objParcela_cotInfo.IsColumnNull(objParcela_cotInfo.ColumnNames().Valorvenc_parc) Then
                MyBase.SetColumnNull(objParcela_cotInfo.ColumnNames().Valorvenc_parc)
            Else
                Me.Valorvenc_parc = objParcela_cotInfo.Valorvenc_parc
            End If
            Me.NumEnt_parc = objParcela_cotInfo.NumEnt_parc

        Catch excpObjParcela_cotInfo As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the Info object and hands it to the base Insert; this method does not reposition
    ''' the loaded rows itself.
    ''' </summary>
    Public Sub Insert(ByVal objParcela_cotInfo As Parcela_cotInfo)

        Try
            'Validação do Objeto
            ValidaDados(objParcela_cotInfo)

            MyBase.Insert(objParcela_cotInfo)

        Catch excpObjParcela_cotInfo As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates and passes the Info object to the base Alter; like Insert, it leaves cursor
    ''' handling to the base.
    ''' </summary>
    Public Sub Alter(ByVal objParcela_cotInfo As Parcela_cotInfo)
        Try
            'Validação do Objeto
            ValidaDados(objParcela_cotInfo)

            MyBase.Alter(objParcela_cotInfo)

        Catch excpObjParcela_cotInfo As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an Info object holding only the six key columns and passes it to the Info overload,
    ''' so both delete paths run the same database and in-memory steps.
    ''' </summary>
    Public Sub Delete( _
        ByVal CodForn_parc As Integer, _
        ByVal CondPag_parc As Byte, _
        ByVal Empresa_parc As Short, _
        ByVal NumCot_parc As Integer, _
        ByVal NumEnt_parc As Integer, _
        ByVal Parcela_parc As Short)
        Try
            'Validação do Objeto
            ValidaDELETE(CodForn_parc, CondPag_parc, Empresa_parc, NumCot_parc, NumEnt_parc, Parcela_parc)


            Dim objParcela_cotInfo As New Parcela_cotInfo

            objParcela_cotInfo.Empresa_parc = Empresa_parc
            objParcela_cotInfo.NumCot_parc = NumCot_parc
            objParcela_cotInfo.CondPag_parc = CondPag_parc
            objParcela_cotInfo.CodForn_parc = CodForn_parc
            objParcela_cotInfo.Parcela_parc = Parcela_parc
            objParcela_cotInfo.NumEnt_parc = NumEnt_parc
            Delete(objParcela_cotInfo)

        Catch excpObjParcela_cotInfo As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes the row through the base Delete and then, when rows are loaded, removes the matching
    ''' row from the loaded set as well. Position and filter are stored first and restored
    ''' afterwards, so the caller's cursor is kept; if the key is not among the loaded rows nothing
    ''' local changes.
    ''' </summary>
    Public Sub Delete(ByVal objParcela_cotInfo As Parcela_cotInfo)
        Dim objParcela_cot As New Parcela_cot()
        Try
            'Validação do Objeto
            ValidaDELETE(objParcela_cotInfo.CodForn_parc, objParcela_cotInfo.CondPag_parc, objParcela_cotInfo.Empresa_parc, objParcela_cotInfo.NumCot_parc, objParcela_cotInfo.NumEnt_parc, objParcela_cotInfo.Parcela_parc)

            MyBase.Delete(objParcela_cotInfo)

            If Me.RowCount Then
                Me.ArmazenarPosicaoEFiltro()
                ' The local search uses a fresh Info object that carries only the key columns of
                ' the argument.
                Dim objParcela_cotInfo2 As New Parcela_cotInfo()
                objParcela_cotInfo2.Empresa_parc = objParcela_cotInfo.Empresa_parc
                objParcela_cotInfo2.NumCot_parc = objParcela_cotInfo.NumCot_parc
                objParcela_cotInfo2.CondPag_parc = objParcela_cotInfo.CondPag_parc
                objParcela_cotInfo2.CodForn_parc = objParcela_cotInfo.CodForn_parc
                objParcela_cotInfo2.Parcela_parc = objParcela_cotInfo.Parcela_parc
                objParcela_cotInfo2.NumEnt_parc = objParcela_cotInfo.NumEnt_parc
                Me.FindByPrimaryKey(objParcela_cotInfo2)
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the delete and AcceptChanges to the row
                    ' FindByPrimaryKey found.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If

        Catch excpObjParcela_cotInfo As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info object; null Dtvenc_parc or Valorvenc_parc values are
    ''' left unassigned in it instead of being set to a default.
    ''' </summary>
    Public Function GetInfoData() As Parcela_cotInfo
        Dim objParcela_cotInfo As New Parcela_cotInfo()

        ' EOF or BOF means the view has no current row. In that case the returned info object is
        ' new and has none of its fields assigned.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            objParcela_cotInfo.Empresa_parc = Me.Empresa_parc
            objParcela_cotInfo.NumCot_parc = Me.NumCot_parc
            objParcela_cotInfo.CondPag_parc = Me.CondPag_parc
            objParcela_cotInfo.CodForn_parc = Me.CodForn_parc
            objParcela_cotInfo.Parcela_parc = Me.Parcela_parc
            If Not MyBase.IsColumnNull(ColumnNames.Dtvenc_parc) Then
                objParcela_cotInfo.Dtvenc_parc = Me.Dtvenc_parc
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Valorvenc_parc) Then
                objParcela_cotInfo.Valorvenc_parc = Me.Valorvenc_parc
            End If
            objParcela_cotInfo.NumEnt_parc = Me.NumEnt_parc

        End If

        Return objParcela_cotInfo

    End Function


#End Region

#Region "Parameters"
    ''' <summary>
    ''' Parameter factories, one per column. Each read calls CriaADODBAParameter again instead of
    ''' returning a stored object, and the "@" prefix in each name is what GetInsertCommand and
    ''' AddJoinCondition strip to get the column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public class Parameters

#Region "WhereParameters"
          Public shared ReadOnly Property Empresa_parc As _
 UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_parc", SqlDbType.SmallInt, 0)
            End Get
        End Property

          Public shared ReadOnly Property NumCot_parc As _
 UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCot_parc", SqlDbType.Int, 0)
            End Get
        End Property

          Public shared ReadOnly Property CondPag_parc As _
 UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CondPag_parc", SqlDbType.TinyInt, 0)
            End Get
        End Property

          Public shared ReadOnly Property CodForn_parc As _
 UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodForn_parc", SqlDbType.Int, 0)
            End Get
        End Property

          Public shared ReadOnly Property Parcela_parc As _
 UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Parcela_parc", SqlDbType.SmallInt, 0)
            End Get
        End Property

          Public shared ReadOnly Property Dtvenc_parc As _
 UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Dtvenc_parc", SqlDbType.DateTime, 0)
            End Get
        End Property

          Public shared ReadOnly Property Valorvenc_parc As _
 UAUADODB.Parameter
            Get
                 ' The only factory built from DataTypeEnum rather than SqlDbType, and the only
                 ' one passing the extra arguments 18 and 6S to the helper.
                 Return UAUADODBUtil.CriaADODBAParameter("@Valorvenc_parc", DataTypeEnum.adDouble, 18, 6S)
             End Get
        End Property

          Public shared ReadOnly Property NumEnt_parc As _
 UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumEnt_parc", SqlDbType.Int, 0)
            End Get
        End Property


#End Region

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible class whose properties return the same text as the matching ColumnNames
    ''' constants; ColumnNamesCOM hands out one shared instance.
    ''' </summary>
    <ComClass()> Public Class Parcela_cotColumnNames

      Public ReadOnly Property Empresa_parc As String
        Get
            Return "Empresa_parc"
        End Get
      End Property

      Public ReadOnly Property NumCot_parc As String
        Get
            Return "NumCot_parc"
        End Get
      End Property

      Public ReadOnly Property CondPag_parc As String
        Get
            Return "CondPag_parc"
        End Get
      End Property

      Public ReadOnly Property CodForn_parc As String
        Get
            Return "CodForn_parc"
        End Get
      End Property

      Public ReadOnly Property Parcela_parc As String
        Get
            Return "Parcela_parc"
        End Get
      End Property

      Public ReadOnly Property Dtvenc_parc As String
        Get
            Return "Dtvenc_parc"
        End Get
      End Property

      Public ReadOnly Property Valorvenc_parc As String
        Get
            Return "Valorvenc_parc"
        End Get
      End Property

      Public ReadOnly Property NumEnt_parc As String
        Get
            Return "NumEnt_parc"
        End Get
      End Property
    End Class

#End Region

#Region "Columns Names"
    ''' <summary>
    ''' Column names used by the properties, IsColumnNull, SetColumnNull and the where, aggregate
    ''' and join tear-offs; each must equal the parameter name without "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public class ColumnNames

          Public Const Empresa_parc As String = "Empresa_parc"
          Public Const NumCot_parc As String = "NumCot_parc"
          Public Const CondPag_parc As String = "CondPag_parc"
          Public Const CodForn_parc As String = "CodForn_parc"
          Public Const Parcela_parc As String = "Parcela_parc"
          Public Const Dtvenc_parc As String = "Dtvenc_parc"
          Public Const Valorvenc_parc As String = "Valorvenc_parc"
          Public Const NumEnt_parc As String = "NumEnt_parc"


    End Class

#End Region

#Region "MyFields Class"
		''' <summary>
		''' One Field per column, all Nothing until assigned; only GetField in the typed properties
		''' reads them.
		''' </summary>
		Private class MyFields
			
        Public Property Empresa_parc As Field 

        Public Property NumCot_parc As Field 

        Public Property CondPag_parc As Field 

        Public Property CodForn_parc As Field 

        Public Property Parcela_parc As Field 

        Public Property Dtvenc_parc As Field 

        Public Property Valorvenc_parc As Field 

        Public Property NumEnt_parc As Field 


    End Class
#End Region

#Region "WhereClause"
    ''' <summary>
    ''' Builds equality conditions on this table's columns and registers them with the entity's
    ''' Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first use and reused for the lifetime of this WhereClause.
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

#Region "TearOff's"
        <System.Runtime.InteropServices.ComVisible(False)> Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
			
	''' <summary>
	''' Each read creates a new equality WhereParameter and registers it with the Query under
	''' QuerySource, so reading a tear-off property twice adds two conditions on the same column.
	''' </summary>
	Public ReadOnly Property Empresa_parc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_parc, Parameters.Empresa_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCot_parc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCot_parc, Parameters.NumCot_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CondPag_parc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CondPag_parc, Parameters.CondPag_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_parc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_parc, Parameters.CodForn_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Parcela_parc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Parcela_parc, Parameters.Parcela_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtvenc_parc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Dtvenc_parc, Parameters.Dtvenc_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valorvenc_parc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valorvenc_parc, Parameters.Valorvenc_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEnt_parc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumEnt_parc, Parameters.NumEnt_parc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
        End Class
        #End Region	

		''' <summary>
		''' Caches the tear-off result, so repeated reads return and register a single Empresa_parc
		''' condition until WhereClauseReset; reading TearOff directly adds another condition on the
		''' column.
		''' </summary>
		Public ReadOnly Property Empresa_parc() As WhereParameter 
			Get
				If _Empresa_parc_W Is Nothing Then
					_Empresa_parc_W = TearOff.Empresa_parc
				End If
				Return _Empresa_parc_W
			End Get
		End Property

		Public ReadOnly Property NumCot_parc() As WhereParameter 
			Get
				If _NumCot_parc_W Is Nothing Then
					_NumCot_parc_W = TearOff.NumCot_parc
				End If
				Return _NumCot_parc_W
			End Get
		End Property

		Public ReadOnly Property CondPag_parc() As WhereParameter 
			Get
				If _CondPag_parc_W Is Nothing Then
					_CondPag_parc_W = TearOff.CondPag_parc
				End If
				Return _CondPag_parc_W
			End Get
		End Property

		Public ReadOnly Property CodForn_parc() As WhereParameter 
			Get
				If _CodForn_parc_W Is Nothing Then
					_CodForn_parc_W = TearOff.CodForn_parc
				End If
				Return _CodForn_parc_W
			End Get
		End Property

		Public ReadOnly Property Parcela_parc() As WhereParameter 
			Get
				If _Parcela_parc_W Is Nothing Then
					_Parcela_parc_W = TearOff.Parcela_parc
				End If
				Return _Parcela_parc_W
			End Get
		End Property

		Public ReadOnly Property Dtvenc_parc() As WhereParameter 
			Get
				If _Dtvenc_parc_W Is Nothing Then
					_Dtvenc_parc_W = TearOff.Dtvenc_parc
				End If
				Return _Dtvenc_parc_W
			End Get
		End Property

		Public ReadOnly Property Valorvenc_parc() As WhereParameter 
			Get
				If _Valorvenc_parc_W Is Nothing Then
					_Valorvenc_parc_W = TearOff.Valorvenc_parc
				End If
				Return _Valorvenc_parc_W
			End Get
		End Property

		Public ReadOnly Property NumEnt_parc() As WhereParameter 
			Get
				If _NumEnt_parc_W Is Nothing Then
					_NumEnt_parc_W = TearOff.NumEnt_parc
				End If
				Return _NumEnt_parc_W
			End Get
		End Property

		''' <summary>
		''' Cached where parameters, one per column, all cleared by WhereClauseReset.
		''' </summary>
		Private _Empresa_parc_W As WhereParameter = Nothing
		Private _NumCot_parc_W As WhereParameter = Nothing
		Private _CondPag_parc_W As WhereParameter = Nothing
		Private _CodForn_parc_W As WhereParameter = Nothing
		Private _Parcela_parc_W As WhereParameter = Nothing
		Private _Dtvenc_parc_W As WhereParameter = Nothing
		Private _Valorvenc_parc_W As WhereParameter = Nothing
		Private _NumEnt_parc_W As WhereParameter = Nothing

		''' <summary>
		''' Cache and Query are cleared together: without the flush the Query would keep old
		''' conditions, and without clearing the fields the properties would return parameters the
		''' Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_parc_W = Nothing
			_NumCot_parc_W = Nothing
			_CondPag_parc_W = Nothing
			_CodForn_parc_W = Nothing
			_Parcela_parc_W = Nothing
			_Dtvenc_parc_W = Nothing
			_Valorvenc_parc_W = Nothing
			_NumEnt_parc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
        Private _entity As BusinessEntity
    End Class		

    ''' <summary>
    ''' Aggregate counterpart of WhereClause with the same caching and reset pattern.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause
		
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

		Private _tearOff As TearOffAggregateParameter

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			''' <summary>
			''' Each read adds a new AggregateParameter to the Query; unlike the where tear-offs, no
			''' table name is passed with it.
			''' </summary>
			Public ReadOnly Property Empresa_parc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_parc, Parameters.Empresa_parc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCot_parc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCot_parc, Parameters.NumCot_parc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CondPag_parc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CondPag_parc, Parameters.CondPag_parc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_parc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_parc, Parameters.CodForn_parc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Parcela_parc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Parcela_parc, Parameters.Parcela_parc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Dtvenc_parc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Dtvenc_parc, Parameters.Dtvenc_parc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valorvenc_parc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valorvenc_parc, Parameters.Valorvenc_parc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumEnt_parc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumEnt_parc, Parameters.NumEnt_parc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' Caches the tear-off result so only one aggregate on Empresa_parc is registered until
		''' AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_parc() As AggregateParameter 
			Get
				If _Empresa_parc_W Is Nothing Then
					_Empresa_parc_W = TearOff.Empresa_parc
				End If
				Return _Empresa_parc_W
			End Get
		End Property

		Public ReadOnly Property NumCot_parc() As AggregateParameter 
			Get
				If _NumCot_parc_W Is Nothing Then
					_NumCot_parc_W = TearOff.NumCot_parc
				End If
				Return _NumCot_parc_W
			End Get
		End Property

		Public ReadOnly Property CondPag_parc() As AggregateParameter 
			Get
				If _CondPag_parc_W Is Nothing Then
					_CondPag_parc_W = TearOff.CondPag_parc
				End If
				Return _CondPag_parc_W
			End Get
		End Property

		Public ReadOnly Property CodForn_parc() As AggregateParameter 
			Get
				If _CodForn_parc_W Is Nothing Then
					_CodForn_parc_W = TearOff.CodForn_parc
				End If
				Return _CodForn_parc_W
			End Get
		End Property

		Public ReadOnly Property Parcela_parc() As AggregateParameter 
			Get
				If _Parcela_parc_W Is Nothing Then
					_Parcela_parc_W = TearOff.Parcela_parc
				End If
				Return _Parcela_parc_W
			End Get
		End Property

		Public ReadOnly Property Dtvenc_parc() As AggregateParameter 
			Get
				If _Dtvenc_parc_W Is Nothing Then
					_Dtvenc_parc_W = TearOff.Dtvenc_parc
				End If
				Return _Dtvenc_parc_W
			End Get
		End Property

		Public ReadOnly Property Valorvenc_parc() As AggregateParameter 
			Get
				If _Valorvenc_parc_W Is Nothing Then
					_Valorvenc_parc_W = TearOff.Valorvenc_parc
				End If
				Return _Valorvenc_parc_W
			End Get
		End Property

		Public ReadOnly Property NumEnt_parc() As AggregateParameter 
			Get
				If _NumEnt_parc_W Is Nothing Then
					_NumEnt_parc_W = TearOff.NumEnt_parc
				End If
				Return _NumEnt_parc_W
			End Get
		End Property

		Private _Empresa_parc_W As AggregateParameter = Nothing
		Private _NumCot_parc_W As AggregateParameter = Nothing
		Private _CondPag_parc_W As AggregateParameter = Nothing
		Private _CodForn_parc_W As AggregateParameter = Nothing
		Private _Parcela_parc_W As AggregateParameter = Nothing
		Private _Dtvenc_parc_W As AggregateParameter = Nothing
		Private _Valorvenc_parc_W As AggregateParameter = Nothing
		Private _NumEnt_parc_W As AggregateParameter = Nothing


		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from the Query, keeping the two
		''' in step as WhereClauseReset does.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_parc_W = Nothing
		_NumCot_parc_W = Nothing
		_CondPag_parc_W = Nothing
		_CodForn_parc_W = Nothing
		_Parcela_parc_W = Nothing
		_Dtvenc_parc_W = Nothing
		_Valorvenc_parc_W = Nothing
		_NumEnt_parc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class
	#End Region

#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy and exposes per-column join conditions and
    ''' result columns for it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Result columns are stored on the wrapped JoinParameter, not on this wrapper, so they
        ''' stay after the wrapper is discarded.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the wrapped parameter's conditions together with the cached fields, so the column
        ''' properties do not return conditions that were removed.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_parc_J = Nothing
            Me._NumCot_parc_J = Nothing
            Me._CondPag_parc_J = Nothing
            Me._CodForn_parc_J = Nothing
            Me._Parcela_parc_J = Nothing
            Me._Dtvenc_parc_J = Nothing
            Me._Valorvenc_parc_J = Nothing
            Me._NumEnt_parc_J = Nothing
        End Sub

        Public Function AddJoinCondition( _
            ByVal FromJoinClause As JoinClause, _
            ByVal ColumnParameter As UAUADODB.Parameter, _
            Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim toColumn As String
            If FromJoinClause Is Nothing Then
                toColumn = ColumnParameter.Name.Replace("@", "")
            Else
                toColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            Dim jc As JoinCondition
            ' A condition already stored under the same target text is returned unchanged, so
            ' Operand only takes effect when the condition is first added.
            If (Me._joinparameter.JoinConditions.ContainsKey(toColumn)) Then
                jc = Me._joinparameter.JoinConditions.Item(toColumn)
            Else
                ' Passes Nothing as the last constructor argument, while the tear-off properties
                ' pass "Parcela_cot" there.
                jc = New JoinCondition(toColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

	
				''' <summary>
				''' Caches the tear-off condition in this wrapper until ClearJoinConditions resets
				''' it.
				''' </summary>
				Public ReadOnly Property Empresa_parc() as JoinCondition  
					Get
						If Me._Empresa_parc_J is Nothing Then
							Me._Empresa_parc_J = Me.TearOff.Empresa_parc
						End If
						Return Me._Empresa_parc_J
					End Get
				End Property
	
				Public ReadOnly Property NumCot_parc() as JoinCondition  
					Get
						If Me._NumCot_parc_J is Nothing Then
							Me._NumCot_parc_J = Me.TearOff.NumCot_parc
						End If
						Return Me._NumCot_parc_J
					End Get
				End Property
	
				Public ReadOnly Property CondPag_parc() as JoinCondition  
					Get
						If Me._CondPag_parc_J is Nothing Then
							Me._CondPag_parc_J = Me.TearOff.CondPag_parc
						End If
						Return Me._CondPag_parc_J
					End Get
				End Property
	
				Public ReadOnly Property CodForn_parc() as JoinCondition  
					Get
						If Me._CodForn_parc_J is Nothing Then
							Me._CodForn_parc_J = Me.TearOff.CodForn_parc
						End If
						Return Me._CodForn_parc_J
					End Get
				End Property
	
				Public ReadOnly Property Parcela_parc() as JoinCondition  
					Get
						If Me._Parcela_parc_J is Nothing Then
							Me._Parcela_parc_J = Me.TearOff.Parcela_parc
						End If
						Return Me._Parcela_parc_J
					End Get
				End Property
	
				Public ReadOnly Property Dtvenc_parc() as JoinCondition  
					Get
						If Me._Dtvenc_parc_J is Nothing Then
							Me._Dtvenc_parc_J = Me.TearOff.Dtvenc_parc
						End If
						Return Me._Dtvenc_parc_J
					End Get
				End Property
	
				Public ReadOnly Property Valorvenc_parc() as JoinCondition  
					Get
						If Me._Valorvenc_parc_J is Nothing Then
							Me._Valorvenc_parc_J = Me.TearOff.Valorvenc_parc
						End If
						Return Me._Valorvenc_parc_J
					End Get
				End Property
	
				Public ReadOnly Property NumEnt_parc() as JoinCondition  
					Get
						If Me._NumEnt_parc_J is Nothing Then
							Me._NumEnt_parc_J = Me.TearOff.NumEnt_parc
						End If
						Return Me._NumEnt_parc_J
					End Get
				End Property

		''' <summary>
		''' Per-wrapper cache of join conditions, one per column, reset by ClearJoinConditions.
		''' </summary>
		Private _Empresa_parc_J As JoinCondition  = Nothing
		Private _NumCot_parc_J As JoinCondition  = Nothing
		Private _CondPag_parc_J As JoinCondition  = Nothing
		Private _CodForn_parc_J As JoinCondition  = Nothing
		Private _Parcela_parc_J As JoinCondition  = Nothing
		Private _Dtvenc_parc_J As JoinCondition  = Nothing
		Private _Valorvenc_parc_J As JoinCondition  = Nothing
		Private _NumEnt_parc_J As JoinCondition  = Nothing

    ''' <summary>
    ''' Find-or-create access to join conditions on this table's columns, keyed by the bare column
    ''' name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public class TearOffJoinParameter

        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub
		
			Public ReadOnly Property Empresa_parc() As JoinCondition
				Get
					Dim jc As JoinCondition
					' The lookup key is the same text passed as the condition's first argument; a
					' condition found here is returned even if it was created with a different
					' operand.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_parc) Then
						jc = _clause.JoinConditions.Item(ColumnNames.Empresa_parc)
					Else
						' New conditions use equality and pass "Parcela_cot" as the last
						' constructor argument.
						jc = New JoinCondition(ColumnNames.Empresa_parc, Parameters.Empresa_parc, "", WhereParameter.Operand.Equal, False, Nothing, "Parcela_cot")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property NumCot_parc() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumCot_parc) Then
						jc = _clause.JoinConditions.Item(ColumnNames.NumCot_parc)
					Else
						jc = New JoinCondition(ColumnNames.NumCot_parc, Parameters.NumCot_parc, "", WhereParameter.Operand.Equal, False, Nothing, "Parcela_cot")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property CondPag_parc() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CondPag_parc) Then
						jc = _clause.JoinConditions.Item(ColumnNames.CondPag_parc)
					Else
						jc = New JoinCondition(ColumnNames.CondPag_parc, Parameters.CondPag_parc, "", WhereParameter.Operand.Equal, False, Nothing, "Parcela_cot")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property CodForn_parc() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodForn_parc) Then
						jc = _clause.JoinConditions.Item(ColumnNames.CodForn_parc)
					Else
						jc = New JoinCondition(ColumnNames.CodForn_parc, Parameters.CodForn_parc, "", WhereParameter.Operand.Equal, False, Nothing, "Parcela_cot")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Parcela_parc() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Parcela_parc) Then
						jc = _clause.JoinConditions.Item(ColumnNames.Parcela_parc)
					Else
						jc = New JoinCondition(ColumnNames.Parcela_parc, Parameters.Parcela_parc, "", WhereParameter.Operand.Equal, False, Nothing, "Parcela_cot")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Dtvenc_parc() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Dtvenc_parc) Then
						jc = _clause.JoinConditions.Item(ColumnNames.Dtvenc_parc)
					Else
						jc = New JoinCondition(ColumnNames.Dtvenc_parc, Parameters.Dtvenc_parc, "", WhereParameter.Operand.Equal, False, Nothing, "Parcela_cot")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Valorvenc_parc() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Valorvenc_parc) Then
						jc = _clause.JoinConditions.Item(ColumnNames.Valorvenc_parc)
					Else
						jc = New JoinCondition(ColumnNames.Valorvenc_parc, Parameters.Valorvenc_parc, "", WhereParameter.Operand.Equal, False, Nothing, "Parcela_cot")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property NumEnt_parc() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumEnt_parc) Then
						jc = _clause.JoinConditions.Item(ColumnNames.NumEnt_parc)
					Else
						jc = New JoinCondition(ColumnNames.NumEnt_parc, Parameters.NumEnt_parc, "", WhereParameter.Operand.Equal, False, Nothing, "Parcela_cot")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property


        Private _clause as JoinParameter
    End Class
		
        Private _joinparameter As JoinParameter
    End Class

#End Region	' end JoinClause

#Region  "JoinsProxy"

    ''' <summary>
    ''' Typed access to the join list that the Joins property attaches to the Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ' add type specific join classes
        Default Public Overloads ReadOnly Property Item( ByVal JoinedAlias As String) as JoinClause
            Get
                ' A known alias gives a new JoinClause wrapper on every read, so conditions cached
                ' in one wrapper's fields are not shared with the next; the conditions themselves
                ' stay in the JoinParameter, where the tear-off lookup finds them again. An
                ' unknown alias returns Nothing.
                If MyBase.Contains(JoinedAlias) Then
                    Return  new JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class

#End Region	

End Class
