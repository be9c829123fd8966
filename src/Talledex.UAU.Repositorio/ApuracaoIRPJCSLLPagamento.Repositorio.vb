' Maps one row source, ApuracaoIRPJCSLLPagamento, to a data entity with five typed columns, three
' of which (EmpresaProc_aicp, NumProc_aicp, ObraProc_aicp) form the primary key used for loading,
' deleting and locating rows. The typed and string properties read and write the base class's
' current row, so callers first position the cursor with a load, Item or FindByPrimaryKey. The
' Where, Aggregate and Joins objects are created on first use and register their conditions on the
' base Query, where they stay until the matching reset. The insert, update and delete commands are
' built from the Parameters definitions, so parameter names must equal column names. The
' Info-based AddNew, Insert, Alter and Delete validate the Info first, then delegate to the base
' class and keep the loaded rowset in step.
Imports Talledex.UAU.DAL
Imports System.Data
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Collections.Specialized

''' <summary>
''' Every column read and write goes through the base class's field getters and setters, which act
''' on whichever row the base cursor currently points to.
''' </summary>
Public MustInherit Class _ApuracaoIRPJCSLLPagamento
    Inherits SqlClientEntity


#Region " Data Properties "
    ''' <summary>
    ''' Holds one Field slot per column; each typed property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private Class MyFields
        Public Property NumAic_aicp As Field
        Public Property Tipo_aicp As Field
        Public Property EmpresaProc_aicp As Field
        Public Property ObraProc_aicp As Field
        Public Property NumProc_aicp As Field
    End Class
    Private fields As New MyFields()
