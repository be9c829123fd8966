' Maps the NovidadesVersaoUsuario table onto an ADO-style rowset entity built on SqlClientEntity;
' its key is module, task number and version. Typed and string properties read and write the
' columns of the current row. The Load methods fill the rowset with parameterized SELECTs, and the
' Get*Command overrides supply the INSERT, UPDATE and DELETE text that the base class runs. The
' info-based AddNew, Insert, Alter and Delete methods validate a NovidadesVersaoUsuarioInfo before
' delegating to the base, and GetInfoData copies the current row back out. The nested Where,
' Aggregate and Join clause classes register conditions on the entity's shared Query, caching one
' parameter per column until they are reset.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL

''' <summary>
''' Declared MustInherit, so the entity is only created through a derived class; everything below
''' works on the rowset and Query inherited from SqlClientEntity.
''' </summary>
Public MustInherit Class _NovidadesVersaoUsuario
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one Field per column, which every typed property passes to GetField together with the
    ''' column name.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Created lazily by the Where property and kept for the life of the entity, so every where
    ''' condition goes through one clause object.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created lazily by the Aggregate property and kept for the life of the entity, like the where
    ''' clause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

#Region "Where Clause"

    ''' <summary>
    ''' QuerySource names the table in every SQL string built here: LoadAll, LoadByPrimaryKey and
    ''' the insert, update and delete commands.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "NovidadesVersaoUsuario"
    End Sub

    ''' <summary>
    ''' The parameterless add delegates unchanged; the Info overload below decides between adding a
    ''' row and overwriting a found one.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' carrega todos os dados da NovidadesVersaoUsuario.
    ''' </summary>
    ''' <returns>boolean</returns>
    Public Function LoadAll() As Boolean
        ' No parameters are needed, so a null list is passed; the table name is not bracketed
        ' here, unlike in the other statements.
        Dim emptyList As ListDictionary = Nothing
        Return MyBase.LoadFromSql(("SELECT * FROM " + Me.QuerySource), emptyList)
    End Function

    ''' <summary>
    ''' carrega o objeto NovidadesVersaoUsuario pela chave primária.
    ''' </summary>
    ''' <returns>boolean</returns>
    Public Overridable Function LoadByPrimaryKey(ByVal Modulo_nvu As String, ByVal NumTarefa_nvu As Integer, ByVal Versao_nvu As String) As Boolean
        ' The dictionary keys are the Parameter objects from the Parameters class, and the values
        ' are the caller's key values.
        Dim listaParametros As ListDictionary = New ListDictionary
        Dim wherePrimaryKey As String = ""
        listaParametros.Add(_NovidadesVersaoUsuario.Parameters.Modulo_nvu, Modulo_nvu)
        listaParametros.Add(_NovidadesVersaoUsuario.Parameters.Versao_nvu, Versao_nvu)
        listaParametros.Add(_NovidadesVersaoUsuario.Parameters.NumTarefa_nvu, NumTarefa_nvu)
        ' The declaration text built from the parameter list goes ahead of the SELECT in the same
        ' batch.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' wherePrimaryKey is still empty here, so this text ends in " WHERE " and the key
        ' condition is appended only at the return.
        sql = (sql + ("SELECT * FROM [" _
                    + (Me.QuerySource + ("] WHERE " + wherePrimaryKey))))
        ' Must stay after the concatenation above; moved earlier, it would put the key condition
        ' into the statement twice.
        wherePrimaryKey = MyBase.GetWherePrimaryKey
        Return MyBase.LoadFromSql(sql + wherePrimaryKey, listaParametros)
    End Function


    ''' <summary>
    ''' Cached instance of the COM-visible column-name class, created on the first call of
    ''' ColumnNamesCOM.
    ''' </summary>
    Private aWC As NovidadesVersaoUsuarioColumnNames

    ''' <summary>
    ''' Gives COM callers the column names as instance properties, because the ColumnNames constants
    ''' are marked not visible to COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As NovidadesVersaoUsuarioColumnNames
        If aWC Is Nothing Then
            aWC = New NovidadesVersaoUsuarioColumnNames()
        End If
        Return aWC
    End Function
    ''' <summary>
    ''' Descrição: Informe qual módulo a tarefa pertence.
    ''' MaxLength: 50
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    Public Overridable Property Modulo_nvu() As String
        Get
            ' Reads through the base GetField, passing both the Field for this column and its
            ' name; how a null column converts is left to GetString.
            Return Me.GetString(Me.GetField(fields.Modulo_nvu, ColumnNames.Modulo_nvu))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(fields.Modulo_nvu, ColumnNames.Modulo_nvu), value)
        End Set
    End Property
    ''' <summary>
    ''' Descrição: Informe qual versão/release está a tarefa.
    ''' MaxLength: 15
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    Public Overridable Property Versao_nvu() As String
        Get
            Return Me.GetString(Me.GetField(fields.Versao_nvu, ColumnNames.Versao_nvu))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(fields.Versao_nvu, ColumnNames.Versao_nvu), value)
        End Set
    End Property
    ''' <summary>
    ''' Descrição: O número informado aqui, identifica a tarefa.
    ''' Chave primária
    ''' </summary>
    ''' <value>Integer</value>
    ''' <returns>Integer</returns>
    Public Overridable Property NumTarefa_nvu() As Integer
        Get
            ' The task number is an integer part of the composite key, read and written through
            ' the integer helpers of the base class.
            Return Me.GetInteger(Me.GetField(fields.NumTarefa_nvu, ColumnNames.NumTarefa_nvu))
        End Get
        Set(ByVal value As Integer)
            Me.SetInteger(Me.GetField(fields.NumTarefa_nvu, ColumnNames.NumTarefa_nvu), value)
        End Set
    End Property
    ''' <summary>
    ''' Descrição: Login do usuário que executou algum processo de atualização dos dados.
    ''' MaxLength: 8
    ''' </summary>
    ''' <value>String</value>
    ''' <returns>String</returns>
    Public Overridable Property Usuario_nvu() As String
        Get
            Return Me.GetString(Me.GetField(fields.Usuario_nvu, ColumnNames.Usuario_nvu))
        End Get
        Set(ByVal value As String)
            Me.SetString(Me.GetField(fields.Usuario_nvu, ColumnNames.Usuario_nvu), value)
        End Set
    End Property
    ''' <summary>
    ''' Descrição: Informa se a versão foi incluída pelo cadastro de distribuição (0) ou
    ''' direto nas atualizações, quando select da versão for Nova (1)
    ''' </summary>
    ''' <value>Byte</value>
    ''' <returns>Byte</returns>
    Public Overridable Property Origem_nvu() As Byte
        Get
            ' Held as a Byte and sent as a tinyint parameter, so only values from 0 to 255 can be
            ' assigned.
            Return Me.GetByte(Me.GetField(fields.Origem_nvu, ColumnNames.Origem_nvu))
        End Get
        Set(ByVal value As Byte)
            Me.SetByte(Me.GetField(fields.Origem_nvu, ColumnNames.Origem_nvu), value)
        End Set
    End Property


