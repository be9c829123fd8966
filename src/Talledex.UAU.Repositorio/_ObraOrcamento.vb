' Maps one row shape of the ObraOrcamento table onto an ADO recordset-backed entity built on
' SqlClientEntity. Typed and string-typed properties read and write the current row through the
' base GetField/GetX helpers, and the insert, update and delete commands are built here from one
' shared set of parameters. Where, Aggregate and Joins are created lazily and register their
' conditions on the entity's Query object, which the base class turns into SQL. The
' Add/Insert/Alter/Delete overloads take an ObraOrcamentoInfo, validate it, delegate to the base
' class and keep the loaded recordset in step. GetInfoData copies the current row back into an
' info object.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _ObraOrcamento
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holder for the Field references passed to GetField alongside each column name; all five
    ''' properties start as Nothing and the base helper resolves them.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Both clause objects are created on first use by the Where and Aggregate properties and then
    ''' reused, so conditions added through them stay on this entity's Query until reset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Dim _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource is the table name that every SQL string and clause in this class is built from.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "ObraOrcamento"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Passes Nothing as the parameter list because the statement has no placeholders.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim lstParametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The key is composite (company and work code), matching GetPrimaryKeyFields; the identity
    ''' Num_obrOrc is not part of it.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_obrOrc As Short, ByVal Obra_obrOrc As String) As Boolean
        Dim lstParametros As New ListDictionary
        Dim strWhere As String = ""
        lstParametros.Add(Parameters.Empresa_obrOrc, Empresa_obrOrc)
        lstParametros.Add(Parameters.Obra_obrOrc, Obra_obrOrc)
        ' The SQL starts with the parameter declarations built from the list, so the WHERE text
        ' appended later can refer to the declared names.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
        ' strWhere is still empty here, so this line ends at "WHERE "; the key condition is
        ' appended only in the LoadFromSql call below, after strWhere is filled.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' The base class builds the condition from the primary key fields, and it must follow the
        ' declarations added above.
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strSql & strWhere, lstParametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The Static local keeps one ObraOrcamentoColumnNames per entity instance, created on the
    ''' first call and returned on every later call.
    ''' </summary>
    Public Function ColumnNamesCOM() As ObraOrcamentoColumnNames
        Static objColumnNames As ObraOrcamentoColumnNames
        If objColumnNames Is Nothing Then
            objColumnNames = New ObraOrcamentoColumnNames
        End If
        Return objColumnNames
    End Function

    ''' <summary>
    ''' Reads and writes go to the current row of the loaded recordset. The same GetField(fields.X,
    ''' ColumnNames.X) pattern is used by all five typed properties, each with the base getter or
    ''' setter that matches the column type.
    ''' </summary>
    Public Overridable Property Num_obrOrc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_obrOrc, ColumnNames.Num_obrOrc))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_obrOrc, ColumnNames.Num_obrOrc), Value)
        End Set
    End Property

    Public Overridable Property Empresa_obrOrc As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_obrOrc, ColumnNames.Empresa_obrOrc))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_obrOrc, ColumnNames.Empresa_obrOrc), Value)
        End Set
    End Property

    Public Overridable Property Obra_obrOrc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_obrOrc, ColumnNames.Obra_obrOrc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_obrOrc, ColumnNames.Obra_obrOrc), Value)
        End Set
    End Property

    Public Overridable Property ConsumirSaldoListaFatDireto_obrOrc As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ConsumirSaldoListaFatDireto_obrOrc, ColumnNames.ConsumirSaldoListaFatDireto_obrOrc))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ConsumirSaldoListaFatDireto_obrOrc, ColumnNames.ConsumirSaldoListaFatDireto_obrOrc), Value)
        End Set
    End Property

    Public Overridable Property ControlarComprasLFF_obrOrc As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.ControlarComprasLFF_obrOrc, ColumnNames.ControlarComprasLFF_obrOrc))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.ControlarComprasLFF_obrOrc, ColumnNames.ControlarComprasLFF_obrOrc), Value)
        End Set
    End Property

