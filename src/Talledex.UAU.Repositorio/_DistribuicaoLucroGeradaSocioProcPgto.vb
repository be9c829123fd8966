' Maps the DistribuicaoLucroGeradaSocioProcPgto table, whose four columns together form its
' primary key, to a row-set entity built on SqlClientEntity. Typed and string properties read and
' write the current row through per-column Field slots. The Load methods fill the row set, and the
' Get...Command overrides give the base class the ADODB commands for insert, update and delete.
' The Info-based AddNew, Insert, Alter and Delete methods validate first and then delegate to the
' base class; Delete also removes the matching row from the loaded set. Where, Aggregate and Joins
' are created on first use and attach column-specific conditions to the entity's shared Query
' object.
Option Strict Off
Option Explicit On
Imports Talledex.UAU.DAL
Imports System.Text
Imports UAUADODB
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _DistribuicaoLucroGeradaSocioProcPgto
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource is the table name that every SQL string, where registration and join
        ' condition in this class uses, so it must be set before any load or command is built.
        Me.QuerySource = "DistribuicaoLucroGeradaSocioProcPgto"
    End Sub

    ''' <summary>
    ''' The parameterless overload always adds an empty row, whereas the Info overload further down
    ''' may reuse an existing row with the same key.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    Public Function LoadAll() As Boolean

        Dim parametros As ListDictionary = Nothing

        ' Loads every row, with no parameters and no filter, and passes LoadFromSql's result back
        ' as the success flag.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros)

    End Function

    ''' <summary>
    ''' The arguments come in the GetPrimaryKeyFields order (Empresa, Id, NumProc, Obra), but each
    ''' value is stored in the dictionary against its own Parameter key.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_dlgsp As Int16, ByVal Id_dlgsp As Int32, ByVal NumProc_dlgsp As Int32, ByVal Obra_dlgsp As String) As Boolean

        Dim sdp_permissaoacessointernet As New ListDictionary
        Dim where_dsp_permissaoacessointernet As String = ""

        sdp_permissaoacessointernet.Add(Parameters.Id_dlgsp, Id_dlgsp)
        sdp_permissaoacessointernet.Add(Parameters.Empresa_dlgsp, Empresa_dlgsp)
        sdp_permissaoacessointernet.Add(Parameters.Obra_dlgsp, Obra_dlgsp)
        sdp_permissaoacessointernet.Add(Parameters.NumProc_dlgsp, NumProc_dlgsp)

        ' The parameter declaration text built from the dictionary goes in front of the SELECT.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(sdp_permissaoacessointernet)
        ' where_dsp_permissaoacessointernet is still empty here, so the SQL ends in "WHERE ". The
        ' key condition from GetWherePrimaryKey is appended only in the LoadFromSql call below.
        sql = sql & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + where_dsp_permissaoacessointernet

        where_dsp_permissaoacessointernet = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql + where_dsp_permissaoacessointernet, sdp_permissaoacessointernet)

    End Function

    ''' <summary>
    ''' Builds an ADODB parameter for each column with a call to CriaADODBAParameter on every
    ''' access. The size is 0 for the integer types and 5 for the VarChar Obra column. Insert,
    ''' update, delete, where, aggregate and join code all take their parameters from here, so a
    ''' change here affects all of them.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters
        Public Shared ReadOnly Property Id_dlgsp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Id_dlgsp", Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Empresa_dlgsp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_dlgsp", Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_dlgsp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_dlgsp", Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumProc_dlgsp As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_dlgsp", Data.SqlDbType.Int, 0)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Created on first call and kept, so COM callers get the same names object every time.
    ''' </summary>
    Private pk As DistribuicaoLucroGeradaSocioProcPgtoColumnNames
    Public Function ColumnNamesCOM() As DistribuicaoLucroGeradaSocioProcPgtoColumnNames
        If pk Is Nothing Then pk = New DistribuicaoLucroGeradaSocioProcPgtoColumnNames
        Return pk
    End Function

    ''' <summary>
    ''' Exposes the column names as read-only properties for COM callers. They cannot use
    ''' ColumnNames below, which is marked ComVisible(False) and holds only constants.
    ''' </summary>
    <ComClass()> _
    Public Class DistribuicaoLucroGeradaSocioProcPgtoColumnNames
        Public ReadOnly Property Id_dlgsp() As String
            Get
                Return "Id_dlgsp"
            End Get
        End Property
        Public ReadOnly Property Empresa_dlgsp() As String
            Get
                Return "Empresa_dlgsp"
            End Get
        End Property
        Public ReadOnly Property Obra_dlgsp() As String
            Get
                Return "Obra_dlgsp"
            End Get
        End Property
        Public ReadOnly Property NumProc_dlgsp() As String
            Get
                Return "NumProc_dlgsp"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Column names used by GetPrimaryKeyFields and the where, aggregate and join builders. They
    ''' must equal the parameter names without the @, because GetInsertCommand derives its column
    ''' list from those parameter names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
        Public Const Id_dlgsp As String = "Id_dlgsp"
        Public Const Empresa_dlgsp As String = "Empresa_dlgsp"
        Public Const Obra_dlgsp As String = "Obra_dlgsp"
        Public Const NumProc_dlgsp As String = "NumProc_dlgsp"
    End Class

    ''' <summary>
    ''' Holds one Field slot per column. The typed properties pass each slot, together with its
    ''' column name, to the base GetField.
    ''' </summary>
    Private Class MyFields
        Private _Id_dlgsp As Field
        Private _Empresa_dlgsp As Field
        Private _Obra_dlgsp As Field
        Private _NumProc_dlgsp As Field

        Public Property Id_dlgsp() As Field
            Get
                Return _Id_dlgsp
            End Get
            Set(ByVal Value As Field)
                _Id_dlgsp = Value
            End Set
        End Property

        Public Property Empresa_dlgsp() As Field
            Get
                Return _Empresa_dlgsp
            End Get
            Set(ByVal Value As Field)
                _Empresa_dlgsp = Value
            End Set
        End Property

        Public Property Obra_dlgsp() As Field
            Get
                Return _Obra_dlgsp
            End Get
            Set(ByVal Value As Field)
                _Obra_dlgsp = Value
            End Set
        End Property

        Public Property NumProc_dlgsp() As Field
            Get
                Return _NumProc_dlgsp
            End Get
            Set(ByVal Value As Field)
                _NumProc_dlgsp = Value
            End Set
        End Property
    End Class
    Private fields As New MyFields

    ''' <summary>
    ''' The typed accessors read and write the current row through the base helper for the column's
    ''' type: Integer for Id and NumProc, Short for Empresa and String for Obra.
    ''' </summary>
    Public Overridable Property Id_dlgsp() As Int32
        Get
            Return GetInteger(GetField(fields.Id_dlgsp, "Id_dlgsp"))
        End Get
        Set(ByVal Value As Int32)
            SetInteger(GetField(fields.Id_dlgsp, "Id_dlgsp"), Value)
        End Set
    End Property

    Public Overridable Property Empresa_dlgsp() As Int16
        Get
            Return GetShort(GetField(fields.Empresa_dlgsp, "Empresa_dlgsp"))
        End Get
        Set(ByVal Value As Int16)
            SetShort(GetField(fields.Empresa_dlgsp, "Empresa_dlgsp"), Value)
        End Set
    End Property

    Public Overridable Property Obra_dlgsp() As String
        Get
            Return GetString(GetField(fields.Obra_dlgsp, "Obra_dlgsp"))
        End Get
        Set(ByVal Value As String)
            SetString(GetField(fields.Obra_dlgsp, "Obra_dlgsp"), Value)
        End Set
    End Property

    Public Overridable Property NumProc_dlgsp() As Int32
        Get
            Return GetInteger(GetField(fields.NumProc_dlgsp, "NumProc_dlgsp"))
        End Get
        Set(ByVal Value As Int32)
            SetInteger(GetField(fields.NumProc_dlgsp, "NumProc_dlgsp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The string accessors map SQL null to an empty string and back. Reading a null column gives
    ''' "", and assigning "" sets the column to null, so an empty string can never be stored as a
    ''' value through these properties.
    ''' </summary>
    Public Overridable Property s_Id_dlgsp() As String
        Get
            If Me.IsColumnNull("Id_dlgsp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.Id_dlgsp, "Id_dlgsp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Id_dlgsp")
            Else
                ' Non-empty text is converted by SetIntegerAsString and then written through the
                ' typed Id_dlgsp setter, so it follows the same path as a direct integer
                ' assignment.
                Id_dlgsp = SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_dlgsp() As String
        Get
            If Me.IsColumnNull("Empresa_dlgsp") Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.Empresa_dlgsp, "Empresa_dlgsp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Empresa_dlgsp")
            Else
                ' The converted value goes through the typed Empresa_dlgsp setter, so it is stored
                ' as a Short.
                Empresa_dlgsp = SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_dlgsp() As String
        Get
            If Me.IsColumnNull("Obra_dlgsp") Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Obra_dlgsp, "Obra_dlgsp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("Obra_dlgsp")
            Else
                ' Only non-empty text reaches Obra_dlgsp. An empty string was already turned into
                ' a null column above.
                Obra_dlgsp = SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_dlgsp() As String
        Get
            If Me.IsColumnNull("NumProc_dlgsp") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumProc_dlgsp, "NumProc_dlgsp"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                SetColumnNull("NumProc_dlgsp")
            Else
                NumProc_dlgsp = SetIntegerAsString(value)
            End If
        End Set
    End Property

    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first access and kept for the entity's lifetime, so every condition added through
    ''' Where lands in the same Query.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created once per entity, the same way as Where, so aggregate parameters build up on the
    ''' entity's Query until AggregateClauseReset is called.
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
    ''' Builds a positional INSERT. The column list comes from the parameter names with the @
    ''' removed, and the values are one ? per parameter, so both follow the CreateParameters order.
    ''' With the four parameters this gives
    ''' ([Id_dlgsp],[Empresa_dlgsp],[Obra_dlgsp],[NumProc_dlgsp]) VALUES (?,?,?,?).
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command

        Dim cmd As Command = New Command()
        Dim campos As New StringBuilder
        Dim values As New StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        For Each param As Parameter In cmd.Parameters
            campos.Append("[" + param.Name.Replace("@", "") + "]" + ",")
            values.Append("?" + ",")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. This relies on CreateParameters adding
        ' at least one parameter, because an empty builder would give a length of -1 and throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                                        Me.QuerySource, _
                                        campos.ToString(0, campos.Length - 1), _
                                        values.ToString(0, values.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same four parameters in CreateParameters order and lets the base GetSQLUpdate build
    ''' the UPDATE text from them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Binds only the key parameters. Every column belongs to the key, so these are all four
    ''' columns.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim param As New StringBuilder
        Dim cmd As Command = New Command()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Id_dlgsp)

        cmd.Parameters.Append(Parameters.Empresa_dlgsp)

        cmd.Parameters.Append(Parameters.Obra_dlgsp)

        cmd.Parameters.Append(Parameters.NumProc_dlgsp)

        ' The declaration text from CriaDeclaracaoParametros comes first. The DELETE, restricted
        ' by the base class's key condition, is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()


        Return cmd
    End Function

    ''' <summary>
    ''' The fixed order Id, Empresa, Obra, NumProc sets both the INSERT column order and the order
    ''' of parameters given to GetSQLUpdate.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Id_dlgsp)
        cmd.Parameters.Append(Parameters.Empresa_dlgsp)
        cmd.Parameters.Append(Parameters.Obra_dlgsp)
        cmd.Parameters.Append(Parameters.NumProc_dlgsp)
    End Sub

    ''' <summary>
    ''' Returns the key columns in the order Empresa, Id, NumProc, Obra. These are every column in
    ''' ColumnNames, so a row holds no data outside its key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim pk() As String = {ColumnNames.Empresa_dlgsp, ColumnNames.Id_dlgsp, ColumnNames.NumProc_dlgsp, ColumnNames.Obra_dlgsp}
        Return pk
    End Function

    '================================================================================
    '   Metodo Item Class Generator
    '================================================================================
    Public Sub Item(ByVal Index As Integer)
        ' Moves the cursor to the zero-based row Index by rewinding and then calling MoveNext
        ' Index times; for example, Index 2 makes two moves and lands on the third row. An Index
        ' of 0 or below stays on the first row. With RowCount 0 the first branch runs, and its
        ' loop from 0 To -2 does nothing.
        Dim i As Integer

        If Index >= MyBase.RowCount Then
            ' An Index at or beyond RowCount moves once per row after the first, which
            ' leaves the cursor on the last row. For example, RowCount 3 and Index 5 give
            ' two MoveNext calls.
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()

            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub
    '================================================================================

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The first access creates the proxy and registers it with Query.SetJoins, so joins added
    ''' later through it reach the query. Later accesses return the same instance without
    ''' registering it again.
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
    ''' This is the validation step that runs before AddNew, Insert and Alter. It runs only the
    ''' not-null check.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDistribuicaoLucroGeradaSocioProcPgtoInfo As DistribuicaoLucroGeradaSocioProcPgtoInfo)
        Try
            'Validações Not Null
            ValidaDadosNotNull(objDistribuicaoLucroGeradaSocioProcPgtoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_dlgsp As Int16, ByVal Id_dlgsp As Int32, ByVal NumProc_dlgsp As Int32, ByVal Obra_dlgsp As String)
        Try
            'Validações relacionadas ao Delete

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only Obra_dlgsp is checked because it is the only String field. The other key values are
    ''' Int16 and Int32, which can never be Nothing. Each failing name is added with a trailing
    ''' comma, e.g. "Obra_dlgsp,", and the list is passed as the second argument of
    ''' ExceptionValoresInvalidos.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDistribuicaoLucroGeradaSocioProcPgtoInfo As DistribuicaoLucroGeradaSocioProcPgtoInfo)
        Dim erros As String = ""
        Try
            If objDistribuicaoLucroGeradaSocioProcPgtoInfo.Obra_dlgsp Is Nothing Then erros &= "Obra_dlgsp,"

            If erros <> "" Then
                Throw New ExceptionValoresInvalidos("", erros)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub



    ''' <summary>
    ''' When rows are loaded, it looks up the Info's key and adds a row only if none matches. A
    ''' match leaves that row current, and the assignments below write the same key values over it,
    ''' so the set gains no duplicate. When no rows are loaded, it always adds a row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDistribuicaoLucroGeradaSocioProcPgtoInfo As DistribuicaoLucroGeradaSocioProcPgtoInfo)

        Try
            ValidaDados(objDistribuicaoLucroGeradaSocioProcPgtoInfo)

            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objDistribuicaoLucroGeradaSocioProcPgtoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' These assignments go to whichever row is current after the branch above: either the
            ' new row or the matching one.
            Me.Id_dlgsp = objDistribuicaoLucroGeradaSocioProcPgtoInfo.Id_dlgsp
            Me.Empresa_dlgsp = objDistribuicaoLucroGeradaSocioProcPgtoInfo.Empresa_dlgsp
            Me.Obra_dlgsp = objDistribuicaoLucroGeradaSocioProcPgtoInfo.Obra_dlgsp
            Me.NumProc_dlgsp = objDistribuicaoLucroGeradaSocioProcPgtoInfo.NumProc_dlgsp

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base Insert, so an Info with a null Obra_dlgsp raises
    ''' ExceptionValoresInvalidos and the base Insert is never reached.
    ''' </summary>
    Public Sub Insert(ByVal objDistribuicaoLucroGeradaSocioProcPgtoInfo As DistribuicaoLucroGeradaSocioProcPgtoInfo)
        Try
            ValidaDados(objDistribuicaoLucroGeradaSocioProcPgtoInfo)
            MyBase.Insert(objDistribuicaoLucroGeradaSocioProcPgtoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same order as Insert: validate first, then call the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objDistribuicaoLucroGeradaSocioProcPgtoInfo As DistribuicaoLucroGeradaSocioProcPgtoInfo)
        Try
            ValidaDados(objDistribuicaoLucroGeradaSocioProcPgtoInfo)
            MyBase.Alter(objDistribuicaoLucroGeradaSocioProcPgtoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Packs the four key values into an Info and passes it to the Info overload, which deletes the
    ''' row in the database and also removes it from the loaded set.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_dlgsp As Int16, ByVal Id_dlgsp As Int32, ByVal NumProc_dlgsp As Int32, ByVal Obra_dlgsp As String)
        Try
            ValidaDELETE(Empresa_dlgsp, Id_dlgsp, NumProc_dlgsp, Obra_dlgsp)
            Dim qInfo As New DistribuicaoLucroGeradaSocioProcPgtoInfo()
            qInfo.Id_dlgsp = Id_dlgsp
            qInfo.Empresa_dlgsp = Empresa_dlgsp
            qInfo.Obra_dlgsp = Obra_dlgsp
            qInfo.NumProc_dlgsp = NumProc_dlgsp
            Delete(qInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class first. Then, if rows are loaded, it also removes the matching
    ''' row from the local set, which keeps the set in step with the table.
    ''' </summary>
    Public Sub Delete(ByVal objDistribuicaoLucroGeradaSocioProcPgtoInfo As DistribuicaoLucroGeradaSocioProcPgtoInfo)
        Dim obj As New DistribuicaoLucroGeradaSocioProcPgto

        Try
            ValidaDELETE(objDistribuicaoLucroGeradaSocioProcPgtoInfo.Empresa_dlgsp, objDistribuicaoLucroGeradaSocioProcPgtoInfo.Id_dlgsp, objDistribuicaoLucroGeradaSocioProcPgtoInfo.NumProc_dlgsp, objDistribuicaoLucroGeradaSocioProcPgtoInfo.Obra_dlgsp)
            MyBase.Delete(objDistribuicaoLucroGeradaSocioProcPgtoInfo)

            If Me.RowCount <> 0 Then

                ' Saves the cursor position and filter before FindByPrimaryKey moves the cursor.
                ' RestaurarPosicaoFiltro puts them back after the local removal, whether or not a
                ' row was found.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim qInfo As New DistribuicaoLucroGeradaSocioProcPgtoInfo
                qInfo.Id_dlgsp = objDistribuicaoLucroGeradaSocioProcPgtoInfo.Id_dlgsp
                qInfo.Empresa_dlgsp = objDistribuicaoLucroGeradaSocioProcPgtoInfo.Empresa_dlgsp
                qInfo.Obra_dlgsp = objDistribuicaoLucroGeradaSocioProcPgtoInfo.Obra_dlgsp
                qInfo.NumProc_dlgsp = objDistribuicaoLucroGeradaSocioProcPgtoInfo.NumProc_dlgsp
                MyBase.FindByPrimaryKey(qInfo)

                ' EOF after the search means the row was not in the loaded set, so nothing is
                ' removed locally. adAffectCurrent limits both the removal and AcceptChanges to
                ' the found record.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As DistribuicaoLucroGeradaSocioProcPgtoInfo
        ' Copies the four columns of the current row into a new Info.
        Dim Info As New DistribuicaoLucroGeradaSocioProcPgtoInfo

        ' With no current row, where BOF or EOF is true, the fields are not read and a new
        ' Info with its default values is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            Info.Id_dlgsp = Me.Id_dlgsp
            Info.Empresa_dlgsp = Me.Empresa_dlgsp
            Info.Obra_dlgsp = Me.Obra_dlgsp
            Info.NumProc_dlgsp = Me.NumProc_dlgsp

        End If
        Return Info
    End Function

    ''' <summary>
    ''' Builds equality conditions per column on the entity's Query. The properties here cache one
    ''' WhereParameter per column, so reading Where.Id_dlgsp twice sets up a single condition.
    ''' TearOff creates and registers a new one on every read, which allows two conditions on the
    ''' same column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter = Nothing
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' Each read creates an Equal condition from the column name and its shared parameter
            ''' definition, and registers it under QuerySource before returning it for the caller to
            ''' fill in.
            ''' </summary>
            Public ReadOnly Property Id_dlgsp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Id_dlgsp, Parameters.Id_dlgsp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_dlgsp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_dlgsp, Parameters.Empresa_dlgsp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_dlgsp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_dlgsp, Parameters.Obra_dlgsp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_dlgsp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_dlgsp, Parameters.NumProc_dlgsp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        Public ReadOnly Property Id_dlgsp() As WhereParameter
            Get
                ' The first read registers the condition through TearOff. Later reads return that
                ' same object without registering it again.
                If _Id_dlgsp_W Is Nothing Then
                    _Id_dlgsp_W = TearOff.Id_dlgsp
                End If
                Return _Id_dlgsp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_dlgsp() As WhereParameter
            Get
                If _Empresa_dlgsp_W Is Nothing Then
                    _Empresa_dlgsp_W = TearOff.Empresa_dlgsp
                End If
                Return _Empresa_dlgsp_W
            End Get
        End Property

        Public ReadOnly Property Obra_dlgsp() As WhereParameter
            Get
                If _Obra_dlgsp_W Is Nothing Then
                    _Obra_dlgsp_W = TearOff.Obra_dlgsp
                End If
                Return _Obra_dlgsp_W
            End Get
        End Property

        Public ReadOnly Property NumProc_dlgsp() As WhereParameter
            Get
                If _NumProc_dlgsp_W Is Nothing Then
                    _NumProc_dlgsp_W = TearOff.NumProc_dlgsp
                End If
                Return _NumProc_dlgsp_W
            End Get
        End Property

        Private _Id_dlgsp_W As WhereParameter = Nothing
        Private _Empresa_dlgsp_W As WhereParameter = Nothing
        Private _Obra_dlgsp_W As WhereParameter = Nothing
        Private _NumProc_dlgsp_W As WhereParameter = Nothing


        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where list together. Clearing only
        ''' one side would leave the properties returning parameters the query no longer holds, or
        ''' leave the query with conditions the properties can no longer reach.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Id_dlgsp_W = Nothing
            _Empresa_dlgsp_W = Nothing
            _Obra_dlgsp_W = Nothing
            _NumProc_dlgsp_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Works like WhereClause but for aggregate parameters. The cached per-column properties
    ''' register once, TearOff registers a new one on each read, and registration passes no table
    ''' name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter = Nothing
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Id_dlgsp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Id_dlgsp, Parameters.Id_dlgsp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_dlgsp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_dlgsp, Parameters.Empresa_dlgsp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_dlgsp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_dlgsp, Parameters.Obra_dlgsp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_dlgsp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_dlgsp, Parameters.NumProc_dlgsp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class


        ''' <summary>
        ''' Registers through TearOff on the first read only, so repeated reads of
        ''' Aggregate.Id_dlgsp add one aggregate parameter.
        ''' </summary>
        Public ReadOnly Property Id_dlgsp() As AggregateParameter
            Get
                If _Id_dlgsp_W Is Nothing Then
                    _Id_dlgsp_W = TearOff.Id_dlgsp
                End If
                Return _Id_dlgsp_W
            End Get
        End Property

        Public ReadOnly Property Empresa_dlgsp() As AggregateParameter
            Get
                If _Empresa_dlgsp_W Is Nothing Then
                    _Empresa_dlgsp_W = TearOff.Empresa_dlgsp
                End If
                Return _Empresa_dlgsp_W
            End Get
        End Property

        Public ReadOnly Property Obra_dlgsp() As AggregateParameter
            Get
                If _Obra_dlgsp_W Is Nothing Then
                    _Obra_dlgsp_W = TearOff.Obra_dlgsp
                End If
                Return _Obra_dlgsp_W
            End Get
        End Property

        Public ReadOnly Property NumProc_dlgsp() As AggregateParameter
            Get
                If _NumProc_dlgsp_W Is Nothing Then
                    _NumProc_dlgsp_W = TearOff.NumProc_dlgsp
                End If
                Return _NumProc_dlgsp_W
            End Get
        End Property

        Private _Id_dlgsp_W As AggregateParameter = Nothing
        Private _Empresa_dlgsp_W As AggregateParameter = Nothing
        Private _Obra_dlgsp_W As AggregateParameter = Nothing
        Private _NumProc_dlgsp_W As AggregateParameter = Nothing


        ''' <summary>
        ''' Resets the caches and the query's aggregate list together, for the same reason as
        ''' WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Id_dlgsp_W = Nothing
            _Empresa_dlgsp_W = Nothing
            _Obra_dlgsp_W = Nothing
            _NumProc_dlgsp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter taken from JoinsProxy and builds conditions in its JoinConditions
    ''' dictionary, keyed by column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause


        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter = Nothing
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column from the joined table to the result set; ClearResultColumn empties that
        ''' list.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the dictionary and the cached condition fields together, so the cached properties
        ''' cannot keep returning conditions that were removed from the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Id_dlgsp_J = Nothing
            Me._Empresa_dlgsp_J = Nothing
            Me._Obra_dlgsp_J = Nothing
            Me._NumProc_dlgsp_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim columnName As String

            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim joincond As JoinCondition

            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                joincond = Me._joinparameter.JoinConditions(columnName)
            Else
                joincond = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(joincond)
            End If

            Return joincond
        End Function


        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, these properties return the existing condition
        ''' for a column when there is one. They look it up by the bare column name and tag any new
        ''' condition with this table's name.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Id_dlgsp() As JoinCondition
                Get
                    Dim joincond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Id_dlgsp) Then
                        joincond = Me._clause.JoinConditions(ColumnNames.Id_dlgsp)
                    Else
                        joincond = New JoinCondition(ColumnNames.Id_dlgsp, Parameters.Id_dlgsp, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocioProcPgto")
                        Me._clause.AddJoinCondition(joincond)
                    End If
                    Return joincond
                End Get
            End Property

            Public ReadOnly Property Empresa_dlgsp() As JoinCondition
                Get
                    Dim joincond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_dlgsp) Then
                        joincond = Me._clause.JoinConditions(ColumnNames.Empresa_dlgsp)
                    Else
                        joincond = New JoinCondition(ColumnNames.Empresa_dlgsp, Parameters.Empresa_dlgsp, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocioProcPgto")
                        Me._clause.AddJoinCondition(joincond)
                    End If
                    Return joincond
                End Get
            End Property

            Public ReadOnly Property Obra_dlgsp() As JoinCondition
                Get
                    Dim joincond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_dlgsp) Then
                        joincond = Me._clause.JoinConditions(ColumnNames.Obra_dlgsp)
                    Else
                        joincond = New JoinCondition(ColumnNames.Obra_dlgsp, Parameters.Obra_dlgsp, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocioProcPgto")
                        Me._clause.AddJoinCondition(joincond)
                    End If
                    Return joincond
                End Get
            End Property

            Public ReadOnly Property NumProc_dlgsp() As JoinCondition
                Get
                    Dim joincond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_dlgsp) Then
                        joincond = Me._clause.JoinConditions(ColumnNames.NumProc_dlgsp)
                    Else
                        joincond = New JoinCondition(ColumnNames.NumProc_dlgsp, Parameters.NumProc_dlgsp, "", WhereParameter.Operand.Equal, False, Nothing, "DistribuicaoLucroGeradaSocioProcPgto")
                        Me._clause.AddJoinCondition(joincond)
                    End If
                    Return joincond
                End Get
            End Property

            Private _clause As JoinParameter
        End Class


        ''' <summary>
        ''' Caches the condition from TearOff. Since TearOff itself reuses dictionary entries, both
        ''' paths end up with the same condition object.
        ''' </summary>
        Public ReadOnly Property Id_dlgsp() As JoinCondition
            Get
                If _Id_dlgsp_J Is Nothing Then
                    _Id_dlgsp_J = TearOff.Id_dlgsp
                End If
                Return _Id_dlgsp_J
            End Get
        End Property

        Public ReadOnly Property Empresa_dlgsp() As JoinCondition
            Get
                If _Empresa_dlgsp_J Is Nothing Then
                    _Empresa_dlgsp_J = TearOff.Empresa_dlgsp
                End If
                Return _Empresa_dlgsp_J
            End Get
        End Property

        Public ReadOnly Property Obra_dlgsp() As JoinCondition
            Get
                If _Obra_dlgsp_J Is Nothing Then
                    _Obra_dlgsp_J = TearOff.Obra_dlgsp
                End If
                Return _Obra_dlgsp_J
            End Get
        End Property

        Public ReadOnly Property NumProc_dlgsp() As JoinCondition
            Get
                If _NumProc_dlgsp_J Is Nothing Then
                    _NumProc_dlgsp_J = TearOff.NumProc_dlgsp
                End If
                Return _NumProc_dlgsp_J
            End Get
        End Property

        Private _Id_dlgsp_J As JoinCondition = Nothing
        Private _Empresa_dlgsp_J As JoinCondition = Nothing
        Private _Obra_dlgsp_J As JoinCondition = Nothing
        Private _NumProc_dlgsp_J As JoinCondition = Nothing


        Private _joinparameter As JoinParameter

    End Class


    ''' <summary>
    ''' The list of join parameters that Joins registers with the Query. The indexer wraps the
    ''' stored parameter in a new JoinClause on every read, so that clause's cached fields start
    ''' empty, while conditions already in the shared dictionary remain. An unknown alias returns
    ''' Nothing.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter


        Default Public ReadOnly Property JoinAlias(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property


    End Class


End Class