#End Region

    Public Sub New()
        ' QuerySource is the source name used by every generated statement here: LoadAll,
        ' LoadByPrimaryKey, the insert and delete commands, and the Where conditions registered by
        ' the TearOff properties.
        MyBase.QuerySource = "ApuracaoIRPJCSLLPagamento"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean
        ' Loads every row of the source with no filter and no parameters.
        Return MyBase.LoadFromSql("SELECT * FROM " + MyBase.QuerySource)
    End Function

    ''' <summary>
    ''' Builds a parameter dictionary holding the three key values, then turns it into text placed
    ''' before the SELECT, then adds the key condition from the base class, and loads with the same
    ''' dictionary so the values are bound to the key condition.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey( _
        ByVal EmpresaProc_aicp As Int16, ByVal NumProc_aicp As Int32, ByVal ObraProc_aicp As String) As Boolean
        Dim parmsKey As New ListDictionary
        Dim WhereSQL As String = ""
        parmsKey.Add(Parameters.EmpresaProc_aicp, EmpresaProc_aicp)
        parmsKey.Add(Parameters.ObraProc_aicp, ObraProc_aicp)
        parmsKey.Add(Parameters.NumProc_aicp, NumProc_aicp)
        ' The text produced from the key parameters goes at the front of the statement, ahead of
        ' the SELECT.
        Dim cmdSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(CType(parmsKey, IDictionary))
        ' WhereSQL is still empty at this point, so the text ends in "WHERE "; the key condition
        ' is filled in on the next line and appended when the command is run.
        cmdSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + WhereSQL
        WhereSQL = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(cmdSQL + WhereSQL, parmsKey)

    End Function

    ''' <summary>
    ''' Hidden from COM; COM callers use ColumnNamesCOM instead. Each constant must equal its
    ''' parameter name without the "@", because GetInsertCommand derives the column list by
    ''' stripping "@" from the parameter names.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const NumAic_aicp As String = "NumAic_aicp"
        Public Const Tipo_aicp As String = "Tipo_aicp"
        Public Const EmpresaProc_aicp As String = "EmpresaProc_aicp"
        Public Const ObraProc_aicp As String = "ObraProc_aicp"
        Public Const NumProc_aicp As String = "NumProc_aicp"

    End Class

    ''' <summary>
    ''' Creates the COM column-name object on first call and returns that same instance on every
    ''' later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As ApuracaoIRPJCSLLPagamentoColumnNames
        If ct Is Nothing Then
            ct = New ApuracaoIRPJCSLLPagamentoColumnNames()
        End If
        Return ct
    End Function

    ''' <summary>
    ''' Each property calls the parameter factory on every access rather than returning a stored
    ''' object. The size argument is 0 for the fixed-width integer types and 5 for the VarChar
    ''' ObraProc_aicp.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters
        Public Shared ReadOnly Property NumAic_aicp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumAic_aicp", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Tipo_aicp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_aicp", SqlDbType.TinyInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property EmpresaProc_aicp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaProc_aicp", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ObraProc_aicp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObraProc_aicp", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumProc_aicp As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_aicp", SqlDbType.Int, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' The typed properties line up with the parameter types: Int to Int32, TinyInt to Byte,
    ''' SmallInt to Int16, VarChar to String. Each reads or writes the column on the current row
    ''' through the base getter or setter for that type.
    ''' </summary>
    Public Overridable Property NumAic_aicp() As Int32
        Get
            Return Me.GetInteger(Me.GetField(fields.NumAic_aicp, "NumAic_aicp"))
        End Get
        Set(value As Int32)
            Me.SetInteger(Me.GetField(fields.NumAic_aicp, "NumAic_aicp"), value)
        End Set
    End Property

    Public Overridable Property Tipo_aicp() As Byte
        Get
            Return Me.GetByte(Me.GetField(fields.Tipo_aicp, "Tipo_aicp"))
        End Get
        Set(value As Byte)
            Me.SetByte(Me.GetField(fields.Tipo_aicp, "Tipo_aicp"), value)
        End Set
    End Property

    Public Overridable Property EmpresaProc_aicp() As Int16
        Get
            Return Me.GetShort(Me.GetField(fields.EmpresaProc_aicp, "EmpresaProc_aicp"))
        End Get
        Set(value As Int16)
            Me.SetShort(Me.GetField(fields.EmpresaProc_aicp, "EmpresaProc_aicp"), value)
        End Set
    End Property

    Public Overridable Property ObraProc_aicp() As String
        Get
            Return Me.GetString(Me.GetField(fields.ObraProc_aicp, "ObraProc_aicp"))
        End Get
        Set(value As String)
            Me.SetString(Me.GetField(fields.ObraProc_aicp, "ObraProc_aicp"), value)
        End Set
    End Property

    Public Overridable Property NumProc_aicp() As Int32
        Get
            Return Me.GetInteger(Me.GetField(fields.NumProc_aicp, "NumProc_aicp"))
        End Get
        Set(value As Int32)
            Me.SetInteger(Me.GetField(fields.NumProc_aicp, "NumProc_aicp"), value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties give a string view of each column in which a null column and the empty
    ''' string stand for each other. The getter checks IsColumnNull first, so a null column reads as
    ''' "". The setter sends any other text through SetIntegerAsString and then the typed property,
    ''' so "42" stores 42.
    ''' </summary>
    Public Overridable Property s_NumAic_aicp() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumAic_aicp) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumAic_aicp, ColumnNames.NumAic_aicp))
            End If
        End Get
        Set(value As String)
            ' Under Visual Basic string comparison, Nothing equals String.Empty, so assigning
            ' either one makes the column null rather than trying to convert it.
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.NumAic_aicp)
            Else
                Me.NumAic_aicp = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_aicp() As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_aicp) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.Tipo_aicp, ColumnNames.Tipo_aicp))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.Tipo_aicp)
            Else
                Me.Tipo_aicp = Me.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpresaProc_aicp() As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpresaProc_aicp) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.EmpresaProc_aicp, ColumnNames.EmpresaProc_aicp))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.EmpresaProc_aicp)
            Else
                Me.EmpresaProc_aicp = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For this string column, an empty string can never be stored as a value through this
    ''' property, because assigning "" makes the column null.
    ''' </summary>
    Public Overridable Property s_ObraProc_aicp() As String
        Get
            If Me.IsColumnNull(ColumnNames.ObraProc_aicp) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.ObraProc_aicp, ColumnNames.ObraProc_aicp))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.ObraProc_aicp)
            Else
                Me.ObraProc_aicp = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_aicp() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumProc_aicp) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.NumProc_aicp, ColumnNames.NumProc_aicp))
            End If
        End Get
        Set(value As String)
            If [String].Empty = value Then
                Me.SetColumnNull(ColumnNames.NumProc_aicp)
            Else
                Me.NumProc_aicp = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