#Region "String Properties"

    ''' <summary>
    ''' String form of the column: a null column reads as String.Empty, and assigning String.Empty
    ''' stores null instead of a number.
    ''' </summary>
    Public Overridable Property s_Num_obrOrc As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_obrOrc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_obrOrc, ColumnNames.Num_obrOrc))
            End If
        End Get
        Set(ByVal Value As String)
            ' Any non-empty text is converted by the base helper and written through the typed
            ' property, so text that is not a number fails there rather than becoming null.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_obrOrc)
            Else
                Me.Num_obrOrc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_obrOrc As String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_obrOrc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_obrOrc, ColumnNames.Empresa_obrOrc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_obrOrc)
            Else
                Me.Empresa_obrOrc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_obrOrc As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_obrOrc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_obrOrc, ColumnNames.Obra_obrOrc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Obra_obrOrc)
            Else
                Me.Obra_obrOrc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ConsumirSaldoListaFatDireto_obrOrc As String
        Get
            If Me.IsColumnNull(ColumnNames.ConsumirSaldoListaFatDireto_obrOrc) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ConsumirSaldoListaFatDireto_obrOrc, ColumnNames.ConsumirSaldoListaFatDireto_obrOrc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ConsumirSaldoListaFatDireto_obrOrc)
            Else
                Me.ConsumirSaldoListaFatDireto_obrOrc = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ControlarComprasLFF_obrOrc As String
        Get
            If Me.IsColumnNull(ColumnNames.ControlarComprasLFF_obrOrc) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.ControlarComprasLFF_obrOrc, ColumnNames.ControlarComprasLFF_obrOrc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ControlarComprasLFF_obrOrc)
            Else
                Me.ControlarComprasLFF_obrOrc = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Created on first read and then reused, so conditions added through it build up on the same
    ''' Query until WhereClauseReset is called.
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
    ''' Same lazy single-instance rule as Where, for aggregate columns.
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
	''' Builds an INSERT that leaves out the identity column and returns the new identity through an
	''' output parameter in the same batch.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New CommandClass()
		Dim cols As New System.Text.StringBuilder
		Dim vals As New System.Text.StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Parameter order matters: the values are positional "?" placeholders, and Num_obrOrc is
		' appended last so that it lines up with the final "?" in the SELECT after the INSERT.
		Me.CreateParameters(cmd)
		' Each Parameters property builds its parameter through CriaADODBAParameter when read, so
		' this comparison uses only the name, "@Num_obrOrc".
		For Each p As Parameter In cmd.Parameters
			If p.Name <> Parameters.Num_obrOrc.Name Then
				cols.Append("[")
				' Stripping "@" turns the parameter name into the column name, which relies on
				' each parameter being named after its column.
				cols.Append(p.Name.Replace("@", ""))
				cols.Append("],")
				vals.Append("?,")
			End If
		Next
		' The command's own Num_obrOrc parameter is looked up by name and switched to output, so
		' SCOPE_IDENTITY is written back into it.
		Dim returnPrimaryKey As Parameter = New ParameterClass()
		returnPrimaryKey = cmd.Parameters(Parameters.Num_obrOrc.Name)
		returnPrimaryKey.Direction = ParameterDirectionEnum.adParamOutput

		' The trailing comma is cut with ToString(0, Length - 1). For example, cols ends as
		' "[Empresa_obrOrc],[Obra_obrOrc],[ConsumirSaldoListaFatDireto_obrOrc],[ControlarComprasLFF_obrOrc]"
		' and vals as "?,?,?,?", followed by "SELECT ? = SCOPE_IDENTITY()".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, cols.ToString(0, cols.Length - 1), vals.ToString(0, vals.Length - 1), "?"})

		Return cmd

	End Function

	''' <summary>
	''' All five parameters are appended, and the base GetSQLUpdate turns that collection into the
	''' UPDATE text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Deletion only needs the two key columns; the other columns are not bound.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim stb As New System.Text.StringBuilder
		Dim cmd As Command = New CommandClass

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_obrOrc)
		cmd.Parameters.Append(Parameters.Obra_obrOrc)

		' The declarations come first, so the key condition from GetWherePrimaryKey can use the
		' declared parameter names.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		With cmd
			.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		End With

		Return cmd
	End Function

	''' <summary>
	''' Shared by the insert and update commands; the insert depends on Num_obrOrc being appended
	''' last.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.Empresa_obrOrc)
		cmd.Parameters.Append(Parameters.Obra_obrOrc)
		cmd.Parameters.Append(Parameters.ConsumirSaldoListaFatDireto_obrOrc)
		cmd.Parameters.Append(Parameters.ControlarComprasLFF_obrOrc)
		cmd.Parameters.Append(Parameters.Num_obrOrc)
	End Sub

	''' <summary>
	''' These names must match the key columns used by LoadByPrimaryKey, FindByPrimaryKey and the
	''' delete command.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"Empresa_obrOrc", "Obra_obrOrc"}
	End Function

	''' <summary>
	''' The insert command leaves this column out and reads it back via SCOPE_IDENTITY.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String
		Return "Num_obrOrc"
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index. For example, Index 2 means Rewind and then two
	''' MoveNext calls, which lands on the third row. An Index of zero or less stays on the first
	''' row. An Index of RowCount or more steps to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		Dim iCount As Integer
		' With an empty recordset, any Index of zero or more takes this branch; the loop from 0 to
		' -2 then runs zero times and the cursor stays at Rewind.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' Runs RowCount - 1 times. For example, with RowCount 3 it calls MoveNext twice, which
			' lands on the last row.
			For iCount = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Exit Sub
		End If
		If Index <= 0 Then
			MyBase.Rewind()
			Exit Sub
		End If
		MyBase.Rewind()
		For iCount = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub

	''' <summary>
	''' The proxy is created once and handed to Query.SetJoins on first read, so joins added through
	''' it take part in this entity's queries.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

    ''' <summary>
    ''' The try block only rethrows, so any validation exception reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objObraOrcamentoInfo As ObraOrcamentoInfo)

        Try

            ValidaDadosNotNull(objObraOrcamentoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_obrOrc As Short, ByVal Obra_obrOrc As String)

    End Sub

    ''' <summary>
    ''' Collects the names of the missing required fields into msg and throws a single exception
    ''' that lists them all.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objObraOrcamentoInfo As ObraOrcamentoInfo)
        Dim msg As String = ""
        Try
            ' Only Nothing counts as missing; an empty string passes. A missing work code gives
            ' msg "Obra_obrOrc,".
            If objObraOrcamentoInfo.Obra_obrOrc Is Nothing Then msg &= "Obra_obrOrc,"

            If msg <> "" Then
                Throw (New ExceptionValoresInvalidos("", msg))
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region "Gerador - Metodos Add/Ins/Alt/Del/Get"

    ''' <summary>
    ''' Works as an in-memory upsert: if a loaded row already has the same key, it is overwritten;
    ''' otherwise a new row is added. Num_obrOrc is never copied, because it comes from the identity
    ''' column.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objObraOrcamentoInfo As ObraOrcamentoInfo)
        Try
            ValidaDados(objObraOrcamentoInfo)

            ' RowCount is an Integer used as a Boolean, so any non-zero count means rows are
            ' loaded and may need searching.
            If MyBase.RowCount Then
                Me.FindByPrimaryKey(objObraOrcamentoInfo)
                ' EOF after the search means no row matched the key, so a new row is appended. If
                ' a row did match, the cursor stays on it and the assignments below change that
                ' row.
                If DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            Empresa_obrOrc = objObraOrcamentoInfo.Empresa_obrOrc
            Obra_obrOrc = objObraOrcamentoInfo.Obra_obrOrc
            ConsumirSaldoListaFatDireto_obrOrc = objObraOrcamentoInfo.ConsumirSaldoListaFatDireto_obrOrc
            ControlarComprasLFF_obrOrc = objObraOrcamentoInfo.ControlarComprasLFF_obrOrc
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns Num_obrOrc as the info object holds it after MyBase.Insert, so the result reflects
    ''' any value the base call stored there.
    ''' </summary>
    Public Function Insert(ByVal objObraOrcamentoInfo As ObraOrcamentoInfo) As Integer
        Try

            ValidaDados(objObraOrcamentoInfo)
            MyBase.Insert(objObraOrcamentoInfo)

            Return objObraOrcamentoInfo.Num_obrOrc

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validates the same way as Insert before the base class applies the change.
    ''' </summary>
    Public Sub Alter(ByVal objObraOrcamentoInfo As ObraOrcamentoInfo)
        Try
            ValidaDados(objObraOrcamentoInfo)
            MyBase.Alter(objObraOrcamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that carries only the two key fields and passes it to the info
    ''' overload, which needs only those to find and delete the row.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_obrOrc As Short, ByVal Obra_obrOrc As String)
        Try
            ValidaDELETE(Empresa_obrOrc, Obra_obrOrc)
            Dim objObraOrcamentoInfo As New ObraOrcamentoInfo
            objObraOrcamentoInfo.Empresa_obrOrc = Empresa_obrOrc
            objObraOrcamentoInfo.Obra_obrOrc = Obra_obrOrc
            Me.Delete(objObraOrcamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes in the database through the base class, then removes the matching row from the
    ''' loaded recordset so the in-memory data agrees with the table.
    ''' </summary>
    Public Sub Delete(ByVal objObraOrcamentoInfo As ObraOrcamentoInfo)
        Dim objObraOrcamento As New ObraOrcamento
        Try
            ValidaDELETE(objObraOrcamentoInfo.Empresa_obrOrc, objObraOrcamentoInfo.Obra_obrOrc)
            MyBase.Delete(objObraOrcamentoInfo)
            If MyBase.RowCount Then
                ' The cursor position and filter are saved first because FindByPrimaryKey moves
                ' the cursor; RestaurarPosicaoFiltro below puts them back.
                ArmazenarPosicaoEFiltro()
                ' A fresh info object with only the key fields is used, so the search matches on
                ' the key alone.
                Dim p As New ObraOrcamentoInfo
                p.Empresa_obrOrc = objObraOrcamentoInfo.Empresa_obrOrc
                p.Obra_obrOrc = objObraOrcamentoInfo.Obra_obrOrc
                Me.FindByPrimaryKey(p)
                If Not DefaultView.EOF Then
                    ' AcceptChanges on the current row keeps this local removal from being sent to
                    ' the database again as a pending change.
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ObraOrcamentoInfo
        Dim objInfo As New ObraOrcamentoInfo
        ' Fields are copied only when there is a current row, that is, when the view is at
        ' neither BOF nor EOF. Otherwise the info object is returned with default values.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then

            objInfo.Num_obrOrc = Me.Num_obrOrc
            objInfo.Empresa_obrOrc = Me.Empresa_obrOrc
            objInfo.Obra_obrOrc = Me.Obra_obrOrc
            objInfo.ConsumirSaldoListaFatDireto_obrOrc = Me.ConsumirSaldoListaFatDireto_obrOrc
            objInfo.ControlarComprasLFF_obrOrc = Me.ControlarComprasLFF_obrOrc
        End If
        Return objInfo
    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Factory for the ADO parameters: each read builds a parameter whose name is "@" plus the
    ''' column name, with its SQL type and size.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Num_obrOrc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_obrOrc", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Empresa_obrOrc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_obrOrc", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_obrOrc() As Parameter
            Get
                ' Size 5 is the declared VarChar length for the work code; the other parameters
                ' pass size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_obrOrc", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ConsumirSaldoListaFatDireto_obrOrc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ConsumirSaldoListaFatDireto_obrOrc", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ControlarComprasLFF_obrOrc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ControlarComprasLFF_obrOrc", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' Gives the same column names as instance properties on a ComClass type. ColumnNamesCOM hands
    ''' out one instance of it per entity.
    ''' </summary>
    <ComClass()> _
    Public Class ObraOrcamentoColumnNames

        Public ReadOnly Property Num_obrOrc() As String
            Get
                Return "Num_obrOrc"
            End Get
        End Property

        Public ReadOnly Property Empresa_obrOrc() As String
            Get
                Return "Empresa_obrOrc"
            End Get
        End Property

        Public ReadOnly Property Obra_obrOrc() As String
            Get
                Return "Obra_obrOrc"
            End Get
        End Property

        Public ReadOnly Property ConsumirSaldoListaFatDireto_obrOrc() As String
            Get
                Return "ConsumirSaldoListaFatDireto_obrOrc"
            End Get
        End Property

        Public ReadOnly Property ControlarComprasLFF_obrOrc() As String
            Get
                Return "ControlarComprasLFF_obrOrc"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time constants used by the property accessors, the null checks and the where and
    ''' aggregate builders.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const Num_obrOrc As String = "Num_obrOrc"
        Public Const Empresa_obrOrc As String = "Empresa_obrOrc"
        Public Const Obra_obrOrc As String = "Obra_obrOrc"
        Public Const ConsumirSaldoListaFatDireto_obrOrc As String = "ConsumirSaldoListaFatDireto_obrOrc"
        Public Const ControlarComprasLFF_obrOrc As String = "ControlarComprasLFF_obrOrc"
    End Class
#End Region

	''' <summary>
	''' Private so that only this entity's property accessors pass these Field slots to GetField.
	''' </summary>
	Private Class MyFields
		Public Property Num_obrOrc As Field
		Public Property Empresa_obrOrc As Field
		Public Property Obra_obrOrc As Field
		Public Property ConsumirSaldoListaFatDireto_obrOrc As Field
		Public Property ControlarComprasLFF_obrOrc As Field
	End Class

#Region "Where Clause"
    ''' <summary>
    ''' Each column property is cached: the first read adds an equality condition to the entity's
    ''' Query, and later reads return that same WhereParameter. Use TearOff to add a second
    ''' condition on the same column.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "TearOff's"
		''' <summary>
		''' Each property read here creates and registers a new WhereParameter. For example, reading
		''' Obra_obrOrc twice adds two conditions on that column, while the cached property on
		''' WhereClause adds only one.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_obrOrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_obrOrc, Parameters.Num_obrOrc, WhereParameter.Operand.Equal)
					' The condition is registered under the entity's QuerySource, so it applies to
					' this table's columns when joins are present.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_obrOrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_obrOrc, Parameters.Empresa_obrOrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_obrOrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_obrOrc, Parameters.Obra_obrOrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConsumirSaldoListaFatDireto_obrOrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ConsumirSaldoListaFatDireto_obrOrc, Parameters.ConsumirSaldoListaFatDireto_obrOrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ControlarComprasLFF_obrOrc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ControlarComprasLFF_obrOrc, Parameters.ControlarComprasLFF_obrOrc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
