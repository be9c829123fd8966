' Maps rows of the DepreciacaoContaContabil source, whose six columns include a four-column
' primary key, onto an abstract entity built on SqlClientEntity. Typed properties read and write
' the row the base class currently points at, and the s_ twins convert to and from text, treating
' an empty string as NULL. Loading uses SELECT text, and the INSERT, UPDATE and DELETE commands
' are built by the Get*Command overrides, which take their parameters from the nested Parameters
' class. Where, Aggregate and Joins hand out lazily created builders that register conditions on
' the entity's Query object. The info-object methods validate input, delegate to the base class
' and update the loaded rows to match.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports UAUADODB

Public MustInherit Class _DepreciacaoContaContabil
    Inherits SqlClientEntity

    ''' <summary>
    ''' QuerySource must be set before any load or command is built, because every SQL string here
    ''' uses it as the table name and the where builder registers conditions under it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "DepreciacaoContaContabil"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes Nothing as the parameter list because the SELECT has no placeholders; every row of
    ''' QuerySource is loaded.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The four key values are added in CodDep, NumMscPlc, AnoPlc, ContaPlc order, which is not the
    ''' order of the arguments, and the text from CriaDeclaracaoParametros for them is placed in
    ''' front of the SELECT.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal AnoPlc_depcc As Int16, ByVal CodDep_depcc As String, ByVal ContaPlc_depcc As String, ByVal NumMscPlc_depcc As Int16) As Boolean
        Dim parameters As ListDictionary = New ListDictionary
        Dim whereClause As String = ""
        parameters.Add(_DepreciacaoContaContabil.Parameters.CodDep_depcc, CodDep_depcc)
        parameters.Add(_DepreciacaoContaContabil.Parameters.NumMscPlc_depcc, NumMscPlc_depcc)
        parameters.Add(_DepreciacaoContaContabil.Parameters.AnoPlc_depcc, AnoPlc_depcc)
        parameters.Add(_DepreciacaoContaContabil.Parameters.ContaPlc_depcc, ContaPlc_depcc)
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' whereClause is still empty here, so the text ends with "WHERE "; the primary key
        ' condition is read on the next line and appended inside the LoadFromSql call, so the
        ' final statement is the declarations, the SELECT and the key filter, in that order.
        sql = (sql + ("SELECT * FROM [" _
            + (Me.QuerySource + ("] WHERE " + whereClause))))
        whereClause = Me.GetWherePrimaryKey
        Return MyBase.LoadFromSql((sql + whereClause), parameters, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Creates the COM-visible column name object on the first call, stores it in ok and returns
    ''' that same instance on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As DepreciacaoContaContabilColumnNames
        If (Me.ok Is Nothing) Then
            Me.ok = New DepreciacaoContaContabilColumnNames
        End If

        Return Me.ok
    End Function

    ''' <summary>
    ''' Each typed property passes its MyFields slot and the column name to GetField and converts
    ''' through the matching base Get/Set helper, so it acts on whatever row the base class is
    ''' positioned on; move with Item, Rewind or FindByPrimaryKey first.
    ''' </summary>
    Public Overridable Property CodDep_depcc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodDep_depcc, "CodDep_depcc"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodDep_depcc, "CodDep_depcc"), value)
        End Set
    End Property

    ''' <summary>
    ''' NumMscPlc_depcc and AnoPlc_depcc are Int16, matching the SmallInt parameters, so only values
    ''' from -32768 to 32767 can be assigned.
    ''' </summary>
    Public Overridable Property NumMscPlc_depcc() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumMscPlc_depcc, "NumMscPlc_depcc"))
        End Get
        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumMscPlc_depcc, "NumMscPlc_depcc"), value)
        End Set
    End Property

    Public Overridable Property AnoPlc_depcc() As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.AnoPlc_depcc, "AnoPlc_depcc"))
        End Get
        Set(ByVal value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.AnoPlc_depcc, "AnoPlc_depcc"), value)
        End Set
    End Property

    Public Overridable Property ContaPlc_depcc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ContaPlc_depcc, "ContaPlc_depcc"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ContaPlc_depcc, "ContaPlc_depcc"), value)
        End Set
    End Property

    Public Overridable Property DataCad_depcc() As Date
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_depcc, "DataCad_depcc"))
        End Get
        Set(ByVal value As Date)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_depcc, "DataCad_depcc"), value)
        End Set
    End Property

    Public Overridable Property UsrCad_depcc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_depcc, "UsrCad_depcc"))
        End Get
        Set(ByVal value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_depcc, "UsrCad_depcc"), value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties map NULL and the empty string onto each other: a NULL column reads as "",
    ''' and assigning "" calls SetColumnNull rather than storing an empty string. Any other text
    ''' goes through the base SetXAsString conversion and then through the typed property.
    ''' </summary>
    Public Overridable Property s_CodDep_depcc() As String
        Get
            If Me.IsColumnNull("CodDep_depcc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodDep_depcc, "CodDep_depcc"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("CodDep_depcc")
            Else
                Me.CodDep_depcc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For example, s_NumMscPlc_depcc = "12" passes "12" through SetShortAsString into the Int16
    ''' property, while s_NumMscPlc_depcc = "" makes the column NULL and reading it back gives "".
    ''' </summary>
    Public Overridable Property s_NumMscPlc_depcc() As String
        Get
            If Me.IsColumnNull("NumMscPlc_depcc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumMscPlc_depcc, "NumMscPlc_depcc"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("NumMscPlc_depcc")
            Else
                Me.NumMscPlc_depcc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AnoPlc_depcc() As String
        Get
            If Me.IsColumnNull("AnoPlc_depcc") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.AnoPlc_depcc, "AnoPlc_depcc"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("AnoPlc_depcc")
            Else
                Me.AnoPlc_depcc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContaPlc_depcc() As String
        Get
            If Me.IsColumnNull("ContaPlc_depcc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ContaPlc_depcc, "ContaPlc_depcc"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("ContaPlc_depcc")
            Else
                Me.ContaPlc_depcc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is produced and parsed by GetDateTimeAsString and SetDateTimeAsString, so the
    ''' formats accepted and returned are the ones those base helpers use.
    ''' </summary>
    Public Overridable Property s_DataCad_depcc() As String
        Get
            If Me.IsColumnNull("DataCad_depcc") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_depcc, "DataCad_depcc"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("DataCad_depcc")
            Else
                Me.DataCad_depcc = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_depcc() As String
        Get
            If Me.IsColumnNull("UsrCad_depcc") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_depcc, "UsrCad_depcc"))
            End If
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull("UsrCad_depcc")
            Else
                Me.UsrCad_depcc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' One Field slot per column; every typed property hands its slot to GetField along with the
    ''' column name.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Both builders are created on first access through Where or Aggregate and then kept for the
    ''' life of the entity, so conditions added through one access are still there on the next.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

    Public ReadOnly Property Where() As WhereClause
        Get
            If (Me._whereClause Is Nothing) Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If (Me._aggregateClause Is Nothing) Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Column list and placeholders are built in the same loop, so each column lines up with its ?
    ''' in the order CreateParameters appended them. With the six parameters the text is INSERT INTO
    ''' [DepreciacaoContaContabil]
    ''' ([CodDep_depcc],[NumMscPlc_depcc],[AnoPlc_depcc],[ContaPlc_depcc],[DataCad_depcc],[UsrCad_depcc])
    ''' VALUES (?,?,?,?,?,?); the ToString(0, Length - 1) calls drop each trailing comma.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass
        Dim strSQL As New StringBuilder
        Dim strValues As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        For Each p As Parameter In cmd.Parameters
            strSQL.Append("[")
            ' Column names come from the parameter names with every @ removed, so each parameter
            ' name must be its column name prefixed by @.
            strSQL.Append(p.Name.Replace("@", ""))
            strSQL.Append("],")
            strValues.Append("?,")
        Next
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQL.ToString(0, (strSQL.Length - 1)), strValues.ToString(0, (strValues.Length - 1)))
        Return cmd
    End Function

    ''' <summary>
    ''' UPDATE reuses the same six parameters as INSERT and leaves the statement text to
    ''' GetSQLUpdate in the base class, which receives the appended parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the four key parameters are appended, in the same order as in CreateParameters and
    ''' LoadByPrimaryKey; the WHERE text comes from GetWherePrimaryKey, and the
    ''' CriaDeclaracaoParametros text is placed before the DELETE.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strSQL As New StringBuilder
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_DepreciacaoContaContabil.Parameters.CodDep_depcc)
        cmd.Parameters.Append(_DepreciacaoContaContabil.Parameters.NumMscPlc_depcc)
        cmd.Parameters.Append(_DepreciacaoContaContabil.Parameters.AnoPlc_depcc)
        cmd.Parameters.Append(_DepreciacaoContaContabil.Parameters.ContaPlc_depcc)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText = (cmd.CommandText + ("DELETE FROM [" + (Me.QuerySource + ("] WHERE " + Me.GetWherePrimaryKey()))))
        Return cmd
    End Function

    ''' <summary>
    ''' Fixes the parameter order shared by insert and update: the four key columns first, then
    ''' DataCad_depcc and UsrCad_depcc. GetInsertCommand derives both its column list and its
    ''' placeholders from this order.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_DepreciacaoContaContabil.Parameters.CodDep_depcc)
        cmd.Parameters.Append(_DepreciacaoContaContabil.Parameters.NumMscPlc_depcc)
        cmd.Parameters.Append(_DepreciacaoContaContabil.Parameters.AnoPlc_depcc)
        cmd.Parameters.Append(_DepreciacaoContaContabil.Parameters.ContaPlc_depcc)
        cmd.Parameters.Append(_DepreciacaoContaContabil.Parameters.DataCad_depcc)
        cmd.Parameters.Append(_DepreciacaoContaContabil.Parameters.UsrCad_depcc)
    End Sub

    ''' <summary>
    ''' Names the four key columns in alphabetical order, which is not the CodDep, NumMscPlc,
    ''' AnoPlc, ContaPlc order used wherever key parameters are appended.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"AnoPlc_depcc", "CodDep_depcc", "ContaPlc_depcc", "NumMscPlc_depcc"}
    End Function

    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An index of RowCount or more steps RowCount - 1 times from the first row, which
        ' leaves the cursor on the last row.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            For i = 0 To (Me.RowCount - 2)
                Me.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            ' Zero and every negative index select the first row.
            Me.Rewind()
        Else
            ' For 0 < Index < RowCount, Index calls to MoveNext from the first row land on
            ' zero-based row Index; for example Index 2 steps twice and ends on the third row.
            Me.Rewind()
            For i = 0 To (Index - 1)
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The JoinsProxy is created and passed to Query.SetJoins only once; later accesses return that
    ''' same list, so joins reached through it are the ones registered with the Query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If (Me._joins Is Nothing) Then
                Me._joins = New JoinsProxy
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access instead of caching a Parameter. The
    ''' VarChar columns get sizes 100, 25 and 8, while the SmallInt and DateTime columns pass 0.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property CodDep_depcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodDep_depcc", SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property NumMscPlc_depcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMscPlc_depcc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property AnoPlc_depcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AnoPlc_depcc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContaPlc_depcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaPlc_depcc", SqlDbType.VarChar, 25)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_depcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_depcc", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_depcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_depcc", SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' Cache for ColumnNamesCOM; it stays Nothing until that method first runs.
    ''' </summary>
    Private ok As DepreciacaoContaContabilColumnNames

    ''' <summary>
    ''' Returns the same strings as the ColumnNames constants, but as instance properties on a
    ''' ComClass, whereas ColumnNames is marked ComVisible(False).
    ''' </summary>
    <ComClass()> _
    Public Class DepreciacaoContaContabilColumnNames

        Public ReadOnly Property CodDep_depcc() As String
            Get
                Return "CodDep_depcc"
            End Get
        End Property

        Public ReadOnly Property NumMscPlc_depcc() As String
            Get
                Return "NumMscPlc_depcc"
            End Get
        End Property

        Public ReadOnly Property AnoPlc_depcc() As String
            Get
                Return "AnoPlc_depcc"
            End Get
        End Property

        Public ReadOnly Property ContaPlc_depcc() As String
            Get
                Return "ContaPlc_depcc"
            End Get
        End Property

        Public ReadOnly Property DataCad_depcc() As String
            Get
                Return "DataCad_depcc"
            End Get
        End Property

        Public ReadOnly Property UsrCad_depcc() As String
            Get
                Return "UsrCad_depcc"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constants used as column keys by the where, aggregate and join builders and as the names
    ''' listed in the ValidaDadosNotNull error text.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const CodDep_depcc As String = "CodDep_depcc"
        Public Const NumMscPlc_depcc As String = "NumMscPlc_depcc"
        Public Const AnoPlc_depcc As String = "AnoPlc_depcc"
        Public Const ContaPlc_depcc As String = "ContaPlc_depcc"
        Public Const DataCad_depcc As String = "DataCad_depcc"
        Public Const UsrCad_depcc As String = "UsrCad_depcc"

    End Class

#Region "MyFields"

    ''' <summary>
    ''' Plain holder with one Field property per column; each slot starts as Nothing.
    ''' </summary>
    Private Class MyFields
        Public Property CodDep_depcc() As Field
            Get
                Return Me._CodDep_depcc
            End Get
            Set(ByVal Value As Field)
                Me._CodDep_depcc = Value
            End Set
        End Property
        Private _CodDep_depcc As Field

        Public Property NumMscPlc_depcc() As Field
            Get
                Return Me._NumMscPlc_depcc
            End Get
            Set(ByVal Value As Field)
                Me._NumMscPlc_depcc = Value
            End Set
        End Property
        Private _NumMscPlc_depcc As Field

        Public Property AnoPlc_depcc() As Field
            Get
                Return Me._AnoPlc_depcc
            End Get
            Set(ByVal Value As Field)
                Me._AnoPlc_depcc = Value
            End Set
        End Property
        Private _AnoPlc_depcc As Field

        Public Property ContaPlc_depcc() As Field
            Get
                Return Me._ContaPlc_depcc
            End Get
            Set(ByVal Value As Field)
                Me._ContaPlc_depcc = Value
            End Set
        End Property
        Private _ContaPlc_depcc As Field

        Public Property DataCad_depcc() As Field
            Get
                Return Me._DataCad_depcc
            End Get
            Set(ByVal Value As Field)
                Me._DataCad_depcc = Value
            End Set
        End Property
        Private _DataCad_depcc As Field

        Public Property UsrCad_depcc() As Field
            Get
                Return Me._UsrCad_depcc
            End Get
            Set(ByVal Value As Field)
                Me._UsrCad_depcc = Value
            End Set
        End Property
        Private _UsrCad_depcc As Field

    End Class
