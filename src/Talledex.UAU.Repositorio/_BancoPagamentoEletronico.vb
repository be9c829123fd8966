' Maps the BancoPagamentoEletronico table onto a recordset-backed entity whose typed and string
' properties read and write whichever row the cursor is on. LoadAll and LoadByPrimaryKey fill the
' recordset, Item and the base cursor calls move through it, and GetInfoData and AddNew copy a row
' to or from a BancoPagamentoEletronicoInfo. The insert, update and delete builders all start from
' the same ordered list of seven parameters, which the base class then runs. Insert, Alter and
' both AddNew paths pass through ValidaDados first. Where, Aggregate and Joins are created lazily
' per entity and register their parameters with the entity's Query, which holds that state until
' it is reset or flushed.
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions
Imports System.Runtime.InteropServices
Imports System.Text
Imports UAUADODB

Imports Talledex.UAU.Info

''' <summary>
''' Every column property below acts on the row the cursor is on. Calling Item, Rewind, MoveNext or
''' FindByPrimaryKey therefore changes what the same property returns.
''' </summary>
Public MustInherit Class _BancoPagamentoEletronico
    Inherits SqlClientEntity

    ''' <summary>
    ''' The base class reads QuerySource as the table name in every SQL text this class builds, so
    ''' it has to be set before any load or command build. LoadByPrimaryKey, the insert builder and
    ''' the delete builder wrap it in brackets, while LoadAll uses it bare.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "BancoPagamentoEletronico"
    End Sub

    ''' <summary>
    ''' Only forwards to the base class, which adds a blank row. The overload that takes a
    ''' BancoPagamentoEletronicoInfo adds validation, a duplicate-key check and field copying on top
    ''' of this.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    Public Function LoadAll() As Boolean
        ' The statement has no placeholders, so no parameter dictionary is passed and the result
        ' is whatever LoadFromSql reports.
        Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads at most the rows matching the two-column key. The dictionary keys are the Parameter
    ''' objects from the Parameters class and the values are the caller's numbers, so both key
    ''' values are bound rather than pasted into the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Banco_bpe As Int16, ByVal Numero_bpe As Int32) As Boolean

        Dim parametros As ListDictionary = New ListDictionary()
        Dim whereWhere As System.String = ""
        parametros.Add(_BancoPagamentoEletronico.Parameters.Banco_bpe, Banco_bpe)
        parametros.Add(_BancoPagamentoEletronico.Parameters.Numero_bpe, Numero_bpe)
        ' The text built from the two key parameters is placed in front of the SELECT, so the
        ' final statement is that prefix followed by the query.
        Dim PreWhereSql As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        PreWhereSql = PreWhereSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereWhere
        whereWhere = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(PreWhereSql & whereWhere, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Holds the single column-name object that ColumnNamesCOM hands out. It stays Nothing until
    ''' the first call.
    ''' </summary>
    Private ei As _BancoPagamentoEletronico.BancoPagamentoEletronicoColumnNames

    ''' <summary>
    ''' Creates the column-name object on the first call and returns that same instance afterwards.
    ''' This lets COM callers read column names through properties, because the ColumnNames
    ''' constants are hidden from COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As _BancoPagamentoEletronico.BancoPagamentoEletronicoColumnNames
        If ei Is Nothing Then
            ei = New _BancoPagamentoEletronico.BancoPagamentoEletronicoColumnNames()
        End If
        Return ei
    End Function

    ''' <summary>
    ''' Each typed getter and setter hands GetField both this column's slot in fields and the
    ''' literal column name, and then converts through the matching base helper. Int16 here lines up
    ''' with the SmallInt parameter of the same name.
    ''' </summary>
    Public Overridable Property Banco_bpe As System.Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Banco_bpe, "Banco_bpe"))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(Me.fields.Banco_bpe, "Banco_bpe"), value)

        End Set
    End Property
    ''' <summary>
    ''' Second half of the primary key together with Banco_bpe. Int32 matches the Int parameter used
    ''' in LoadByPrimaryKey and the delete command.
    ''' </summary>
    Public Overridable Property Numero_bpe As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Numero_bpe, "Numero_bpe"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.Numero_bpe, "Numero_bpe"), value)

        End Set
    End Property
    ''' <summary>
    ''' A Byte holds 0 to 255, which matches the TinyInt parameter. AddNew and GetInfoData check
    ''' this column for NULL before copying it.
    ''' </summary>
    Public Overridable Property Anexos_bpe As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_bpe, "Anexos_bpe"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_bpe, "Anexos_bpe"), value)

        End Set
    End Property
    Public Overridable Property CNAB_bpe As System.Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CNAB_bpe, "CNAB_bpe"))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(Me.fields.CNAB_bpe, "CNAB_bpe"), value)

        End Set
    End Property
    ''' <summary>
    ''' The text travels as a VarChar parameter of size 200. ValidaDadosNotNull rejects an info
    ''' whose Descricao_bpe is Nothing before any insert, alter or AddNew.
    ''' </summary>
    Public Overridable Property Descricao_bpe As System.String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_bpe, "Descricao_bpe"))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(Me.fields.Descricao_bpe, "Descricao_bpe"), value)

        End Set
    End Property
    Public Overridable Property Status_bpe As System.Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Status_bpe, "Status_bpe"))
        End Get
        Set
            MyBase.SetBoolean(MyBase.GetField(Me.fields.Status_bpe, "Status_bpe"), value)

        End Set
    End Property
    ''' <summary>
    ''' The suffix of this name differs from the other columns. The same spelling is used in the
    ''' column constants, the parameter name and the join key, and all of them have to agree for
    ''' lookups by name to match.
    ''' </summary>
    Public Overridable Property TipoLayout_pbe As System.Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoLayout_pbe, "TipoLayout_pbe"))
        End Get
        Set
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoLayout_pbe, "TipoLayout_pbe"), value)

        End Set
    End Property

    ''' <summary>
    ''' The s_ properties give a string view of each column. Reading a NULL column yields an empty
    ''' string rather than "0", and writing an empty string sets the column to NULL. For example,
    ''' setting s_Banco_bpe to "12" converts through SetShortAsString and stores 12 through the
    ''' typed setter, while setting it to "" calls SetColumnNull.
    ''' </summary>
    Public Overridable Property s_Banco_bpe As System.String
        Get
            If Me.IsColumnNull("Banco_bpe") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Banco_bpe, "Banco_bpe"))
            End If
        End Get
        Set
            ' The comparison runs before any conversion, so an empty string never reaches
            ' SetShortAsString. Any other text goes to the conversion helper as it is.
            If String.Empty = value Then
                Me.SetColumnNull("Banco_bpe")
            Else
                Me.Banco_bpe = MyBase.SetShortAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Same empty-to-NULL rule as s_Banco_bpe, applied to the Int32 key column. The conversion goes
    ''' through SetIntegerAsString.
    ''' </summary>
    Public Overridable Property s_Numero_bpe As System.String
        Get
            If Me.IsColumnNull("Numero_bpe") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Numero_bpe, "Numero_bpe"))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull("Numero_bpe")
            Else
                Me.Numero_bpe = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Same rule for the Byte column. A NULL here stays NULL when AddNew or GetInfoData copy the
    ''' row, because both check IsColumnNull before copying.
    ''' </summary>
    Public Overridable Property s_Anexos_bpe As System.String
        Get
            If Me.IsColumnNull("Anexos_bpe") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_bpe, "Anexos_bpe"))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull("Anexos_bpe")
            Else
                Me.Anexos_bpe = MyBase.SetByteAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Same rule for the Int32 column. It shares the integer helpers with Numero_bpe.
    ''' </summary>
    Public Overridable Property s_CNAB_bpe As System.String
        Get
            If Me.IsColumnNull("CNAB_bpe") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CNAB_bpe, "CNAB_bpe"))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull("CNAB_bpe")
            Else
                Me.CNAB_bpe = MyBase.SetIntegerAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Writing an empty string through this property stores NULL, whereas assigning "" to
    ''' Descricao_bpe directly goes through SetString. The two ways of clearing the description
    ''' therefore leave different values in the row.
    ''' </summary>
    Public Overridable Property s_Descricao_bpe As System.String
        Get
            If Me.IsColumnNull("Descricao_bpe") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_bpe, "Descricao_bpe"))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull("Descricao_bpe")
            Else
                Me.Descricao_bpe = MyBase.SetStringAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' The text form of the flag on reading, and the text accepted on writing, are decided by
    ''' GetBooleanAsString and SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_Status_bpe As System.String
        Get
            If Me.IsColumnNull("Status_bpe") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Status_bpe, "Status_bpe"))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull("Status_bpe")
            Else
                Me.Status_bpe = MyBase.SetBooleanAsString(value)
            End If

        End Set
    End Property

    ''' <summary>
    ''' Same empty-to-NULL rule for the Byte column, keeping its odd suffix in the column name
    ''' passed to IsColumnNull and SetColumnNull.
    ''' </summary>
    Public Overridable Property s_TipoLayout_pbe As System.String
        Get
            If Me.IsColumnNull("TipoLayout_pbe") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoLayout_pbe, "TipoLayout_pbe"))
            End If
        End Get
        Set
            If String.Empty = value Then
                Me.SetColumnNull("TipoLayout_pbe")
            Else
                Me.TipoLayout_pbe = MyBase.SetByteAsString(value)
            End If

        End Set
    End Property


    ''' <summary>
    ''' One Field slot per column, created together with the entity. Every typed property passes its
    ''' own slot to GetField together with the column name.
    ''' </summary>
    Private fields As _BancoPagamentoEletronico.MyFields = New _BancoPagamentoEletronico.MyFields()

    ''' <summary>
    ''' Stays Nothing until Where is first read. After that the same clause is returned for the life
    ''' of the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Returns one WhereClause per entity. The clause's cached parameters live on until
    ''' WhereClauseReset, so conditions set through it keep applying to later queries on this
    ''' entity.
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
    ''' Lazily created in the same way as _whereClause.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Returns one AggregateClause per entity. Its parameters are registered with the entity's
    ''' Query on first access and stay there until AggregateClauseReset.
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
    ''' Builds a positional INSERT from the parameter list that CreateParameters fills. Column names
    ''' come from the parameter names with "@" removed, and each one gets a "?" placeholder, so the
    ''' order of the Append calls fixes which value lands in which column.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()

        'Implementação da Clausula SQL INSERT
        Dim strCampos As New StringBuilder()
        Dim strValores As New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        Dim p As Parameter
        ' Each pass adds "[name]," to the column list and "?," to the value list, so both lists
        ' always have the same number of entries.
        For Each p In cmd.Parameters

            strCampos.Append("[")
            strCampos.Append(p.Name.Replace("@", ""))
            strCampos.Append("],")
            strValores.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma. With the seven parameters the result
        ' is "INSERT INTO [BancoPagamentoEletronico]
        ' ([Banco_bpe],[Numero_bpe],[Anexos_bpe],[CNAB_bpe],[Descricao_bpe],[Status_bpe],[TipoLayout_pbe])
        ' VALUES (?,?,?,?,?,?,?)". CreateParameters always appends seven entries, so neither
        ' builder is ever empty when it is trimmed.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strCampos.ToString(0, strCampos.Length - 1), strValores.ToString(0, strValores.Length - 1))


        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert builder. The SET and WHERE text is left to
    ''' GetSQLUpdate, which receives the parameter collection in the order CreateParameters
    ''' produced.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()

        'Implementação da Clausula SQL UPDATE
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Only the two key columns are bound, so a delete identifies its row purely by Banco_bpe and
    ''' Numero_bpe.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strDeleteCmd As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()

        'Implementação da Clausula SQL Delete

        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_BancoPagamentoEletronico.Parameters.Banco_bpe)

        cmd.Parameters.Append(_BancoPagamentoEletronico.Parameters.Numero_bpe)

        ' The parameter prefix is built from the two appended key parameters and becomes the start
        ' of CommandText. The DELETE statement is then added after it, following the same
        ' prefix-then-statement pattern as LoadByPrimaryKey.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Fixes the order of the seven parameters shared by the insert and update builders. The insert
    ''' text is positional, so reordering these calls changes which value is written to which
    ''' column.
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)

        cmd.Parameters.Append(_BancoPagamentoEletronico.Parameters.Banco_bpe)

        cmd.Parameters.Append(_BancoPagamentoEletronico.Parameters.Numero_bpe)

        cmd.Parameters.Append(_BancoPagamentoEletronico.Parameters.Anexos_bpe)

        cmd.Parameters.Append(_BancoPagamentoEletronico.Parameters.CNAB_bpe)

        cmd.Parameters.Append(_BancoPagamentoEletronico.Parameters.Descricao_bpe)

        cmd.Parameters.Append(_BancoPagamentoEletronico.Parameters.Status_bpe)

        cmd.Parameters.Append(_BancoPagamentoEletronico.Parameters.TipoLayout_pbe)

    End Sub

    ''' <summary>
    ''' Lists the same two columns that LoadByPrimaryKey and the delete command bind as parameters.
    ''' The base class uses this list for its key handling.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Banco_bpe", "Numero_bpe"}
    End Function

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and stepping forward, so
    ''' the cost grows with Index. With RowCount 5, Item(2) rewinds and moves twice to reach the
    ''' third row. Item(0) or a negative index stays on the first row. Item(5) or more moves
    ''' four times, to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' When RowCount is 0, any Index of zero or more lands here. The loop runs from 0 to -2 and
        ' so never executes, which leaves only the Rewind.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For i As Integer = 0 To Index - 1
                    Me.MoveNext()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lazily created proxy that holds the join definitions for this entity.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is handed to Query.SetJoins once, when it is created. Later reads return
            ' the same instance, so joins added through it remain attached to the query.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()

                Me.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#Region "Criação da camada de lógica de negócio"
    ''' <summary>
    ''' The single validation entry point used by Insert, Alter and AddNew. At present it only runs
    ''' the not-null check, and the Catch rethrows the same exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(objBancoPagamentoEletronicoInfo As BancoPagamentoEletronicoInfo)
        Try
            Me.ValidaDadosNotNull(objBancoPagamentoEletronicoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Banco_bpe As Int16, ByVal Numero_bpe As Int32)

        ''Executa as validações exigidas para a exclusão.
    End Sub

    ''' <summary>
    ''' Collects the names of required fields that are Nothing into a comma-separated list, then
    ''' throws a single ExceptionValoresInvalidos carrying that list. An info whose Descricao_bpe is
    ''' Nothing produces the list "Descricao_bpe,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(objBancoPagamentoEletronicoInfo As BancoPagamentoEletronicoInfo)
        Dim colecao As String = ""

        Try
            ' Only Descricao_bpe is checked. The other fields are value types and cannot be
            ' Nothing. If the info object itself is Nothing, reading this property throws a
            ' NullReferenceException, which the Catch rethrows.
            If objBancoPagamentoEletronicoInfo.Descricao_bpe Is Nothing Then
                colecao = colecao & "Descricao_bpe,"
            End If


            ' An empty list means every checked field was present, so the method returns without
            ' throwing.
            If Not (colecao = "") Then
                Throw New ExceptionValoresInvalidos("", colecao)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row, or overwrites one, from an info object. When rows are loaded it first looks for
    ''' the key, and only if the search ends at EOF does it append a new row. If a match is found,
    ''' the copy below overwrites that existing row in place.
    ''' </summary>
    Public Overloads Sub AddNew(objBancoPagamentoEletronicoInfo As BancoPagamentoEletronicoInfo)
        Try
            Me.ValidaDados(objBancoPagamentoEletronicoInfo)

            ' With no rows loaded there is nothing to search, so a new row is added straight away.
            If (Me.RowCount <> 0) Then

                Me.FindByPrimaryKey(objBancoPagamentoEletronicoInfo)

                ' EOF after FindByPrimaryKey means no loaded row has this key. Otherwise the
                ' cursor is already on the matching row and is reused.
                If (Me.DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Every column is written to whichever row is current, so the add-or-find decision
            ' above has to come first.
            Me.Banco_bpe = objBancoPagamentoEletronicoInfo.Banco_bpe
            Me.Numero_bpe = objBancoPagamentoEletronicoInfo.Numero_bpe
            ' A NULL Anexos_bpe in the info is carried over as NULL instead of being read as a
            ' Byte. This keeps the column nullable across the copy, matching what GetInfoData does
            ' on the way out.
            If objBancoPagamentoEletronicoInfo.IsColumnNull(objBancoPagamentoEletronicoInfo.ColumnNames.Anexos_bpe) Then
                Me.SetColumnNull(objBancoPagamentoEletronicoInfo.ColumnNames.Anexos_bpe)
            Else
                Me.Anexos_bpe = objBancoPagamentoEletronicoInfo.Anexos_bpe
            End If
            Me.CNAB_bpe = objBancoPagamentoEletronicoInfo.CNAB_bpe
            Me.Descricao_bpe = objBancoPagamentoEletronicoInfo.Descricao_bpe
            Me.Status_bpe = objBancoPagamentoEletronicoInfo.Status_bpe
            Me.TipoLayout_pbe = objBancoPagamentoEletronicoInfo.TipoLayout_pbe

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, so an info without Descricao_bpe fails before the base Insert is called.
    ''' </summary>
    Public Sub Insert(objBancoPagamentoEletronicoInfo As BancoPagamentoEletronicoInfo)
        Try
            Me.ValidaDados(objBancoPagamentoEletronicoInfo)

            MyBase.Insert(objBancoPagamentoEletronicoInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validate-then-delegate sequence as Insert, with the work done by the base Alter.
    ''' </summary>
    Public Sub Alter(objBancoPagamentoEletronicoInfo As BancoPagamentoEletronicoInfo)
        Try
            Me.ValidaDados(objBancoPagamentoEletronicoInfo)

            MyBase.Alter(objBancoPagamentoEletronicoInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info that carries only the two key values and passes it to the other overload. A
    ''' delete needs nothing but the key, as the delete command itself shows.
    ''' </summary>
    Public Sub Delete(ByVal Banco_bpe As Int16, ByVal Numero_bpe As Int32)
        Try
            Me.ValidaDELETE(Banco_bpe, Numero_bpe)

            Dim objBancoPagamentoEletronicoInfo As BancoPagamentoEletronicoInfo = New BancoPagamentoEletronicoInfo()
            objBancoPagamentoEletronicoInfo.Banco_bpe = Banco_bpe
            objBancoPagamentoEletronicoInfo.Numero_bpe = Numero_bpe

            Delete(objBancoPagamentoEletronicoInfo)


        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes through the base class, then removes the matching row from the loaded recordset so
    ''' the in-memory rows match. If MyBase.Delete throws, the local rows are left untouched.
    ''' </summary>
    Public Sub Delete(objBancoPagamentoEletronicoInfo As BancoPagamentoEletronicoInfo)
        Dim objBancoPagamentoEletronico As BancoPagamentoEletronico = New BancoPagamentoEletronico
        Try

            Me.ValidaDELETE(objBancoPagamentoEletronicoInfo.Banco_bpe, objBancoPagamentoEletronicoInfo.Numero_bpe)
            MyBase.Delete(objBancoPagamentoEletronicoInfo)


            ' The local cleanup only runs when rows are loaded. With RowCount 0 there is nothing
            ' to remove.
            If (Me.RowCount <> 0) Then
                ' The cursor position and filter are saved before FindByPrimaryKey moves the
                ' cursor, and RestaurarPosicaoFiltro puts them back afterwards. This way callers
                ' stay on the row they were on, except for the row that was deleted.
                Me.ArmazenarPosicaoEFiltro()

                Dim objFiltro As BancoPagamentoEletronicoInfo = New BancoPagamentoEletronicoInfo()
                objFiltro.Banco_bpe = objBancoPagamentoEletronicoInfo.Banco_bpe
                objFiltro.Numero_bpe = objBancoPagamentoEletronicoInfo.Numero_bpe


                ' A fresh info holding only the key is used for the search, so no other field of
                ' the caller's object takes part in the lookup.
                Me.FindByPrimaryKey(objFiltro)

                ' If the key is not among the loaded rows, the search ends at EOF and nothing
                ' local is deleted.
                If Not Me.DefaultView.EOF Then
                    ' The current row is deleted from the view, and AcceptChanges on that same row
                    ' commits the removal locally so it is not treated as a pending change.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If


                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. Anexos_bpe is copied only when it is not
    ''' NULL, so a NULL column leaves the info's own default in place, mirroring the check in
    ''' AddNew.
    ''' </summary>
    Public Function GetInfoData() As BancoPagamentoEletronicoInfo

        Dim objBancoPagamentoEletronicoInfo As BancoPagamentoEletronicoInfo = New BancoPagamentoEletronicoInfo()

        ' An empty info comes back when the view is at BOF or EOF.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then

            objBancoPagamentoEletronicoInfo.Banco_bpe = Me.Banco_bpe
            objBancoPagamentoEletronicoInfo.Numero_bpe = Me.Numero_bpe
            If Not Me.IsColumnNull("Anexos_bpe") Then
                objBancoPagamentoEletronicoInfo.Anexos_bpe = Me.Anexos_bpe
            End If
            objBancoPagamentoEletronicoInfo.CNAB_bpe = Me.CNAB_bpe
            objBancoPagamentoEletronicoInfo.Descricao_bpe = Me.Descricao_bpe
            objBancoPagamentoEletronicoInfo.Status_bpe = Me.Status_bpe
            objBancoPagamentoEletronicoInfo.TipoLayout_pbe = Me.TipoLayout_pbe

        End If
        Return objBancoPagamentoEletronicoInfo
    End Function

#End Region


#Region "Class Property Declarations"

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every access and returns its result, giving the
    ''' column's "@" name, SQL type and size. Length 200 is given only for the VarChar column, and
    ''' the other columns pass 0.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Banco_bpe As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Banco_bpe", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Numero_bpe As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Numero_bpe", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_bpe As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_bpe", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CNAB_bpe As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CNAB_bpe", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_bpe As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_bpe", SqlDbType.VarChar, 200)
            End Get
        End Property

        Public Shared ReadOnly Property Status_bpe As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Status_bpe", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoLayout_pbe As Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoLayout_pbe", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Property-based column names for COM callers, handed out through ColumnNamesCOM. The values
    ''' are the same as the ColumnNames constants.
    ''' </summary>
    <ComClass()>
    Public Class BancoPagamentoEletronicoColumnNames

        Public ReadOnly Property Banco_bpe As String
            Get
                Return "Banco_bpe"
            End Get
        End Property

        Public ReadOnly Property Numero_bpe As String
            Get
                Return "Numero_bpe"
            End Get
        End Property

        Public ReadOnly Property Anexos_bpe As String
            Get
                Return "Anexos_bpe"
            End Get
        End Property

        Public ReadOnly Property CNAB_bpe As String
            Get
                Return "CNAB_bpe"
            End Get
        End Property

        Public ReadOnly Property Descricao_bpe As String
            Get
                Return "Descricao_bpe"
            End Get
        End Property

        Public ReadOnly Property Status_bpe As String
            Get
                Return "Status_bpe"
            End Get
        End Property

        Public ReadOnly Property TipoLayout_pbe As String
            Get
                Return "TipoLayout_pbe"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time column names used by the Where, Aggregate and Join classes and by AddNew. They
    ''' must equal the parameter names without the "@".
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames

        Public Const Banco_bpe As String = "Banco_bpe"
        Public Const Numero_bpe As String = "Numero_bpe"
        Public Const Anexos_bpe As String = "Anexos_bpe"
        Public Const CNAB_bpe As String = "CNAB_bpe"
        Public Const Descricao_bpe As String = "Descricao_bpe"
        Public Const Status_bpe As String = "Status_bpe"
        Public Const TipoLayout_pbe As String = "TipoLayout_pbe"

    End Class

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Each per-column property builds an equality WhereParameter the first time it is read,
    ''' registers it with the entity's Query and caches it. Reading the same property again
    ''' therefore returns the registered parameter instead of adding a second one.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off is created once per clause. Its properties do not cache, so each read
        ''' through it registers a new condition. This is the way to put more than one condition on
        ''' the same column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every property read creates a WhereParameter with the Equal operand from the column
        ''' constant and its Parameter, and adds it to the entity's Query under the entity's
        ''' QuerySource.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Banco_bpe() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Banco_bpe, Parameters.Banco_bpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Numero_bpe() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Numero_bpe, Parameters.Numero_bpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Anexos_bpe() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Anexos_bpe, Parameters.Anexos_bpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CNAB_bpe() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CNAB_bpe, Parameters.CNAB_bpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Descricao_bpe() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Descricao_bpe, Parameters.Descricao_bpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Status_bpe() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Status_bpe, Parameters.Status_bpe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TipoLayout_pbe() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoLayout_pbe, Parameters.TipoLayout_pbe, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caches the parameter that comes from the first tear-off read. Later reads hand back that
        ''' same object, so values set on it apply to the one registered condition.
        ''' </summary>
        Public ReadOnly Property Banco_bpe() As WhereParameter
            Get
                If _Banco_bpe_W Is Nothing Then
                    _Banco_bpe_W = TearOff.Banco_bpe
                End If
                Return _Banco_bpe_W
            End Get
        End Property
        Public ReadOnly Property Numero_bpe() As WhereParameter
            Get
                If _Numero_bpe_W Is Nothing Then
                    _Numero_bpe_W = TearOff.Numero_bpe
                End If
                Return _Numero_bpe_W
            End Get
        End Property
        Public ReadOnly Property Anexos_bpe() As WhereParameter
            Get
                If _Anexos_bpe_W Is Nothing Then
                    _Anexos_bpe_W = TearOff.Anexos_bpe
                End If
                Return _Anexos_bpe_W
            End Get
        End Property
        Public ReadOnly Property CNAB_bpe() As WhereParameter
            Get
                If _CNAB_bpe_W Is Nothing Then
                    _CNAB_bpe_W = TearOff.CNAB_bpe
                End If
                Return _CNAB_bpe_W
            End Get
        End Property
        Public ReadOnly Property Descricao_bpe() As WhereParameter
            Get
                If _Descricao_bpe_W Is Nothing Then
                    _Descricao_bpe_W = TearOff.Descricao_bpe
                End If
                Return _Descricao_bpe_W
            End Get
        End Property
        Public ReadOnly Property Status_bpe() As WhereParameter
            Get
                If _Status_bpe_W Is Nothing Then
                    _Status_bpe_W = TearOff.Status_bpe
                End If
                Return _Status_bpe_W
            End Get
        End Property
        Public ReadOnly Property TipoLayout_pbe() As WhereParameter
            Get
                If _TipoLayout_pbe_W Is Nothing Then
                    _TipoLayout_pbe_W = TearOff.TipoLayout_pbe
                End If
                Return _TipoLayout_pbe_W
            End Get
        End Property

        Private _Banco_bpe_W As WhereParameter = Nothing
        Private _Numero_bpe_W As WhereParameter = Nothing
        Private _Anexos_bpe_W As WhereParameter = Nothing
        Private _CNAB_bpe_W As WhereParameter = Nothing
        Private _Descricao_bpe_W As WhereParameter = Nothing
        Private _Status_bpe_W As WhereParameter = Nothing
        Private _TipoLayout_pbe_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Clears every cached parameter and flushes the Query's where parameters. After this, the
        ''' next read of a column property registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Banco_bpe_W = Nothing
            _Numero_bpe_W = Nothing
            _Anexos_bpe_W = Nothing
            _CNAB_bpe_W = Nothing
            _Descricao_bpe_W = Nothing
            _Status_bpe_W = Nothing
            _TipoLayout_pbe_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

    End Class

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Works like WhereClause, but each cached AggregateParameter is registered through
    ''' AddAggregateParameter, which takes no table name.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per clause. Each read through it adds another aggregate on that column.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property read creates and registers a new AggregateParameter for its column. The
        ''' cached properties of AggregateClause call these properties only once.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Banco_bpe() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Banco_bpe, Parameters.Banco_bpe)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Numero_bpe() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Numero_bpe, Parameters.Numero_bpe)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Anexos_bpe() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_bpe, Parameters.Anexos_bpe)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CNAB_bpe() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CNAB_bpe, Parameters.CNAB_bpe)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Descricao_bpe() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_bpe, Parameters.Descricao_bpe)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Status_bpe() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Status_bpe, Parameters.Status_bpe)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TipoLayout_pbe() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoLayout_pbe, Parameters.TipoLayout_pbe)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property


            Private _clause As AggregateClause
        End Class


        ''' <summary>
        ''' Caches the first aggregate for the column, so repeated reads do not add duplicates.
        ''' </summary>
        Public ReadOnly Property Banco_bpe() As AggregateParameter
            Get
                If _Banco_bpe_W Is Nothing Then
                    _Banco_bpe_W = TearOff.Banco_bpe
                End If
                Return _Banco_bpe_W
            End Get
        End Property
        Public ReadOnly Property Numero_bpe() As AggregateParameter
            Get
                If _Numero_bpe_W Is Nothing Then
                    _Numero_bpe_W = TearOff.Numero_bpe
                End If
                Return _Numero_bpe_W
            End Get
        End Property
        Public ReadOnly Property Anexos_bpe() As AggregateParameter
            Get
                If _Anexos_bpe_W Is Nothing Then
                    _Anexos_bpe_W = TearOff.Anexos_bpe
                End If
                Return _Anexos_bpe_W
            End Get
        End Property
        Public ReadOnly Property CNAB_bpe() As AggregateParameter
            Get
                If _CNAB_bpe_W Is Nothing Then
                    _CNAB_bpe_W = TearOff.CNAB_bpe
                End If
                Return _CNAB_bpe_W
            End Get
        End Property
        Public ReadOnly Property Descricao_bpe() As AggregateParameter
            Get
                If _Descricao_bpe_W Is Nothing Then
                    _Descricao_bpe_W = TearOff.Descricao_bpe
                End If
                Return _Descricao_bpe_W
            End Get
        End Property
        Public ReadOnly Property Status_bpe() As AggregateParameter
            Get
                If _Status_bpe_W Is Nothing Then
                    _Status_bpe_W = TearOff.Status_bpe
                End If
                Return _Status_bpe_W
            End Get
        End Property
        Public ReadOnly Property TipoLayout_pbe() As AggregateParameter
            Get
                If _TipoLayout_pbe_W Is Nothing Then
                    _TipoLayout_pbe_W = TearOff.TipoLayout_pbe
                End If
                Return _TipoLayout_pbe_W
            End Get
        End Property

        Private _Banco_bpe_W As AggregateParameter = Nothing
        Private _Numero_bpe_W As AggregateParameter = Nothing
        Private _Anexos_bpe_W As AggregateParameter = Nothing
        Private _CNAB_bpe_W As AggregateParameter = Nothing
        Private _Descricao_bpe_W As AggregateParameter = Nothing
        Private _Status_bpe_W As AggregateParameter = Nothing
        Private _TipoLayout_pbe_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Drops all cached aggregates and flushes them from the Query. After this, the next read
        ''' starts a new aggregate list.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Banco_bpe_W = Nothing
            _Numero_bpe_W = Nothing
            _Anexos_bpe_W = Nothing
            _CNAB_bpe_W = Nothing
            _Descricao_bpe_W = Nothing
            _Status_bpe_W = Nothing
            _TipoLayout_pbe_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

    End Class

#End Region

#Region "Fields Struct"
    ''' <summary>
    ''' One Field slot per column. The typed properties pass these slots, together with the column
    ''' name, to GetField.
    ''' </summary>
    Private Class MyFields

        Public Property Banco_bpe As Field
        Public Property Numero_bpe As Field
        Public Property Anexos_bpe As Field
        Public Property CNAB_bpe As Field
        Public Property Descricao_bpe As Field
        Public Property Status_bpe As Field
        Public Property TipoLayout_pbe As Field

    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Wraps one JoinParameter from JoinsProxy. The join conditions themselves are stored in that
    ''' JoinParameter's JoinConditions dictionary. The fields cached here only last as long as this
    ''' wrapper, and JoinsProxy builds a new wrapper on every lookup.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

#Region "Where Clause"
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per wrapper, pointing at the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Passes the column name straight to the JoinParameter, which decides how columns from the
        ''' joined table appear in the result.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the shared dictionary and the cached conditions together. Clearing only one of
        ''' them would leave cached conditions that are no longer registered.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Banco_bpe_J = Nothing
            _Numero_bpe_J = Nothing
            _Anexos_bpe_J = Nothing
            _CNAB_bpe_J = Nothing
            _Descricao_bpe_J = Nothing
            _Status_bpe_J = Nothing
            _TipoLayout_pbe_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for ColumnParameter, creating and registering one only if its key
        ''' is not already present. For an existing key the Operand argument is ignored, and the
        ''' stored condition comes back as it is.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            ' With no FromJoinClause the key is the bare column name, for example "@Numero_bpe"
            ' becomes "Numero_bpe". With one whose JoinedAlias is "X" it becomes
            ' "[X].[Numero_bpe]". The bare form is the same key the tear-off properties use, so
            ' both paths share one entry.
            Dim TableColumn As String = If(FromJoinClause Is Nothing,
                    ColumnParameter.Name.Replace("@", ""),
                        "[" & FromJoinClause._joinparameter.JoinedAlias & "]." & "[" & ColumnParameter.Name.Replace("@", "") & "]")

            Dim JoinC As JoinCondition

            ' The dictionary lookup is what keeps a repeated call from adding the same column
            ' twice.
            If _joinparameter.JoinConditions.ContainsKey(TableColumn) Then
                JoinC = _joinparameter.JoinConditions(TableColumn)
            Else
                JoinC = New JoinCondition(TableColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(JoinC)
            End If

            Return JoinC
        End Function

        ''' <summary>
        ''' Caches the shared condition for this wrapper. The tear-off underneath also finds it in
        ''' JoinConditions, so a new wrapper returns the same condition object.
        ''' </summary>
        Public ReadOnly Property Banco_bpe() As JoinCondition
            Get
                If _Banco_bpe_J Is Nothing Then
                    _Banco_bpe_J = TearOff.Banco_bpe
                End If

                Return _Banco_bpe_J
            End Get
        End Property

        Public ReadOnly Property Numero_bpe() As JoinCondition
            Get
                If _Numero_bpe_J Is Nothing Then
                    _Numero_bpe_J = TearOff.Numero_bpe
                End If

                Return _Numero_bpe_J
            End Get
        End Property

        Public ReadOnly Property Anexos_bpe() As JoinCondition
            Get
                If _Anexos_bpe_J Is Nothing Then
                    _Anexos_bpe_J = TearOff.Anexos_bpe
                End If

                Return _Anexos_bpe_J
            End Get
        End Property

        Public ReadOnly Property CNAB_bpe() As JoinCondition
            Get
                If _CNAB_bpe_J Is Nothing Then
                    _CNAB_bpe_J = TearOff.CNAB_bpe
                End If

                Return _CNAB_bpe_J
            End Get
        End Property

        Public ReadOnly Property Descricao_bpe() As JoinCondition
            Get
                If _Descricao_bpe_J Is Nothing Then
                    _Descricao_bpe_J = TearOff.Descricao_bpe
                End If

                Return _Descricao_bpe_J
            End Get
        End Property

        Public ReadOnly Property Status_bpe() As JoinCondition
            Get
                If _Status_bpe_J Is Nothing Then
                    _Status_bpe_J = TearOff.Status_bpe
                End If

                Return _Status_bpe_J
            End Get
        End Property

        Public ReadOnly Property TipoLayout_pbe() As JoinCondition
            Get
                If _TipoLayout_pbe_J Is Nothing Then
                    _TipoLayout_pbe_J = TearOff.TipoLayout_pbe
                End If

                Return _TipoLayout_pbe_J
            End Get
        End Property

        ''' <summary>
        ''' Looks up each condition by its column-name key in the JoinParameter and creates it only
        ''' when it is missing. Reading a property several times, even through different wrappers,
        ''' never produces duplicates.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Banco_bpe() As JoinCondition
                Get
                    Dim Jointable As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Banco_bpe) Then
                        Jointable = Me._clause.JoinConditions(ColumnNames.Banco_bpe)
                    Else
                        ' New conditions use the Equal operand and name this table as their last
                        ' argument. The key is ColumnNames.Banco_bpe, so the lookup above finds it
                        ' on the next read.
                        Jointable = New JoinCondition(ColumnNames.Banco_bpe, Parameters.Banco_bpe, "", WhereParameter.Operand.Equal, False, Nothing, "BancoPagamentoEletronico")
                        Me._clause.AddJoinCondition(Jointable)
                    End If

                    Return Jointable
                End Get
            End Property

            Public ReadOnly Property Numero_bpe() As JoinCondition
                Get
                    Dim Jointable As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Numero_bpe) Then
                        Jointable = Me._clause.JoinConditions(ColumnNames.Numero_bpe)
                    Else
                        Jointable = New JoinCondition(ColumnNames.Numero_bpe, Parameters.Numero_bpe, "", WhereParameter.Operand.Equal, False, Nothing, "BancoPagamentoEletronico")
                        Me._clause.AddJoinCondition(Jointable)
                    End If

                    Return Jointable
                End Get
            End Property

            Public ReadOnly Property Anexos_bpe() As JoinCondition
                Get
                    Dim Jointable As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_bpe) Then
                        Jointable = Me._clause.JoinConditions(ColumnNames.Anexos_bpe)
                    Else
                        Jointable = New JoinCondition(ColumnNames.Anexos_bpe, Parameters.Anexos_bpe, "", WhereParameter.Operand.Equal, False, Nothing, "BancoPagamentoEletronico")
                        Me._clause.AddJoinCondition(Jointable)
                    End If

                    Return Jointable
                End Get
            End Property

            Public ReadOnly Property CNAB_bpe() As JoinCondition
                Get
                    Dim Jointable As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CNAB_bpe) Then
                        Jointable = Me._clause.JoinConditions(ColumnNames.CNAB_bpe)
                    Else
                        Jointable = New JoinCondition(ColumnNames.CNAB_bpe, Parameters.CNAB_bpe, "", WhereParameter.Operand.Equal, False, Nothing, "BancoPagamentoEletronico")
                        Me._clause.AddJoinCondition(Jointable)
                    End If

                    Return Jointable
                End Get
            End Property

            Public ReadOnly Property Descricao_bpe() As JoinCondition
                Get
                    Dim Jointable As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Descricao_bpe) Then
                        Jointable = Me._clause.JoinConditions(ColumnNames.Descricao_bpe)
                    Else
                        Jointable = New JoinCondition(ColumnNames.Descricao_bpe, Parameters.Descricao_bpe, "", WhereParameter.Operand.Equal, False, Nothing, "BancoPagamentoEletronico")
                        Me._clause.AddJoinCondition(Jointable)
                    End If

                    Return Jointable
                End Get
            End Property

            Public ReadOnly Property Status_bpe() As JoinCondition
                Get
                    Dim Jointable As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_bpe) Then
                        Jointable = Me._clause.JoinConditions(ColumnNames.Status_bpe)
                    Else
                        Jointable = New JoinCondition(ColumnNames.Status_bpe, Parameters.Status_bpe, "", WhereParameter.Operand.Equal, False, Nothing, "BancoPagamentoEletronico")
                        Me._clause.AddJoinCondition(Jointable)
                    End If

                    Return Jointable
                End Get
            End Property

            Public ReadOnly Property TipoLayout_pbe() As JoinCondition
                Get
                    Dim Jointable As JoinCondition

                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoLayout_pbe) Then
                        Jointable = Me._clause.JoinConditions(ColumnNames.TipoLayout_pbe)
                    Else
                        Jointable = New JoinCondition(ColumnNames.TipoLayout_pbe, Parameters.TipoLayout_pbe, "", WhereParameter.Operand.Equal, False, Nothing, "BancoPagamentoEletronico")
                        Me._clause.AddJoinCondition(Jointable)
                    End If

                    Return Jointable
                End Get
            End Property


            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' The JoinParameter that owns all conditions and result columns for this join. This
        ''' wrapper keeps a reference to it but holds none of that state itself.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Per-wrapper caches filled by the column properties. ClearJoinConditions resets them to
        ''' Nothing.
        ''' </summary>
        Private _Banco_bpe_J As JoinCondition = Nothing
        Private _Numero_bpe_J As JoinCondition = Nothing
        Private _Anexos_bpe_J As JoinCondition = Nothing
        Private _CNAB_bpe_J As JoinCondition = Nothing
        Private _Descricao_bpe_J As JoinCondition = Nothing
        Private _Status_bpe_J As JoinCondition = Nothing
        Private _TipoLayout_pbe_J As JoinCondition = Nothing
        Private _tearOff As TearOffJoinParameter

#End Region
    End Class

#End Region
#Region "Fields Struct"
    ''' <summary>
    ''' Joins are stored by alias in the base list, and Query.SetJoins receives this proxy so that
    ''' the query sees the same collection.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' Returns a new JoinClause wrapper for a known alias on every call, or Nothing for an
        ''' unknown alias. Callers should check for Nothing before reading a column property on the
        ''' result.
        ''' </summary>
        Default Public ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                Dim tableName As String = JoinedAlias
                If MyBase.Contains(tableName) Then
                    Return New JoinClause(MyBase.Item(tableName))
                End If
                Return Nothing
            End Get
        End Property
    End Class

#End Region

End Class