#End Region

		Public ReadOnly Property Num_obrOrc() As WhereParameter
			Get
				If _Num_obrOrc_W Is Nothing Then
					_Num_obrOrc_W = TearOff.Num_obrOrc
				End If
				Return _Num_obrOrc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_obrOrc() As WhereParameter
			Get
				If _Empresa_obrOrc_W Is Nothing Then
					_Empresa_obrOrc_W = TearOff.Empresa_obrOrc
				End If
				Return _Empresa_obrOrc_W
			End Get
		End Property

		Public ReadOnly Property Obra_obrOrc() As WhereParameter
			Get
				If _Obra_obrOrc_W Is Nothing Then
					_Obra_obrOrc_W = TearOff.Obra_obrOrc
				End If
				Return _Obra_obrOrc_W
			End Get
		End Property

		Public ReadOnly Property ConsumirSaldoListaFatDireto_obrOrc() As WhereParameter
			Get
				If _ConsumirSaldoListaFatDireto_obrOrc_W Is Nothing Then
					_ConsumirSaldoListaFatDireto_obrOrc_W = TearOff.ConsumirSaldoListaFatDireto_obrOrc
				End If
				Return _ConsumirSaldoListaFatDireto_obrOrc_W
			End Get
		End Property

		Public ReadOnly Property ControlarComprasLFF_obrOrc() As WhereParameter
			Get
				If _ControlarComprasLFF_obrOrc_W Is Nothing Then
					_ControlarComprasLFF_obrOrc_W = TearOff.ControlarComprasLFF_obrOrc
				End If
				Return _ControlarComprasLFF_obrOrc_W
			End Get
		End Property

		Private _Num_obrOrc_W As WhereParameter = Nothing
		Private _Empresa_obrOrc_W As WhereParameter = Nothing
		Private _Obra_obrOrc_W As WhereParameter = Nothing
		Private _ConsumirSaldoListaFatDireto_obrOrc_W As WhereParameter = Nothing
		Private _ControlarComprasLFF_obrOrc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query's where list together. If only one
		''' were cleared, a cached property would return a parameter that is no longer in the query,
		''' or the query would keep conditions the cache no longer tracks.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_obrOrc_W = Nothing
			_Empresa_obrOrc_W = Nothing
			_Obra_obrOrc_W = Nothing
			_ConsumirSaldoListaFatDireto_obrOrc_W = Nothing
			_ControlarComprasLFF_obrOrc_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter = Nothing
		''' <summary>
		''' Created once per WhereClause and bound to it, so all tear-off reads register on the same
		''' entity.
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
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Mirrors WhereClause for aggregate columns: the cached properties add one AggregateParameter
    ''' per column on first read, and TearOff adds a new one on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_obrOrc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_obrOrc, Parameters.Num_obrOrc)
					' Unlike the where tear-off, no QuerySource is passed when the aggregate is
					' registered.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_obrOrc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_obrOrc, Parameters.Empresa_obrOrc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_obrOrc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_obrOrc, Parameters.Obra_obrOrc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ConsumirSaldoListaFatDireto_obrOrc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ConsumirSaldoListaFatDireto_obrOrc, Parameters.ConsumirSaldoListaFatDireto_obrOrc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ControlarComprasLFF_obrOrc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ControlarComprasLFF_obrOrc, Parameters.ControlarComprasLFF_obrOrc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