#Region "String Property Convenience Methods"

    Public Overridable Property s_Modulo_nvu() As String
        Get
            ' A null column comes back as String.Empty without the field being read.
            If Me.IsColumnNull(ColumnNames.Modulo_nvu) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Modulo_nvu, ColumnNames.Modulo_nvu))
            End If
        End Get
        Set(ByVal value As String)
            ' In Visual Basic, a Nothing string compares equal to String.Empty, so assigning
            ' either one sets the column to null.
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.Modulo_nvu)
            Else
                Me.Modulo_nvu = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Versao_nvu() As String
        Get
            If Me.IsColumnNull(ColumnNames.Versao_nvu) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Versao_nvu, ColumnNames.Versao_nvu))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.Versao_nvu)
            Else
                Me.Versao_nvu = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumTarefa_nvu() As String
        Get
            If Me.IsColumnNull(ColumnNames.NumTarefa_nvu) Then
                Return String.Empty
            Else
                ' GetIntegerAsString turns the stored integer into text.
                Return Me.GetIntegerAsString(Me.GetField(fields.NumTarefa_nvu, ColumnNames.NumTarefa_nvu))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.NumTarefa_nvu)
            Else
                ' Text such as "42" is converted by SetIntegerAsString and then stored through the
                ' typed NumTarefa_nvu setter; what happens with non-numeric text depends on that
                ' base helper.
                Me.NumTarefa_nvu = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Usuario_nvu() As String
        Get
            If Me.IsColumnNull(ColumnNames.Usuario_nvu) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.Usuario_nvu, ColumnNames.Usuario_nvu))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.Usuario_nvu)
            Else
                Me.Usuario_nvu = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Origem_nvu() As String
        Get
            ' As with the other string wrappers, null reads as empty and an empty or Nothing value
            ' writes null.
            If Me.IsColumnNull(ColumnNames.Origem_nvu) Then
                Return String.Empty
            Else
                Return Me.GetByteAsString(Me.GetField(fields.Origem_nvu, ColumnNames.Origem_nvu))
            End If
        End Get
        Set(ByVal value As String)
            If (String.Empty = value) Then
                Me.SetColumnNull(ColumnNames.Origem_nvu)
            Else
                ' SetByteAsString converts the text to a Byte, and the value is then stored
                ' through the typed Origem_nvu setter.
                Me.Origem_nvu = Me.SetByteAsString(value)
            End If
        End Set
    End Property