#Region "Where Clause"
    ''' <summary>
    ''' The WhereClause is created once per entity on first access to Where. Conditions it registers
    ''' stay on the Query until WhereClause.WhereClauseReset is called.
    ''' </summary>
    Private _whereClause As WhereClause

    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause

    ''' <summary>
    ''' Created once per entity on first access, in the same way as Where. Aggregate parameters it
    ''' registers stay on the Query until AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' The column list and the "?" placeholders are built in one loop over the parameters that
    ''' CreateParameters appended. Their order therefore matches the order in which values are
    ''' bound.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        Dim strCamposInsert As New StringBuilder()
        Dim strCamposValores As New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        Dim Parm As Parameter
        ' For the five parameters this builds
        ' "[NumAic_aicp],[Tipo_aicp],[EmpresaProc_aicp],[ObraProc_aicp],[NumProc_aicp]," and
        ' "?,?,?,?,?,".
        For Each Parm In cmd.Parameters
            strCamposInsert.Append("[")
            strCamposInsert.Append(Parm.Name.Replace("@", ""))
            strCamposInsert.Append("],")
            strCamposValores.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
        ' appends five parameters, so neither builder is empty when this runs.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strCamposInsert.ToString(0, strCamposInsert.Length - 1), strCamposValores.ToString(0, strCamposValores.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Appends all five column parameters, then the base GetSQLUpdate builds the statement text
    ''' from that same collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended. They are added in the order EmpresaProc,
    ''' ObraProc, NumProc, which is the same order LoadByPrimaryKey uses for its key dictionary.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strWhere As New StringBuilder()
        Dim cmd As Command = New CommandClass

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.EmpresaProc_aicp)
        cmd.Parameters.Append(Parameters.ObraProc_aicp)
        cmd.Parameters.Append(Parameters.NumProc_aicp)

        ' The command text starts with the text generated from the parameters, and the DELETE with
        ' the base key condition is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
        Return cmd


    End Function

    ''' <summary>
    ''' The order here fixes the column order of both the insert and the update commands, because
    ''' both read cmd.Parameters in sequence.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.NumAic_aicp)
        cmd.Parameters.Append(Parameters.Tipo_aicp)
        cmd.Parameters.Append(Parameters.EmpresaProc_aicp)
        cmd.Parameters.Append(Parameters.ObraProc_aicp)
        cmd.Parameters.Append(Parameters.NumProc_aicp)

    End Sub

    ''' <summary>
    ''' Lists the key columns for the base class. The same three are the only parameters used by
    ''' LoadByPrimaryKey and the delete command.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"EmpresaProc_aicp", "NumProc_aicp", "ObraProc_aicp"}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based position by rewinding and stepping forward, so each
    ''' call costs up to RowCount moves. For example, Index 2 gives Rewind then two MoveNext
    ''' calls, landing on the third row. An index of zero or less lands on the first row. An
    ''' index of RowCount or more steps RowCount - 1 times, which leaves the cursor on the
    ''' last row.
    ''' </summary>
    Public Sub Item(Index As Int32)
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If

    End Sub

    ''' <summary>
    ''' COM-visible copy of the ColumnNames constants; its strings must be kept identical to them.
    ''' </summary>
    <ComClass()>
    Public Class ApuracaoIRPJCSLLPagamentoColumnNames

        Public ReadOnly Property NumAic_aicp() As String
            Get
                Return "NumAic_aicp"
            End Get
        End Property
        Public ReadOnly Property Tipo_aicp() As String
            Get
                Return "Tipo_aicp"
            End Get
        End Property
        Public ReadOnly Property EmpresaProc_aicp() As String
            Get
                Return "EmpresaProc_aicp"
            End Get
        End Property
        Public ReadOnly Property ObraProc_aicp() As String
            Get
                Return "ObraProc_aicp"
            End Get
        End Property
        Public ReadOnly Property NumProc_aicp() As String
            Get
                Return "NumProc_aicp"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds the owning entity and one cached WhereParameter per column. Each typed property
    ''' creates and registers its condition through TearOff the first time it is read.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter

            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Each TearOff property builds a new equality WhereParameter and registers it on the
        ''' entity's Query under QuerySource on every access. Reading the same TearOff property
        ''' twice therefore adds two conditions on that column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumAic_aicp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAic_aicp, Parameters.NumAic_aicp, WhereParameter.Operand.Equal)
                    ' Registration happens as soon as the property is read, before any value is
                    ' set on the returned parameter.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_aicp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_aicp, Parameters.Tipo_aicp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_aicp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaProc_aicp, Parameters.EmpresaProc_aicp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_aicp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraProc_aicp, Parameters.ObraProc_aicp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_aicp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_aicp, Parameters.NumProc_aicp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The first read creates and registers the condition through TearOff, and later reads
        ''' return that same object. Setting Where.NumAic_aicp's value twice therefore changes one
        ''' condition instead of adding a second.
        ''' </summary>
        Public ReadOnly Property NumAic_aicp() As WhereParameter
            Get
                If _NumAic_aicp_W Is Nothing Then
                    _NumAic_aicp_W = TearOff.NumAic_aicp
                End If
                Return _NumAic_aicp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_aicp() As WhereParameter
            Get
                If _Tipo_aicp_W Is Nothing Then
                    _Tipo_aicp_W = TearOff.Tipo_aicp
                End If
                Return _Tipo_aicp_W
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_aicp() As WhereParameter
            Get
                If _EmpresaProc_aicp_W Is Nothing Then
                    _EmpresaProc_aicp_W = TearOff.EmpresaProc_aicp
                End If
                Return _EmpresaProc_aicp_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_aicp() As WhereParameter
            Get
                If _ObraProc_aicp_W Is Nothing Then
                    _ObraProc_aicp_W = TearOff.ObraProc_aicp
                End If
                Return _ObraProc_aicp_W
            End Get
        End Property

        Public ReadOnly Property NumProc_aicp() As WhereParameter
            Get
                If _NumProc_aicp_W Is Nothing Then
                    _NumProc_aicp_W = TearOff.NumProc_aicp
                End If
                Return _NumProc_aicp_W
            End Get
        End Property

        Private _NumAic_aicp_W As WhereParameter = Nothing
        Private _Tipo_aicp_W As WhereParameter = Nothing
        Private _EmpresaProc_aicp_W As WhereParameter = Nothing
        Private _ObraProc_aicp_W As WhereParameter = Nothing
        Private _NumProc_aicp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Flushing only the Query would leave the cached fields pointing at
        ''' conditions that are no longer registered, so later reads would not register anything.
        ''' Clearing only the cache would leave the old conditions active in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumAic_aicp_W = Nothing
            _Tipo_aicp_W = Nothing
            _EmpresaProc_aicp_W = Nothing
            _ObraProc_aicp_W = Nothing
            _NumProc_aicp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Follows the same pattern as WhereClause, but registers AggregateParameter objects on the
    ''' Query's aggregate list without passing the source name.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter

            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each access creates and registers a new AggregateParameter, so repeated TearOff reads
        ''' add repeated aggregates; the cached properties below read it only once.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumAic_aicp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAic_aicp, Parameters.NumAic_aicp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_aicp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_aicp, Parameters.Tipo_aicp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_aicp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaProc_aicp, Parameters.EmpresaProc_aicp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_aicp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraProc_aicp, Parameters.ObraProc_aicp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_aicp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_aicp, Parameters.NumProc_aicp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached per column until AggregateClauseReset, so repeated reads configure one aggregate.
        ''' </summary>
        Public ReadOnly Property NumAic_aicp() As AggregateParameter
            Get
                If _NumAic_aicp_W Is Nothing Then
                    _NumAic_aicp_W = TearOff.NumAic_aicp
                End If
                Return _NumAic_aicp_W
            End Get
        End Property

        Public ReadOnly Property Tipo_aicp() As AggregateParameter
            Get
                If _Tipo_aicp_W Is Nothing Then
                    _Tipo_aicp_W = TearOff.Tipo_aicp
                End If
                Return _Tipo_aicp_W
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_aicp() As AggregateParameter
            Get
                If _EmpresaProc_aicp_W Is Nothing Then
                    _EmpresaProc_aicp_W = TearOff.EmpresaProc_aicp
                End If
                Return _EmpresaProc_aicp_W
            End Get
        End Property

        Public ReadOnly Property ObraProc_aicp() As AggregateParameter
            Get
                If _ObraProc_aicp_W Is Nothing Then
                    _ObraProc_aicp_W = TearOff.ObraProc_aicp
                End If
                Return _ObraProc_aicp_W
            End Get
        End Property

        Public ReadOnly Property NumProc_aicp() As AggregateParameter
            Get
                If _NumProc_aicp_W Is Nothing Then
                    _NumProc_aicp_W = TearOff.NumProc_aicp
                End If
                Return _NumProc_aicp_W
            End Get
        End Property

        Private _NumAic_aicp_W As AggregateParameter = Nothing
        Private _Tipo_aicp_W As AggregateParameter = Nothing
        Private _EmpresaProc_aicp_W As AggregateParameter = Nothing
        Private _ObraProc_aicp_W As AggregateParameter = Nothing
        Private _NumProc_aicp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cache and flushes the Query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumAic_aicp_W = Nothing
            _Tipo_aicp_W = Nothing
            _EmpresaProc_aicp_W = Nothing
            _ObraProc_aicp_W = Nothing
            _NumProc_aicp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter. Join conditions live in that JoinParameter's JoinConditions
    ''' dictionary, keyed by column text, and the wrapper only caches references to them.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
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

#Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Unlike the Where and Aggregate TearOffs, these look up the dictionary first and add a
        ''' condition only when the column is not already a key. Repeated access returns the
        ''' existing condition and never adds a duplicate. The last argument names the table with a
        ''' literal string rather than QuerySource.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumAic_aicp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    ' The column name is the dictionary key, so at most one condition per column
                    ' is held through these properties.
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumAic_aicp) Then
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumAic_aicp, Parameters.NumAic_aicp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLPagamento")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.NumAic_aicp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_aicp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_aicp) Then
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Tipo_aicp, Parameters.Tipo_aicp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLPagamento")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.Tipo_aicp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaProc_aicp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.EmpresaProc_aicp) Then
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.EmpresaProc_aicp, Parameters.EmpresaProc_aicp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLPagamento")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.EmpresaProc_aicp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObraProc_aicp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.ObraProc_aicp) Then
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.ObraProc_aicp, Parameters.ObraProc_aicp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLPagamento")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.ObraProc_aicp)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_aicp() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition = Nothing
                    If Not Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_aicp) Then
                        where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumProc_aicp, Parameters.NumProc_aicp, "", WhereParameter.Operand.Equal, False, Nothing, "ApuracaoIRPJCSLLPagamento")
                        Me._clause.AddJoinCondition(where)
                    Else
                        where = Me._clause.JoinConditions(ColumnNames.NumProc_aicp)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class