#End Region

		Public ReadOnly Property Num_obrOrc() As AggregateParameter
			Get
				If _Num_obrOrc_W Is Nothing Then
					_Num_obrOrc_W = TearOff.Num_obrOrc
				End If
				Return _Num_obrOrc_W
			End Get
		End Property

		Public ReadOnly Property Empresa_obrOrc() As AggregateParameter
			Get
				If _Empresa_obrOrc_W Is Nothing Then
					_Empresa_obrOrc_W = TearOff.Empresa_obrOrc
				End If
				Return _Empresa_obrOrc_W
			End Get
		End Property

		Public ReadOnly Property Obra_obrOrc() As AggregateParameter
			Get
				If _Obra_obrOrc_W Is Nothing Then
					_Obra_obrOrc_W = TearOff.Obra_obrOrc
				End If
				Return _Obra_obrOrc_W
			End Get
		End Property

		Public ReadOnly Property ConsumirSaldoListaFatDireto_obrOrc() As AggregateParameter
			Get
				If _ConsumirSaldoListaFatDireto_obrOrc_W Is Nothing Then
					_ConsumirSaldoListaFatDireto_obrOrc_W = TearOff.ConsumirSaldoListaFatDireto_obrOrc
				End If
				Return _ConsumirSaldoListaFatDireto_obrOrc_W
			End Get
		End Property

		Public ReadOnly Property ControlarComprasLFF_obrOrc() As AggregateParameter
			Get
				If _ControlarComprasLFF_obrOrc_W Is Nothing Then
					_ControlarComprasLFF_obrOrc_W = TearOff.ControlarComprasLFF_obrOrc
				End If
				Return _ControlarComprasLFF_obrOrc_W
			End Get
		End Property

		Private _Num_obrOrc_W As AggregateParameter = Nothing
		Private _Empresa_obrOrc_W As AggregateParameter = Nothing
		Private _Obra_obrOrc_W As AggregateParameter = Nothing
		Private _ConsumirSaldoListaFatDireto_obrOrc_W As AggregateParameter = Nothing
		Private _ControlarComprasLFF_obrOrc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the Query's aggregate list, for the same reason
		''' as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Num_obrOrc_W = Nothing
			_Empresa_obrOrc_W = Nothing
			_Obra_obrOrc_W = Nothing
			_ConsumirSaldoListaFatDireto_obrOrc_W = Nothing
			_ControlarComprasLFF_obrOrc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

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

	End Class
#End Region

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter and exposes this table's columns as join conditions, each keyed by
	''' column name in the parameter's JoinConditions dictionary.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the where tear-off, these properties look up the column name first and create a
		''' condition only if none exists, so repeated reads return the same JoinCondition.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_obrOrc() As JoinCondition
				Get

					Dim where As JoinCondition
					If Not Me._clause.JoinConditions.ContainsKey("Num_obrOrc") Then
						' New conditions use an equality operand and name "ObraOrcamento" as the
						' table the column belongs to.
						Dim p As JoinCondition = New JoinCondition("Num_obrOrc", Parameters.Num_obrOrc, "", WhereParameter.Operand.Equal, False, Nothing, "ObraOrcamento")
						Me._clause.AddJoinCondition(p)
						where = p
					Else
						where = Me._clause.JoinConditions("Num_obrOrc")
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property Empresa_obrOrc() As JoinCondition
				Get

					Dim where As JoinCondition
					If Not Me._clause.JoinConditions.ContainsKey("Empresa_obrOrc") Then
						Dim p As JoinCondition = New JoinCondition("Empresa_obrOrc", Parameters.Empresa_obrOrc, "", WhereParameter.Operand.Equal, False, Nothing, "ObraOrcamento")
						Me._clause.AddJoinCondition(p)
						where = p
					Else
						where = Me._clause.JoinConditions("Empresa_obrOrc")
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property Obra_obrOrc() As JoinCondition
				Get

					Dim where As JoinCondition
					If Not Me._clause.JoinConditions.ContainsKey("Obra_obrOrc") Then
						Dim p As JoinCondition = New JoinCondition("Obra_obrOrc", Parameters.Obra_obrOrc, "", WhereParameter.Operand.Equal, False, Nothing, "ObraOrcamento")
						Me._clause.AddJoinCondition(p)
						where = p
					Else
						where = Me._clause.JoinConditions("Obra_obrOrc")
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property ConsumirSaldoListaFatDireto_obrOrc() As JoinCondition
				Get

					Dim where As JoinCondition
					If Not Me._clause.JoinConditions.ContainsKey("ConsumirSaldoListaFatDireto_obrOrc") Then
						Dim p As JoinCondition = New JoinCondition("ConsumirSaldoListaFatDireto_obrOrc", Parameters.ConsumirSaldoListaFatDireto_obrOrc, "", WhereParameter.Operand.Equal, False, Nothing, "ObraOrcamento")
						Me._clause.AddJoinCondition(p)
						where = p
					Else
						where = Me._clause.JoinConditions("ConsumirSaldoListaFatDireto_obrOrc")
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property ControlarComprasLFF_obrOrc() As JoinCondition
				Get

					Dim where As JoinCondition
					If Not Me._clause.JoinConditions.ContainsKey("ControlarComprasLFF_obrOrc") Then
						Dim p As JoinCondition = New JoinCondition("ControlarComprasLFF_obrOrc", Parameters.ControlarComprasLFF_obrOrc, "", WhereParameter.Operand.Equal, False, Nothing, "ObraOrcamento")
						Me._clause.AddJoinCondition(p)
						where = p
					Else
						where = Me._clause.JoinConditions("ControlarComprasLFF_obrOrc")
					End If
					Return where
				End Get
			End Property

			Private _clause As JoinParameter

		End Class
#End Region

		''' <summary>
		''' JoinsProxy builds a new JoinClause on every lookup, so the cached _J fields below belong
		''' to one wrapper; the dictionary in the shared JoinParameter is what keeps conditions from
		''' being added twice.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As JoinClause.TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New JoinClause.TearOffJoinParameter(_joinparameter)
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
		''' The cached fields are cleared together with the dictionary so that none of them points
		''' at a removed condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_obrOrc_J = Nothing
			_Empresa_obrOrc_J = Nothing
			_Obra_obrOrc_J = Nothing
			_ConsumirSaldoListaFatDireto_obrOrc_J = Nothing
			_ControlarComprasLFF_obrOrc_J = Nothing
		End Sub

		''' <summary>
		''' Returns the existing condition when its key is already present, otherwise adds a new one
		''' with the given operand. The operand has no effect when the key already exists.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim result As JoinCondition
			' Without a source clause the key is the bare column name, the same key the tear-off
			' properties use, so both paths can find the same condition.
			If FromJoinClause Is Nothing = True Then
				Dim colname As String = ColumnParameter.Name.Replace("@", "")

				If _joinparameter.JoinConditions.ContainsKey(colname) = True Then
					result = CType(_joinparameter.JoinConditions(colname), JoinCondition)
				Else
					result = New JoinCondition(colname, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(result)
				End If
			Else
				' With a source clause the key is qualified by that join's alias. For example,
				' alias A and parameter "@Obra_obrOrc" give "[A].[Obra_obrOrc]", which is kept
				' apart from a bare "Obra_obrOrc" entry.
				Dim colname As String = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"

				If _joinparameter.JoinConditions.ContainsKey(colname) = True Then
					result = CType(_joinparameter.JoinConditions(colname), JoinCondition)
				Else
					result = New JoinCondition(colname, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(result)
				End If
			End If
			Return result
		End Function

		''' <summary>
		''' Cached per JoinClause wrapper; the first read goes through TearOff, which reuses any
		''' condition already stored under the same key.
		''' </summary>
		Public ReadOnly Property Num_obrOrc() As JoinCondition
			Get
				If _Num_obrOrc_J Is Nothing Then
					_Num_obrOrc_J = TearOff.Num_obrOrc
				End If
				Return _Num_obrOrc_J
			End Get
		End Property
		Public ReadOnly Property Empresa_obrOrc() As JoinCondition
			Get
				If _Empresa_obrOrc_J Is Nothing Then
					_Empresa_obrOrc_J = TearOff.Empresa_obrOrc
				End If
				Return _Empresa_obrOrc_J
			End Get
		End Property
		Public ReadOnly Property Obra_obrOrc() As JoinCondition
			Get
				If _Obra_obrOrc_J Is Nothing Then
					_Obra_obrOrc_J = TearOff.Obra_obrOrc
				End If
				Return _Obra_obrOrc_J
			End Get
		End Property
		Public ReadOnly Property ConsumirSaldoListaFatDireto_obrOrc() As JoinCondition
			Get
				If _ConsumirSaldoListaFatDireto_obrOrc_J Is Nothing Then
					_ConsumirSaldoListaFatDireto_obrOrc_J = TearOff.ConsumirSaldoListaFatDireto_obrOrc
				End If
				Return _ConsumirSaldoListaFatDireto_obrOrc_J
			End Get
		End Property
		Public ReadOnly Property ControlarComprasLFF_obrOrc() As JoinCondition
			Get
				If _ControlarComprasLFF_obrOrc_J Is Nothing Then
					_ControlarComprasLFF_obrOrc_J = TearOff.ControlarComprasLFF_obrOrc
				End If
				Return _ControlarComprasLFF_obrOrc_J
			End Get
		End Property

		Private _joinparameter As JoinParameter
		Private _Num_obrOrc_J As JoinCondition = Nothing
		Private _Empresa_obrOrc_J As JoinCondition = Nothing
		Private _Obra_obrOrc_J As JoinCondition = Nothing
		Private _ConsumirSaldoListaFatDireto_obrOrc_J As JoinCondition = Nothing
		Private _ControlarComprasLFF_obrOrc_J As JoinCondition = Nothing

		' -- TearOff --
		Private _tearOff As JoinClause.TearOffJoinParameter = Nothing

	End Class
#End Region

#Region "Joins Proxy"
	''' <summary>
	''' The join list that Joins hands to Query.SetJoins. Lookups by alias return JoinClause
	''' wrappers around the stored JoinParameter.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper is returned on each lookup, and an unknown alias gives
					' Nothing, so callers must check the result before using it.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property

	End Class
#End Region

End Class