#End Region  'String Property Convenience Methods

#End Region  'Where Clause

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created once per entity and reused, so every condition added through Where lands on the same
    ''' Query.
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
    ''' Created once per entity and reused, like Where, so all aggregate parameters go to the same
    ''' Query.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region  'Aggregate Clause

#Region "Fields Method"

    ''' <summary>
    ''' Builds a positional INSERT from the parameters that CreateParameters appends, so the column
    ''' list and the ? markers have the same count and order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        Dim p, v As New Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        Dim param As UAUADODB.Parameter
        ' Stripping the @ turns each parameter name into its column name; for example, @Modulo_nvu
        ' becomes [Modulo_nvu].
        For Each param In cmd.Parameters
            p.Append("[")
            p.Append(param.Name.Replace("@", ""))
            p.Append("],")

            v.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma, giving INSERT INTO
        ' [NovidadesVersaoUsuario]
        ' ([Modulo_nvu],[Versao_nvu],[NumTarefa_nvu],[Usuario_nvu],[Origem_nvu]) VALUES
        ' (?,?,?,?,?); an empty parameter list would make the length -1 and fail.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, p.ToString(0, p.Length - 1), v.ToString(0, v.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' All five columns are appended as parameters, and the statement text comes from the base
    ''' GetSQLUpdate, built from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key columns become parameters here, in the order module, version, task
    ''' number.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim wherePrimaryKey As New Text.StringBuilder
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Modulo_nvu)
        cmd.Parameters.Append(Parameters.Versao_nvu)
        cmd.Parameters.Append(Parameters.NumTarefa_nvu)

        ' The command text starts with the declaration text built from these parameters, and the
        ' DELETE is appended after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' This order fixes the order of the INSERT columns and ? markers, so a new column needs an
    ''' entry here and in the Parameters class together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(Parameters.Modulo_nvu)
        cmd.Parameters.Append(Parameters.Versao_nvu)
        cmd.Parameters.Append(Parameters.NumTarefa_nvu)
        cmd.Parameters.Append(Parameters.Usuario_nvu)
        cmd.Parameters.Append(Parameters.Origem_nvu)
    End Sub

    ''' <summary>
    ''' Names the three columns of the composite key: module and version are strings, and the task
    ''' number is an integer.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.Modulo_nvu, ColumnNames.NumTarefa_nvu, ColumnNames.Versao_nvu}
    End Function

    ''' <summary>
    ''' Repositions the cursor by rewinding and then moving forward, so every call costs Index steps
    ''' from the first row. With RowCount = 3 and Index = 5, it moves 2 times and ends on the last
    ''' row. With Index = 2, it moves twice and lands on the third row. Zero or a negative Index
    ''' leaves the cursor on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With an empty rowset, any Index takes this branch: it rewinds and skips the loop,
        ' because 0 To -2 runs no passes.
        If (Index >= Me.RowCount) Then
            Me.Rewind()
            For i As Integer = 0 To (Me.RowCount - 2)
                Me.MoveNext()
            Next
        Else
            If (Index <= 0) Then
                Me.Rewind()
            Else
                Me.Rewind()
                For i As Integer = 0 To (Index - 1)
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

#End Region  'Fields Method

#Region "Joins/Results Method"

    ''' <summary>
    ''' Created and handed to Query.SetJoins on first use, so later reads return the list that is
    ''' already registered.
    ''' </summary>
    Dim _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' Registration happens only here, together with creation, so the Query is given
                ' the join list once.
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#End Region  'Joins/Results Method


#Region "Consistência"

    ''' <summary>
    ''' Only the not-null check runs; Throw in the catch rethrows the same exception with its stack
    ''' trace kept.
    ''' </summary>
    Private Sub ValidaDados(ByVal objNovidadesVersaoUsuarioInfo As NovidadesVersaoUsuarioInfo)
        Try
            'Consistência dos campos que não permitem valores nulos
            ValidaDadosNotNull(objNovidadesVersaoUsuarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Called by both Delete overloads before anything is removed.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Modulo_nvu As String, ByVal NumTarefa_nvu As Integer, ByVal Versao_nvu As String)

    End Sub

    ''' <summary>
    ''' Only Nothing counts as missing, so an empty string passes; the task number and origin fields
    ''' are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objNovidadesVersaoUsuarioInfo As NovidadesVersaoUsuarioInfo)
        Dim ListaNull As String = ""
        Try

            ' Each missing field adds its name and a comma; for example, Modulo_nvu and
            ' Usuario_nvu both Nothing give "Modulo_nvu,Usuario_nvu,", trailing comma included.
            If objNovidadesVersaoUsuarioInfo.Modulo_nvu Is Nothing Then
                ListaNull &= ColumnNames.Modulo_nvu & ","
            End If
            If objNovidadesVersaoUsuarioInfo.Versao_nvu Is Nothing Then
                ListaNull &= ColumnNames.Versao_nvu & ","
            End If
            If objNovidadesVersaoUsuarioInfo.Usuario_nvu Is Nothing Then
                ListaNull &= ColumnNames.Usuario_nvu & ","
            End If

            If ListaNull <> "" Then
                ' All missing columns are reported in one exception instead of stopping at the
                ' first.
                Throw New ExceptionValoresInvalidos("", ListaNull)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Métodos de modificadores de dados"

    ''' <summary>
    ''' Este método adiciona ou altera um registro de NovidadesVersaoUsuario usando uma classe NovidadesVersaoUsuarioInfo.
    ''' </summary>
    ''' <param name="objNovidadesVersaoUsuarioInfo">Referência a classe NovidadesVersaoUsuarioInfo.</param>
    Public Overloads Sub AddNew(ByVal objNovidadesVersaoUsuarioInfo As NovidadesVersaoUsuarioInfo)
        Try
            ValidaDados(objNovidadesVersaoUsuarioInfo)
            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' Searches the loaded rows for the info's key; EOF afterwards means no match, so a
                ' row is added, otherwise the matching row stays current and is overwritten below.
                MyBase.FindByPrimaryKey(objNovidadesVersaoUsuarioInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If

            ' These assignments land on whichever row is current, new or found, which makes the
            ' method an add-or-update of the in-memory rowset.
            Me.Modulo_nvu = objNovidadesVersaoUsuarioInfo.Modulo_nvu
            Me.Versao_nvu = objNovidadesVersaoUsuarioInfo.Versao_nvu
            Me.NumTarefa_nvu = objNovidadesVersaoUsuarioInfo.NumTarefa_nvu
            Me.Usuario_nvu = objNovidadesVersaoUsuarioInfo.Usuario_nvu
            Me.Origem_nvu = objNovidadesVersaoUsuarioInfo.Origem_nvu
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Este método adiciona um registro de NovidadesVersaoUsuario usando uma classe NovidadesVersaoUsuarioInfo.
    ''' </summary>
    ''' <param name="objNovidadesVersaoUsuarioInfo">Referência a classe NovidadesVersaoUsuarioInfo.</param>
    Public Sub Insert(ByVal objNovidadesVersaoUsuarioInfo As NovidadesVersaoUsuarioInfo)
        Try
            ' Validation runs before the base insert, so a Nothing module, version or user stops
            ' it with ExceptionValoresInvalidos.
            ValidaDados(objNovidadesVersaoUsuarioInfo)
            MyBase.Insert(objNovidadesVersaoUsuarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Este método altera um registro de NovidadesVersaoUsuario usando uma classe NovidadesVersaoUsuarioInfo.
    ''' </summary>
    ''' <param name="objNovidadesVersaoUsuarioInfo">Referência a classe NovidadesVersaoUsuarioInfo.</param>
    Public Sub Alter(ByVal objNovidadesVersaoUsuarioInfo As NovidadesVersaoUsuarioInfo)
        Try
            ' The same not-null validation as Insert runs before the base Alter is reached.
            ValidaDados(objNovidadesVersaoUsuarioInfo)
            MyBase.Alter(objNovidadesVersaoUsuarioInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Este método deleta um registro de NovidadesVersaoUsuario usando as chaves primárias do mesmo.
    ''' </summary>
    ''' <param name="Modulo_nvu">Parâmetro de chave. Descrição: Informe qual módulo a tarefa pertence.</param>
    ''' <param name="NumTarefa_nvu">Parâmetro de chave. Descrição: O número informado aqui, identifica a tarefa.</param>
    ''' <param name="Versao_nvu">Parâmetro de chave. Descrição: Informe qual versão/release está a tarefa.</param>
    Public Sub Delete(ByVal Modulo_nvu As String, ByVal NumTarefa_nvu As Integer, ByVal Versao_nvu As String)
        Try
            ValidaDELETE(Modulo_nvu, NumTarefa_nvu, Versao_nvu)
            ' Only the key fields are filled, which is all the info overload reads.
            Dim Chave As New NovidadesVersaoUsuarioInfo
            Chave.Modulo_nvu = Modulo_nvu
            Chave.Versao_nvu = Versao_nvu
            Chave.NumTarefa_nvu = NumTarefa_nvu
            Delete(Chave)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Este método deleta um registro de NovidadesVersaoUsuario usando a chave primária da classe NovidadesVersaoUsuarioInfo.
    ''' </summary>
    ''' <param name="objNovidadesVersaoUsuarioInfo">Referência a classe NovidadesVersaoUsuarioInfo.</param>
    Public Sub Delete(ByVal objNovidadesVersaoUsuarioInfo As NovidadesVersaoUsuarioInfo)
        Dim objNovidadesVersaoUsuario As New NovidadesVersaoUsuario
        Try
            ValidaDELETE(objNovidadesVersaoUsuarioInfo.Modulo_nvu, objNovidadesVersaoUsuarioInfo.NumTarefa_nvu, objNovidadesVersaoUsuarioInfo.Versao_nvu)
            ' The base delete runs first; the rest only keeps the loaded rowset in step with it.
            MyBase.Delete(objNovidadesVersaoUsuarioInfo)
            ' Skipped when no rows are loaded, since there is no local row to remove.
            If Me.RowCount <> 0 Then
                ' Saves the cursor position and filter that the search below changes;
                ' RestaurarPosicaoFiltro puts them back afterwards.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim Info As New NovidadesVersaoUsuarioInfo
                Info.Modulo_nvu = objNovidadesVersaoUsuarioInfo.Modulo_nvu
                Info.Versao_nvu = objNovidadesVersaoUsuarioInfo.Versao_nvu
                Info.NumTarefa_nvu = objNovidadesVersaoUsuarioInfo.NumTarefa_nvu
                MyBase.FindByPrimaryKey(Info)
                ' The row is removed locally only when the search found it, and both calls act on
                ' the current row alone.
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

    ''' <summary>
    ''' Este método retorna uma referência a uma classe NovidadesVersaoUsuarioInfo.
    ''' Utilize para passar dados de um Row para uma classe.
    ''' </summary>
    Public Function GetInfoData() As NovidadesVersaoUsuarioInfo
        Dim objNovidadesVersaoUsuarioInfo As New NovidadesVersaoUsuarioInfo
        ' Fields are read only when there is a current row, that is, when neither BOF nor EOF is
        ' true. With no current row, the returned object keeps the defaults from its constructor.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
            objNovidadesVersaoUsuarioInfo.Modulo_nvu = Me.Modulo_nvu
            objNovidadesVersaoUsuarioInfo.Versao_nvu = Me.Versao_nvu
            objNovidadesVersaoUsuarioInfo.NumTarefa_nvu = Me.NumTarefa_nvu
            objNovidadesVersaoUsuarioInfo.Usuario_nvu = Me.Usuario_nvu
            objNovidadesVersaoUsuarioInfo.Origem_nvu = Me.Origem_nvu
        End If

        Return objNovidadesVersaoUsuarioInfo
    End Function

#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of returning a stored object,
    ''' so each command gets parameters built for it.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Modulo_nvu() As Parameter
            Get
                ' Sizes 50, 15 and 8 match the MaxLength of the string columns, while the
                ' fixed-size int and tinyint parameters pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Modulo_nvu", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Versao_nvu() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Versao_nvu", SqlDbType.VarChar, 15)
            End Get
        End Property

        Public Shared ReadOnly Property NumTarefa_nvu() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumTarefa_nvu", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Usuario_nvu() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Usuario_nvu", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Origem_nvu() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_nvu", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
#End Region

    ''' <summary>
    ''' COM-visible copy of the column names, returned by ColumnNamesCOM; its texts must stay equal
    ''' to the ColumnNames constants.
    ''' </summary>
    <ComClass()> _
    Public Class NovidadesVersaoUsuarioColumnNames

        Public ReadOnly Property Modulo_nvu() As String
            Get
                Return "Modulo_nvu"
            End Get
        End Property

        Public ReadOnly Property Versao_nvu() As String
            Get
                Return "Versao_nvu"
            End Get
        End Property

        Public ReadOnly Property NumTarefa_nvu() As String
            Get
                Return "NumTarefa_nvu"
            End Get
        End Property

        Public ReadOnly Property Usuario_nvu() As String
            Get
                Return "Usuario_nvu"
            End Get
        End Property

        Public ReadOnly Property Origem_nvu() As String
            Get
                Return "Origem_nvu"
            End Get
        End Property


    End Class

#Region "String Properties"
    ''' <summary>
    ''' The column names used by the properties, the SQL builders and the clause classes in this
    ''' file.
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Modulo_nvu As String = "Modulo_nvu"
        Public Const Versao_nvu As String = "Versao_nvu"
        Public Const NumTarefa_nvu As String = "NumTarefa_nvu"
        Public Const Usuario_nvu As String = "Usuario_nvu"
        Public Const Origem_nvu As String = "Origem_nvu"
    End Class

#End Region

#Region "MyFields"
    ''' <summary>
    ''' Holds one Field reference per column, which the typed properties hand to GetField.
    ''' </summary>
    Private Class MyFields

        Public Property Modulo_nvu() As Field
            Get
                Return _Modulo_nvu
            End Get
            Set(ByVal value As Field)
                _Modulo_nvu = value
            End Set
        End Property
        Private _Modulo_nvu As Field
        Public Property Versao_nvu() As Field
            Get
                Return _Versao_nvu
            End Get
            Set(ByVal value As Field)
                _Versao_nvu = value
            End Set
        End Property
        Private _Versao_nvu As Field
        Public Property NumTarefa_nvu() As Field
            Get
                Return _NumTarefa_nvu
            End Get
            Set(ByVal value As Field)
                _NumTarefa_nvu = value
            End Set
        End Property
        Private _NumTarefa_nvu As Field
        Public Property Usuario_nvu() As Field
            Get
                Return _Usuario_nvu
            End Get
            Set(ByVal value As Field)
                _Usuario_nvu = value
            End Set
        End Property
        Private _Usuario_nvu As Field
        Public Property Origem_nvu() As Field
            Get
                Return _Origem_nvu
            End Get
            Set(ByVal value As Field)
                _Origem_nvu = value
            End Set
        End Property
        Private _Origem_nvu As Field
    End Class

#End Region

#Region "WhereClause"

    ''' <summary>
    ''' Builds equality conditions on this table's columns and registers them on the entity's Query.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first access and reused by the cached column properties.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's class"

        ''' <summary>
        ''' Each property read creates a new equality WhereParameter and registers it, so reading
        ''' the same property twice adds two conditions; the cached properties of WhereClause avoid
        ''' that.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Modulo_nvu() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Modulo_nvu, Parameters.Modulo_nvu, WhereParameter.Operand.Equal)
                    ' Registered under the entity's QuerySource, which ties the condition to this
                    ' table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Versao_nvu() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Versao_nvu, Parameters.Versao_nvu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumTarefa_nvu() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumTarefa_nvu, Parameters.NumTarefa_nvu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Usuario_nvu() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Usuario_nvu, Parameters.Usuario_nvu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Origem_nvu() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Origem_nvu, Parameters.Origem_nvu, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Private _clause As WhereClause
        End Class
#End Region

        ''' <summary>
        ''' Registers the condition once and caches it, so repeated reads return the same parameter
        ''' until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Modulo_nvu() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Modulo_nvu_W Is Nothing Then
                    _Modulo_nvu_W = TearOff.Modulo_nvu
                End If
                Return _Modulo_nvu_W
            End Get
        End Property

        Public ReadOnly Property Versao_nvu() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Versao_nvu_W Is Nothing Then
                    _Versao_nvu_W = TearOff.Versao_nvu
                End If
                Return _Versao_nvu_W
            End Get
        End Property

        Public ReadOnly Property NumTarefa_nvu() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumTarefa_nvu_W Is Nothing Then
                    _NumTarefa_nvu_W = TearOff.NumTarefa_nvu
                End If
                Return _NumTarefa_nvu_W
            End Get
        End Property

        Public ReadOnly Property Usuario_nvu() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Usuario_nvu_W Is Nothing Then
                    _Usuario_nvu_W = TearOff.Usuario_nvu
                End If
                Return _Usuario_nvu_W
            End Get
        End Property

        Public ReadOnly Property Origem_nvu() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Origem_nvu_W Is Nothing Then
                    _Origem_nvu_W = TearOff.Origem_nvu
                End If
                Return _Origem_nvu_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and asks the Query to flush its where parameters, so the
        ''' next read of a column registers a new condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Modulo_nvu_W = Nothing
            _Versao_nvu_W = Nothing
            _NumTarefa_nvu_W = Nothing
            _Usuario_nvu_W = Nothing
            _Origem_nvu_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _Modulo_nvu_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Versao_nvu_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _NumTarefa_nvu_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Usuario_nvu_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Private _Origem_nvu_W As Talledex.UAU.DAL.WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives the conditions, set once by the constructor.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#Region "AggregateClause"

    ''' <summary>
    ''' Registers aggregate parameters on this table's columns with the entity's Query, following
    ''' the same caching pattern as WhereClause.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

#Region "AggregateParameter TearOff's"

        ''' <summary>
        ''' Each property read creates and registers a new AggregateParameter, so repeated reads
        ''' through TearOff add duplicates.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Modulo_nvu() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Modulo_nvu, Parameters.Modulo_nvu)
                    ' Unlike the where parameters, these are registered without the table name.
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Versao_nvu() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Versao_nvu, Parameters.Versao_nvu)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumTarefa_nvu() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumTarefa_nvu, Parameters.NumTarefa_nvu)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Usuario_nvu() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Usuario_nvu, Parameters.Usuario_nvu)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Origem_nvu() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Origem_nvu, Parameters.Origem_nvu)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
#End Region

        ''' <summary>
        ''' Cached after the first read, so the same aggregate parameter is returned until
        ''' AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Modulo_nvu() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Modulo_nvu_W Is Nothing Then
                    _Modulo_nvu_W = TearOff.Modulo_nvu
                End If
                Return _Modulo_nvu_W
            End Get
        End Property

        Public ReadOnly Property Versao_nvu() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Versao_nvu_W Is Nothing Then
                    _Versao_nvu_W = TearOff.Versao_nvu
                End If
                Return _Versao_nvu_W
            End Get
        End Property

        Public ReadOnly Property NumTarefa_nvu() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumTarefa_nvu_W Is Nothing Then
                    _NumTarefa_nvu_W = TearOff.NumTarefa_nvu
                End If
                Return _NumTarefa_nvu_W
            End Get
        End Property

        Public ReadOnly Property Usuario_nvu() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Usuario_nvu_W Is Nothing Then
                    _Usuario_nvu_W = TearOff.Usuario_nvu
                End If
                Return _Usuario_nvu_W
            End Get
        End Property

        Public ReadOnly Property Origem_nvu() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Origem_nvu_W Is Nothing Then
                    _Origem_nvu_W = TearOff.Origem_nvu
                End If
                Return _Origem_nvu_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the caches and flushes the Query's aggregate parameters, so the caches and the
        ''' Query are emptied together.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Modulo_nvu_W = Nothing
            _Versao_nvu_W = Nothing
            _NumTarefa_nvu_W = Nothing
            _Usuario_nvu_W = Nothing
            _Origem_nvu_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _Modulo_nvu_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Versao_nvu_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _NumTarefa_nvu_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Usuario_nvu_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Private _Origem_nvu_W As Talledex.UAU.DAL.AggregateParameter = Nothing


        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "JoinClause"

    ''' <summary>
    ''' Wraps one JoinParameter of the join list and adds this table's columns to it as conditions
    ''' or result columns.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

#Region "JoinConditions TearOff's"

        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' A condition already stored under the column name is returned, so reading a column
            ''' twice does not add a second condition.
            ''' </summary>
            Public ReadOnly Property Modulo_nvu() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Modulo_nvu") Then
                        condicao = Me._clause.JoinConditions("Modulo_nvu")
                    Else
                        ' New conditions compare by equality and carry the table name
                        ' NovidadesVersaoUsuario as their last argument.
                        condicao = New JoinCondition(ColumnNames.Modulo_nvu, Parameters.Modulo_nvu, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadesVersaoUsuario")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Versao_nvu() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Versao_nvu") Then
                        condicao = Me._clause.JoinConditions("Versao_nvu")
                    Else
                        condicao = New JoinCondition(ColumnNames.Versao_nvu, Parameters.Versao_nvu, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadesVersaoUsuario")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumTarefa_nvu() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumTarefa_nvu") Then
                        condicao = Me._clause.JoinConditions("NumTarefa_nvu")
                    Else
                        condicao = New JoinCondition(ColumnNames.NumTarefa_nvu, Parameters.NumTarefa_nvu, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadesVersaoUsuario")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Usuario_nvu() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Usuario_nvu") Then
                        condicao = Me._clause.JoinConditions("Usuario_nvu")
                    Else
                        condicao = New JoinCondition(ColumnNames.Usuario_nvu, Parameters.Usuario_nvu, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadesVersaoUsuario")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Origem_nvu() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Origem_nvu") Then
                        condicao = Me._clause.JoinConditions("Origem_nvu")
                    Else
                        condicao = New JoinCondition(ColumnNames.Origem_nvu, Parameters.Origem_nvu, "", WhereParameter.Operand.Equal, False, Nothing, "NovidadesVersaoUsuario")
                        Me._clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region

#Region "ResultColumn TearOff's"
        ''' <summary>
        ''' Adds a column of the joined table to the result; the work is done entirely by the
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the shared conditions and the local caches together, so the cached properties
        ''' cannot keep returning conditions that are no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Modulo_nvu_J = Nothing
            Me._Versao_nvu_J = Nothing
            Me._NumTarefa_nvu_J = Nothing
            Me._Usuario_nvu_J = Nothing
            Me._Origem_nvu_J = Nothing
        End Sub
#End Region

        ''' <summary>
        ''' Finds or creates a condition keyed by the reference column text, optionally qualified by
        ''' another join's alias.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, _
                 Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim JCondition As JoinCondition
            Dim ReferenceColumname As String

            ' Without a source clause the key is the bare column, e.g. @Versao_nvu gives
            ' Versao_nvu; with a clause aliased V it gives [V].[Versao_nvu].
            If FromJoinClause Is Nothing Then
                ReferenceColumname = ColumnParameter.Name.Replace("@", "")
            Else
                ReferenceColumname = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An existing condition is returned as it is, so the Operand argument only applies
            ' when the condition is first created.
            If _joinparameter.JoinConditions.ContainsKey(ReferenceColumname) Then
                JCondition = _joinparameter.JoinConditions(ReferenceColumname)
            Else
                JCondition = New JoinCondition(ReferenceColumname, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(JCondition)
            End If
            Return JCondition

        End Function

        ''' <summary>
        ''' Cached on first read; together with the dictionary lookup in TearOff, repeated reads
        ''' give one condition.
        ''' </summary>
        Public ReadOnly Property Modulo_nvu() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Modulo_nvu_J Is Nothing Then
                    _Modulo_nvu_J = TearOff.Modulo_nvu
                End If
                Return _Modulo_nvu_J
            End Get
        End Property

        Public ReadOnly Property Versao_nvu() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Versao_nvu_J Is Nothing Then
                    _Versao_nvu_J = TearOff.Versao_nvu
                End If
                Return _Versao_nvu_J
            End Get
        End Property

        Public ReadOnly Property NumTarefa_nvu() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumTarefa_nvu_J Is Nothing Then
                    _NumTarefa_nvu_J = TearOff.NumTarefa_nvu
                End If
                Return _NumTarefa_nvu_J
            End Get
        End Property

        Public ReadOnly Property Usuario_nvu() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Usuario_nvu_J Is Nothing Then
                    _Usuario_nvu_J = TearOff.Usuario_nvu
                End If
                Return _Usuario_nvu_J
            End Get
        End Property

        Public ReadOnly Property Origem_nvu() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Origem_nvu_J Is Nothing Then
                    _Origem_nvu_J = TearOff.Origem_nvu
                End If
                Return _Origem_nvu_J
            End Get
        End Property

        Private _Modulo_nvu_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Versao_nvu_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumTarefa_nvu_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Usuario_nvu_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Origem_nvu_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' The join being configured; every condition and result column from this clause goes into
        ''' it.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

#End Region


#Region "JoinsProxy"
    ''' <summary>
    ''' Typed view of the join list that hands out entries wrapped in JoinClause.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As _NovidadesVersaoUsuario.JoinClause
            Get
                ' An unknown alias yields Nothing instead of an exception, so callers must check
                ' the result.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper is made on every read, so its cached conditions last only as
                    ' long as the caller keeps it; the conditions themselves stay in the
                    ' JoinParameter.
                    Return New _NovidadesVersaoUsuario.JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property
    End Class
#End Region
End Class
