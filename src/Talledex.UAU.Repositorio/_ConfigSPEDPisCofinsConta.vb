' Maps the ConfigSPEDPisCofinsConta table onto an SqlClientEntity. Typed and string column
' properties read and write the entity's current row, LoadAll and LoadByPrimaryKey fill it with
' SQL, and the overridden command builders supply INSERT, UPDATE and DELETE text with ADODB
' parameters. A six-column key (NumCspc, CAP, AnoPlc, NumMscPlc, ContaRecOperacional,
' ContaRecFinanceira) drives loading, deleting and the lookups among loaded rows. Where, Aggregate
' and Joins are created lazily and push conditions into the base Query object, so a query is
' shaped by reading their column properties before loading. The info-object methods run the null
' checks first and then copy or pass the values on, and Delete also removes the matching row from
' the loaded set.
#Region "Classes Usadas"

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Collections.Specialized

#End Region

''' <summary>
''' Manipula as operações e informações de dados para a tabela: ConfigSPEDPisCofinsConta
''' </summary>
Public MustInherit Class _ConfigSPEDPisCofinsConta
    Inherits SqlClientEntity

#Region "Construtor da Classe"

    ''' <summary>
    ''' Construtor da Classe
    ''' </summary>
    Public Sub New()
        ' QuerySource names the table in every statement built here: LoadAll, LoadByPrimaryKey,
        ' and the INSERT and DELETE builders. The Where helpers also read it through the entity.
        ' It must therefore be set before any of them run.
        Me.QuerySource = "ConfigSPEDPisCofinsConta"
    End Sub

#End Region

#Region "Métodos e Funções - Gerados"

    ''' <summary>
    ''' Esquece o conteúdo das colunas e libera novo registro.
    ''' </summary> 
    ''' <remarks>AddNew não é necessário normalmente, mas você sempre pode fazê-lo.
    ''' Contudo, AddNew permiti a você atribuir valores em colunas.
    ''' <code>
    ''' Dim dados As New ConfigSPEDPisCofinsConta()
    ''' dados.AddNew()
    ''' dados.Column1 = "ConteudoColuna1"
    ''' dados.Column2 = "ConteudoColuna2"
    ''' dados.Save()
    ''' </code></remarks>
    Public Overrides Sub AddNew()
        ' Only forwards to the base AddNew. The overload further down that takes a
        ' ConfigSPEDPisCofinsContaInfo also calls MyBase.AddNew, but only when no loaded row with
        ' the same key is found.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Carrega todos objetos ConfigSPEDPisCofinsConta.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' The statement is built by concatenation with no parameters and no filter, so every row
        ' of the table is loaded. The Boolean comes straight from LoadFromSql.
        Return MyBase.LoadFromSql("SELECT * FROM " + QuerySource)
    End Function

#Region "LoadByPrimaryKey"

    ''' <summary>
    ''' Carrega um único objeto ConfigSPEDPisCofinsConta.
    ''' </summary>
    ''' <returns>Retorna um valor boleano, quando True um registro foi retornado.</returns>
    Public Overridable Function LoadByPrimaryKey(AnoPlc_cspcc As Int16, CAP_cspcc As String, ContaRecFinanceira_cspcc As String, ContaRecOperacional_cspcc As String, NumCspc_cspcc As Int32, NumMscPlc_cspcc As Int16) As Boolean

        ' parms pairs each key parameter with the value it should carry. The same dictionary feeds
        ' both the declaration text and the call to LoadFromSql, so both see the same six entries.
        Dim parms As ListDictionary = New ListDictionary()
        Dim whereValue As String = ""

        ' Entries go in as NumCspc, CAP, AnoPlc, NumMscPlc, ContaRecOperacional,
        ' ContaRecFinanceira. This differs from the argument order and from GetPrimaryKeyFields.
        ' GetDeleteCommand appends its parameters in this same order.
        parms.Add(_ConfigSPEDPisCofinsConta.Parameters.NumCspc_cspcc, NumCspc_cspcc)
        parms.Add(_ConfigSPEDPisCofinsConta.Parameters.CAP_cspcc, CAP_cspcc)
        parms.Add(_ConfigSPEDPisCofinsConta.Parameters.AnoPlc_cspcc, AnoPlc_cspcc)
        parms.Add(_ConfigSPEDPisCofinsConta.Parameters.NumMscPlc_cspcc, NumMscPlc_cspcc)
        parms.Add(_ConfigSPEDPisCofinsConta.Parameters.ContaRecOperacional_cspcc, ContaRecOperacional_cspcc)
        parms.Add(_ConfigSPEDPisCofinsConta.Parameters.ContaRecFinanceira_cspcc, ContaRecFinanceira_cspcc)

        ' The text from CriaDeclaracaoParametros is placed ahead of the SELECT. The final
        ' statement is that text, then the SELECT, then the key condition.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' whereValue is still empty at this point, so the statement ends with an open WHERE. The
        ' key condition is only obtained afterwards and appended in the return.
        sql += "SELECT * FROM [" + QuerySource + "] WHERE " + whereValue

        ' GetWherePrimaryKey comes from the base class, and the text it returns completes the
        ' WHERE opened above.
        whereValue = Me.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql + whereValue, parms)
    End Function

#End Region

    ''' <summary>
    ''' Holds the object handed out by ColumnNamesCOM, and stays Nothing until the first call.
    ''' </summary>
    Private _columnNames As ConfigSPEDPisCofinsContaColumnNames

    ''' <summary>
    ''' Creates the ConfigSPEDPisCofinsContaColumnNames object on first use and returns that same
    ''' instance afterwards, so all callers of one entity share it.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigSPEDPisCofinsContaColumnNames

        If _columnNames Is Nothing Then
            _columnNames = New ConfigSPEDPisCofinsContaColumnNames()
        End If

        Return Me._columnNames
    End Function

#End Region

