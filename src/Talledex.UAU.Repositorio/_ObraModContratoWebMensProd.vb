' Maps rows of the ObraModContratoWebMensProd table, which has a six-column key, onto an ADO
' recordset entity built on DAL.SqlClientEntity. Typed properties read and write the current row
' through GetField. The s_ properties convert the same columns to and from text, with empty text
' meaning NULL. The Parameters class supplies the typed ADO parameters that the insert, update and
' delete commands, the key load and the Where, Aggregate and Join builders all share. The
' Info-based methods validate the object first, then either write to the loaded recordset or hand
' the object to the base class, and Delete also removes the matching loaded row afterwards.
Option Explicit On

#Region "Comentários"
' **********************************************************************************************
' Criado em 22/07/09
' Código gerado automaticamente pelo arquivo T4001.tt em 01/09/2009 16:07:37
' **********************************************************************************************
' *** NÃO FAÇA MODIFICAÇÕES NESTE CÓDIGO - Para modificar os métodos personalizados, você
' *** deverá editar somente o arquivo T4002 gerador de códigos de repositórios personalizados.
' *** Todo o código é criado novamente quando o comando de geração de códigos é executado.
' **********************************************************************************************
#End Region

Imports System
Imports System.Text

Imports System.Data
Imports System.Data.SqlTypes

Imports System.Collections
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL


''' <summary>
''' Declared MustInherit, so only a derived class can be created. Every member here works on the
''' recordset, the Query and the cursor position that the base class keeps for the current instance.
''' </summary>
Public MustInherit Class _ObraModContratoWebMensProd
    Inherits DAL.SqlClientEntity

#Region "Construtor da Classe. Informa o nome da tabela ou View no Banco de Dados."

    Public Sub New()
        ' QuerySource names the table in every statement built here. LoadAll, LoadByPrimaryKey,
        ' the insert and delete commands and the Where registration all read it, so it must be set
        ' before any of them runs.
        Me.QuerySource = "ObraModContratoWebMensProd"
    End Sub
#End Region

#Region "Função para manipular o AddNew"

    Public Overrides Sub AddNew()
        ' Forwards unchanged to the base class. The overload further down that takes an Info
        ' object calls MyBase.AddNew directly, not this override.
        MyBase.AddNew()
    End Sub

#End Region