#End Region

        ''' <summary>
        ''' Caches the condition from TearOff. Because TearOff already reuses dictionary entries, a
        ''' new JoinClause over the same JoinParameter reaches the same condition object.
        ''' </summary>
        Public ReadOnly Property NumAic_aicp() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumAic_aicp_J Is Nothing Then
                    _NumAic_aicp_J = TearOff.NumAic_aicp
                End If
                Return _NumAic_aicp_J
            End Get
        End Property

        Public ReadOnly Property Tipo_aicp() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Tipo_aicp_J Is Nothing Then
                    _Tipo_aicp_J = TearOff.Tipo_aicp
                End If
                Return _Tipo_aicp_J
            End Get
        End Property

        Public ReadOnly Property EmpresaProc_aicp() As Talledex.UAU.DAL.JoinCondition
            Get
                If _EmpresaProc_aicp_J Is Nothing Then
                    _EmpresaProc_aicp_J = TearOff.EmpresaProc_aicp
                End If
                Return _EmpresaProc_aicp_J
            End Get
        End Property

        Public ReadOnly Property ObraProc_aicp() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ObraProc_aicp_J Is Nothing Then
                    _ObraProc_aicp_J = TearOff.ObraProc_aicp
                End If
                Return _ObraProc_aicp_J
            End Get
        End Property

        Public ReadOnly Property NumProc_aicp() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumProc_aicp_J Is Nothing Then
                    _NumProc_aicp_J = TearOff.NumProc_aicp
                End If
                Return _NumProc_aicp_J
            End Get
        End Property

        Private _NumAic_aicp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Tipo_aicp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _EmpresaProc_aicp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _ObraProc_aicp_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumProc_aicp_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' Adds a column from the joined table to the result columns of this join's JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached references together, so a cached property cannot
        ''' return a condition that has been removed from the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumAic_aicp_J = Nothing
            _Tipo_aicp_J = Nothing
            _EmpresaProc_aicp_J = Nothing
            _ObraProc_aicp_J = Nothing
            _NumProc_aicp_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = DAL.WhereParameter.Operand.Equal) As JoinCondition
            Dim colParameter As String
            If FromJoinClause Is Nothing Then
                colParameter = ColumnParameter.Name.Replace("@", "")
            Else
                colParameter = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim j As JoinCondition
            If _joinparameter.JoinConditions.ContainsKey(colParameter) Then
                j = _joinparameter.JoinConditions(colParameter)
            Else
                j = New JoinCondition(colParameter, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(j)
            End If
            Return j
        End Function

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' The indexer builds a new JoinClause on each call for an alias already in the list and
    ''' returns Nothing for an unknown alias. Conditions survive between calls because they are held
    ''' in the JoinParameter's dictionary, not in the wrapper.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        Public Default ReadOnly Property item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property
    End Class
    Private _joins As JoinsProxy = Nothing
    Private Shadows ct As ApuracaoIRPJCSLLPagamentoColumnNames
#End Region

    ''' <summary>
    ''' Creates the proxy once and hands it to Query.SetJoins at that moment, so joins added through
    ''' this property are the ones the Query uses.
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


    ''' <summary>
    ''' Runs the not-null check; any exception from it is rethrown unchanged to the caller of
    ''' AddNew, Insert or Alter.
    ''' </summary>
    Private Sub ValidaDados(objApuracaoIRPJCSLLPagamentoInfo As ApuracaoIRPJCSLLPagamentoInfo)
        Try
            ''validaçao generica
            ValidaDadosNotNull(objApuracaoIRPJCSLLPagamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(EmpresaProc_aicp As Short, NumProc_aicp As Integer, ObraProc_aicp As String)

    End Sub

    ''' <summary>
    ''' Only ObraProc_aicp is checked, since it is the one String field; the other fields are value
    ''' types and cannot be Nothing. The names collect with a trailing comma, for example
    ''' "ObraProc_aicp,", and any non-empty list raises ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objApuracaoIRPJCSLLPagamentoInfo As ApuracaoIRPJCSLLPagamentoInfo)
        Dim sListaCamposVazios = ""
        Try

            If objApuracaoIRPJCSLLPagamentoInfo.ObraProc_aicp Is Nothing Then
                sListaCamposVazios += "ObraProc_aicp,"
            End If

            If sListaCamposVazios <> "" Then
                Throw New ExceptionValoresInvalidos("", sListaCamposVazios)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as an upsert on the loaded rowset. With rows loaded, it searches by the Info's key; if
    ''' the cursor ends at EOF it adds a row, otherwise the found row stays current and is
    ''' overwritten. With no rows loaded it always adds. All five fields are then copied onto the
    ''' current row.
    ''' </summary>
    Public Overloads Sub AddNew(objApuracaoIRPJCSLLPagamentoInfo As ApuracaoIRPJCSLLPagamentoInfo)
        Try
            ValidaDados(objApuracaoIRPJCSLLPagamentoInfo)


            ' FindByPrimaryKey runs only when rows are loaded; an empty set goes straight to
            ' adding a row.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objApuracaoIRPJCSLLPagamentoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Me.NumAic_aicp = objApuracaoIRPJCSLLPagamentoInfo.NumAic_aicp
            Me.Tipo_aicp = objApuracaoIRPJCSLLPagamentoInfo.Tipo_aicp
            Me.EmpresaProc_aicp = objApuracaoIRPJCSLLPagamentoInfo.EmpresaProc_aicp
            Me.ObraProc_aicp = objApuracaoIRPJCSLLPagamentoInfo.ObraProc_aicp
            Me.NumProc_aicp = objApuracaoIRPJCSLLPagamentoInfo.NumProc_aicp
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the Info first, so a Nothing ObraProc_aicp raises before the base Insert runs.
    ''' </summary>
    Public Sub Insert(objApuracaoIRPJCSLLPagamentoInfo As ApuracaoIRPJCSLLPagamentoInfo)
        Try
            ValidaDados(objApuracaoIRPJCSLLPagamentoInfo)
            MyBase.Insert(objApuracaoIRPJCSLLPagamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same validation as Insert before the base Alter runs.
    ''' </summary>
    Public Sub Alter(objApuracaoIRPJCSLLPagamentoInfo As ApuracaoIRPJCSLLPagamentoInfo)
        Try
            ValidaDados(objApuracaoIRPJCSLLPagamentoInfo)
            MyBase.Alter(objApuracaoIRPJCSLLPagamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info carrying only the three key fields, leaving NumAic_aicp and Tipo_aicp at
    ''' their defaults, and passes it to the Info overload.
    ''' </summary>
    Public Sub Delete(ByVal EmpresaProc_aicp As Short, ByVal NumProc_aicp As Integer, ByVal ObraProc_aicp As String)
        Try
            ValidaDELETE(EmpresaProc_aicp, NumProc_aicp, ObraProc_aicp)
            Dim objApuracaoIRPJCSLLPagamentoInfo As New ApuracaoIRPJCSLLPagamentoInfo()
            objApuracaoIRPJCSLLPagamentoInfo.EmpresaProc_aicp = EmpresaProc_aicp
            objApuracaoIRPJCSLLPagamentoInfo.ObraProc_aicp = ObraProc_aicp
            objApuracaoIRPJCSLLPagamentoInfo.NumProc_aicp = NumProc_aicp
            Delete(objApuracaoIRPJCSLLPagamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded rowset if one is
    ''' loaded. Position and filter are saved before the search because FindByPrimaryKey moves the
    ''' cursor, and they are restored after the local removal.
    ''' </summary>
    Public Sub Delete(objApuracaoIRPJCSLLPagamentoInfo As ApuracaoIRPJCSLLPagamentoInfo)
        Dim objApuracaoIRPJCSLLPagamento As New ApuracaoIRPJCSLLPagamento
        Try
            ValidaDELETE(objApuracaoIRPJCSLLPagamentoInfo.EmpresaProc_aicp, objApuracaoIRPJCSLLPagamentoInfo.NumProc_aicp, objApuracaoIRPJCSLLPagamentoInfo.ObraProc_aicp)
            MyBase.Delete(objApuracaoIRPJCSLLPagamentoInfo)
            If MyBase.RowCount <> 0 Then
                ArmazenarPosicaoEFiltro()

                ' Searches with a fresh Info holding only the key fields, so the lookup depends
                ' only on the primary key.
                Dim objKeys As New ApuracaoIRPJCSLLPagamentoInfo()
                objKeys.EmpresaProc_aicp = objApuracaoIRPJCSLLPagamentoInfo.EmpresaProc_aicp
                objKeys.ObraProc_aicp = objApuracaoIRPJCSLLPagamentoInfo.ObraProc_aicp
                objKeys.NumProc_aicp = objApuracaoIRPJCSLLPagamentoInfo.NumProc_aicp

                MyBase.FindByPrimaryKey(objKeys)

                ' If the key is not found in the loaded rows, nothing is removed locally and the
                ' position is still restored.
                If Not Me.DefaultView.EOF Then
                    ' Removes the row only from the local view, then accepts the change for that
                    ' current row alone.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies the current row into a new Info, the reverse of what AddNew(Info) does.
    ''' </summary>
    Public Function GetInfoData() As ApuracaoIRPJCSLLPagamentoInfo
        Dim objApuracaoIRPJCSLLPagamentoInfo As New ApuracaoIRPJCSLLPagamentoInfo()
        ' Fields are read unless the cursor is at BOF or EOF, where there is no current
        ' row, as in an empty set. Then the Info's fields keep their default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objApuracaoIRPJCSLLPagamentoInfo.NumAic_aicp = Me.NumAic_aicp
            objApuracaoIRPJCSLLPagamentoInfo.Tipo_aicp = Me.Tipo_aicp
            objApuracaoIRPJCSLLPagamentoInfo.EmpresaProc_aicp = Me.EmpresaProc_aicp
            objApuracaoIRPJCSLLPagamentoInfo.ObraProc_aicp = Me.ObraProc_aicp
            objApuracaoIRPJCSLLPagamentoInfo.NumProc_aicp = Me.NumProc_aicp

        End If


        Return objApuracaoIRPJCSLLPagamentoInfo
    End Function

End Class