#Region "Propriedades Públicas Mapeadoras de Colunas"

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.NumCspc_cspcc
    ''' </summary>
    ''' <value>Type: Int32</value>
    Public Overridable Property NumCspc_cspcc As Int32
        Get
            ' Each typed getter hands the matching MyFields slot and the column name to GetField,
            ' then converts the result with the base helper for its type (GetInteger, GetString,
            ' GetShort or GetDateTime). The setters mirror this with the Set helpers, so the
            ' entity's current row is what gets read and written.
            Return Me.GetInteger(Me.GetField(Me.fields.NumCspc_cspcc, "NumCspc_cspcc"))
        End Get
        Set
            Me.SetInteger(Me.GetField(Me.fields.NumCspc_cspcc, "NumCspc_cspcc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.CAP_cspcc
    ''' </summary>
    ''' <value>Type: String</value>
    Public Overridable Property CAP_cspcc As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.CAP_cspcc, "CAP_cspcc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.CAP_cspcc, "CAP_cspcc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.AnoPlc_cspcc
    ''' </summary>
    ''' <value>Type: Int16</value>
    Public Overridable Property AnoPlc_cspcc As Int16
        Get
            ' AnoPlc_cspcc and NumMscPlc_cspcc are Int16 and go through GetShort and SetShort,
            ' matching the SmallInt parameters declared in Parameters.
            Return Me.GetShort(Me.GetField(Me.fields.AnoPlc_cspcc, "AnoPlc_cspcc"))
        End Get
        Set
            Me.SetShort(Me.GetField(Me.fields.AnoPlc_cspcc, "AnoPlc_cspcc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.NumMscPlc_cspcc
    ''' </summary>
    ''' <value>Type: Int16</value>
    Public Overridable Property NumMscPlc_cspcc As Int16
        Get
            Return Me.GetShort(Me.GetField(Me.fields.NumMscPlc_cspcc, "NumMscPlc_cspcc"))
        End Get
        Set
            Me.SetShort(Me.GetField(Me.fields.NumMscPlc_cspcc, "NumMscPlc_cspcc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.ContaRecOperacional_cspcc
    ''' </summary>
    ''' <value>Type: String</value>
    Public Overridable Property ContaRecOperacional_cspcc As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.ContaRecOperacional_cspcc, "ContaRecOperacional_cspcc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.ContaRecOperacional_cspcc, "ContaRecOperacional_cspcc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.ContaRecFinanceira_cspcc
    ''' </summary>
    ''' <value>Type: String</value>
    Public Overridable Property ContaRecFinanceira_cspcc As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.ContaRecFinanceira_cspcc, "ContaRecFinanceira_cspcc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.ContaRecFinanceira_cspcc, "ContaRecFinanceira_cspcc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.DataCad_cspcc
    ''' </summary>
    ''' <value>Type: DateTime</value>
    Public Overridable Property DataCad_cspcc As Date
        Get
            ' DataCad_cspcc is typed Date here and DateTime in its parameter. ValidaDadosNotNull
            ' treats one particular Date value of this column as missing.
            Return Me.GetDateTime(Me.GetField(Me.fields.DataCad_cspcc, "DataCad_cspcc"))
        End Get
        Set
            Me.SetDateTime(Me.GetField(Me.fields.DataCad_cspcc, "DataCad_cspcc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.UsrCad_cspcc
    ''' </summary>
    ''' <value>Type: String</value>
    Public Overridable Property UsrCad_cspcc As String
        Get
            Return Me.GetString(Me.GetField(Me.fields.UsrCad_cspcc, "UsrCad_cspcc"))
        End Get
        Set
            Me.SetString(Me.GetField(Me.fields.UsrCad_cspcc, "UsrCad_cspcc"), Value)
        End Set
    End Property
#End Region

#Region "Propriedades Públicas Mapeadoras de Colunas (String)"

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.NumCspc_cspcc (String)
    ''' </summary>
    ''' <value>Type: Int32</value>
    Public Overridable Property s_NumCspc_cspcc As String
        Get
            ' The s_ properties treat a null column and String.Empty as one state. A null column
            ' reads as String.Empty, and an empty assignment sets the column null instead of
            ' storing text. Because VB compares Nothing as equal to String.Empty, assigning
            ' Nothing also nulls the column.
            Return If(Me.IsColumnNull("NumCspc_cspcc"), String.Empty, Me.GetIntegerAsString(Me.GetField(Me.fields.NumCspc_cspcc, "NumCspc_cspcc")))
        End Get
        Set
            ' Example: s_NumCspc_cspcc = "" calls SetColumnNull("NumCspc_cspcc"). s_NumCspc_cspcc
            ' = "15" passes "15" through SetIntegerAsString and assigns the result through the
            ' typed NumCspc_cspcc setter, so the value lands in the same field the typed property
            ' uses.
            If String.Empty = Value Then
                Me.SetColumnNull("NumCspc_cspcc")
            Else
                Me.NumCspc_cspcc = Me.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.CAP_cspcc (String)
    ''' </summary>
    ''' <value>Type: String</value>
    Public Overridable Property s_CAP_cspcc As String
        Get
            Return If(Me.IsColumnNull("CAP_cspcc"), String.Empty, Me.GetStringAsString(Me.GetField(Me.fields.CAP_cspcc, "CAP_cspcc")))
        End Get
        Set
            ' For string columns this means an empty CAP_cspcc can't be stored through
            ' s_CAP_cspcc, because the column becomes null instead.
            If String.Empty = Value Then
                Me.SetColumnNull("CAP_cspcc")
            Else
                Me.CAP_cspcc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.AnoPlc_cspcc (String)
    ''' </summary>
    ''' <value>Type: Int16</value>
    Public Overridable Property s_AnoPlc_cspcc As String
        Get
            Return If(Me.IsColumnNull("AnoPlc_cspcc"), String.Empty, Me.GetShortAsString(Me.GetField(Me.fields.AnoPlc_cspcc, "AnoPlc_cspcc")))
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("AnoPlc_cspcc")
            Else
                Me.AnoPlc_cspcc = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.NumMscPlc_cspcc (String)
    ''' </summary>
    ''' <value>Type: Int16</value>
    Public Overridable Property s_NumMscPlc_cspcc As String
        Get
            Return If(Me.IsColumnNull("NumMscPlc_cspcc"), String.Empty, Me.GetShortAsString(Me.GetField(Me.fields.NumMscPlc_cspcc, "NumMscPlc_cspcc")))
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("NumMscPlc_cspcc")
            Else
                Me.NumMscPlc_cspcc = Me.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.ContaRecOperacional_cspcc (String)
    ''' </summary>
    ''' <value>Type: String</value>
    Public Overridable Property s_ContaRecOperacional_cspcc As String
        Get
            Return If(Me.IsColumnNull("ContaRecOperacional_cspcc"), String.Empty, Me.GetStringAsString(Me.GetField(Me.fields.ContaRecOperacional_cspcc, "ContaRecOperacional_cspcc")))
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("ContaRecOperacional_cspcc")
            Else
                Me.ContaRecOperacional_cspcc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.ContaRecFinanceira_cspcc (String)
    ''' </summary>
    ''' <value>Type: String</value>
    Public Overridable Property s_ContaRecFinanceira_cspcc As String
        Get
            Return If(Me.IsColumnNull("ContaRecFinanceira_cspcc"), String.Empty, Me.GetStringAsString(Me.GetField(Me.fields.ContaRecFinanceira_cspcc, "ContaRecFinanceira_cspcc")))
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("ContaRecFinanceira_cspcc")
            Else
                Me.ContaRecFinanceira_cspcc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.DataCad_cspcc (String)
    ''' </summary>
    ''' <value>Type: DateTime</value>
    Public Overridable Property s_DataCad_cspcc As String
        Get
            ' Dates go through GetDateTimeAsString and SetDateTimeAsString, so the text format is
            ' whatever those base helpers produce and accept.
            Return If(Me.IsColumnNull("DataCad_cspcc"), String.Empty, Me.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_cspcc, "DataCad_cspcc")))
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("DataCad_cspcc")
            Else
                Me.DataCad_cspcc = Me.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Maps to ConfigSPEDPisCofinsConta.UsrCad_cspcc (String)
    ''' </summary>
    ''' <value>Type: String</value>
    Public Overridable Property s_UsrCad_cspcc As String
        Get
            Return If(Me.IsColumnNull("UsrCad_cspcc"), String.Empty, Me.GetStringAsString(Me.GetField(Me.fields.UsrCad_cspcc, "UsrCad_cspcc")))
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull("UsrCad_cspcc")
            Else
                Me.UsrCad_cspcc = Me.SetStringAsString(Value)
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' fields is the MyFields instance whose slots every column property passes to GetField. It is
    ''' created with the entity and is not replaced anywhere in this class.
    ''' </summary>
    Private fields As New MyFields()
    ''' <summary>
    ''' Both clause objects start as Nothing and are built on first access by the Where and
    ''' Aggregate properties.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

#Region "Cláusula WHERE"
    ''' <summary>
    ''' Built once per entity and bound to Me, so conditions added through it go into this entity's
    ''' Query. The same WhereClause instance is returned for the life of the entity.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property
#End Region

#Region "Cláusula AGGREGATE"
    ''' <summary>
    ''' Same lazy pattern as Where: one AggregateClause per entity, feeding aggregate parameters
    ''' into this entity's Query.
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

#Region "Métodos Protegidos de Definição de Comandos de Acesso a Dados"

    ''' <summary>
    ''' Cria e retorna um commando apropriado para a operação INSERT
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' The command is ADODB text with positional ? placeholders, so the column list and the
        ' placeholder list must stay in the same order. Both are produced by one loop over the
        ' parameters that CreateParameters appended.
        Dim cmd As Command = New CommandClass()

        Dim insert1 As New System.Text.StringBuilder()
        Dim insert2 As New System.Text.StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each param As Parameter In cmd.Parameters

            insert1.Append("[")
            ' Parameter names carry an @ prefix, and stripping it gives the column name. For
            ' example, "@CAP_cspcc" becomes [CAP_cspcc].
            insert1.Append(param.Name.Replace("@", ""))
            insert1.Append("],")

            insert2.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the trailing comma each builder ends with. With the eight
        ' parameters from CreateParameters the result is INSERT INTO [ConfigSPEDPisCofinsConta]
        ' ([NumCspc_cspcc],[CAP_cspcc],...,[UsrCad_cspcc]) VALUES (?,?,?,?,?,?,?,?). The trim
        ' relies on at least one parameter being present: with none, Length - 1 would be -1 and
        ' ToString would throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, insert1.ToString(0, insert1.Length - 1), insert2.ToString(0, insert2.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Cria e retorna um commando apropriado para a operação UPDATE
    ''' </summary>
    ''' <remarks>Este método sempre retorna um comando UPDATE SQL sem o bloco WHERE</remarks>
    Protected Overrides Function GetUpdateCommand() As Command
        ' Uses the same eight parameters as INSERT, in the same order. The SQL text comes from the
        ' base GetSQLUpdate, which receives that parameter collection.
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Cria e retorna um commando apropriado para a operação DELETE
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim whereClause As New System.Text.StringBuilder()

        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the six key parameters are appended, in the order LoadByPrimaryKey uses. The
        ' declaration text built from them goes before the DELETE, and the base GetWherePrimaryKey
        ' supplies the condition.
        cmd.Parameters.Append(_ConfigSPEDPisCofinsConta.Parameters.NumCspc_cspcc)
        cmd.Parameters.Append(_ConfigSPEDPisCofinsConta.Parameters.CAP_cspcc)
        cmd.Parameters.Append(_ConfigSPEDPisCofinsConta.Parameters.AnoPlc_cspcc)
        cmd.Parameters.Append(_ConfigSPEDPisCofinsConta.Parameters.NumMscPlc_cspcc)
        cmd.Parameters.Append(_ConfigSPEDPisCofinsConta.Parameters.ContaRecOperacional_cspcc)
        cmd.Parameters.Append(_ConfigSPEDPisCofinsConta.Parameters.ContaRecFinanceira_cspcc)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Cria parâmetros usados pelas instruções de SELECT, INSERT E UPDATE
    ''' </summary>
    Private Sub CreateParameters(cmd As Command)

        ' This order, from NumCspc_cspcc first to UsrCad_cspcc last, fixes both the INSERT column
        ' order and the placeholder order. Reordering these lines moves both together and also
        ' changes the collection handed to GetSQLUpdate.
        cmd.Parameters.Append(_ConfigSPEDPisCofinsConta.Parameters.NumCspc_cspcc)
        cmd.Parameters.Append(_ConfigSPEDPisCofinsConta.Parameters.CAP_cspcc)
        cmd.Parameters.Append(_ConfigSPEDPisCofinsConta.Parameters.AnoPlc_cspcc)
        cmd.Parameters.Append(_ConfigSPEDPisCofinsConta.Parameters.NumMscPlc_cspcc)
        cmd.Parameters.Append(_ConfigSPEDPisCofinsConta.Parameters.ContaRecOperacional_cspcc)
        cmd.Parameters.Append(_ConfigSPEDPisCofinsConta.Parameters.ContaRecFinanceira_cspcc)
        cmd.Parameters.Append(_ConfigSPEDPisCofinsConta.Parameters.DataCad_cspcc)
        cmd.Parameters.Append(_ConfigSPEDPisCofinsConta.Parameters.UsrCad_cspcc)
    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' New String(5) gives an upper bound of 5, so the array holds exactly the six names
        ' listed. They are in alphabetical order, the same order as the key arguments of
        ' LoadByPrimaryKey and Delete.
        Return New String(5) {"AnoPlc_cspcc", "CAP_cspcc", "ContaRecFinanceira_cspcc", "ContaRecOperacional_cspcc", "NumCspc_cspcc", "NumMscPlc_cspcc"}
    End Function

#End Region

#Region "Métodos de Navegação de Registros"
    ''' <summary>
    ''' Positions the base cursor instead of returning a row, so read the column properties after
    ''' calling it. With an empty set (RowCount 0), any Index of 0 or more takes the first branch,
    ''' whose loop runs 0 To -2 and never moves. A negative Index just rewinds.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' Every branch rewinds first, so the target is reached from the first row and the
        ' starting position does not matter. An Index at or beyond RowCount moves
        ' RowCount - 1 times, which reaches the last row. Example: with 5 rows, Index 2
        ' ends on the third row and Index 9 ends on the fifth.
        If Index >= MyBase.RowCount Then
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
#End Region

#Region "Classes Internas de Gerenciamento de Parâmetrôs de Acesso a Dados"

    ''' <summary>
    ''' Contém propriedades que retornam parâmetros de acesso a 
    ''' dados e metadados apropriados para a tabela ConfigSPEDPisCofinsConta.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        ''' <summary>
        ''' Each property calls CriaADODBAParameter on every access and stores nothing here. The
        ''' names keep the @ prefix that GetInsertCommand and AddJoinCondition strip to recover the
        ''' column name. A size of 0 is passed for the fixed-size types.
        ''' </summary>
        Public Shared ReadOnly Property NumCspc_cspcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCspc_cspcc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CAP_cspcc() As Parameter
            Get
                ' The VarChar sizes declared here are 30 for CAP_cspcc, 25 for both account
                ' columns and 8 for UsrCad_cspcc.
                Return UAUADODBUtil.CriaADODBAParameter("@CAP_cspcc", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property AnoPlc_cspcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AnoPlc_cspcc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumMscPlc_cspcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMscPlc_cspcc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContaRecOperacional_cspcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaRecOperacional_cspcc", System.Data.SqlDbType.VarChar, 25)
            End Get
        End Property

        Public Shared ReadOnly Property ContaRecFinanceira_cspcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ContaRecFinanceira_cspcc", System.Data.SqlDbType.VarChar, 25)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_cspcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cspcc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_cspcc() As Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cspcc", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Filtro utilizado para obter informações das colunas
    ''' </summary>
    <ComClass()>
    Public Class ConfigSPEDPisCofinsContaColumnNames

        ''' <summary>
        ''' Returns the same column names as the ColumnNames constants, but as instance properties
        ''' on a ComClass type. ColumnNamesCOM hands out one shared instance of this class per
        ''' entity.
        ''' </summary>
        Public ReadOnly Property NumCspc_cspcc() As String
            Get
                Return "NumCspc_cspcc"
            End Get
        End Property

        Public ReadOnly Property CAP_cspcc() As String
            Get
                Return "CAP_cspcc"
            End Get
        End Property

        Public ReadOnly Property AnoPlc_cspcc() As String
            Get
                Return "AnoPlc_cspcc"
            End Get
        End Property

        Public ReadOnly Property NumMscPlc_cspcc() As String
            Get
                Return "NumMscPlc_cspcc"
            End Get
        End Property

        Public ReadOnly Property ContaRecOperacional_cspcc() As String
            Get
                Return "ContaRecOperacional_cspcc"
            End Get
        End Property

        Public ReadOnly Property ContaRecFinanceira_cspcc() As String
            Get
                Return "ContaRecFinanceira_cspcc"
            End Get
        End Property

        Public ReadOnly Property DataCad_cspcc() As String
            Get
                Return "DataCad_cspcc"
            End Get
        End Property

        Public ReadOnly Property UsrCad_cspcc() As String
            Get
                Return "UsrCad_cspcc"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Constant column names used as keys by the Where, Aggregate and Join helpers below. The join
    ''' dictionary is looked up by these exact strings.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const NumCspc_cspcc As String = "NumCspc_cspcc"

        Public Const CAP_cspcc As String = "CAP_cspcc"

        Public Const AnoPlc_cspcc As String = "AnoPlc_cspcc"

        Public Const NumMscPlc_cspcc As String = "NumMscPlc_cspcc"

        Public Const ContaRecOperacional_cspcc As String = "ContaRecOperacional_cspcc"

        Public Const ContaRecFinanceira_cspcc As String = "ContaRecFinanceira_cspcc"

        Public Const DataCad_cspcc As String = "DataCad_cspcc"

        Public Const UsrCad_cspcc As String = "UsrCad_cspcc"

    End Class

    ''' <summary>
    ''' Guarda os campos das colunas já obtidos
    ''' </summary>
    Private Class MyFields

        ''' <summary>
        ''' Holds one Field slot per column, passed to GetField by the column properties. Nothing in
        ''' this class assigns these slots directly.
        ''' </summary>
        Public Property NumCspc_cspcc() As UAUADODB.Field

        Public Property CAP_cspcc() As UAUADODB.Field

        Public Property AnoPlc_cspcc() As UAUADODB.Field

        Public Property NumMscPlc_cspcc() As UAUADODB.Field

        Public Property ContaRecOperacional_cspcc() As UAUADODB.Field

        Public Property ContaRecFinanceira_cspcc() As UAUADODB.Field

        Public Property DataCad_cspcc() As UAUADODB.Field

        Public Property UsrCad_cspcc() As UAUADODB.Field

    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity so each condition can be added to entity.Query under
        ''' entity.QuerySource.
        ''' </summary>
        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first access and then kept. It holds no per-column state, which is why
        ''' WhereClauseReset leaves it alone.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(clause As WhereClause)
                Me._clause = clause
            End Sub
    
            ''' <summary>
            ''' Unlike the cached properties on WhereClause, every read here builds a new Equal
            ''' condition and adds it to the query. Reading TearOff.NumCspc_cspcc twice therefore
            ''' adds two conditions on the same column.
            ''' </summary>
            Public ReadOnly Property NumCspc_cspcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCspc_cspcc, Parameters.NumCspc_cspcc, WhereParameter.Operand.Equal)
                    ' The condition is registered under QuerySource, the table name set in the
                    ' constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAP_cspcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP_cspcc, Parameters.CAP_cspcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AnoPlc_cspcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AnoPlc_cspcc, Parameters.AnoPlc_cspcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMscPlc_cspcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMscPlc_cspcc, Parameters.NumMscPlc_cspcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaRecOperacional_cspcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaRecOperacional_cspcc, Parameters.ContaRecOperacional_cspcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaRecFinanceira_cspcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContaRecFinanceira_cspcc, Parameters.ContaRecFinanceira_cspcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cspcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cspcc, Parameters.DataCad_cspcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cspcc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cspcc, Parameters.UsrCad_cspcc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Caches the first condition created through TearOff. Repeated reads of
        ''' Where.NumCspc_cspcc then return and configure that one condition instead of adding more;
        ''' use TearOff to get a second condition on the same column.
        ''' </summary>
        Public ReadOnly Property NumCspc_cspcc() As WhereParameter
            Get
                If _NumCspc_cspcc_W Is Nothing Then
                    _NumCspc_cspcc_W = TearOff.NumCspc_cspcc
                End If
                Return _NumCspc_cspcc_W
            End Get
        End Property

        Public ReadOnly Property CAP_cspcc() As WhereParameter
            Get
                If _CAP_cspcc_W Is Nothing Then
                    _CAP_cspcc_W = TearOff.CAP_cspcc
                End If
                Return _CAP_cspcc_W
            End Get
        End Property

        Public ReadOnly Property AnoPlc_cspcc() As WhereParameter
            Get
                If _AnoPlc_cspcc_W Is Nothing Then
                    _AnoPlc_cspcc_W = TearOff.AnoPlc_cspcc
                End If
                Return _AnoPlc_cspcc_W
            End Get
        End Property

        Public ReadOnly Property NumMscPlc_cspcc() As WhereParameter
            Get
                If _NumMscPlc_cspcc_W Is Nothing Then
                    _NumMscPlc_cspcc_W = TearOff.NumMscPlc_cspcc
                End If
                Return _NumMscPlc_cspcc_W
            End Get
        End Property

        Public ReadOnly Property ContaRecOperacional_cspcc() As WhereParameter
            Get
                If _ContaRecOperacional_cspcc_W Is Nothing Then
                    _ContaRecOperacional_cspcc_W = TearOff.ContaRecOperacional_cspcc
                End If
                Return _ContaRecOperacional_cspcc_W
            End Get
        End Property

        Public ReadOnly Property ContaRecFinanceira_cspcc() As WhereParameter
            Get
                If _ContaRecFinanceira_cspcc_W Is Nothing Then
                    _ContaRecFinanceira_cspcc_W = TearOff.ContaRecFinanceira_cspcc
                End If
                Return _ContaRecFinanceira_cspcc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cspcc() As WhereParameter
            Get
                If _DataCad_cspcc_W Is Nothing Then
                    _DataCad_cspcc_W = TearOff.DataCad_cspcc
                End If
                Return _DataCad_cspcc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cspcc() As WhereParameter
            Get
                If _UsrCad_cspcc_W Is Nothing Then
                    _UsrCad_cspcc_W = TearOff.UsrCad_cspcc
                End If
                Return _UsrCad_cspcc_W
            End Get
        End Property

        ''' <summary>
        ''' These caches stay set until WhereClauseReset runs. After a reset, the next read creates
        ''' and adds a fresh condition.
        ''' </summary>
        Private _NumCspc_cspcc_W As WhereParameter = Nothing
        Private _CAP_cspcc_W As WhereParameter = Nothing
        Private _AnoPlc_cspcc_W As WhereParameter = Nothing
        Private _NumMscPlc_cspcc_W As WhereParameter = Nothing
        Private _ContaRecOperacional_cspcc_W As WhereParameter = Nothing
        Private _ContaRecFinanceira_cspcc_W As WhereParameter = Nothing
        Private _DataCad_cspcc_W As WhereParameter = Nothing
        Private _UsrCad_cspcc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Both steps are needed. Clearing the caches alone would leave the old conditions in the
        ''' query, and flushing alone would leave the properties returning conditions no longer in
        ''' it.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumCspc_cspcc_W = Nothing
            _CAP_cspcc_W = Nothing
            _AnoPlc_cspcc_W = Nothing
            _NumMscPlc_cspcc_W = Nothing
            _ContaRecOperacional_cspcc_W = Nothing
            _ContaRecFinanceira_cspcc_W = Nothing
            _DataCad_cspcc_W = Nothing
            _UsrCad_cspcc_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Utilizado para retornar funções de agregação disponíveis
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Holds the entity whose Query receives each aggregate parameter.
        ''' </summary>
        Public Sub New(entity As BusinessEntity)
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

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(clause As AggregateClause)
                Me._clause = clause
            End Sub
    
            ''' <summary>
            ''' Each read creates an AggregateParameter for the column and registers it with the
            ''' query. The local is named where but holds an aggregate, and unlike the where
            ''' tear-off no operand or QuerySource is passed.
            ''' </summary>
            Public ReadOnly Property NumCspc_cspcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCspc_cspcc, Parameters.NumCspc_cspcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CAP_cspcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP_cspcc, Parameters.CAP_cspcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AnoPlc_cspcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AnoPlc_cspcc, Parameters.AnoPlc_cspcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMscPlc_cspcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMscPlc_cspcc, Parameters.NumMscPlc_cspcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaRecOperacional_cspcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaRecOperacional_cspcc, Parameters.ContaRecOperacional_cspcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaRecFinanceira_cspcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContaRecFinanceira_cspcc, Parameters.ContaRecFinanceira_cspcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cspcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cspcc, Parameters.DataCad_cspcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cspcc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cspcc, Parameters.UsrCad_cspcc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Caches the first aggregate per column so repeated reads reuse it. AggregateClauseReset
        ''' clears these caches and flushes the query's aggregate list.
        ''' </summary>
        Public ReadOnly Property NumCspc_cspcc() As AggregateParameter 
            Get
                If _NumCspc_cspcc_W Is Nothing Then
                    _NumCspc_cspcc_W = TearOff.NumCspc_cspcc
                End If
                Return _NumCspc_cspcc_W
            End Get
        End Property

        Public ReadOnly Property CAP_cspcc() As AggregateParameter 
            Get
                If _CAP_cspcc_W Is Nothing Then
                    _CAP_cspcc_W = TearOff.CAP_cspcc
                End If
                Return _CAP_cspcc_W
            End Get
        End Property

        Public ReadOnly Property AnoPlc_cspcc() As AggregateParameter 
            Get
                If _AnoPlc_cspcc_W Is Nothing Then
                    _AnoPlc_cspcc_W = TearOff.AnoPlc_cspcc
                End If
                Return _AnoPlc_cspcc_W
            End Get
        End Property

        Public ReadOnly Property NumMscPlc_cspcc() As AggregateParameter 
            Get
                If _NumMscPlc_cspcc_W Is Nothing Then
                    _NumMscPlc_cspcc_W = TearOff.NumMscPlc_cspcc
                End If
                Return _NumMscPlc_cspcc_W
            End Get
        End Property

        Public ReadOnly Property ContaRecOperacional_cspcc() As AggregateParameter 
            Get
                If _ContaRecOperacional_cspcc_W Is Nothing Then
                    _ContaRecOperacional_cspcc_W = TearOff.ContaRecOperacional_cspcc
                End If
                Return _ContaRecOperacional_cspcc_W
            End Get
        End Property

        Public ReadOnly Property ContaRecFinanceira_cspcc() As AggregateParameter 
            Get
                If _ContaRecFinanceira_cspcc_W Is Nothing Then
                    _ContaRecFinanceira_cspcc_W = TearOff.ContaRecFinanceira_cspcc
                End If
                Return _ContaRecFinanceira_cspcc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_cspcc() As AggregateParameter 
            Get
                If _DataCad_cspcc_W Is Nothing Then
                    _DataCad_cspcc_W = TearOff.DataCad_cspcc
                End If
                Return _DataCad_cspcc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_cspcc() As AggregateParameter 
            Get
                If _UsrCad_cspcc_W Is Nothing Then
                    _UsrCad_cspcc_W = TearOff.UsrCad_cspcc
                End If
                Return _UsrCad_cspcc_W
            End Get
        End Property

        Private _NumCspc_cspcc_W As AggregateParameter = Nothing
        Private _CAP_cspcc_W As AggregateParameter = Nothing
        Private _AnoPlc_cspcc_W As AggregateParameter = Nothing
        Private _NumMscPlc_cspcc_W As AggregateParameter = Nothing
        Private _ContaRecOperacional_cspcc_W As AggregateParameter = Nothing
        Private _ContaRecFinanceira_cspcc_W As AggregateParameter = Nothing
        Private _DataCad_cspcc_W As AggregateParameter = Nothing
        Private _UsrCad_cspcc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Works the same way as WhereClauseReset: clearing the caches and calling
        ''' FlushAggregateParameters together keep the properties and the query consistent.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumCspc_cspcc_W = Nothing
            _CAP_cspcc_W = Nothing
            _AnoPlc_cspcc_W = Nothing
            _NumMscPlc_cspcc_W = Nothing
            _ContaRecOperacional_cspcc_W = Nothing
            _ContaRecFinanceira_cspcc_W = Nothing
            _DataCad_cspcc_W = Nothing
            _UsrCad_cspcc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Utilizado para criar cláusulas de junção.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause
    
        ''' <summary>
        ''' Wraps one JoinParameter from the Joins list, and all conditions and result columns go to
        ''' that parameter. Several JoinClause objects over the same parameter therefore share its
        ''' state.
        ''' </summary>
        Public Sub New(JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter 
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff

            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Takes the JoinParameter itself, not the JoinClause, so the condition dictionary
            ''' lives on the parameter.
            ''' </summary>
            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub
    
            Public ReadOnly Property NumCspc_cspcc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    ' Join conditions are keyed by column name, which makes this property
                    ' idempotent. An existing condition for NumCspc_cspcc is returned; otherwise
                    ' an Equal condition tagged with the table name is created and added. Reading
                    ' it twice yields one condition, unlike the where tear-off.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCspc_cspcc) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumCspc_cspcc)
                    Else
                        ' The last argument tags the condition with this table's name. The empty
                        ' string, False and Nothing are passed the same way for every column.
                        where = New JoinCondition(ColumnNames.NumCspc_cspcc, Parameters.NumCspc_cspcc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsConta")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property CAP_cspcc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CAP_cspcc) Then
                        where = Me._clause.JoinConditions(ColumnNames.CAP_cspcc)
                    Else
                        where = New JoinCondition(ColumnNames.CAP_cspcc, Parameters.CAP_cspcc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsConta")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property AnoPlc_cspcc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.AnoPlc_cspcc) Then
                        where = Me._clause.JoinConditions(ColumnNames.AnoPlc_cspcc)
                    Else
                        where = New JoinCondition(ColumnNames.AnoPlc_cspcc, Parameters.AnoPlc_cspcc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsConta")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMscPlc_cspcc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMscPlc_cspcc) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumMscPlc_cspcc)
                    Else
                        where = New JoinCondition(ColumnNames.NumMscPlc_cspcc, Parameters.NumMscPlc_cspcc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsConta")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaRecOperacional_cspcc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContaRecOperacional_cspcc) Then
                        where = Me._clause.JoinConditions(ColumnNames.ContaRecOperacional_cspcc)
                    Else
                        where = New JoinCondition(ColumnNames.ContaRecOperacional_cspcc, Parameters.ContaRecOperacional_cspcc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsConta")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property ContaRecFinanceira_cspcc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ContaRecFinanceira_cspcc) Then
                        where = Me._clause.JoinConditions(ColumnNames.ContaRecFinanceira_cspcc)
                    Else
                        where = New JoinCondition(ColumnNames.ContaRecFinanceira_cspcc, Parameters.ContaRecFinanceira_cspcc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsConta")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_cspcc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cspcc) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataCad_cspcc)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_cspcc, Parameters.DataCad_cspcc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsConta")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_cspcc() As JoinCondition
                Get
                    Dim where As JoinCondition 
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cspcc) Then
                        where = Me._clause.JoinConditions(ColumnNames.UsrCad_cspcc)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_cspcc, Parameters.UsrCad_cspcc, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSPEDPisCofinsConta")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property

            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class


        ''' <summary>
        ''' Forwards to AddResultColumnFromJoinedTable on the wrapped parameter. ClearResultColumn
        ''' removes all such additions at once.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)

            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            Me._joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the dictionary and the eight _J caches together. Leaving the caches set would
        ''' make the column properties return conditions no longer in the dictionary.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._NumCspc_cspcc_J = Nothing
            Me._CAP_cspcc_J = Nothing
            Me._AnoPlc_cspcc_J = Nothing
            Me._NumMscPlc_cspcc_J = Nothing
            Me._ContaRecOperacional_cspcc_J = Nothing
            Me._ContaRecFinanceira_cspcc_J = Nothing
            Me._DataCad_cspcc_J = Nothing
            Me._UsrCad_cspcc_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String

            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim condition As JoinCondition

            ' When a condition with the same name already exists it is returned as is, and the
            ' Operand argument is not applied to it; only a new condition takes the given Operand.
            ' Unlike the tear-off properties, no table name is passed here.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then 
                condition = Me._joinparameter.JoinConditions.Item(ColumnName)
            Else
                condition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(condition)
            End If

            Return condition

        End Function

        ''' <summary>
        ''' Caches the tear-off result for this JoinClause only. JoinsProxy builds a new JoinClause
        ''' on every lookup, so the cache lasts only as long as that wrapper, while the dictionary
        ''' keeps the condition itself.
        ''' </summary>
        Public ReadOnly Property NumCspc_cspcc() As JoinCondition
            Get
                If _NumCspc_cspcc_J Is Nothing Then
                    _NumCspc_cspcc_J = TearOff.NumCspc_cspcc
                End If
                Return _NumCspc_cspcc_J
            End Get
        End Property

        Public ReadOnly Property CAP_cspcc() As JoinCondition
            Get
                If _CAP_cspcc_J Is Nothing Then
                    _CAP_cspcc_J = TearOff.CAP_cspcc
                End If
                Return _CAP_cspcc_J
            End Get
        End Property

        Public ReadOnly Property AnoPlc_cspcc() As JoinCondition
            Get
                If _AnoPlc_cspcc_J Is Nothing Then
                    _AnoPlc_cspcc_J = TearOff.AnoPlc_cspcc
                End If
                Return _AnoPlc_cspcc_J
            End Get
        End Property

        Public ReadOnly Property NumMscPlc_cspcc() As JoinCondition
            Get
                If _NumMscPlc_cspcc_J Is Nothing Then
                    _NumMscPlc_cspcc_J = TearOff.NumMscPlc_cspcc
                End If
                Return _NumMscPlc_cspcc_J
            End Get
        End Property

        Public ReadOnly Property ContaRecOperacional_cspcc() As JoinCondition
            Get
                If _ContaRecOperacional_cspcc_J Is Nothing Then
                    _ContaRecOperacional_cspcc_J = TearOff.ContaRecOperacional_cspcc
                End If
                Return _ContaRecOperacional_cspcc_J
            End Get
        End Property

        Public ReadOnly Property ContaRecFinanceira_cspcc() As JoinCondition
            Get
                If _ContaRecFinanceira_cspcc_J Is Nothing Then
                    _ContaRecFinanceira_cspcc_J = TearOff.ContaRecFinanceira_cspcc
                End If
                Return _ContaRecFinanceira_cspcc_J
            End Get
        End Property

        Public ReadOnly Property DataCad_cspcc() As JoinCondition
            Get
                If _DataCad_cspcc_J Is Nothing Then
                    _DataCad_cspcc_J = TearOff.DataCad_cspcc
                End If
                Return _DataCad_cspcc_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_cspcc() As JoinCondition
            Get
                If _UsrCad_cspcc_J Is Nothing Then
                    _UsrCad_cspcc_J = TearOff.UsrCad_cspcc
                End If
                Return _UsrCad_cspcc_J
            End Get
        End Property

        Private _NumCspc_cspcc_J As JoinCondition = Nothing
        Private _CAP_cspcc_J As JoinCondition = Nothing
        Private _AnoPlc_cspcc_J As JoinCondition = Nothing
        Private _NumMscPlc_cspcc_J As JoinCondition = Nothing
        Private _ContaRecOperacional_cspcc_J As JoinCondition = Nothing
        Private _ContaRecFinanceira_cspcc_J As JoinCondition = Nothing
        Private _DataCad_cspcc_J As JoinCondition = Nothing
        Private _UsrCad_cspcc_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New()
            MyBase.New
        End Sub

        ''' <summary>
        ''' Shadows the base indexer and wraps the stored JoinParameter in a new JoinClause on every
        ''' call. An alias not in the list returns Nothing, so check the result before using it.
        ''' </summary>
        Public Shadows Default ReadOnly Property Item(JoinedAlias As String) As JoinClause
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
    ''' <summary>
    ''' Created by the Joins property and handed to the query once; Nothing until then.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' SetJoins is called only when the proxy is first created, so the query and this
            ' property keep referring to the same list.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get

    End Property

#Region "Métodos de Manipulação de Dados"

    ''' <summary>
    ''' Groups the pre-save checks used by AddNew, Insert and Alter, which here are the null checks.
    ''' The bare Throw rethrows the original exception with its stack trace.
    ''' </summary>
    Private Sub ValidaDados(objConfigSPEDPisCofinsContaInfo As ConfigSPEDPisCofinsContaInfo)

        ' Rotina de tratamento de validação geral de dados antes de iniciar qualquer dado no banco.

        Try

            ValidaDadosNotNull(objConfigSPEDPisCofinsContaInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Receives the key in the same alphabetical order as LoadByPrimaryKey. Both Delete overloads
    ''' call it before anything is deleted.
    ''' </summary>
    Private Sub ValidaDELETE(AnoPlc_cspcc As Int16, CAP_cspcc As String, ContaRecFinanceira_cspcc As String, ContaRecOperacional_cspcc As String, NumCspc_cspcc As Int32, NumMscPlc_cspcc As Int16)

        ' Rotina de tratamento de validação geral de dados antes de deletar uma chave primaria.

    End Sub

    ''' <summary>
    ''' Collects the names of all required values that are missing, each followed by a comma, then
    ''' throws one ExceptionValoresInvalidos with the whole list. Example: with CAP_cspcc and
    ''' UsrCad_cspcc both Nothing, the list is "CAP_cspcc,UsrCad_cspcc,". The numeric key fields are
    ''' not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objConfigSPEDPisCofinsContaInfo As ConfigSPEDPisCofinsContaInfo)

        ' Rotina que faz a validação de nulidade dos dados que não podem ser nulos

        Dim itensnull As String = ""

        Try

            ' A string counts as missing only when it is Nothing, so an empty string passes this
            ' check.
            If objConfigSPEDPisCofinsContaInfo.CAP_cspcc Is Nothing Then
                itensnull += "CAP_cspcc,"

            End If
            If objConfigSPEDPisCofinsContaInfo.ContaRecOperacional_cspcc Is Nothing Then
                itensnull += "ContaRecOperacional_cspcc,"

            End If
            If objConfigSPEDPisCofinsContaInfo.ContaRecFinanceira_cspcc Is Nothing Then
                itensnull += "ContaRecFinanceira_cspcc,"

            End If
            ' DataCad_cspcc is a Date, which is a value type, so Is Nothing can't be used. It is
            ' compared instead with the value CDate returns for the given text.
            If objConfigSPEDPisCofinsContaInfo.DataCad_cspcc = CDate("#12:00:00 AM#") Then
                itensnull += "DataCad_cspcc,"

            End If
            If objConfigSPEDPisCofinsContaInfo.UsrCad_cspcc Is Nothing Then
                itensnull += "UsrCad_cspcc,"

            End If

            ' An empty list means every checked value is present, and the method returns normally.
            If itensnull <> "" Then
                Throw New ExceptionValoresInvalidos("", itensnull)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Adiciona um novo registro em uma tabela: ConfigSPEDPisCofinsConta
    ''' </summary>
    ''' <param name="objConfigSPEDPisCofinsContaInfo">Utiliza o objeto da classe informação ConfigSPEDPisCofinsContaInfo para inserir ou atualizar as informações.</param>   
    Public Overloads Sub AddNew(objConfigSPEDPisCofinsContaInfo As ConfigSPEDPisCofinsContaInfo)

        Try

            ValidaDados(objConfigSPEDPisCofinsContaInfo)

            ' When rows are loaded, the key is searched among them first. A match leaves the
            ' cursor on that row, so the assignments below overwrite it; otherwise a new row is
            ' added. With nothing loaded there is nothing to search, so a new row is added
            ' directly.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(CType(objConfigSPEDPisCofinsContaInfo, Info)) 'verifica se já existe para dar um update ou insert.

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If


            ' By this point ValidaDados has rejected any missing string and the flagged
            ' DataCad_cspcc value. All eight columns are copied, key included.
            Me.NumCspc_cspcc = objConfigSPEDPisCofinsContaInfo.NumCspc_cspcc
            Me.CAP_cspcc = objConfigSPEDPisCofinsContaInfo.CAP_cspcc
            Me.AnoPlc_cspcc = objConfigSPEDPisCofinsContaInfo.AnoPlc_cspcc
            Me.NumMscPlc_cspcc = objConfigSPEDPisCofinsContaInfo.NumMscPlc_cspcc
            Me.ContaRecOperacional_cspcc = objConfigSPEDPisCofinsContaInfo.ContaRecOperacional_cspcc
            Me.ContaRecFinanceira_cspcc = objConfigSPEDPisCofinsContaInfo.ContaRecFinanceira_cspcc
            Me.DataCad_cspcc = objConfigSPEDPisCofinsContaInfo.DataCad_cspcc
            Me.UsrCad_cspcc = objConfigSPEDPisCofinsContaInfo.UsrCad_cspcc

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Inseri um novo registro na própria instância
    ''' </summary>   
    Public Sub Insert(objConfigSPEDPisCofinsContaInfo As ConfigSPEDPisCofinsContaInfo)
        
        ' Validation runs before the base Insert, so an incomplete info object throws
        ' ExceptionValoresInvalidos and nothing reaches the base method. The base method receives
        ' the info object converted to Info.
        Try
            ValidaDados(objConfigSPEDPisCofinsContaInfo)
            MyBase.Insert(CType(objConfigSPEDPisCofinsContaInfo, Info))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Atualiza um registro
    ''' </summary>   
    Public Sub Alter(objConfigSPEDPisCofinsContaInfo As ConfigSPEDPisCofinsContaInfo)

        ' Follows the same order as Insert: the null checks run first, then the base Alter
        ' receives the info object as Info.
        Try
            ValidaDados(objConfigSPEDPisCofinsContaInfo)
            MyBase.Alter(CType(objConfigSPEDPisCofinsContaInfo, Info))
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deleta o registro a partir da sua chave primaria.
    ''' </summary>
    Public Sub Delete(AnoPlc_cspcc As Int16, CAP_cspcc As String, ContaRecFinanceira_cspcc As String, ContaRecOperacional_cspcc As String, NumCspc_cspcc As Int32, NumMscPlc_cspcc As Int16)
        ' Only the six key fields are copied into the info object, and DataCad_cspcc and
        ' UsrCad_cspcc keep their defaults. The overload this delegates to reads only these key
        ' fields itself. ValidaDELETE is called here and again inside that overload.
        Try
            ValidaDELETE(AnoPlc_cspcc, CAP_cspcc, ContaRecFinanceira_cspcc, ContaRecOperacional_cspcc, NumCspc_cspcc, NumMscPlc_cspcc)

            Dim objConfigSPEDPisCofinsContaInfo As New ConfigSPEDPisCofinsContaInfo

            objConfigSPEDPisCofinsContaInfo.NumCspc_cspcc = NumCspc_cspcc
            objConfigSPEDPisCofinsContaInfo.CAP_cspcc = CAP_cspcc
            objConfigSPEDPisCofinsContaInfo.AnoPlc_cspcc = AnoPlc_cspcc
            objConfigSPEDPisCofinsContaInfo.NumMscPlc_cspcc = NumMscPlc_cspcc
            objConfigSPEDPisCofinsContaInfo.ContaRecOperacional_cspcc = ContaRecOperacional_cspcc
            objConfigSPEDPisCofinsContaInfo.ContaRecFinanceira_cspcc = ContaRecFinanceira_cspcc
            Me.Delete(objConfigSPEDPisCofinsContaInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deleta uma fonte de dados
    ''' </summary>
    Public Sub Delete(objConfigSPEDPisCofinsContaInfo As ConfigSPEDPisCofinsContaInfo)

        Dim objConfigSPEDPisCofinsConta As New ConfigSPEDPisCofinsConta

        Try

            ValidaDELETE(objConfigSPEDPisCofinsContaInfo.AnoPlc_cspcc, objConfigSPEDPisCofinsContaInfo.CAP_cspcc, objConfigSPEDPisCofinsContaInfo.ContaRecFinanceira_cspcc, objConfigSPEDPisCofinsContaInfo.ContaRecOperacional_cspcc, objConfigSPEDPisCofinsContaInfo.NumCspc_cspcc, objConfigSPEDPisCofinsContaInfo.NumMscPlc_cspcc)

            ' The base Delete runs first. The block after it only keeps this entity's loaded rows
            ' in step, and it is skipped when nothing is loaded.
            MyBase.Delete(CType(objConfigSPEDPisCofinsContaInfo, Info))
            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor and
                ' restored at the end, so a caller browsing the rows stays where it was.
                Me.ArmazenarPosicaoEFiltro()
                ' The search uses a fresh info object holding only the six key values copied from
                ' the caller's object.
                Dim objConfigSPEDPisCofinsContaInfoPK As New ConfigSPEDPisCofinsContaInfo
            
                objConfigSPEDPisCofinsContaInfoPK.NumCspc_cspcc = objConfigSPEDPisCofinsContaInfo.NumCspc_cspcc
                objConfigSPEDPisCofinsContaInfoPK.CAP_cspcc = objConfigSPEDPisCofinsContaInfo.CAP_cspcc
                objConfigSPEDPisCofinsContaInfoPK.AnoPlc_cspcc = objConfigSPEDPisCofinsContaInfo.AnoPlc_cspcc
                objConfigSPEDPisCofinsContaInfoPK.NumMscPlc_cspcc = objConfigSPEDPisCofinsContaInfo.NumMscPlc_cspcc
                objConfigSPEDPisCofinsContaInfoPK.ContaRecOperacional_cspcc = objConfigSPEDPisCofinsContaInfo.ContaRecOperacional_cspcc
                objConfigSPEDPisCofinsContaInfoPK.ContaRecFinanceira_cspcc = objConfigSPEDPisCofinsContaInfo.ContaRecFinanceira_cspcc
                Me.FindByPrimaryKey(CType(objConfigSPEDPisCofinsContaInfoPK, Info)) ' caso tenha outra versão desse registro ele joga os valores para o objeto visual
                If Me.DefaultView.EOF = False Then
                    ' Deletes the row the search landed on from the view and applies AcceptChanges
                    ' to that row alone (adAffectCurrent).
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                ' Runs whether or not a match was found, undoing ArmazenarPosicaoEFiltro in both
                ' cases.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Captura as informações do registro para a mesma instância.
    ''' </summary>
    Public Function GetInfoData() As ConfigSPEDPisCofinsContaInfo
        ' Copies the eight columns of the current row into a new info object through the typed
        ' getters.
        Dim objConfigSPEDPisCofinsContaInfo As New ConfigSPEDPisCofinsContaInfo

        ' This condition is False when BOF or EOF is set, where there is no current row. In
        ' that case a fresh info object with default values is returned.
        If Me.DefaultView.EOF = False AndAlso Me.DefaultView.BOF = False Then
            ' Each getter reads the current row, so the result reflects wherever Item, a load or a
            ' search last left the cursor.
            objConfigSPEDPisCofinsContaInfo.NumCspc_cspcc = Me.NumCspc_cspcc
            objConfigSPEDPisCofinsContaInfo.CAP_cspcc = Me.CAP_cspcc
            objConfigSPEDPisCofinsContaInfo.AnoPlc_cspcc = Me.AnoPlc_cspcc
            objConfigSPEDPisCofinsContaInfo.NumMscPlc_cspcc = Me.NumMscPlc_cspcc
            objConfigSPEDPisCofinsContaInfo.ContaRecOperacional_cspcc = Me.ContaRecOperacional_cspcc
            objConfigSPEDPisCofinsContaInfo.ContaRecFinanceira_cspcc = Me.ContaRecFinanceira_cspcc
            objConfigSPEDPisCofinsContaInfo.DataCad_cspcc = Me.DataCad_cspcc
            objConfigSPEDPisCofinsContaInfo.UsrCad_cspcc = Me.UsrCad_cspcc
        End If
        Return objConfigSPEDPisCofinsContaInfo
    End Function

#End Region

End Class