#End Region

#Region "WhereClause"
    ''' <summary>
    ''' Holds the entity whose Query receives the conditions. The column properties below cache one
    ''' WhereParameter each, created through TearOff on first access, while TearOff itself creates
    ''' and registers a new Equal condition on every access, which is how two conditions can be put
    ''' on one column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If (Me._tearOff Is Nothing) Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each getter builds a WhereParameter from the column constant, a parameter from
        ''' Parameters and Operand.Equal, then registers it under the entity's QuerySource with
        ''' AddWhereParemeter before returning it.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodDep_depcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDep_depcc, Parameters.CodDep_depcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMscPlc_depcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMscPlc_depcc, Parameters.NumMscPlc_depcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AnoPlc_depcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AnoPlc_depcc, Parameters.AnoPlc_depcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaPlc_depcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaPlc_depcc, Parameters.ContaPlc_depcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_depcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_depcc, Parameters.DataCad_depcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_depcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_depcc, Parameters.UsrCad_depcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' After the first access the cached parameter is returned, so reading this property twice
        ''' yields one condition in the Query, not two.
        ''' </summary>
        Public ReadOnly Property CodDep_depcc() As WhereParameter
            Get
                If _CodDep_depcc_W Is Nothing Then
                    _CodDep_depcc_W = TearOff.CodDep_depcc
                End If
                Return _CodDep_depcc_W
            End Get
        End Property

        Public ReadOnly Property NumMscPlc_depcc() As WhereParameter
            Get
                If _NumMscPlc_depcc_W Is Nothing Then
                    _NumMscPlc_depcc_W = TearOff.NumMscPlc_depcc
                End If
                Return _NumMscPlc_depcc_W
            End Get
        End Property

        Public ReadOnly Property AnoPlc_depcc() As WhereParameter
            Get
                If _AnoPlc_depcc_W Is Nothing Then
                    _AnoPlc_depcc_W = TearOff.AnoPlc_depcc
                End If
                Return _AnoPlc_depcc_W
            End Get
        End Property

        Public ReadOnly Property ContaPlc_depcc() As WhereParameter
            Get
                If _ContaPlc_depcc_W Is Nothing Then
                    _ContaPlc_depcc_W = TearOff.ContaPlc_depcc
                End If
                Return _ContaPlc_depcc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_depcc() As WhereParameter
            Get
                If _DataCad_depcc_W Is Nothing Then
                    _DataCad_depcc_W = TearOff.DataCad_depcc
                End If
                Return _DataCad_depcc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_depcc() As WhereParameter
            Get
                If _UsrCad_depcc_W Is Nothing Then
                    _UsrCad_depcc_W = TearOff.UsrCad_depcc
                End If
                Return _UsrCad_depcc_W
            End Get
        End Property

        Private _CodDep_depcc_W As WhereParameter = Nothing
        Private _NumMscPlc_depcc_W As WhereParameter = Nothing
        Private _AnoPlc_depcc_W As WhereParameter = Nothing
        Private _ContaPlc_depcc_W As WhereParameter = Nothing
        Private _DataCad_depcc_W As WhereParameter = Nothing
        Private _UsrCad_depcc_W As WhereParameter = Nothing

        ''' <summary>
        ''' The cache is cleared together with flushing the Query; without both, a later access
        ''' would return a cached parameter that the Query no longer holds instead of registering a
        ''' new one.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodDep_depcc_W = Nothing
            _NumMscPlc_depcc_W = Nothing
            _AnoPlc_depcc_W = Nothing
            _ContaPlc_depcc_W = Nothing
            _DataCad_depcc_W = Nothing
            _UsrCad_depcc_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause: the cached properties give one AggregateParameter per column,
    ''' TearOff adds a new one through AddAggregateParameter on each access, and
    ''' AggregateClauseReset drops both the cache and the Query's aggregate list.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If (Me._tearOff Is Nothing) Then
                    Me._tearOff = New TearOffAggregateParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodDep_depcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDep_depcc, Parameters.CodDep_depcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMscPlc_depcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMscPlc_depcc, Parameters.NumMscPlc_depcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AnoPlc_depcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AnoPlc_depcc, Parameters.AnoPlc_depcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaPlc_depcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaPlc_depcc, Parameters.ContaPlc_depcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_depcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_depcc, Parameters.DataCad_depcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_depcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_depcc, Parameters.UsrCad_depcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first access registers the parameter through TearOff; later accesses return the same
        ''' object without adding another aggregate.
        ''' </summary>
        Public ReadOnly Property CodDep_depcc() As AggregateParameter
            Get
                If _CodDep_depcc_W Is Nothing Then
                    _CodDep_depcc_W = TearOff.CodDep_depcc
                End If
                Return _CodDep_depcc_W
            End Get
        End Property

        Public ReadOnly Property NumMscPlc_depcc() As AggregateParameter
            Get
                If _NumMscPlc_depcc_W Is Nothing Then
                    _NumMscPlc_depcc_W = TearOff.NumMscPlc_depcc
                End If
                Return _NumMscPlc_depcc_W
            End Get
        End Property

        Public ReadOnly Property AnoPlc_depcc() As AggregateParameter
            Get
                If _AnoPlc_depcc_W Is Nothing Then
                    _AnoPlc_depcc_W = TearOff.AnoPlc_depcc
                End If
                Return _AnoPlc_depcc_W
            End Get
        End Property

        Public ReadOnly Property ContaPlc_depcc() As AggregateParameter
            Get
                If _ContaPlc_depcc_W Is Nothing Then
                    _ContaPlc_depcc_W = TearOff.ContaPlc_depcc
                End If
                Return _ContaPlc_depcc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_depcc() As AggregateParameter
            Get
                If _DataCad_depcc_W Is Nothing Then
                    _DataCad_depcc_W = TearOff.DataCad_depcc
                End If
                Return _DataCad_depcc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_depcc() As AggregateParameter
            Get
                If _UsrCad_depcc_W Is Nothing Then
                    _UsrCad_depcc_W = TearOff.UsrCad_depcc
                End If
                Return _UsrCad_depcc_W
            End Get
        End Property

        Private _CodDep_depcc_W As AggregateParameter = Nothing
        Private _NumMscPlc_depcc_W As AggregateParameter = Nothing
        Private _AnoPlc_depcc_W As AggregateParameter = Nothing
        Private _ContaPlc_depcc_W As AggregateParameter = Nothing
        Private _DataCad_depcc_W As AggregateParameter = Nothing
        Private _UsrCad_depcc_W As AggregateParameter = Nothing

        Public Sub AggregateClauseReset()

            _CodDep_depcc_W = Nothing
            _NumMscPlc_depcc_W = Nothing
            _AnoPlc_depcc_W = Nothing
            _ContaPlc_depcc_W = Nothing
            _DataCad_depcc_W = Nothing
            _UsrCad_depcc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class
#End Region
#Region "JoinClause"
    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. JoinsProxy creates a new JoinClause on every
    ''' indexer access, so the cached _J fields last only as long as one wrapper; the tear-off
    ''' getters look conditions up by key in JoinConditions, so a second wrapper returns the
    ''' existing conditions instead of adding duplicates.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If (Me._tearOff Is Nothing) Then
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result column changes go straight to the wrapped JoinParameter, so they are shared by
        ''' every wrapper around it.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The dictionary and the cached conditions are cleared together so that no cached property
        ''' keeps returning a condition that is no longer in JoinConditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _CodDep_depcc_J = Nothing
            _NumMscPlc_depcc_J = Nothing
            _AnoPlc_depcc_J = Nothing
            _ContaPlc_depcc_J = Nothing
            _DataCad_depcc_J = Nothing
            _UsrCad_depcc_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            '
            ' Tenta procurar por uma condição de junção já existente, pelo nome do paramero de consulta
            ' Caso não encontre, a nova condição de junção é criada.
            '
            Dim string_ColumnJoin As String
            If FromJoinClause Is Nothing Then
                string_ColumnJoin = ColumnParameter.Name.Replace("@", "")
            Else
                string_ColumnJoin = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            Dim jc As JoinCondition
            If _joinparameter.JoinConditions.ContainsKey(string_ColumnJoin) = True Then
                jc = _joinparameter.JoinConditions(string_ColumnJoin)
            Else
                ' A new condition gets an empty third argument and Nothing for the last two,
                ' whereas the tear-off getters pass the table name DepreciacaoContaContabil as the
                ' last argument.
                jc = New JoinCondition(string_ColumnJoin, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If
            Return jc
        End Function

        Public ReadOnly Property CodDep_depcc() As JoinCondition
            Get
                If _CodDep_depcc_J Is Nothing Then
                    _CodDep_depcc_J = TearOff.CodDep_depcc
                End If
                Return _CodDep_depcc_J
            End Get
        End Property

        Public ReadOnly Property NumMscPlc_depcc() As JoinCondition
            Get
                If _NumMscPlc_depcc_J Is Nothing Then
                    _NumMscPlc_depcc_J = TearOff.NumMscPlc_depcc
                End If
                Return _NumMscPlc_depcc_J
            End Get
        End Property

        Public ReadOnly Property AnoPlc_depcc() As JoinCondition
            Get
                If _AnoPlc_depcc_J Is Nothing Then
                    _AnoPlc_depcc_J = TearOff.AnoPlc_depcc
                End If
                Return _AnoPlc_depcc_J
            End Get
        End Property

        Public ReadOnly Property ContaPlc_depcc() As JoinCondition
            Get
                If _ContaPlc_depcc_J Is Nothing Then
                    _ContaPlc_depcc_J = TearOff.ContaPlc_depcc
                End If
                Return _ContaPlc_depcc_J
            End Get
        End Property

        Public ReadOnly Property DataCad_depcc() As JoinCondition
            Get
                If _DataCad_depcc_J Is Nothing Then
                    _DataCad_depcc_J = TearOff.DataCad_depcc
                End If
                Return _DataCad_depcc_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_depcc() As JoinCondition
            Get
                If _UsrCad_depcc_J Is Nothing Then
                    _UsrCad_depcc_J = TearOff.UsrCad_depcc
                End If
                Return _UsrCad_depcc_J
            End Get
        End Property
        ''' <summary>
        ''' Each getter keys on the bare column name from ColumnNames, returns the existing
        ''' condition when JoinConditions already has that key, and otherwise adds an Equal
        ''' condition carrying the table name DepreciacaoContaContabil.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodDep_depcc() As JoinCondition
                Get
                    Dim chave As String = ColumnNames.CodDep_depcc
                    If _clause.JoinConditions.ContainsKey(chave) Then
                        Return _clause.JoinConditions(chave)
                    End If
                    Dim joinc As JoinCondition = New JoinCondition(chave, Parameters.CodDep_depcc, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoContaContabil")
                    _clause.AddJoinCondition(joinc)
                    Return joinc
                End Get
            End Property

            Public ReadOnly Property NumMscPlc_depcc() As JoinCondition
                Get
                    Dim chave As String = ColumnNames.NumMscPlc_depcc
                    If _clause.JoinConditions.ContainsKey(chave) Then
                        Return _clause.JoinConditions(chave)
                    End If
                    Dim joinc As JoinCondition = New JoinCondition(chave, Parameters.NumMscPlc_depcc, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoContaContabil")
                    _clause.AddJoinCondition(joinc)
                    Return joinc
                End Get
            End Property

            Public ReadOnly Property AnoPlc_depcc() As JoinCondition
                Get
                    Dim chave As String = ColumnNames.AnoPlc_depcc
                    If _clause.JoinConditions.ContainsKey(chave) Then
                        Return _clause.JoinConditions(chave)
                    End If
                    Dim joinc As JoinCondition = New JoinCondition(chave, Parameters.AnoPlc_depcc, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoContaContabil")
                    _clause.AddJoinCondition(joinc)
                    Return joinc
                End Get
            End Property

            Public ReadOnly Property ContaPlc_depcc() As JoinCondition
                Get
                    Dim chave As String = ColumnNames.ContaPlc_depcc
                    If _clause.JoinConditions.ContainsKey(chave) Then
                        Return _clause.JoinConditions(chave)
                    End If
                    Dim joinc As JoinCondition = New JoinCondition(chave, Parameters.ContaPlc_depcc, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoContaContabil")
                    _clause.AddJoinCondition(joinc)
                    Return joinc
                End Get
            End Property

            Public ReadOnly Property DataCad_depcc() As JoinCondition
                Get
                    Dim chave As String = ColumnNames.DataCad_depcc
                    If _clause.JoinConditions.ContainsKey(chave) Then
                        Return _clause.JoinConditions(chave)
                    End If
                    Dim joinc As JoinCondition = New JoinCondition(chave, Parameters.DataCad_depcc, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoContaContabil")
                    _clause.AddJoinCondition(joinc)
                    Return joinc
                End Get
            End Property

            Public ReadOnly Property UsrCad_depcc() As JoinCondition
                Get
                    Dim chave As String = ColumnNames.UsrCad_depcc
                    If _clause.JoinConditions.ContainsKey(chave) Then
                        Return _clause.JoinConditions(chave)
                    End If
                    Dim joinc As JoinCondition = New JoinCondition(chave, Parameters.UsrCad_depcc, "", WhereParameter.Operand.Equal, False, Nothing, "DepreciacaoContaContabil")
                    _clause.AddJoinCondition(joinc)
                    Return joinc
                End Get
            End Property
            Private _clause As JoinParameter
        End Class
        Private _CodDep_depcc_J As JoinCondition = Nothing
        Private _NumMscPlc_depcc_J As JoinCondition = Nothing
        Private _AnoPlc_depcc_J As JoinCondition = Nothing
        Private _ContaPlc_depcc_J As JoinCondition = Nothing
        Private _DataCad_depcc_J As JoinCondition = Nothing
        Private _UsrCad_depcc_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

    End Class
#End Region
#Region "JoinsProxy"
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Shadows the base indexer: an alias that is not in the list gives Nothing instead of an
        ''' error, and a found JoinParameter is wrapped in a new JoinClause on every call.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region
    ''' <summary>
    ''' Runs the null checks; the catch rethrows with a bare Throw, so the caller receives the
    ''' original exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDepreciacaoContaContabilInfo As DepreciacaoContaContabilInfo)
        Try
            ValidaDadosNotNull(objDepreciacaoContaContabilInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal AnoPlc_depcc As Int16, ByVal CodDep_depcc As String, ByVal ContaPlc_depcc As String, ByVal NumMscPlc_depcc As Int16)
    End Sub
    ''' <summary>
    ''' Collects every missing required value before throwing, so one exception names all of them;
    ''' for example null CodDep_depcc and UsrCad_depcc give "CodDep_depcc,UsrCad_depcc," with a
    ''' trailing comma. NumMscPlc_depcc and AnoPlc_depcc are Int16 values and are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDepreciacaoContaContabilInfo As DepreciacaoContaContabilInfo)
        Dim resultado As String = ""
        Try
            If objDepreciacaoContaContabilInfo.CodDep_depcc Is Nothing Then
                resultado = resultado + ColumnNames.CodDep_depcc + ","
            End If
            If objDepreciacaoContaContabilInfo.ContaPlc_depcc Is Nothing Then
                resultado = resultado + ColumnNames.ContaPlc_depcc + ","
            End If
            If objDepreciacaoContaContabilInfo.DataCad_depcc = "#12:00:00 AM#" Then
                resultado = resultado + ColumnNames.DataCad_depcc + ","
            End If
            If objDepreciacaoContaContabilInfo.UsrCad_depcc Is Nothing Then
                resultado = resultado + ColumnNames.UsrCad_depcc + ","
            End If
            If resultado <> "" Then
                Throw New ExceptionValoresInvalidos("", resultado)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Validation runs first, so invalid input throws before any row is added or changed.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDepreciacaoContaContabilInfo As DepreciacaoContaContabilInfo)
        Try
            ValidaDados(objDepreciacaoContaContabilInfo)

            ' With rows loaded, FindByPrimaryKey looks for the record with the same key; a new row
            ' is added only when the search ends at EOF, otherwise the found row is overwritten.
            ' With no rows loaded a new row is always added. The six assignments below then fill
            ' whichever row is current.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objDepreciacaoContaContabilInfo)
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            Me.CodDep_depcc = objDepreciacaoContaContabilInfo.CodDep_depcc
            Me.NumMscPlc_depcc = objDepreciacaoContaContabilInfo.NumMscPlc_depcc
            Me.AnoPlc_depcc = objDepreciacaoContaContabilInfo.AnoPlc_depcc
            Me.ContaPlc_depcc = objDepreciacaoContaContabilInfo.ContaPlc_depcc
            Me.DataCad_depcc = objDepreciacaoContaContabilInfo.DataCad_depcc
            Me.UsrCad_depcc = objDepreciacaoContaContabilInfo.UsrCad_depcc
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Insert and Alter run the same validation before handing the info object to the base class,
    ''' so a missing required field throws before the base method is reached.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objDepreciacaoContaContabilInfo As DepreciacaoContaContabilInfo)
        Try
            ValidaDados(objDepreciacaoContaContabilInfo)
            MyBase.Insert(objDepreciacaoContaContabilInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    Public Overloads Sub Alter(ByVal objDepreciacaoContaContabilInfo As DepreciacaoContaContabilInfo)
        Try
            ValidaDados(objDepreciacaoContaContabilInfo)
            MyBase.Alter(objDepreciacaoContaContabilInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Builds an info object holding only the four key fields, leaving DataCad_depcc and
    ''' UsrCad_depcc at their defaults, and passes it to Delete(info), which does not call
    ''' ValidaDados.
    ''' </summary>
    Public Overloads Sub Delete(ByVal AnoPlc_depcc As Int16, ByVal CodDep_depcc As String, ByVal ContaPlc_depcc As String, ByVal NumMscPlc_depcc As Int16)
        Try
            ValidaDELETE(AnoPlc_depcc, CodDep_depcc, ContaPlc_depcc, NumMscPlc_depcc)
            Dim objDepreciacaoContaContabilInfo As New DepreciacaoContaContabilInfo
            objDepreciacaoContaContabilInfo.CodDep_depcc = CodDep_depcc
            objDepreciacaoContaContabilInfo.NumMscPlc_depcc = NumMscPlc_depcc
            objDepreciacaoContaContabilInfo.AnoPlc_depcc = AnoPlc_depcc
            objDepreciacaoContaContabilInfo.ContaPlc_depcc = ContaPlc_depcc
            Delete(objDepreciacaoContaContabilInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' After MyBase.Delete runs, the loaded rows are updated to match: if any are loaded, the
    ''' position and filter are saved, the row with the same key is looked up and, when found,
    ''' removed and accepted, and then the saved position and filter are restored. With no rows
    ''' loaded this step is skipped.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objDepreciacaoContaContabilInfo As DepreciacaoContaContabilInfo)
        Dim objDepreciacaoContaContabil As New DepreciacaoContaContabil
        Try
            ValidaDELETE(objDepreciacaoContaContabilInfo.AnoPlc_depcc, objDepreciacaoContaContabilInfo.CodDep_depcc, objDepreciacaoContaContabilInfo.ContaPlc_depcc, objDepreciacaoContaContabilInfo.NumMscPlc_depcc)
            MyBase.Delete(objDepreciacaoContaContabilInfo)
            If Not Me.RowCount = 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' Only the key fields are copied, since FindByPrimaryKey needs nothing else to
                ' locate the row.
                Dim RegistroAnterior As New DepreciacaoContaContabilInfo
                RegistroAnterior.CodDep_depcc = objDepreciacaoContaContabilInfo.CodDep_depcc
                RegistroAnterior.NumMscPlc_depcc = objDepreciacaoContaContabilInfo.NumMscPlc_depcc
                RegistroAnterior.AnoPlc_depcc = objDepreciacaoContaContabilInfo.AnoPlc_depcc
                RegistroAnterior.ContaPlc_depcc = objDepreciacaoContaContabilInfo.ContaPlc_depcc
                Me.FindByPrimaryKey(RegistroAnterior)
                ' Both the recordset delete and AcceptChanges use adAffectCurrent, which limits
                ' them to the row that FindByPrimaryKey left current.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent) : Me.AcceptChanges(AffectEnum.adAffectCurrent)
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Copies the six column values of the current row into a new info object through the typed
    ''' getters.
    ''' </summary>
    Public Function GetInfoData() As DepreciacaoContaContabilInfo
        Dim obj As New DepreciacaoContaContabilInfo
        ' This is false when EOF or BOF is true, which means there is no current row. In that
        ' case an info object with default values is returned.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            obj.CodDep_depcc = Me.CodDep_depcc
            obj.NumMscPlc_depcc = Me.NumMscPlc_depcc
            obj.AnoPlc_depcc = Me.AnoPlc_depcc
            obj.ContaPlc_depcc = Me.ContaPlc_depcc
            obj.DataCad_depcc = Me.DataCad_depcc
            obj.UsrCad_depcc = Me.UsrCad_depcc
        End If
        Return obj
    End Function

End Class