#Region "Funções de Loads Genéricas"

    Public Function LoadAll() As Boolean

        Dim listaParametros As System.Collections.Specialized.ListDictionary = Nothing
        ' Passes Nothing as the parameter list, so the statement carries no declarations and loads
        ' every row and column of the table.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ' *********************************************
    ' Recupera pelo primaryKey

    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_ocmp As Short, ByVal NumMcw_ocmp As Integer, ByVal NumProd_ocmp As Integer, ByVal NumTexto_ocmp As Integer, ByVal Obra_ocmp As String, ByVal TipoDoc_ocmp As Byte) As Boolean

        ' The six key values are added in the order Empresa, Obra, NumMcw, NumProd, TipoDoc,
        ' NumTexto. GetDeleteCommand appends its parameters in the same order, which is not the
        ' argument order of this method.
        Dim listaParametros As System.Collections.Specialized.ListDictionary = New ListDictionary()
        Dim _wherePK As String = ""

        listaParametros.Add(_ObraModContratoWebMensProd.Parameters.Empresa_ocmp, Empresa_ocmp)
        listaParametros.Add(_ObraModContratoWebMensProd.Parameters.Obra_ocmp, Obra_ocmp)
        listaParametros.Add(_ObraModContratoWebMensProd.Parameters.NumMcw_ocmp, NumMcw_ocmp)
        listaParametros.Add(_ObraModContratoWebMensProd.Parameters.NumProd_ocmp, NumProd_ocmp)
        listaParametros.Add(_ObraModContratoWebMensProd.Parameters.TipoDoc_ocmp, TipoDoc_ocmp)
        listaParametros.Add(_ObraModContratoWebMensProd.Parameters.NumTexto_ocmp, NumTexto_ocmp)

        ' CriaDeclaracaoParametros turns the list into the text that opens the batch. The SELECT
        ' is appended after it, so one command text carries both.
        Dim SQLString As String = DAL.UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
        ' When this line runs, nothing has been assigned to _wherePK yet. The key condition from
        ' GetWherePrimaryKey on the next line is joined on only in the final LoadFromSql call.
        SQLString += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + _wherePK
        _wherePK = GetWherePrimaryKey()

        ' The command text ends up as the declarations, then the SELECT up to WHERE, then the key
        ' condition, in that order. It runs together with the same parameter list used to build
        ' the declarations.
        Return MyBase.LoadFromSql(SQLString + _wherePK, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Function ColumnNamesCOM() As ObraModContratoWebMensProdColumnNames
        ' In Visual Basic a Static local in an instance method belongs to each instance. Each
        ' entity therefore builds its own column-name object on the first call and returns that
        ' same object afterwards.
        Static objColumnNamesCOM As ObraModContratoWebMensProdColumnNames
        If objColumnNamesCOM Is Nothing Then
            objColumnNamesCOM = New ObraModContratoWebMensProdColumnNames()
        End If
        Return objColumnNamesCOM
    End Function

#End Region

    ' *********************************************
    ' Colunas com acessos extendidos a partir do COM+

    <ComClass()> _
    Public Class ObraModContratoWebMensProdColumnNames

        ''' <summary>
        ''' Each property returns its column name as a literal. The literals must match the
        ''' constants in ColumnNames and the names given to GetField, because COM callers get the
        ''' names only through this object.
        ''' </summary>
        Public ReadOnly Property Empresa_ocmp() As String
            Get
                Return "Empresa_ocmp"
            End Get
        End Property

        Public ReadOnly Property Obra_ocmp() As String
            Get
                Return "Obra_ocmp"
            End Get
        End Property

        Public ReadOnly Property NumMcw_ocmp() As String
            Get
                Return "NumMcw_ocmp"
            End Get
        End Property

        Public ReadOnly Property NumProd_ocmp() As String
            Get
                Return "NumProd_ocmp"
            End Get
        End Property

        Public ReadOnly Property TipoDoc_ocmp() As String
            Get
                Return "TipoDoc_ocmp"
            End Get
        End Property

        Public ReadOnly Property NumTexto_ocmp() As String
            Get
                Return "NumTexto_ocmp"
            End Get
        End Property

        ''' <summary>
        ''' UsrCad_ocmp and DataCad_ocmp are the two columns outside the key. They still appear here
        ''' so that COM callers can address every column by name.
        ''' </summary>
        Public ReadOnly Property UsrCad_ocmp() As String
            Get
                Return "UsrCad_ocmp"
            End Get
        End Property

        Public ReadOnly Property DataCad_ocmp() As String
            Get
                Return "DataCad_ocmp"
            End Get
        End Property

    End Class

    ' *********************************************
    ' Colunas com acessos extendidos a partir do Request

    <ComVisibleAttribute(False)> _
    Public Class ColumnNames

#Region "Colunas da tabela "

        ''' <summary>
        ''' These constants are the column names the Where, Aggregate and Join builders pass with
        ''' each parameter, and the keys TearOffJoinParameter looks up in JoinConditions. A renamed
        ''' column therefore has to change here and in every other name list in this class.
        ''' </summary>
        Public Const Empresa_ocmp As String = "Empresa_ocmp"
        Public Const Obra_ocmp As String = "Obra_ocmp"
        Public Const NumMcw_ocmp As String = "NumMcw_ocmp"
        Public Const NumProd_ocmp As String = "NumProd_ocmp"
        Public Const TipoDoc_ocmp As String = "TipoDoc_ocmp"
        Public Const NumTexto_ocmp As String = "NumTexto_ocmp"
        Public Const UsrCad_ocmp As String = "UsrCad_ocmp"
        Public Const DataCad_ocmp As String = "DataCad_ocmp"

#End Region

    End Class

#Region "Variavéis internas para uso nas propriedades"

    ''' <summary>
    ''' One MyFields instance per entity holds a Field slot for each column. Each typed property
    ''' hands its slot and the column name to GetField on every get and set.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Only the eight table columns have slots. A new column needs a slot here, a typed and an s_
    ''' property, a constant in both name classes, a parameter, and entries in CreateParameters and
    ''' GetInfoData.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_ocmp As UAUADODB.Field
        Public Property Obra_ocmp As UAUADODB.Field
        Public Property NumMcw_ocmp As UAUADODB.Field
        Public Property NumProd_ocmp As UAUADODB.Field
        Public Property TipoDoc_ocmp As UAUADODB.Field
        Public Property NumTexto_ocmp As UAUADODB.Field
        Public Property UsrCad_ocmp As UAUADODB.Field
        Public Property DataCad_ocmp As UAUADODB.Field
    End Class

#End Region

#Region "Propriedades Encapsuladas. Campos da tabela ou View no Banco de Dados"

    ''' <summary>
    ''' The typed properties work on the current row of the recordset, so the caller must position
    ''' it first, for example with Item, LoadByPrimaryKey or FindByPrimaryKey. Short matches the
    ''' SmallInt parameter declared for Empresa_ocmp.
    ''' </summary>
    Public Overridable Property Empresa_ocmp() As Short
        Get
            Return MyBase.GetShort(Me.GetField(fields.Empresa_ocmp, "Empresa_ocmp"))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(Me.GetField(fields.Empresa_ocmp, "Empresa_ocmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Parameters class declares this column as VarChar with length 5, the size used when the
    ''' column is bound in commands.
    ''' </summary>
    Public Overridable Property Obra_ocmp() As String
        Get
            Return MyBase.GetString(Me.GetField(fields.Obra_ocmp, "Obra_ocmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.Obra_ocmp, "Obra_ocmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' NumMcw_ocmp, NumProd_ocmp and NumTexto_ocmp are all Integer here and Int in the Parameters
    ''' class, so the two declarations must change together.
    ''' </summary>
    Public Overridable Property NumMcw_ocmp() As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.NumMcw_ocmp, "NumMcw_ocmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.GetField(fields.NumMcw_ocmp, "NumMcw_ocmp"), Value)
        End Set
    End Property

    Public Overridable Property NumProd_ocmp() As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.NumProd_ocmp, "NumProd_ocmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.GetField(fields.NumProd_ocmp, "NumProd_ocmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte matches the TinyInt parameter for TipoDoc_ocmp, so this key column holds values from 0
    ''' to 255.
    ''' </summary>
    Public Overridable Property TipoDoc_ocmp() As Byte
        Get
            Return MyBase.GetByte(Me.GetField(fields.TipoDoc_ocmp, "TipoDoc_ocmp"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(Me.GetField(fields.TipoDoc_ocmp, "TipoDoc_ocmp"), Value)
        End Set
    End Property

    Public Overridable Property NumTexto_ocmp() As Integer
        Get
            Return MyBase.GetInteger(Me.GetField(fields.NumTexto_ocmp, "NumTexto_ocmp"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(Me.GetField(fields.NumTexto_ocmp, "NumTexto_ocmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' UsrCad_ocmp is bound as VarChar with length 8 in the Parameters class.
    ''' </summary>
    Public Overridable Property UsrCad_ocmp() As String
        Get
            Return MyBase.GetString(Me.GetField(fields.UsrCad_ocmp, "UsrCad_ocmp"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(Me.GetField(fields.UsrCad_ocmp, "UsrCad_ocmp"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DataCad_ocmp is the only date column and is bound as DateTime in the Parameters class.
    ''' </summary>
    Public Overridable Property DataCad_ocmp() As DateTime
        Get
            Return MyBase.GetDateTime(Me.GetField(fields.DataCad_ocmp, "DataCad_ocmp"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(Me.GetField(fields.DataCad_ocmp, "DataCad_ocmp"), Value)
        End Set
    End Property

    ' *********************************************
#Region "Métodos Personalizados de manipulação dos campos como STRING"

    Public Overridable Property s_Empresa_ocmp() As String
        Get
            ' Each s_ getter checks IsColumnNull first. A NULL column comes back as String.Empty
            ' and never reaches the typed conversion.
            If Me.IsColumnNull("Empresa_ocmp") Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_ocmp, "Empresa_ocmp"))
        End Get
        Set(ByVal Value As String)
            ' Visual Basic string equality treats Nothing as equal to String.Empty. Both an empty
            ' string and Nothing therefore set the column to NULL and skip the conversion below.
            If String.Empty = Value Then
                Me.SetColumnNull("Empresa_ocmp")
                Return
            End If
            ' Non-empty text is converted by SetShortAsString and then written through the typed
            ' Empresa_ocmp setter, so it follows the same GetField path as a direct assignment.
            Me.Empresa_ocmp = MyBase.SetShortAsString(Value)
        End Set
    End Property

    Public Overridable Property s_Obra_ocmp() As String
        Get
            If Me.IsColumnNull("Obra_ocmp") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.Obra_ocmp, "Obra_ocmp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("Obra_ocmp")
                Return
            End If
            ' For text columns the value still passes through SetStringAsString before it reaches
            ' the typed Obra_ocmp setter.
            Me.Obra_ocmp = MyBase.SetStringAsString(Value)
        End Set
    End Property

    Public Overridable Property s_NumMcw_ocmp() As String
        Get
            If Me.IsColumnNull("NumMcw_ocmp") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.NumMcw_ocmp, "NumMcw_ocmp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumMcw_ocmp")
                Return
            End If
            ' Example: assigning "42" passes "42" to SetIntegerAsString and stores the result
            ' through NumMcw_ocmp. Assigning an empty string marks NumMcw_ocmp as NULL instead.
            Me.NumMcw_ocmp = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property s_NumProd_ocmp() As String
        Get
            If Me.IsColumnNull("NumProd_ocmp") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.NumProd_ocmp, "NumProd_ocmp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumProd_ocmp")
                Return
            End If
            ' Same path as s_NumMcw_ocmp: text is converted by SetIntegerAsString, and empty text
            ' becomes NULL rather than a number.
            Me.NumProd_ocmp = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property s_TipoDoc_ocmp() As String
        Get
            If Me.IsColumnNull("TipoDoc_ocmp") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(Me.GetField(fields.TipoDoc_ocmp, "TipoDoc_ocmp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoDoc_ocmp")
                Return
            End If
            ' Once this setter has set the column to NULL, reading s_TipoDoc_ocmp gives
            ' String.Empty. The round trip through the string form therefore keeps the NULL.
            Me.TipoDoc_ocmp = MyBase.SetByteAsString(Value)
        End Set
    End Property

    Public Overridable Property s_NumTexto_ocmp() As String
        Get
            If Me.IsColumnNull("NumTexto_ocmp") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.NumTexto_ocmp, "NumTexto_ocmp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("NumTexto_ocmp")
                Return
            End If
            ' NumTexto_ocmp is a key column, yet this setter still lets empty text mark it NULL.
            ' Nothing here checks the key before the row is saved.
            Me.NumTexto_ocmp = MyBase.SetIntegerAsString(Value)
        End Set
    End Property

    Public Overridable Property s_UsrCad_ocmp() As String
        Get
            If Me.IsColumnNull("UsrCad_ocmp") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.UsrCad_ocmp, "UsrCad_ocmp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("UsrCad_ocmp")
                Return
            End If
            ' Empty text for UsrCad_ocmp becomes NULL here, while ValidaDadosNotNull checks an
            ' Info object only for Nothing. The two paths handle empty text differently.
            Me.UsrCad_ocmp = MyBase.SetStringAsString(Value)
        End Set
    End Property

    Public Overridable Property s_DataCad_ocmp() As String
        Get
            If Me.IsColumnNull("DataCad_ocmp") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(Me.GetField(fields.DataCad_ocmp, "DataCad_ocmp"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DataCad_ocmp")
                Return
            End If
            ' SetDateTimeAsString turns the text into a DateTime. Reading s_DataCad_ocmp later
            ' returns the form GetDateTimeAsString produces, which need not match the text that
            ' was assigned.
            Me.DataCad_ocmp = MyBase.SetDateTimeAsString(Value)
        End Set
    End Property

#End Region

#End Region

#Region "Objetos de acesso e manipulação Where, Aggregate e Join"

    Private _whereClause As WhereClause = Nothing
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause is created on first access and kept for the life of the entity, so every
            ' condition built through Where goes to the same Query.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Private _aggregateClause As AggregateClause = Nothing
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Same lazy creation as Where: one AggregateClause per entity, bound to this entity's
            ' Query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property


#End Region

#Region "Funções que manipulam os SQLCommands de Inserção, Modificação e Exclusão. Para maiores informações consulte a classe DAL.SQLEntity"

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        ' Cria a declaração SQL
        Dim command As UAUADODB.Command = New UAUADODB.CommandClass

        ' Two builders grow side by side, one for the bracketed column list and one for the value
        ' markers.
        Dim _cmdSQLInsertParams As New StringBuilder
        Dim _cmdSQLInsertValues As New StringBuilder

        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Realiza o laço para criar os parâmtros e valores a serem atualizados no banco de dados
        CreateParameters(command)

        For Each param As UAUADODB.Parameter In command.Parameters
            ' INSERT na tabela
            _cmdSQLInsertParams.Append("[")
            ' Column names come from the parameter names with the @ removed, so each name in
            ' Parameters must match its table column exactly.
            _cmdSQLInsertParams.Append(param.Name.Replace("@", ""))
            _cmdSQLInsertParams.Append("],")
            ' ADO binds ? markers by position. Both lists grow in the same loop, so the n-th
            ' marker always pairs with the n-th column and parameter.
            _cmdSQLInsertValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. Example: with eight
        ' parameters the lists become [Empresa_ocmp],...,[DataCad_ocmp] and ?,?,?,?,?,?,?,?.
        ' CreateParameters always appends eight parameters, so neither list is empty when it is
        ' trimmed. No values are assigned to the parameters here.
        command.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
             _cmdSQLInsertParams.ToString(0, _cmdSQLInsertParams.Length - 1), _
             _cmdSQLInsertValues.ToString(0, _cmdSQLInsertValues.Length - 1))

        Return command

    End Function

    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim command As UAUADODB.Command = New UAUADODB.CommandClass
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Realiza o laço para criar os parâmtros e valores a serem atualizados no banco de dados
        CreateParameters(command)

        ' GetSQLUpdate builds the statement text from all eight parameters, key columns included,
        ' in the order CreateParameters appended them.
        command.CommandText = Me.GetSQLUpdate(command.Parameters)

        Return command

    End Function

    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim _cmdSQLDelete As New StringBuilder

        Dim command As UAUADODB.Command = New UAUADODB.CommandClass
        command.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the six key parameters are appended, in the same order as in LoadByPrimaryKey,
        ' because a delete identifies the row by its key alone.
        command.Parameters.Append(Parameters.Empresa_ocmp)
        command.Parameters.Append(Parameters.Obra_ocmp)
        command.Parameters.Append(Parameters.NumMcw_ocmp)
        command.Parameters.Append(Parameters.NumProd_ocmp)
        command.Parameters.Append(Parameters.TipoDoc_ocmp)
        command.Parameters.Append(Parameters.NumTexto_ocmp)

        ' The declaration text built from the command's own parameters comes first. The DELETE
        ' follows it in the same CommandText, with the key condition from GetWherePrimaryKey.
        command.CommandText = DAL.UAUADODBUtil.CriaDeclaracaoParametros(command)
        command.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + GetWherePrimaryKey()

        Return command
    End Function


    ''' <summary>
    ''' Appends the eight parameters in column order, key columns first, then UsrCad_ocmp and
    ''' DataCad_ocmp. The insert and update commands both depend on this order. The command passed
    ''' in should have no parameters yet, because the insert text lists every parameter it finds.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_ocmp)
        cmd.Parameters.Append(Parameters.Obra_ocmp)
        cmd.Parameters.Append(Parameters.NumMcw_ocmp)
        cmd.Parameters.Append(Parameters.NumProd_ocmp)
        cmd.Parameters.Append(Parameters.TipoDoc_ocmp)
        cmd.Parameters.Append(Parameters.NumTexto_ocmp)
        cmd.Parameters.Append(Parameters.UsrCad_ocmp)
        cmd.Parameters.Append(Parameters.DataCad_ocmp)

    End Sub

    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Lists the six key columns in alphabetical order, which is not the order in which
        ' LoadByPrimaryKey and GetDeleteCommand append the key parameters. When the key changes,
        ' all three lists need the same six names.
        Return New String() {"Empresa_ocmp", "NumMcw_ocmp", "NumProd_ocmp", "NumTexto_ocmp", "Obra_ocmp", "TipoDoc_ocmp"}
    End Function

    Public Sub Item(ByVal Index As Integer)
        ' Moves the recordset cursor to the zero-based row Index by rewinding and stepping
        ' forward, so each call costs up to RowCount moves.
        Dim i As Integer
        ' When Index is RowCount or more, the cursor moves RowCount - 1 steps from the first
        ' row, which reaches the last row. With RowCount 0, this branch runs for Index 0, and
        ' the loop from 0 to -2 does nothing.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero or a negative Index leaves the cursor on the first row after Rewind.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' Example: with RowCount 5 and Index 3, the loop runs for i = 0 to 2. That makes three
            ' MoveNext calls from the first row, landing on the fourth row, the one at zero-based
            ' position 3.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region "Classes de Where, Aggregate e Parameters"

    ''' <summary>
    ''' Each shared property calls CriaADODBAParameter on every access instead of storing a result
    ''' in this class. Commands and conditions each get whatever that call returns at the time.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_ocmp() As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the fixed-width types. Only the two VarChar columns give a
                ' length: 5 for Obra_ocmp and 8 for UsrCad_ocmp.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_ocmp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_ocmp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_ocmp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumMcw_ocmp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumMcw_ocmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProd_ocmp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumProd_ocmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoDoc_ocmp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipoDoc_ocmp", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumTexto_ocmp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumTexto_ocmp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ocmp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@UsrCad_ocmp", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ocmp() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_ocmp", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

#End Region

#Region "Classe WhereClause"

    <ComVisibleAttribute(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Holds the entity whose Query receives every condition. The Where property passes Me
        ''' here.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The TearOff object is created once per clause and reaches the entity through
                ' this clause.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Every property read on this class builds a new Equal condition and registers it with the
        ''' entity's Query under QuerySource. Reading the same property twice adds two conditions,
        ''' which allows more than one condition on one column.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ocmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ocmp, Parameters.Empresa_ocmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ocmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_ocmp, Parameters.Obra_ocmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMcw_ocmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMcw_ocmp, Parameters.NumMcw_ocmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProd_ocmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProd_ocmp, Parameters.NumProd_ocmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDoc_ocmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoDoc_ocmp, Parameters.TipoDoc_ocmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTexto_ocmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTexto_ocmp, Parameters.NumTexto_ocmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ocmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ocmp, Parameters.UsrCad_ocmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ocmp() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ocmp, Parameters.DataCad_ocmp, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Unlike the TearOff members, this property registers a condition only on its first read
        ''' and returns the cached one afterwards. Repeated reads change the same condition.
        ''' </summary>
        Public ReadOnly Property Empresa_ocmp() As WhereParameter
            Get
                If _Empresa_ocmp_W Is Nothing Then
                    _Empresa_ocmp_W = TearOff.Empresa_ocmp
                End If
                Return _Empresa_ocmp_W
            End Get
        End Property

        Public ReadOnly Property Obra_ocmp() As WhereParameter
            Get
                If _Obra_ocmp_W Is Nothing Then
                    _Obra_ocmp_W = TearOff.Obra_ocmp
                End If
                Return _Obra_ocmp_W
            End Get
        End Property

        Public ReadOnly Property NumMcw_ocmp() As WhereParameter
            Get
                If _NumMcw_ocmp_W Is Nothing Then
                    _NumMcw_ocmp_W = TearOff.NumMcw_ocmp
                End If
                Return _NumMcw_ocmp_W
            End Get
        End Property

        Public ReadOnly Property NumProd_ocmp() As WhereParameter
            Get
                If _NumProd_ocmp_W Is Nothing Then
                    _NumProd_ocmp_W = TearOff.NumProd_ocmp
                End If
                Return _NumProd_ocmp_W
            End Get
        End Property

        Public ReadOnly Property TipoDoc_ocmp() As WhereParameter
            Get
                If _TipoDoc_ocmp_W Is Nothing Then
                    _TipoDoc_ocmp_W = TearOff.TipoDoc_ocmp
                End If
                Return _TipoDoc_ocmp_W
            End Get
        End Property

        Public ReadOnly Property NumTexto_ocmp() As WhereParameter
            Get
                If _NumTexto_ocmp_W Is Nothing Then
                    _NumTexto_ocmp_W = TearOff.NumTexto_ocmp
                End If
                Return _NumTexto_ocmp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ocmp() As WhereParameter
            Get
                If _UsrCad_ocmp_W Is Nothing Then
                    _UsrCad_ocmp_W = TearOff.UsrCad_ocmp
                End If
                Return _UsrCad_ocmp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ocmp() As WhereParameter
            Get
                If _DataCad_ocmp_W Is Nothing Then
                    _DataCad_ocmp_W = TearOff.DataCad_ocmp
                End If
                Return _DataCad_ocmp_W
            End Get
        End Property

        ''' <summary>
        ''' One cache per column. A field holds Nothing until its property is first read, or again
        ''' after WhereClauseReset.
        ''' </summary>
        Private _Empresa_ocmp_W As WhereParameter = Nothing
        Private _Obra_ocmp_W As WhereParameter = Nothing
        Private _NumMcw_ocmp_W As WhereParameter = Nothing
        Private _NumProd_ocmp_W As WhereParameter = Nothing
        Private _TipoDoc_ocmp_W As WhereParameter = Nothing
        Private _NumTexto_ocmp_W As WhereParameter = Nothing
        Private _UsrCad_ocmp_W As WhereParameter = Nothing
        Private _DataCad_ocmp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached conditions and flushes the Query's where list together. Doing only one
        ''' would leave a cached condition missing from the query, or a query condition no cached
        ''' property can reach.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_ocmp_W = Nothing
            _Obra_ocmp_W = Nothing
            _NumMcw_ocmp_W = Nothing
            _NumProd_ocmp_W = Nothing
            _TipoDoc_ocmp_W = Nothing
            _NumTexto_ocmp_W = Nothing
            _UsrCad_ocmp_W = Nothing
            _DataCad_ocmp_W = Nothing
            _entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

#End Region

#Region "Classe AggregateParameter"

    <ComVisibleAttribute(False)> _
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

        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Follows the WhereClause pattern. TearOff members register a new AggregateParameter with
        ''' the Query on every read, while the named properties register once and cache the result.
        ''' </summary>
        <ComVisibleAttribute(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ocmp() As AggregateParameter
                Get
                    ' The aggregate parameter is built from the column name and parameter only,
                    ' with no operand. Unlike a where condition, it is added without QuerySource.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ocmp, Parameters.Empresa_ocmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ocmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_ocmp, Parameters.Obra_ocmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMcw_ocmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMcw_ocmp, Parameters.NumMcw_ocmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProd_ocmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProd_ocmp, Parameters.NumProd_ocmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDoc_ocmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoDoc_ocmp, Parameters.TipoDoc_ocmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTexto_ocmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTexto_ocmp, Parameters.NumTexto_ocmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ocmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ocmp, Parameters.UsrCad_ocmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ocmp() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ocmp, Parameters.DataCad_ocmp)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read registers the aggregate through TearOff. Later reads return the same
        ''' object without adding another.
        ''' </summary>
        Public ReadOnly Property Empresa_ocmp() As AggregateParameter
            Get
                If _Empresa_ocmp_W Is Nothing Then
                    _Empresa_ocmp_W = TearOff.Empresa_ocmp
                End If
                Return _Empresa_ocmp_W
            End Get
        End Property

        Public ReadOnly Property Obra_ocmp() As AggregateParameter
            Get
                If _Obra_ocmp_W Is Nothing Then
                    _Obra_ocmp_W = TearOff.Obra_ocmp
                End If
                Return _Obra_ocmp_W
            End Get
        End Property

        Public ReadOnly Property NumMcw_ocmp() As AggregateParameter
            Get
                If _NumMcw_ocmp_W Is Nothing Then
                    _NumMcw_ocmp_W = TearOff.NumMcw_ocmp
                End If
                Return _NumMcw_ocmp_W
            End Get
        End Property

        Public ReadOnly Property NumProd_ocmp() As AggregateParameter
            Get
                If _NumProd_ocmp_W Is Nothing Then
                    _NumProd_ocmp_W = TearOff.NumProd_ocmp
                End If
                Return _NumProd_ocmp_W
            End Get
        End Property

        Public ReadOnly Property TipoDoc_ocmp() As AggregateParameter
            Get
                If _TipoDoc_ocmp_W Is Nothing Then
                    _TipoDoc_ocmp_W = TearOff.TipoDoc_ocmp
                End If
                Return _TipoDoc_ocmp_W
            End Get
        End Property

        Public ReadOnly Property NumTexto_ocmp() As AggregateParameter
            Get
                If _NumTexto_ocmp_W Is Nothing Then
                    _NumTexto_ocmp_W = TearOff.NumTexto_ocmp
                End If
                Return _NumTexto_ocmp_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ocmp() As AggregateParameter
            Get
                If _UsrCad_ocmp_W Is Nothing Then
                    _UsrCad_ocmp_W = TearOff.UsrCad_ocmp
                End If
                Return _UsrCad_ocmp_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ocmp() As AggregateParameter
            Get
                If _DataCad_ocmp_W Is Nothing Then
                    _DataCad_ocmp_W = TearOff.DataCad_ocmp
                End If
                Return _DataCad_ocmp_W
            End Get
        End Property

        Private _Empresa_ocmp_W As AggregateParameter = Nothing
        Private _Obra_ocmp_W As AggregateParameter = Nothing
        Private _NumMcw_ocmp_W As AggregateParameter = Nothing
        Private _NumProd_ocmp_W As AggregateParameter = Nothing
        Private _TipoDoc_ocmp_W As AggregateParameter = Nothing
        Private _NumTexto_ocmp_W As AggregateParameter = Nothing
        Private _UsrCad_ocmp_W As AggregateParameter = Nothing
        Private _DataCad_ocmp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' As in WhereClauseReset, the caches and the Query's aggregate list are cleared together
        ''' so they stay in step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_ocmp_W = Nothing
            _Obra_ocmp_W = Nothing
            _NumMcw_ocmp_W = Nothing
            _NumProd_ocmp_W = Nothing
            _TipoDoc_ocmp_W = Nothing
            _NumTexto_ocmp_W = Nothing
            _UsrCad_ocmp_W = Nothing
            _DataCad_ocmp_W = Nothing
            _entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

#End Region

#Region "Classe JoinClauses e o Proxy de Joins"

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Its conditions live in that JoinParameter's
    ''' JoinConditions dictionary, keyed by column name.
    ''' </summary>
    <ComVisibleAttribute(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The TearOff object is built once per wrapper and works directly on the same
                    ' JoinParameter.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter


        <ComVisibleAttribute(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_ocmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The condition is looked up by column name first. Repeated reads, even
                    ' through different JoinClause wrappers for the same alias, return the stored
                    ' condition instead of adding a second one.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ocmp) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Empresa_ocmp)
                    Else
                        ' A new condition compares with Equal and names the table with the literal
                        ' ObraModContratoWebMensProd, the same text the constructor stores in
                        ' QuerySource. Both must change together.
                        where = New JoinCondition(ColumnNames.Empresa_ocmp, Parameters.Empresa_ocmp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraModContratoWebMensProd")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_ocmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_ocmp) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.Obra_ocmp)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_ocmp, Parameters.Obra_ocmp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraModContratoWebMensProd")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumMcw_ocmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumMcw_ocmp) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumMcw_ocmp)
                    Else
                        where = New JoinCondition(ColumnNames.NumMcw_ocmp, Parameters.NumMcw_ocmp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraModContratoWebMensProd")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProd_ocmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProd_ocmp) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumProd_ocmp)
                    Else
                        where = New JoinCondition(ColumnNames.NumProd_ocmp, Parameters.NumProd_ocmp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraModContratoWebMensProd")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoDoc_ocmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoDoc_ocmp) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.TipoDoc_ocmp)
                    Else
                        where = New JoinCondition(ColumnNames.TipoDoc_ocmp, Parameters.TipoDoc_ocmp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraModContratoWebMensProd")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTexto_ocmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTexto_ocmp) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.NumTexto_ocmp)
                    Else
                        where = New JoinCondition(ColumnNames.NumTexto_ocmp, Parameters.NumTexto_ocmp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraModContratoWebMensProd")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ocmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_ocmp) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.UsrCad_ocmp)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_ocmp, Parameters.UsrCad_ocmp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraModContratoWebMensProd")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ocmp() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ocmp) Then
                        where = Me._clause.JoinConditions.Item(ColumnNames.DataCad_ocmp)
                    Else
                        where = New JoinCondition(ColumnNames.DataCad_ocmp, Parameters.DataCad_ocmp, "", WhereParameter.Operand.Equal, False, Nothing, "ObraModContratoWebMensProd")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Private _clause As Talledex.UAU.DAL.JoinParameter
        End Class

        ''' <summary>
        ''' Adiciona as colunas desta tabela que deverão ser retornadas pela clausula SELECT
        ''' </summary>
        ''' <param name="ColumnName">Nome de uma coluna da tabela que será atachada a esta classe JOIN, se nenhuma for especificada então todas colunas serão retornadas</param>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Limpa a lista de colunas que serão retornadas pela clausula SELECT
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Limpa a lista de Condições de JOIN
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clearing the dictionary alone would leave the cached _J fields pointing at
            ' conditions that are no longer in it, so both are reset.
            _joinparameter.JoinConditions.Clear()
            _Empresa_ocmp_J = Nothing
            _Obra_ocmp_J = Nothing
            _NumMcw_ocmp_J = Nothing
            _NumProd_ocmp_J = Nothing
            _TipoDoc_ocmp_J = Nothing
            _NumTexto_ocmp_J = Nothing
            _UsrCad_ocmp_J = Nothing
            _DataCad_ocmp_J = Nothing
        End Sub


        ''' <summary>
        ''' Adiciona uma condição de JOIN, para uso de mais de uma condição de ligação entre duas tabelas
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String
            ' With no FromJoinClause the key is the bare column name, the same form
            ' TearOffJoinParameter uses, so a condition created there can be found here.
            If FromJoinClause Is Nothing Then
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' Example: a FromJoinClause with JoinedAlias o and the parameter @Obra_ocmp gives
                ' the key [o].[Obra_ocmp].
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim condition As JoinCondition
            ' A condition already stored under the same key is returned as it is. The Operand
            ' passed on a later call with that key has no effect.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                condition = _joinparameter.JoinConditions.Item(ColumnName)
            Else
                condition = New JoinCondition(ColumnName, ColumnParameter, Nothing, Operand)
                _joinparameter.AddJoinCondition(condition)
            End If

            Return condition
        End Function

        Public ReadOnly Property Empresa_ocmp() As JoinCondition
            Get
                ' Caches the TearOff result per wrapper. JoinsProxy builds a new JoinClause on
                ' every lookup, so this cache lasts only while the caller keeps the wrapper, while
                ' the dictionary lookup keeps the condition itself shared.
                If _Empresa_ocmp_J Is Nothing Then
                    _Empresa_ocmp_J = TearOff.Empresa_ocmp
                End If
                Return _Empresa_ocmp_J
            End Get
        End Property

        Public ReadOnly Property Obra_ocmp() As JoinCondition
            Get
                If _Obra_ocmp_J Is Nothing Then
                    _Obra_ocmp_J = TearOff.Obra_ocmp
                End If
                Return _Obra_ocmp_J
            End Get
        End Property

        Public ReadOnly Property NumMcw_ocmp() As JoinCondition
            Get
                If _NumMcw_ocmp_J Is Nothing Then
                    _NumMcw_ocmp_J = TearOff.NumMcw_ocmp
                End If
                Return _NumMcw_ocmp_J
            End Get
        End Property

        Public ReadOnly Property NumProd_ocmp() As JoinCondition
            Get
                If _NumProd_ocmp_J Is Nothing Then
                    _NumProd_ocmp_J = TearOff.NumProd_ocmp
                End If
                Return _NumProd_ocmp_J
            End Get
        End Property

        Public ReadOnly Property TipoDoc_ocmp() As JoinCondition
            Get
                If _TipoDoc_ocmp_J Is Nothing Then
                    _TipoDoc_ocmp_J = TearOff.TipoDoc_ocmp
                End If
                Return _TipoDoc_ocmp_J
            End Get
        End Property

        Public ReadOnly Property NumTexto_ocmp() As JoinCondition
            Get
                If _NumTexto_ocmp_J Is Nothing Then
                    _NumTexto_ocmp_J = TearOff.NumTexto_ocmp
                End If
                Return _NumTexto_ocmp_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_ocmp() As JoinCondition
            Get
                If _UsrCad_ocmp_J Is Nothing Then
                    _UsrCad_ocmp_J = TearOff.UsrCad_ocmp
                End If
                Return _UsrCad_ocmp_J
            End Get
        End Property

        Public ReadOnly Property DataCad_ocmp() As JoinCondition
            Get
                If _DataCad_ocmp_J Is Nothing Then
                    _DataCad_ocmp_J = TearOff.DataCad_ocmp
                End If
                Return _DataCad_ocmp_J
            End Get
        End Property

        Private _Empresa_ocmp_J As JoinCondition = Nothing
        Private _Obra_ocmp_J As JoinCondition = Nothing
        Private _NumMcw_ocmp_J As JoinCondition = Nothing
        Private _NumProd_ocmp_J As JoinCondition = Nothing
        Private _TipoDoc_ocmp_J As JoinCondition = Nothing
        Private _NumTexto_ocmp_J As JoinCondition = Nothing
        Private _UsrCad_ocmp_J As JoinCondition = Nothing
        Private _DataCad_ocmp_J As JoinCondition = Nothing
        Private _joinparameter As JoinParameter

    End Class

    <ComVisible(False)> _
    Public Class JoinsProxy : Inherits DynamicQuery.ListJoinsParameter

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Returns a new JoinClause around the stored JoinParameter on every call, or
                ' Nothing when the alias is not in the list.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                End If
                Return Nothing
            End Get
        End Property

    End Class

    Private _joins As JoinsProxy = Nothing

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created on first access and passed to the Query through SetJoins once.
            ' Every later read returns that same registered list.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#End Region

#Region "VALIDAÇÃO"

    Private Sub ValidaDados(ByVal objObraModContratoWebMensProdInfo As ObraModContratoWebMensProdInfo)

        Try
            ' Runs the not-null checks. The Catch below rethrows with Throw, which keeps the
            ' original stack trace.
            ValidaDadosNotNull(objObraModContratoWebMensProdInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_ocmp As Short, ByVal NumMcw_ocmp As Integer, ByVal NumProd_ocmp As Integer, ByVal NumTexto_ocmp As Integer, ByVal Obra_ocmp As String, ByVal TipoDoc_ocmp As Byte)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objObraModContratoWebMensProdInfo As ObraModContratoWebMensProdInfo)

        ' Collects every missing field before throwing, so one ExceptionValoresInvalidos names all
        ' of them, each followed by a comma, for example Obra_ocmp,UsrCad_ocmp,.
        Dim sCamposVazios As String = ""

        ' Obra_ocmp and UsrCad_ocmp are checked only against Nothing, so an empty string passes.
        ' The numeric key fields are value types, cannot be Nothing, and are not checked.
        Try
            ' ---- Validacões Not Null, Trim e Tamanhos Maximos
            If objObraModContratoWebMensProdInfo.Obra_ocmp Is Nothing Then
                sCamposVazios += "Obra_ocmp,"
            End If

            If objObraModContratoWebMensProdInfo.UsrCad_ocmp Is Nothing Then
                sCamposVazios += "UsrCad_ocmp,"
            End If

            If objObraModContratoWebMensProdInfo.DataCad_ocmp = "#12:00:00 AM#" Then
                sCamposVazios += "DataCad_ocmp,"
            End If

            ' The exception is raised only when at least one field was collected. Otherwise the
            ' method returns and the caller goes on.
            If sCamposVazios <> "" Then
                Throw New ExceptionValoresInvalidos("", sCamposVazios)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Metodo AddNew/InsUpd"

    Public Overloads Sub AddNew(ByVal objObraModContratoWebMensProdInfo As ObraModContratoWebMensProdInfo)

        Try

            ' Validation comes first, so an invalid object raises ExceptionValoresInvalidos before
            ' any row is added or moved to.
            ValidaDados(objObraModContratoWebMensProdInfo)

            ' With no rows loaded there is nothing to search, so a new row is added directly.
            If MyBase.RowCount <> 0 Then

                MyBase.FindByPrimaryKey(objObraModContratoWebMensProdInfo)

                ' EOF after FindByPrimaryKey means no loaded row has this key. Otherwise the found
                ' row stays current and is overwritten below, key included.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' All eight fields are written to whichever row is current, either the new one or the
            ' one found by key.
            Me.Empresa_ocmp = objObraModContratoWebMensProdInfo.Empresa_ocmp
            Me.Obra_ocmp = objObraModContratoWebMensProdInfo.Obra_ocmp
            Me.NumMcw_ocmp = objObraModContratoWebMensProdInfo.NumMcw_ocmp
            Me.NumProd_ocmp = objObraModContratoWebMensProdInfo.NumProd_ocmp
            Me.TipoDoc_ocmp = objObraModContratoWebMensProdInfo.TipoDoc_ocmp
            Me.NumTexto_ocmp = objObraModContratoWebMensProdInfo.NumTexto_ocmp
            Me.UsrCad_ocmp = objObraModContratoWebMensProdInfo.UsrCad_ocmp
            Me.DataCad_ocmp = objObraModContratoWebMensProdInfo.DataCad_ocmp

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Métodos Insert/Update"

    Public Sub Insert(ByVal objObraModContratoWebMensProdInfo As ObraModContratoWebMensProdInfo)

        Try
            ValidaDados(objObraModContratoWebMensProdInfo)

            ' Validation runs before the base Insert, so an object with missing fields raises
            ' ExceptionValoresInvalidos before the base class receives it.
            MyBase.Insert(objObraModContratoWebMensProdInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Alter(ByVal objObraModContratoWebMensProdInfo As ObraModContratoWebMensProdInfo)

        Try
            ValidaDados(objObraModContratoWebMensProdInfo)

            ' Same order as Insert: validate first, then hand the whole Info object to the base
            ' Alter.
            MyBase.Alter(objObraModContratoWebMensProdInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Métodos Delete"

    Public Sub Delete(ByVal Empresa_ocmp As Short, ByVal NumMcw_ocmp As Integer, ByVal NumProd_ocmp As Integer, ByVal NumTexto_ocmp As Integer, ByVal Obra_ocmp As String, ByVal TipoDoc_ocmp As Byte)

        Try
            ValidaDELETE(Empresa_ocmp, NumMcw_ocmp, NumProd_ocmp, NumTexto_ocmp, Obra_ocmp, TipoDoc_ocmp)

            ' Builds an Info object holding only the six key fields and passes it to the other
            ' overload. UsrCad_ocmp and DataCad_ocmp keep their defaults, which that overload does
            ' not copy.
            Dim ObjInfo As New ObraModContratoWebMensProdInfo

            ObjInfo.Empresa_ocmp = Empresa_ocmp
            ObjInfo.Obra_ocmp = Obra_ocmp
            ObjInfo.NumMcw_ocmp = NumMcw_ocmp
            ObjInfo.NumProd_ocmp = NumProd_ocmp
            ObjInfo.TipoDoc_ocmp = TipoDoc_ocmp
            ObjInfo.NumTexto_ocmp = NumTexto_ocmp

            Delete(ObjInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub Delete(ByVal objObraModContratoWebMensProdInfo As ObraModContratoWebMensProdInfo)
        Dim objObraModContratoWebMensProd As New ObraModContratoWebMensProd

        Try

            ValidaDELETE(objObraModContratoWebMensProdInfo.Empresa_ocmp, objObraModContratoWebMensProdInfo.NumMcw_ocmp, objObraModContratoWebMensProdInfo.NumProd_ocmp, objObraModContratoWebMensProdInfo.NumTexto_ocmp, objObraModContratoWebMensProdInfo.Obra_ocmp, objObraModContratoWebMensProdInfo.TipoDoc_ocmp)

            ' The base Delete runs first. The steps below then bring the recordset loaded in this
            ' entity into line with it.
            MyBase.Delete(objObraModContratoWebMensProdInfo)

            ' Reposiciona o CurrentRow
            If MyBase.RowCount <> 0 Then

                ' Store current StringFilter/row
                MyBase.ArmazenarPosicaoEFiltro()

                ' FindByPrimaryKey receives an object that carries only the six key fields of the
                ' deleted row.
                Dim objFind As New ObraModContratoWebMensProdInfo

                objFind.Empresa_ocmp = objObraModContratoWebMensProdInfo.Empresa_ocmp
                objFind.Obra_ocmp = objObraModContratoWebMensProdInfo.Obra_ocmp
                objFind.NumMcw_ocmp = objObraModContratoWebMensProdInfo.NumMcw_ocmp
                objFind.NumProd_ocmp = objObraModContratoWebMensProdInfo.NumProd_ocmp
                objFind.TipoDoc_ocmp = objObraModContratoWebMensProdInfo.TipoDoc_ocmp
                objFind.NumTexto_ocmp = objObraModContratoWebMensProdInfo.NumTexto_ocmp

                MyBase.FindByPrimaryKey(objFind)

                ' If the deleted key is also loaded, that row is deleted in the recordset, and
                ' AcceptChanges is applied to the current row only, through adAffectCurrent.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Restore current StringFilter/row
                MyBase.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "GetInfoData"

    Public Function GetInfoData() As ObraModContratoWebMensProdInfo

        ' Returns a new Info object on every call, so changing it does not touch the recordset.
        ' Write it back with AddNew taking the Info, Insert or Alter.
        Dim objInfo As New ObraModContratoWebMensProdInfo
        ' The fields are copied only when neither EOF nor BOF is true, that is, when there
        ' is a current row. Otherwise the returned object keeps its default values, not
        ' Nothing.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objInfo.Empresa_ocmp = Me.Empresa_ocmp
            objInfo.Obra_ocmp = Me.Obra_ocmp
            objInfo.NumMcw_ocmp = Me.NumMcw_ocmp
            objInfo.NumProd_ocmp = Me.NumProd_ocmp
            objInfo.TipoDoc_ocmp = Me.TipoDoc_ocmp
            objInfo.NumTexto_ocmp = Me.NumTexto_ocmp
            objInfo.UsrCad_ocmp = Me.UsrCad_ocmp
            objInfo.DataCad_ocmp = Me.DataCad_ocmp

        End If

        Return objInfo

    End Function

#End Region

End Class
