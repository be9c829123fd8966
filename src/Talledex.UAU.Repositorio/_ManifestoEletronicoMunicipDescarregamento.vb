' Maps one database table to a row-based entity over an ADODB recordset. The constructor fixes the
' table name in QuerySource, and every load, every command and every where or aggregate
' registration reads that name. Typed properties read and write the current row through the base
' GetField and Get/Set helpers, and the s_ variants map an empty string to NULL. AddNew, Insert,
' Alter and Delete take an Info object and leave the SQL work to the base class. The protected
' Get*Command overrides build the insert, update and delete commands and share CreateParameters,
' whose order decides how the positional ? markers bind. Where, Aggregate and Joins lazily build
' helpers that add filter, aggregate and join entries to the shared Query.
#Region "Imports"
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports System.Runtime.InteropServices
#End Region

''' <summary>
''' Encapsulates the 'ManifestoEletronicoMunicipDescarregamento' table
''' </summary>
Public MustInherit Class _ManifestoEletronicoMunicipDescarregamento
    Inherits SqlClientEntity

#Region "Constructor"
    ''' <summary>
    ''' QuerySource must be set before anything else runs: LoadAll, LoadByPrimaryKey, the three
    ''' Get*Command methods and every where registration use it as the table name.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ManifestoEletronicoMunicipDescarregamento"
    End Sub
#End Region

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub


    ''' <summary>
    ''' Reads every row of the table through LoadFromSql. The parameter list is Nothing because the
    ''' text has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function


    ''' <summary>
    ''' The key value travels only as a parameter. The SQL is the parameter declarations from
    ''' CriaDeclaracaoParametros, then a SELECT ending in 'WHERE ', then the base primary-key
    ''' condition, which is appended in the LoadFromSql call.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_memd As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim _WhereClause As String = ""


        parameters.Add(_ManifestoEletronicoMunicipDescarregamento.Parameters.Num_memd, Num_memd)

        Dim _SQLAllParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' _WhereClause is still empty at this point, so this line ends the text with 'WHERE '. The
        ' condition itself is joined on only when LoadFromSql is called below.
        _SQLAllParams += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _WhereClause

        _WhereClause = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(_SQLAllParams + _WhereClause, parameters, CommandTypeEnum.adCmdText)

    End Function

    Private _ColumnNamesModuleCOM As ManifestoEletronicoMunicipDescarregamentoColumnNames
    ''' <summary>
    ''' Creates one column-name wrapper per entity on the first call and returns that same instance
    ''' afterwards. The wrapper is a ComClass, so COM callers get the names that the ColumnNames
    ''' constants hold.
    ''' </summary>
    Public Function ColumnNamesCOM() As ManifestoEletronicoMunicipDescarregamentoColumnNames

        If _ColumnNamesModuleCOM Is Nothing Then
            _ColumnNamesModuleCOM = New ManifestoEletronicoMunicipDescarregamentoColumnNames
        End If

        Return _ColumnNamesModuleCOM

    End Function

    ''' <summary>
    ''' Every typed property goes through GetField with both its MyFields slot and its column name,
    ''' so it reads or writes the recordset's current row. After a load, the cursor position (see
    ''' Item) decides which row that is.
    ''' </summary>
    Public Overridable Property Num_memd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_memd, ColumnNames.Num_memd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_memd, ColumnNames.Num_memd), Value)
        End Set
    End Property
    Public Overridable Property EmpresaMe_memd As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpresaMe_memd, ColumnNames.EmpresaMe_memd))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.EmpresaMe_memd, ColumnNames.EmpresaMe_memd), Value)
        End Set
    End Property
    Public Overridable Property NumMe_memd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMe_memd, ColumnNames.NumMe_memd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumMe_memd, ColumnNames.NumMe_memd), Value)
        End Set
    End Property
    Public Overridable Property NumCid_memd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCid_memd, ColumnNames.NumCid_memd))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCid_memd, ColumnNames.NumCid_memd), Value)
        End Set
    End Property

    ''' <summary>
    ''' Gives a string view of the column. NULL reads as an empty string, and assigning an empty
    ''' string stores NULL, so the two cannot be told apart here. A non-empty value is converted by
    ''' SetIntegerAsString and then written through the typed Num_memd setter.
    ''' </summary>
    Public Overridable Property s_Num_memd As String
        Get
            If IsColumnNull(ColumnNames.Num_memd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_memd, ColumnNames.Num_memd))
            End If

        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.Num_memd)
            Else
                Me.Num_memd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Uses the same NULL mapping as s_Num_memd but converts through the Short helpers, matching
    ''' the SmallInt column.
    ''' </summary>
    Public Overridable Property s_EmpresaMe_memd As String
        Get
            If IsColumnNull(ColumnNames.EmpresaMe_memd) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.EmpresaMe_memd, ColumnNames.EmpresaMe_memd))
            End If

        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.EmpresaMe_memd)
            Else
                Me.EmpresaMe_memd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Uses the same empty-string and NULL rule, writing through the typed NumMe_memd setter.
    ''' </summary>
    Public Overridable Property s_NumMe_memd As String
        Get
            If IsColumnNull(ColumnNames.NumMe_memd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMe_memd, ColumnNames.NumMe_memd))
            End If

        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.NumMe_memd)
            Else
                Me.NumMe_memd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Uses the same empty-string and NULL rule, writing through the typed NumCid_memd setter.
    ''' </summary>
    Public Overridable Property s_NumCid_memd As String
        Get
            If IsColumnNull(ColumnNames.NumCid_memd) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCid_memd, ColumnNames.NumCid_memd))
            End If

        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                SetColumnNull(ColumnNames.NumCid_memd)
            Else
                Me.NumCid_memd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' The WhereClause is created on first access and kept for the life of the entity. Its
    ''' per-column WhereParameter caches therefore last across queries until WhereClauseReset is
    ''' called.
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
    ''' The AggregateClause is created once, like Where, and its per-column caches last until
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

    ''' <summary>
    ''' The MyFields slots are never assigned in this class. Each starts as Nothing and is passed to
    ''' GetField together with the column name on every property access.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Builds a parameterised INSERT that leaves out the identity column and reads it back. With
    ''' the parameters from CreateParameters, the text becomes INSERT INTO
    ''' [ManifestoEletronicoMunicipDescarregamento] ([EmpresaMe_memd],[NumMe_memd],[NumCid_memd])
    ''' VALUES (?,?,?)  SELECT ? = SCOPE_IDENTITY().
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        Dim fieldsStringSb As New StringBuilder
        Dim valuesStringSb As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        Dim p As Parameter
        ' Num_memd is skipped by name. Column names come from stripping '@' from each parameter
        ' name, so every parameter name must be its column name with an '@' prefix.
        For Each p In cmd.Parameters
            If p.Name <> _ManifestoEletronicoMunicipDescarregamento.Parameters.Num_memd.Name Then
                fieldsStringSb.Append("[")
                fieldsStringSb.Append(p.Name.Replace("@", ""))
                fieldsStringSb.Append("],")
                valuesStringSb.Append("?,")
            End If
        Next

        Dim prmRetorno As New UAUADODB.ParameterClass
        ' Num_memd becomes the output parameter that feeds the last ? marker. Markers bind by
        ' position, so Num_memd must stay last in CreateParameters, after the three input values.
        cmd.Parameters(_ManifestoEletronicoMunicipDescarregamento.Parameters.Num_memd.Name).Direction = ParameterDirectionEnum.adParamOutput

        ' ToString(0, Length - 1) drops the trailing comma that each loop pass leaves. It needs at
        ' least one non-key parameter, because an empty builder would ask for length -1.
        cmd.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            New Object() {Me.QuerySource, fieldsStringSb.ToString(0, fieldsStringSb.Length - 1), valuesStringSb.ToString(0, valuesStringSb.Length - 1), "?"})

        Return cmd

    End Function
    ''' <summary>
    ''' Uses the same four parameters as the insert, in the same order. The UPDATE text is left to
    ''' GetSQLUpdate, which receives that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function
    ''' <summary>
    ''' Carries only the key parameter. The text is the declarations built from the command, then a
    ''' DELETE with the base primary-key condition, the same layout LoadByPrimaryKey uses for its
    ''' SELECT.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sb As New StringBuilder

        Dim cmd As UAUADODB.Command = New UAUADODB.Command

        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_ManifestoEletronicoMunicipDescarregamento.Parameters.Num_memd)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey
        Return cmd

    End Function
    ''' <summary>
    ''' The append order is the binding order for the positional ? markers in GetInsertCommand: the
    ''' three value columns first, the identity key last. Each Parameters property calls
    ''' CriaADODBAParameter again when it is read.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_ManifestoEletronicoMunicipDescarregamento.Parameters.EmpresaMe_memd)
        cmd.Parameters.Append(_ManifestoEletronicoMunicipDescarregamento.Parameters.NumMe_memd)
        cmd.Parameters.Append(_ManifestoEletronicoMunicipDescarregamento.Parameters.NumCid_memd)
        cmd.Parameters.Append(_ManifestoEletronicoMunicipDescarregamento.Parameters.Num_memd)
    End Sub
    ''' <summary>
    ''' Num_memd is both the only primary-key column and the identity column. This is why inserts
    ''' leave it out, while deletes and key loads use it alone.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {_ManifestoEletronicoMunicipDescarregamento.ColumnNames.Num_memd}
    End Function
    Protected Overrides Function GetIdentityField() As String
        Return _ManifestoEletronicoMunicipDescarregamento.ColumnNames.Num_memd
    End Function

    ''' <summary>
    ''' Places the cursor by stepping from the first row. Index &lt;= 0 lands on the first row. With
    ''' 5 rows, Index 3 takes three MoveNext calls and lands on the fourth row, and Index 5 or 7
    ''' takes four calls and ends on the last row. The first branch is tested first, so with no rows
    ''' any Index rewinds and moves zero times.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next

            Exit Sub
        ElseIf Index <= 0 Then
            Me.Rewind()
            Exit Sub
        Else
            Me.Rewind()
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next

            Exit Sub
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is registered with Query.SetJoins only on first access, so one proxy stays tied to
    ''' the query and join settings made through it add up until cleared.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    Private Sub ValidaDados(objManifestoEletronicoMunicipDescarregamentoInfo As ManifestoEletronicoMunicipDescarregamentoInfo)

        Try
            Call Me.ValidaDadosNotNull(objManifestoEletronicoMunicipDescarregamentoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(Num_memd As Integer)

    End Sub

    Private Sub ValidaDadosNotNull(objManifestoEletronicoMunicipDescarregamentoInfo As ManifestoEletronicoMunicipDescarregamentoInfo)

        Dim MensagemValidaCampos As String = ""

        Try

            If MensagemValidaCampos <> "" Then
                Throw New ExceptionValoresInvalidos("", MensagemValidaCampos)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#Region "DAL methods"

    ''' <summary>
    ''' Acts as add-or-update on the loaded recordset. When rows are loaded, it searches for the
    ''' Info's key and appends a row only if the search ends at EOF; otherwise the writes below go
    ''' to the row FindByPrimaryKey left current. With an empty recordset it always appends.
    ''' Example: with rows 4 and 9 loaded, Info key 9 updates row 9, and Info key 12 adds a new row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objManifestoEletronicoMunicipDescarregamentoInfo As Talledex.UAU.Repositorio.ManifestoEletronicoMunicipDescarregamentoInfo)

        ' Catch and Throw rethrow the same exception unchanged, here and in the DAL methods below.
        ' They add no handling of their own.
        Try
            Me.ValidaDados(objManifestoEletronicoMunicipDescarregamentoInfo)

            If Me.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objManifestoEletronicoMunicipDescarregamentoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Only the three value columns are copied. Num_memd is not assigned, so a new row gets
            ' its key from the identity column.
            Me.EmpresaMe_memd = objManifestoEletronicoMunicipDescarregamentoInfo.EmpresaMe_memd
            Me.NumMe_memd = objManifestoEletronicoMunicipDescarregamentoInfo.NumMe_memd
            Me.NumCid_memd = objManifestoEletronicoMunicipDescarregamentoInfo.NumCid_memd


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The returned key is read from the Info after MyBase.Insert, so it is the new identity only
    ''' if that call writes it into the Info. The insert command itself fetches the key through the
    ''' SCOPE_IDENTITY output parameter.
    ''' </summary>
    Public Function Insert(ByVal objManifestoEletronicoMunicipDescarregamentoInfo As Talledex.UAU.Repositorio.ManifestoEletronicoMunicipDescarregamentoInfo) As Integer

        Try
            Me.ValidaDados(objManifestoEletronicoMunicipDescarregamentoInfo)
            MyBase.Insert(objManifestoEletronicoMunicipDescarregamentoInfo)
            Return objManifestoEletronicoMunicipDescarregamentoInfo.Num_memd

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs ValidaDados, then passes the whole Info to the base Alter. No field copying happens
    ''' here, unlike the AddNew overload.
    ''' </summary>
    Public Sub Alter(ByVal objManifestoEletronicoMunicipDescarregamentoInfo As Talledex.UAU.Repositorio.ManifestoEletronicoMunicipDescarregamentoInfo)

        Try

            Me.ValidaDados(objManifestoEletronicoMunicipDescarregamentoInfo)

            MyBase.Alter(objManifestoEletronicoMunicipDescarregamentoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Wraps the key in a new Info whose other fields keep their defaults, then delegates to the
    ''' Info overload. Both entry points therefore share the database delete and the recordset
    ''' cleanup.
    ''' </summary>
    Public Sub Delete(ByVal Num_memd As Integer)

        Try
            Me.ValidaDELETE(Num_memd)
            Dim objManifestoEletronicoMunicipDescarregamentoInfo As Talledex.UAU.Repositorio.ManifestoEletronicoMunicipDescarregamentoInfo = New Talledex.UAU.Repositorio.ManifestoEletronicoMunicipDescarregamentoInfo()

            objManifestoEletronicoMunicipDescarregamentoInfo.Num_memd = Num_memd

            Me.Delete(objManifestoEletronicoMunicipDescarregamentoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row in the database through MyBase.Delete first. Then, only if rows are loaded,
    ''' it removes the same key from the in-memory recordset so it stops showing the deleted row.
    ''' </summary>
    Public Sub Delete(ByVal objManifestoEletronicoMunicipDescarregamentoInfo As Talledex.UAU.Repositorio.ManifestoEletronicoMunicipDescarregamentoInfo)

        Dim objManifestoEletronicoMunicipDescarregamento As New Talledex.UAU.Repositorio.ManifestoEletronicoMunicipDescarregamento()
        Try
            Me.ValidaDELETE(objManifestoEletronicoMunicipDescarregamentoInfo.Num_memd)

            MyBase.Delete(objManifestoEletronicoMunicipDescarregamentoInfo)

            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                ' restored after the local delete, so callers keep their place in the recordset.
                MyBase.ArmazenarPosicaoEFiltro()

                ' The search uses a separate Info that holds only the key.
                Dim _info As Talledex.UAU.Repositorio.ManifestoEletronicoMunicipDescarregamentoInfo = New Talledex.UAU.Repositorio.ManifestoEletronicoMunicipDescarregamentoInfo()

                _info.Num_memd = objManifestoEletronicoMunicipDescarregamentoInfo.Num_memd

                MyBase.FindByPrimaryKey(_info)

                ' EOF means the key was not among the loaded rows, so nothing local is touched.
                ' Otherwise the current row is deleted, and AcceptChanges is applied to that row
                ' alone.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info, the reverse of the AddNew overload, and reads all
    ''' four columns, the key included.
    ''' </summary>
    Public Function GetInfoData() As Talledex.UAU.Repositorio.ManifestoEletronicoMunicipDescarregamentoInfo

        Dim objManifestoEletronicoMunicipDescarregamentoInfo As New Talledex.UAU.Repositorio.ManifestoEletronicoMunicipDescarregamentoInfo()

        ' With no current row, where one of the flags is set, the returned info keeps its
        ' default zero values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objManifestoEletronicoMunicipDescarregamentoInfo.Num_memd = Me.Num_memd

            objManifestoEletronicoMunicipDescarregamentoInfo.EmpresaMe_memd = Me.EmpresaMe_memd

            objManifestoEletronicoMunicipDescarregamentoInfo.NumMe_memd = Me.NumMe_memd

            objManifestoEletronicoMunicipDescarregamentoInfo.NumCid_memd = Me.NumCid_memd

        End If

        Return objManifestoEletronicoMunicipDescarregamentoInfo

    End Function
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Nothing is cached here: each property calls CriaADODBAParameter on every read. The names
    ''' carry the '@' prefix, which GetInsertCommand and AddJoinCondition strip to get column names.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_memd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_memd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpresaMe_memd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpresaMe_memd", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMe_memd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMe_memd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumCid_memd As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCid_memd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Mirrors the ColumnNames constants as instance properties. It exists because ColumnNames is
    ''' marked ComVisible(False), which keeps its constants from COM callers.
    ''' </summary>
    <ComClass()> _
    Public Class ManifestoEletronicoMunicipDescarregamentoColumnNames

        Public ReadOnly Property Num_memd As String
            Get
                Return _ManifestoEletronicoMunicipDescarregamento.ColumnNames.Num_memd
            End Get
        End Property

        Public ReadOnly Property EmpresaMe_memd As String
            Get
                Return _ManifestoEletronicoMunicipDescarregamento.ColumnNames.EmpresaMe_memd
            End Get
        End Property

        Public ReadOnly Property NumMe_memd As String
            Get
                Return _ManifestoEletronicoMunicipDescarregamento.ColumnNames.NumMe_memd
            End Get
        End Property

        Public ReadOnly Property NumCid_memd As String
            Get
                Return _ManifestoEletronicoMunicipDescarregamento.ColumnNames.NumCid_memd
            End Get
        End Property

    End Class

    ''' <summary>
    ''' These constants name the columns for the properties, the where and aggregate parameters and
    ''' the join conditions. Each must equal its parameter name without the '@'.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Num_memd As String = "Num_memd"
        Public Const EmpresaMe_memd As String = "EmpresaMe_memd"
        Public Const NumMe_memd As String = "NumMe_memd"
        Public Const NumCid_memd As String = "NumCid_memd"
    End Class
#End Region

#Region "MyFields Class"
    Private Class MyFields

        Public Property Num_memd As Field
        Public Property EmpresaMe_memd As Field
        Public Property NumMe_memd As Field
        Public Property NumCid_memd As Field
    End Class
#End Region

#Region "WhereClause"
    ''' <summary>
    ''' Holds the entity and hands out WhereParameter objects that register themselves with the
    ''' entity's Query under QuerySource.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' The tear-off is created once per WhereClause and reused afterwards.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Every read builds a new Equal WhereParameter for the column and adds it to the
            ''' Query, so reading twice adds two conditions. The cached properties on WhereClause
            ''' avoid that.
            ''' </summary>
            Public ReadOnly Property Num_memd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_memd, Parameters.Num_memd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property EmpresaMe_memd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaMe_memd, Parameters.EmpresaMe_memd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMe_memd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMe_memd, Parameters.NumMe_memd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCid_memd() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCid_memd, Parameters.NumCid_memd, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' The tear-off is read only while the cache is empty, so the condition is registered once
        ''' and later reads return the same object.
        ''' </summary>
        Public ReadOnly Property Num_memd() As WhereParameter
            Get
                If _Num_memd_W Is Nothing Then
                    _Num_memd_W = TearOff.Num_memd
                End If
                Return _Num_memd_W
            End Get
        End Property

        Public ReadOnly Property EmpresaMe_memd() As WhereParameter
            Get
                If _EmpresaMe_memd_W Is Nothing Then
                    _EmpresaMe_memd_W = TearOff.EmpresaMe_memd
                End If
                Return _EmpresaMe_memd_W
            End Get
        End Property

        Public ReadOnly Property NumMe_memd() As WhereParameter
            Get
                If _NumMe_memd_W Is Nothing Then
                    _NumMe_memd_W = TearOff.NumMe_memd
                End If
                Return _NumMe_memd_W
            End Get
        End Property

        Public ReadOnly Property NumCid_memd() As WhereParameter
            Get
                If _NumCid_memd_W Is Nothing Then
                    _NumCid_memd_W = TearOff.NumCid_memd
                End If
                Return _NumCid_memd_W
            End Get
        End Property

        Private _Num_memd_W As WhereParameter = Nothing
        Private _EmpresaMe_memd_W As WhereParameter = Nothing
        Private _NumMe_memd_W As WhereParameter = Nothing
        Private _NumCid_memd_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the four caches and flushes the Query's where parameters together. Otherwise
        ''' cached objects could outlive their query entries, and a new access would not register
        ''' again.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_memd_W = Nothing
            _EmpresaMe_memd_W = Nothing
            _NumMe_memd_W = Nothing
            _NumCid_memd_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Follows the same caching pattern as WhereClause, but adds AggregateParameter objects through
    ''' AddAggregateParameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' As with the where tear-off, each read creates and registers a new
            ''' AggregateParameter. No operand is given, unlike the Equal used for where conditions.
            ''' </summary>
            Public ReadOnly Property Num_memd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.Num_memd, Parameters.Num_memd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property EmpresaMe_memd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaMe_memd, Parameters.EmpresaMe_memd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NumMe_memd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumMe_memd, Parameters.NumMe_memd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property

            Public ReadOnly Property NumCid_memd() As AggregateParameter
                Get
                    Dim aggregate As AggregateParameter = New AggregateParameter(ColumnNames.NumCid_memd, Parameters.NumCid_memd)
                    Me._clause._entity.Query.AddAggregateParameter(aggregate)
                    Return aggregate
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Registers the aggregate once, then returns the cached object until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_memd() As AggregateParameter
            Get
                If _Num_memd_W Is Nothing Then
                    _Num_memd_W = TearOff.Num_memd
                End If
                Return _Num_memd_W
            End Get
        End Property

        Public ReadOnly Property EmpresaMe_memd() As AggregateParameter
            Get
                If _EmpresaMe_memd_W Is Nothing Then
                    _EmpresaMe_memd_W = TearOff.EmpresaMe_memd
                End If
                Return _EmpresaMe_memd_W
            End Get
        End Property

        Public ReadOnly Property NumMe_memd() As AggregateParameter
            Get
                If _NumMe_memd_W Is Nothing Then
                    _NumMe_memd_W = TearOff.NumMe_memd
                End If
                Return _NumMe_memd_W
            End Get
        End Property

        Public ReadOnly Property NumCid_memd() As AggregateParameter
            Get
                If _NumCid_memd_W Is Nothing Then
                    _NumCid_memd_W = TearOff.NumCid_memd
                End If
                Return _NumCid_memd_W
            End Get
        End Property

        Private _Num_memd_W As AggregateParameter = Nothing
        Private _EmpresaMe_memd_W As AggregateParameter = Nothing
        Private _NumMe_memd_W As AggregateParameter = Nothing
        Private _NumCid_memd_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the caches and flushes the Query's aggregate parameters, so the next property
        ''' read registers afresh.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Num_memd_W = Nothing
            _EmpresaMe_memd_W = Nothing
            _NumMe_memd_W = Nothing
            _NumCid_memd_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

#End Region

#Region "For Join Clause"
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause around the stored JoinParameter on each lookup, or Nothing when
        ''' the alias is absent, so callers must check for Nothing. The per-column caches of one
        ''' JoinClause are not shared by later lookups, but the conditions themselves live on the
        ''' JoinParameter.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property


    End Class

    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._JoinParameter = JParameter
        End Sub

        Private _TearOffJoinParameter As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _TearOffJoinParameter Is Nothing Then
                    _TearOffJoinParameter = New TearOffJoinParameter(Me._JoinParameter)
                End If

                Return _TearOffJoinParameter
            End Get

        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._JoinParameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._JoinParameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and drops the four cached ones with them. The
        ''' next property read then rebuilds through the tear-off instead of returning a condition
        ''' no longer in the list.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._JoinParameter.JoinConditions.Clear()
            Me._Num_memd_J = Nothing
            Me._EmpresaMe_memd_J = Nothing
            Me._NumMe_memd_J = Nothing
            Me._NumCid_memd_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim JoinCond As JoinCondition
            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" + FromJoinClause._JoinParameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            If Me._JoinParameter.JoinConditions.ContainsKey(ColumnName) Then
                JoinCond = Me._JoinParameter.JoinConditions.Item(ColumnName)
            Else
                ' Unlike the tear-off conditions, this one is created with Nothing, not the table
                ' name, in the last argument.
                JoinCond = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._JoinParameter.AddJoinCondition(JoinCond)
            End If

            Return JoinCond
        End Function

        ''' <summary>
        ''' The condition is cached per JoinClause. The tear-off also looks the column up first, so
        ''' even a fresh JoinClause from JoinsProxy gets back the same stored condition.
        ''' </summary>
        Public ReadOnly Property Num_memd() As JoinCondition
            Get
                If _Num_memd_J Is Nothing Then
                    _Num_memd_J = TearOff.Num_memd
                End If
                Return Me._Num_memd_J
            End Get
        End Property

        Public ReadOnly Property EmpresaMe_memd() As JoinCondition
            Get
                If _EmpresaMe_memd_J Is Nothing Then
                    _EmpresaMe_memd_J = TearOff.EmpresaMe_memd
                End If
                Return Me._EmpresaMe_memd_J
            End Get
        End Property

        Public ReadOnly Property NumMe_memd() As JoinCondition
            Get
                If _NumMe_memd_J Is Nothing Then
                    _NumMe_memd_J = TearOff.NumMe_memd
                End If
                Return Me._NumMe_memd_J
            End Get
        End Property

        Public ReadOnly Property NumCid_memd() As JoinCondition
            Get
                If _NumCid_memd_J Is Nothing Then
                    _NumCid_memd_J = TearOff.NumCid_memd
                End If
                Return Me._NumCid_memd_J
            End Get
        End Property

        Private _Num_memd_J As JoinCondition = Nothing
        Private _EmpresaMe_memd_J As JoinCondition = Nothing
        Private _NumMe_memd_J As JoinCondition = Nothing
        Private _NumCid_memd_J As JoinCondition = Nothing
        Private _JoinParameter As JoinParameter

        <ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The bare column name is looked up before anything is created, so the JoinParameter
            ''' gets at most one condition per column. A new one uses Equal and names this table in
            ''' its last argument.
            ''' </summary>
            Public ReadOnly Property Num_memd() As JoinCondition
                Get
                    Dim JoinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_memd) Then
                        JoinCond = _clause.JoinConditions.Item(ColumnNames.Num_memd)
                    Else
                        JoinCond = New JoinCondition(ColumnNames.Num_memd, Parameters.Num_memd, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoMunicipDescarregamento")
                        _clause.AddJoinCondition(JoinCond)
                    End If
                    Return JoinCond
                End Get
            End Property

            Public ReadOnly Property EmpresaMe_memd() As JoinCondition
                Get
                    Dim JoinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpresaMe_memd) Then
                        JoinCond = _clause.JoinConditions.Item(ColumnNames.EmpresaMe_memd)
                    Else
                        JoinCond = New JoinCondition(ColumnNames.EmpresaMe_memd, Parameters.EmpresaMe_memd, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoMunicipDescarregamento")
                        _clause.AddJoinCondition(JoinCond)
                    End If
                    Return JoinCond
                End Get
            End Property

            Public ReadOnly Property NumMe_memd() As JoinCondition
                Get
                    Dim JoinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumMe_memd) Then
                        JoinCond = _clause.JoinConditions.Item(ColumnNames.NumMe_memd)
                    Else
                        JoinCond = New JoinCondition(ColumnNames.NumMe_memd, Parameters.NumMe_memd, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoMunicipDescarregamento")
                        _clause.AddJoinCondition(JoinCond)
                    End If
                    Return JoinCond
                End Get
            End Property

            Public ReadOnly Property NumCid_memd() As JoinCondition
                Get
                    Dim JoinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCid_memd) Then
                        JoinCond = _clause.JoinConditions.Item(ColumnNames.NumCid_memd)
                    Else
                        JoinCond = New JoinCondition(ColumnNames.NumCid_memd, Parameters.NumCid_memd, "", WhereParameter.Operand.Equal, False, Nothing, "ManifestoEletronicoMunicipDescarregamento")
                        _clause.AddJoinCondition(JoinCond)
                    End If
                    Return JoinCond
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
    End Class

#End Region

End Class
