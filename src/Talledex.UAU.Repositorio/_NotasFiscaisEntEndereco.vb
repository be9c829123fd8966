' Maps one database table, named by QuerySource, onto a recordset-backed entity. It reads and
' writes the current row through typed and string properties, loads rows in full or by key, and
' builds the ADODB commands the base class uses to insert, update and delete. The three key
' columns appear separately in LoadByPrimaryKey, GetDeleteCommand, GetPrimaryKeyFields and the
' Info-based Delete, so these must agree. The column list is written out again in Parameters,
' ColumnNames, MyFields, the property regions, CreateParameters, AddNew, GetInfoData and every
' tear-off class. Filters, aggregates and joins are built lazily through Where, Aggregate and
' Joins, each of which registers its pieces with the base Query object on first access.
#Region "Imports da Empresa"


#End Region

#Region "Namespace Nomeado"
#End Region

''' <summary>
'''  Classe abstrata de NotasFiscaisEntEndereco.
''' </summary>
Public MustInherit Class _NotasFiscaisEntEndereco
    Inherits Talledex.UAU.DAL.SqlClientEntity

#Region "Classe de Parametros para métodos de filtragem dos dados"

    ''' <summary>
    ''' Factory of one ADODB parameter per column, holding the SQL type and size each command and
    ''' filter in this file binds with. The names carry the "@" prefix, which GetInsertCommand and
    ''' AddJoinCondition strip to recover the bare column name, so a parameter name must stay "@"
    ''' plus the exact column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' Each getter calls CriaADODBAParameter on every access instead of returning a stored
        ''' field, so every command built by CreateParameters or GetDeleteCommand receives its own
        ''' parameter objects for that call.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_nfee() As UAUADODB.Parameter
            Get
                ' SmallInt with size 0; the size argument is only non-zero for the VarChar columns
                ' below.
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_nfee", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' Second key column, an Int; LoadByPrimaryKey binds it from an Int32 argument.
        ''' </summary>
        Public Shared ReadOnly Property NumNfe_nfee() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumNfe_nfee", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Third key column, a TinyInt, read and written as Byte by the typed property further
        ''' down.
        ''' </summary>
        Public Shared ReadOnly Property Tipo_nfee() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_nfee", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumBrrLogBrr_nfee() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumBrrLogBrr_nfee", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumLogrLogBrr_nfee() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumLogrLogBrr_nfee", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' First of the variable-length text columns; the sizes passed here are 20, 60, 14, 30 and
        ''' 30, and a longer value is bound against that declared size.
        ''' </summary>
        Public Shared ReadOnly Property NumEnd_nfee() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@NumEnd_nfee", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Compl_nfee() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@Compl_nfee", SqlDbType.VarChar, 60)
            End Get
        End Property

        ''' <summary>
        ''' Declared as VarChar of 14, so the column is held as text, not as a number.
        ''' </summary>
        Public Shared ReadOnly Property CNPJ_Nfee() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@CNPJ_Nfee", SqlDbType.VarChar, 14)
            End Get
        End Property

        Public Shared ReadOnly Property InscrEst_Nfee() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@InscrEst_Nfee", SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property InscrMunic_Nfee() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@InscrMunic_Nfee", SqlDbType.VarChar, 30)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt like Tipo_nfee, and exposed as Byte in the typed property.
        ''' </summary>
        Public Shared ReadOnly Property TipoPes_Nfee() As UAUADODB.Parameter
            Get
                Return DAL.UAUADODBUtil.CriaADODBAParameter("@TipoPes_Nfee", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

#End Region

#Region "Conteúdo estático; As constantes com os nomes das colunas."

    ''' <summary>
    ''' String constants naming each column, used as the column keys by the where, aggregate and
    ''' join tear-offs. The typed properties pass the same names as literals to GetField and
    ''' IsColumnNull, so a rename must change both places.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        Public Const Empresa_nfee As String = "Empresa_nfee"
        Public Const NumNfe_nfee As String = "NumNfe_nfee"
        Public Const Tipo_nfee As String = "Tipo_nfee"
        Public Const NumBrrLogBrr_nfee As String = "NumBrrLogBrr_nfee"
        Public Const NumLogrLogBrr_nfee As String = "NumLogrLogBrr_nfee"
        Public Const NumEnd_nfee As String = "NumEnd_nfee"
        Public Const Compl_nfee As String = "Compl_nfee"
        Public Const CNPJ_Nfee As String = "CNPJ_Nfee"
        Public Const InscrEst_Nfee As String = "InscrEst_Nfee"
        Public Const InscrMunic_Nfee As String = "InscrMunic_Nfee"
        Public Const TipoPes_Nfee As String = "TipoPes_Nfee"
    End Class

#End Region

#Region "Contrutores e Propriedades padrões"
    ''' <summary>
    ''' QuerySource is the table name every SQL text in this file is built from: LoadAll,
    ''' LoadByPrimaryKey, the insert and delete commands, and the where registrations all read it.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "NotasFiscaisEntEndereco"
    End Sub

    ''' <summary>
    ''' Overrides the base parameterless AddNew only to forward to it, so the overload taking an
    ''' Info object below can sit beside it.
    ''' </summary>
    Public Overloads Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with a plain text command and no parameters.
    ''' </summary>
    Public Overloads Function LoadAll() As Boolean

        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

        ' QuerySource is concatenated without brackets here, unlike LoadByPrimaryKey and the
        ' insert and delete commands, which wrap it in [ ].
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Loads the row matching the three key columns, in the order GetPrimaryKeyFields returns them.
    ''' The Boolean comes straight from the base LoadFromSql.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_nfee As Int16, ByVal NumNfe_nfee As Int32, ByVal Tipo_nfee As Byte) As Boolean

        ' The dictionary is keyed by the parameter objects themselves, with the argument values as
        ' the entries; LoadFromSql receives it as the bound values for the command.
        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim strCamposPK As String = ""
        ' Key parameters are added in the same order GetPrimaryKeyFields lists the key columns:
        ' Empresa_nfee, NumNfe_nfee, Tipo_nfee.
        parameters.Add(_NotasFiscaisEntEndereco.Parameters.Empresa_nfee, Empresa_nfee)
        parameters.Add(_NotasFiscaisEntEndereco.Parameters.NumNfe_nfee, NumNfe_nfee)
        parameters.Add(_NotasFiscaisEntEndereco.Parameters.Tipo_nfee, Tipo_nfee)

        ' The text begins with whatever CriaDeclaracaoParametros produces for the three
        ' parameters; the SELECT is appended after it.
        Dim strSQL As String = DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' strCamposPK is still empty at this point, so the text ends in "WHERE " and the key
        ' condition is appended only when LoadFromSql is called.
        strSQL = strSQL + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strCamposPK

        ' GetWherePrimaryKey supplies the condition text that completes the WHERE started above;
        ' the two steps could not be swapped without the condition appearing twice.
        strCamposPK = Me.GetWherePrimaryKey()

        ' The final text is the declaration part, then "SELECT * FROM [table] WHERE ", then the
        ' key condition.
        Return MyBase.LoadFromSql(strSQL + strCamposPK, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function
    ''' <summary>
    ''' Hands COM callers the column names through an instance object, since the Const fields of
    ''' ColumnNames are not reachable through COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As NotasFiscaisEntEnderecoColumnNames
        ' Created on the first call and cached in the field below, so every later call returns the
        ' same instance.
        If _NotasFiscaisEntEnderecoColumnNames Is Nothing Then
            _NotasFiscaisEntEnderecoColumnNames = New NotasFiscaisEntEnderecoColumnNames()
        End If
        Return _NotasFiscaisEntEnderecoColumnNames
    End Function
    ''' <summary>
    ''' ComClass wrapper whose read-only properties each return the matching ColumnNames constant,
    ''' one for each of the eleven columns.
    ''' </summary>
    <ComClass()>
    Public Class NotasFiscaisEntEnderecoColumnNames
        Public ReadOnly Property Empresa_nfee() As String
            Get
                Return ColumnNames.Empresa_nfee
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfee() As String
            Get
                Return ColumnNames.NumNfe_nfee
            End Get
        End Property

        Public ReadOnly Property Tipo_nfee() As String
            Get
                Return ColumnNames.Tipo_nfee
            End Get
        End Property

        Public ReadOnly Property NumBrrLogBrr_nfee() As String
            Get
                Return ColumnNames.NumBrrLogBrr_nfee
            End Get
        End Property

        Public ReadOnly Property NumLogrLogBrr_nfee() As String
            Get
                Return ColumnNames.NumLogrLogBrr_nfee
            End Get
        End Property

        Public ReadOnly Property NumEnd_nfee() As String
            Get
                Return ColumnNames.NumEnd_nfee
            End Get
        End Property

        Public ReadOnly Property Compl_nfee() As String
            Get
                Return ColumnNames.Compl_nfee
            End Get
        End Property

        Public ReadOnly Property CNPJ_Nfee() As String
            Get
                Return ColumnNames.CNPJ_Nfee
            End Get
        End Property

        Public ReadOnly Property InscrEst_Nfee() As String
            Get
                Return ColumnNames.InscrEst_Nfee
            End Get
        End Property

        Public ReadOnly Property InscrMunic_Nfee() As String
            Get
                Return ColumnNames.InscrMunic_Nfee
            End Get
        End Property

        Public ReadOnly Property TipoPes_Nfee() As String
            Get
                Return ColumnNames.TipoPes_Nfee
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Estrutura com todos os campos da tabela NotasFiscaisEntEndereco
    ''' </summary>
    Private _NotasFiscaisEntEnderecoColumnNames As NotasFiscaisEntEnderecoColumnNames

    ''' <summary>
    ''' One Field slot per column; the property accessors pass each slot, along with the column
    ''' name, to the base GetField when reading or writing the current row.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Auto-property slots start as Nothing; nothing in this file assigns them directly, only
        ''' GetField reads them.
        ''' </summary>
        Public Property Empresa_nfee As UAUADODB.Field
        Public Property NumNfe_nfee As UAUADODB.Field
        Public Property Tipo_nfee As UAUADODB.Field
        Public Property NumBrrLogBrr_nfee As UAUADODB.Field
        Public Property NumLogrLogBrr_nfee As UAUADODB.Field
        Public Property NumEnd_nfee As UAUADODB.Field
        Public Property Compl_nfee As UAUADODB.Field
        Public Property CNPJ_Nfee As UAUADODB.Field
        Public Property InscrEst_Nfee As UAUADODB.Field
        Public Property InscrMunic_Nfee As UAUADODB.Field
        Public Property TipoPes_Nfee As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Método com os dados da tabela NotasFiscaisEntEndereco
    ''' </summary>
    Private fields As New MyFields()

#End Region

#Region "Métodos para manipular os dados da classe de banco, de acordo com a classe de negócio correspondente a esta."

    ''' <summary>
    ''' Typed accessors for the current row: each getter and setter goes through GetField for the
    ''' column and then a base helper matching the SQL type, Short for SmallInt, Integer for Int,
    ''' Byte for TinyInt and String for VarChar.
    ''' </summary>
    Public Overridable Property [Empresa_nfee] As Int16
        Get
            ' GetShort returns an Int16, matching the SmallInt declared for this column in
            ' Parameters.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_nfee, "Empresa_nfee"))
        End Get
        Set(ByVal Value As Int16)
            ' Writes into the current row only; nothing reaches the database until the base class
            ' runs the insert or update command.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_nfee, "Empresa_nfee"), [Value])
        End Set
    End Property

    Public Overridable Property [NumNfe_nfee] As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumNfe_nfee, "NumNfe_nfee"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumNfe_nfee, "NumNfe_nfee"), [Value])
        End Set
    End Property

    Public Overridable Property [Tipo_nfee] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_nfee, "Tipo_nfee"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_nfee, "Tipo_nfee"), [Value])
        End Set
    End Property

    Public Overridable Property [NumBrrLogBrr_nfee] As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumBrrLogBrr_nfee, "NumBrrLogBrr_nfee"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumBrrLogBrr_nfee, "NumBrrLogBrr_nfee"), [Value])
        End Set
    End Property

    Public Overridable Property [NumLogrLogBrr_nfee] As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumLogrLogBrr_nfee, "NumLogrLogBrr_nfee"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumLogrLogBrr_nfee, "NumLogrLogBrr_nfee"), [Value])
        End Set
    End Property

    ''' <summary>
    ''' String columns use GetString and SetString; the VarChar size from Parameters is not checked
    ''' by this setter.
    ''' </summary>
    Public Overridable Property [NumEnd_nfee] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.NumEnd_nfee, "NumEnd_nfee"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.NumEnd_nfee, "NumEnd_nfee"), [Value])
        End Set
    End Property

    Public Overridable Property [Compl_nfee] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Compl_nfee, "Compl_nfee"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Compl_nfee, "Compl_nfee"), [Value])
        End Set
    End Property

    Public Overridable Property [CNPJ_Nfee] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CNPJ_Nfee, "CNPJ_Nfee"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CNPJ_Nfee, "CNPJ_Nfee"), [Value])
        End Set
    End Property

    Public Overridable Property [InscrEst_Nfee] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.InscrEst_Nfee, "InscrEst_Nfee"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.InscrEst_Nfee, "InscrEst_Nfee"), [Value])
        End Set
    End Property

    Public Overridable Property [InscrMunic_Nfee] As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.InscrMunic_Nfee, "InscrMunic_Nfee"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.InscrMunic_Nfee, "InscrMunic_Nfee"), [Value])
        End Set
    End Property

    ''' <summary>
    ''' Last of the typed properties; AddNew and GetInfoData copy through these eleven properties,
    ''' so each column must have one.
    ''' </summary>
    Public Overridable Property [TipoPes_Nfee] As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.TipoPes_Nfee, "TipoPes_Nfee"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.TipoPes_Nfee, "TipoPes_Nfee"), [Value])
        End Set
    End Property


#End Region

#Region "Métodos vinculados a campos string"

    ''' <summary>
    ''' String forms of the typed properties, where an empty string stands for a database NULL in
    ''' both directions.
    ''' </summary>
    Public Overridable Property [s_Empresa_nfee] As String
        Get
            ' A NULL column reads as String.Empty, so the caller cannot tell NULL from a stored
            ' empty text value for the text columns.
            If (MyBase.IsColumnNull("Empresa_nfee")) Then Return String.Empty
            ' Non-null values are turned into text by the base GetShortAsString; for example a
            ' stored 12 comes back as the text of that number.
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_nfee, "Empresa_nfee"))
        End Get
        Set(ByVal Value As String)
            ' In VB the = operator treats Nothing as equal to String.Empty, so assigning Nothing
            ' also takes this branch and sets the column to NULL.
            If String.Empty = Value Then
                ' Marks the column NULL instead of storing a zero.
                MyBase.SetColumnNull("Empresa_nfee")
            Else
                ' Any other text is converted by SetShortAsString and then stored through the
                ' typed property, so "12" ends up as the Int16 12 in the row.
                Me.[Empresa_nfee] = MyBase.SetShortAsString([Value])
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-NULL rule, converting through the Integer helpers.
    ''' </summary>
    Public Overridable Property [s_NumNfe_nfee] As String
        Get
            If (MyBase.IsColumnNull("NumNfe_nfee")) Then Return String.Empty
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumNfe_nfee, "NumNfe_nfee"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumNfe_nfee")
            Else
                Me.[NumNfe_nfee] = MyBase.SetIntegerAsString([Value])
            End If
        End Set
    End Property

    Public Overridable Property [s_Tipo_nfee] As String
        Get
            If (MyBase.IsColumnNull("Tipo_nfee")) Then Return String.Empty
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_nfee, "Tipo_nfee"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Tipo_nfee")
            Else
                Me.[Tipo_nfee] = MyBase.SetByteAsString([Value])
            End If
        End Set
    End Property

    Public Overridable Property [s_NumBrrLogBrr_nfee] As String
        Get
            If (MyBase.IsColumnNull("NumBrrLogBrr_nfee")) Then Return String.Empty
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumBrrLogBrr_nfee, "NumBrrLogBrr_nfee"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumBrrLogBrr_nfee")
            Else
                Me.[NumBrrLogBrr_nfee] = MyBase.SetIntegerAsString([Value])
            End If
        End Set
    End Property

    Public Overridable Property [s_NumLogrLogBrr_nfee] As String
        Get
            If (MyBase.IsColumnNull("NumLogrLogBrr_nfee")) Then Return String.Empty
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumLogrLogBrr_nfee, "NumLogrLogBrr_nfee"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumLogrLogBrr_nfee")
            Else
                Me.[NumLogrLogBrr_nfee] = MyBase.SetIntegerAsString([Value])
            End If
        End Set
    End Property

    ''' <summary>
    ''' For VarChar columns the round trip is text to text, but setting "" still stores NULL rather
    ''' than an empty string.
    ''' </summary>
    Public Overridable Property [s_NumEnd_nfee] As String
        Get
            If (MyBase.IsColumnNull("NumEnd_nfee")) Then Return String.Empty
            Return MyBase.GetStringAsString(MyBase.GetField(fields.NumEnd_nfee, "NumEnd_nfee"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumEnd_nfee")
            Else
                Me.[NumEnd_nfee] = MyBase.SetStringAsString([Value])
            End If
        End Set
    End Property

    Public Overridable Property [s_Compl_nfee] As String
        Get
            If (MyBase.IsColumnNull("Compl_nfee")) Then Return String.Empty
            Return MyBase.GetStringAsString(MyBase.GetField(fields.Compl_nfee, "Compl_nfee"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Compl_nfee")
            Else
                Me.[Compl_nfee] = MyBase.SetStringAsString([Value])
            End If
        End Set
    End Property

    Public Overridable Property [s_CNPJ_Nfee] As String
        Get
            If (MyBase.IsColumnNull("CNPJ_Nfee")) Then Return String.Empty
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CNPJ_Nfee, "CNPJ_Nfee"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CNPJ_Nfee")
            Else
                Me.[CNPJ_Nfee] = MyBase.SetStringAsString([Value])
            End If
        End Set
    End Property

    Public Overridable Property [s_InscrEst_Nfee] As String
        Get
            If (MyBase.IsColumnNull("InscrEst_Nfee")) Then Return String.Empty
            Return MyBase.GetStringAsString(MyBase.GetField(fields.InscrEst_Nfee, "InscrEst_Nfee"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("InscrEst_Nfee")
            Else
                Me.[InscrEst_Nfee] = MyBase.SetStringAsString([Value])
            End If
        End Set
    End Property

    Public Overridable Property [s_InscrMunic_Nfee] As String
        Get
            If (MyBase.IsColumnNull("InscrMunic_Nfee")) Then Return String.Empty
            Return MyBase.GetStringAsString(MyBase.GetField(fields.InscrMunic_Nfee, "InscrMunic_Nfee"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("InscrMunic_Nfee")
            Else
                Me.[InscrMunic_Nfee] = MyBase.SetStringAsString([Value])
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte column; conversion goes through GetByteAsString and SetByteAsString.
    ''' </summary>
    Public Overridable Property [s_TipoPes_Nfee] As String
        Get
            If (MyBase.IsColumnNull("TipoPes_Nfee")) Then Return String.Empty
            Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoPes_Nfee, "TipoPes_Nfee"))
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoPes_Nfee")
            Else
                Me.[TipoPes_Nfee] = MyBase.SetByteAsString([Value])
            End If
        End Set
    End Property


#End Region

#Region "Chave primária do tipo Native"

#End Region

#Region "Métodos que disponibilizam a utilização de parametros para a execução de consultas."

#Region "Classe Proxy com mecanismos que criam e preenchem a Criteria da consulta com o nome da coluna automaticamente."

    ''' <summary>
    ''' Builds equality filters on this table's columns and registers them with the owning entity's
    ''' Query object; reached through the Where property of the entity.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

#Region "Inicializadores das Propriedades"

        ''' <summary>
        ''' The entity passed in owns the Query that every filter built through this clause is added
        ''' to.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created once per WhereClause and then reused.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' The tear-off holds a back reference to this clause so it can reach _entity.
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Read by TearOffWhereParameter through _clause._entity to reach the Query and
        ''' QuerySource.
        ''' </summary>
        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffWhereParameter

#End Region

    ''' <summary>
    ''' Each property here makes a brand-new WhereParameter with the Equal operand and adds it to
    ''' the query on every read. Reading the same property twice therefore adds two filters, which
    ''' is why the caching properties further down are the normal way in.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffWhereParameter

        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub

        ''' <summary>
        ''' The returned object is the same one that was added to the query, so values or operands
        ''' set on it afterwards apply to the registered filter.
        ''' </summary>
        Public ReadOnly Property Empresa_nfee() As Talledex.UAU.DAL.WhereParameter
            Get
                ' Combines the column name from ColumnNames with the typed parameter from
                ' Parameters, so the filter binds with the column's SQL type and size.
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_nfee, Parameters.Empresa_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                ' Registered under QuerySource, the table this entity reads.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property
        Public ReadOnly Property NumNfe_nfee() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumNfe_nfee, Parameters.NumNfe_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property
        Public ReadOnly Property Tipo_nfee() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Tipo_nfee, Parameters.Tipo_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property
        Public ReadOnly Property NumBrrLogBrr_nfee() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumBrrLogBrr_nfee, Parameters.NumBrrLogBrr_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property
        Public ReadOnly Property NumLogrLogBrr_nfee() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumLogrLogBrr_nfee, Parameters.NumLogrLogBrr_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property
        Public ReadOnly Property NumEnd_nfee() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumEnd_nfee, Parameters.NumEnd_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property
        Public ReadOnly Property Compl_nfee() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Compl_nfee, Parameters.Compl_nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property
        Public ReadOnly Property CNPJ_Nfee() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CNPJ_Nfee, Parameters.CNPJ_Nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property
        Public ReadOnly Property InscrEst_Nfee() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.InscrEst_Nfee, Parameters.InscrEst_Nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property
        Public ReadOnly Property InscrMunic_Nfee() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.InscrMunic_Nfee, Parameters.InscrMunic_Nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property
        Public ReadOnly Property TipoPes_Nfee() As Talledex.UAU.DAL.WhereParameter
            Get
                Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoPes_Nfee, Parameters.TipoPes_Nfee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        ''' <summary>
        ''' Back reference set by the constructor; never replaced afterwards.
        ''' </summary>
        Private _clause as WhereClause
    End Class
#Region "Atributos usados no where"

    ''' <summary>
    ''' Caching front for the tear-off: the first read creates and registers the filter, and later
    ''' reads return that same filter without adding another one to the query.
    ''' </summary>
    Public ReadOnly Property Empresa_nfee() As Talledex.UAU.DAL.WhereParameter
        Get
            ' Only a Nothing cache triggers a new registration; WhereClauseReset puts the field
            ' back to Nothing.
            If _Empresa_nfee_W Is Nothing Then
                _Empresa_nfee_W = TearOff.Empresa_nfee
            End If
            Return _Empresa_nfee_W
        End Get
    End Property
    ''' <summary>
    ''' One cache field per column; WhereClauseReset must clear each one of them.
    ''' </summary>
    Private _Empresa_nfee_W As Talledex.UAU.DAL.WhereParameter = Nothing

    Public ReadOnly Property NumNfe_nfee() As Talledex.UAU.DAL.WhereParameter
        Get
            If _NumNfe_nfee_W Is Nothing Then
                _NumNfe_nfee_W = TearOff.NumNfe_nfee
            End If
            Return _NumNfe_nfee_W
        End Get
    End Property
    Private _NumNfe_nfee_W As Talledex.UAU.DAL.WhereParameter = Nothing

    Public ReadOnly Property Tipo_nfee() As Talledex.UAU.DAL.WhereParameter
        Get
            If _Tipo_nfee_W Is Nothing Then
                _Tipo_nfee_W = TearOff.Tipo_nfee
            End If
            Return _Tipo_nfee_W
        End Get
    End Property
    Private _Tipo_nfee_W As Talledex.UAU.DAL.WhereParameter = Nothing

    Public ReadOnly Property NumBrrLogBrr_nfee() As Talledex.UAU.DAL.WhereParameter
        Get
            If _NumBrrLogBrr_nfee_W Is Nothing Then
                _NumBrrLogBrr_nfee_W = TearOff.NumBrrLogBrr_nfee
            End If
            Return _NumBrrLogBrr_nfee_W
        End Get
    End Property
    Private _NumBrrLogBrr_nfee_W As Talledex.UAU.DAL.WhereParameter = Nothing

    Public ReadOnly Property NumLogrLogBrr_nfee() As Talledex.UAU.DAL.WhereParameter
        Get
            If _NumLogrLogBrr_nfee_W Is Nothing Then
                _NumLogrLogBrr_nfee_W = TearOff.NumLogrLogBrr_nfee
            End If
            Return _NumLogrLogBrr_nfee_W
        End Get
    End Property
    Private _NumLogrLogBrr_nfee_W As Talledex.UAU.DAL.WhereParameter = Nothing

    Public ReadOnly Property NumEnd_nfee() As Talledex.UAU.DAL.WhereParameter
        Get
            If _NumEnd_nfee_W Is Nothing Then
                _NumEnd_nfee_W = TearOff.NumEnd_nfee
            End If
            Return _NumEnd_nfee_W
        End Get
    End Property
    Private _NumEnd_nfee_W As Talledex.UAU.DAL.WhereParameter = Nothing

    Public ReadOnly Property Compl_nfee() As Talledex.UAU.DAL.WhereParameter
        Get
            If _Compl_nfee_W Is Nothing Then
                _Compl_nfee_W = TearOff.Compl_nfee
            End If
            Return _Compl_nfee_W
        End Get
    End Property
    Private _Compl_nfee_W As Talledex.UAU.DAL.WhereParameter = Nothing

    Public ReadOnly Property CNPJ_Nfee() As Talledex.UAU.DAL.WhereParameter
        Get
            If _CNPJ_Nfee_W Is Nothing Then
                _CNPJ_Nfee_W = TearOff.CNPJ_Nfee
            End If
            Return _CNPJ_Nfee_W
        End Get
    End Property
    Private _CNPJ_Nfee_W As Talledex.UAU.DAL.WhereParameter = Nothing

    Public ReadOnly Property InscrEst_Nfee() As Talledex.UAU.DAL.WhereParameter
        Get
            If _InscrEst_Nfee_W Is Nothing Then
                _InscrEst_Nfee_W = TearOff.InscrEst_Nfee
            End If
            Return _InscrEst_Nfee_W
        End Get
    End Property
    Private _InscrEst_Nfee_W As Talledex.UAU.DAL.WhereParameter = Nothing

    Public ReadOnly Property InscrMunic_Nfee() As Talledex.UAU.DAL.WhereParameter
        Get
            If _InscrMunic_Nfee_W Is Nothing Then
                _InscrMunic_Nfee_W = TearOff.InscrMunic_Nfee
            End If
            Return _InscrMunic_Nfee_W
        End Get
    End Property
    Private _InscrMunic_Nfee_W As Talledex.UAU.DAL.WhereParameter = Nothing

    Public ReadOnly Property TipoPes_Nfee() As Talledex.UAU.DAL.WhereParameter
        Get
            If _TipoPes_Nfee_W Is Nothing Then
                _TipoPes_Nfee_W = TearOff.TipoPes_Nfee
            End If
            Return _TipoPes_Nfee_W
        End Get
    End Property
    Private _TipoPes_Nfee_W As Talledex.UAU.DAL.WhereParameter = Nothing



    ''' <summary>
    ''' Clears every cached filter and flushes the where parameters from the entity's Query, leaving
    ''' no filters registered and none cached.
    ''' </summary>
    Public Sub WhereClauseReset()

        ' The caches must be cleared together with the flush below; otherwise a later read would
        ' return a filter the query no longer holds, and it would have no effect.
        _Empresa_nfee_W = Nothing
        _NumNfe_nfee_W = Nothing
        _Tipo_nfee_W = Nothing
        _NumBrrLogBrr_nfee_W = Nothing
        _NumLogrLogBrr_nfee_W = Nothing
        _NumEnd_nfee_W = Nothing
        _Compl_nfee_W = Nothing
        _CNPJ_Nfee_W = Nothing
        _InscrEst_Nfee_W = Nothing
        _InscrMunic_Nfee_W = Nothing
        _TipoPes_Nfee_W = Nothing
        ' Removes the filters from the query itself; the next read of any filter property
        ' registers a fresh one.
        Me._entity.Query.FlushWhereParameters()

    End Sub

#End Region

    End Class

    ''' <summary>
    ''' Lazily creates one WhereClause bound to this entity; every later read returns the same
    ''' clause, and with it the same cached filters.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' Counterpart of WhereClause for aggregate parameters, registered through
    ''' AddAggregateParameter instead of AddWhereParemeter and reached through the Aggregate
    ''' property.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

#Region "Inicializadores das Propriedades"

        ''' <summary>
        ''' Keeps the entity whose Query receives each aggregate parameter.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Single tear-off per clause, created on first use.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        Private _tearOff As TearOffAggregateParameter

#End Region

    ''' <summary>
    ''' Each property builds a new AggregateParameter for its column and adds it to the query on
    ''' every read; the caching properties after this class stop repeated reads from adding
    ''' duplicates.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffAggregateParameter

        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub

        ''' <summary>
        ''' No operand is passed here, unlike the where tear-off; the parameter takes only the
        ''' column name and the typed parameter.
        ''' </summary>
        Public ReadOnly Property Empresa_nfee() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_nfee, Parameters.Empresa_nfee)
                ' Unlike the where registration, no table name is passed to AddAggregateParameter.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfee() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumNfe_nfee, Parameters.NumNfe_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Tipo_nfee() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Tipo_nfee, Parameters.Tipo_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumBrrLogBrr_nfee() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumBrrLogBrr_nfee, Parameters.NumBrrLogBrr_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumLogrLogBrr_nfee() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumLogrLogBrr_nfee, Parameters.NumLogrLogBrr_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumEnd_nfee() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumEnd_nfee, Parameters.NumEnd_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Compl_nfee() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Compl_nfee, Parameters.Compl_nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CNPJ_Nfee() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CNPJ_Nfee, Parameters.CNPJ_Nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property InscrEst_Nfee() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.InscrEst_Nfee, Parameters.InscrEst_Nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property InscrMunic_Nfee() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.InscrMunic_Nfee, Parameters.InscrMunic_Nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoPes_Nfee() As Talledex.UAU.DAL.AggregateParameter
            Get
                Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoPes_Nfee, Parameters.TipoPes_Nfee)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


        Private _clause as AggregateClause
    End Class
#Region "Atributos usados no aggregate"

    ''' <summary>
    ''' Caches the first aggregate parameter made for this column, so it is registered once until
    ''' AggregateClauseReset.
    ''' </summary>
    Public ReadOnly Property Empresa_nfee() As Talledex.UAU.DAL.AggregateParameter
        Get
            ' These cache fields reuse the _W names of the where clause but are separate fields
            ' belonging to AggregateClause.
            If _Empresa_nfee_W Is Nothing Then
                _Empresa_nfee_W = TearOff.Empresa_nfee
            End If
            Return _Empresa_nfee_W
        End Get
    End Property
    Private _Empresa_nfee_W As Talledex.UAU.DAL.AggregateParameter = Nothing

    Public ReadOnly Property NumNfe_nfee() As Talledex.UAU.DAL.AggregateParameter
        Get
            If _NumNfe_nfee_W Is Nothing Then
                _NumNfe_nfee_W = TearOff.NumNfe_nfee
            End If
            Return _NumNfe_nfee_W
        End Get
    End Property
    Private _NumNfe_nfee_W As Talledex.UAU.DAL.AggregateParameter = Nothing

    Public ReadOnly Property Tipo_nfee() As Talledex.UAU.DAL.AggregateParameter
        Get
            If _Tipo_nfee_W Is Nothing Then
                _Tipo_nfee_W = TearOff.Tipo_nfee
            End If
            Return _Tipo_nfee_W
        End Get
    End Property
    Private _Tipo_nfee_W As Talledex.UAU.DAL.AggregateParameter = Nothing

    Public ReadOnly Property NumBrrLogBrr_nfee() As Talledex.UAU.DAL.AggregateParameter
        Get
            If _NumBrrLogBrr_nfee_W Is Nothing Then
                _NumBrrLogBrr_nfee_W = TearOff.NumBrrLogBrr_nfee
            End If
            Return _NumBrrLogBrr_nfee_W
        End Get
    End Property
    Private _NumBrrLogBrr_nfee_W As Talledex.UAU.DAL.AggregateParameter = Nothing

    Public ReadOnly Property NumLogrLogBrr_nfee() As Talledex.UAU.DAL.AggregateParameter
        Get
            If _NumLogrLogBrr_nfee_W Is Nothing Then
                _NumLogrLogBrr_nfee_W = TearOff.NumLogrLogBrr_nfee
            End If
            Return _NumLogrLogBrr_nfee_W
        End Get
    End Property
    Private _NumLogrLogBrr_nfee_W As Talledex.UAU.DAL.AggregateParameter = Nothing

    Public ReadOnly Property NumEnd_nfee() As Talledex.UAU.DAL.AggregateParameter
        Get
            If _NumEnd_nfee_W Is Nothing Then
                _NumEnd_nfee_W = TearOff.NumEnd_nfee
            End If
            Return _NumEnd_nfee_W
        End Get
    End Property
    Private _NumEnd_nfee_W As Talledex.UAU.DAL.AggregateParameter = Nothing

    Public ReadOnly Property Compl_nfee() As Talledex.UAU.DAL.AggregateParameter
        Get
            If _Compl_nfee_W Is Nothing Then
                _Compl_nfee_W = TearOff.Compl_nfee
            End If
            Return _Compl_nfee_W
        End Get
    End Property
    Private _Compl_nfee_W As Talledex.UAU.DAL.AggregateParameter = Nothing

    Public ReadOnly Property CNPJ_Nfee() As Talledex.UAU.DAL.AggregateParameter
        Get
            If _CNPJ_Nfee_W Is Nothing Then
                _CNPJ_Nfee_W = TearOff.CNPJ_Nfee
            End If
            Return _CNPJ_Nfee_W
        End Get
    End Property
    Private _CNPJ_Nfee_W As Talledex.UAU.DAL.AggregateParameter = Nothing

    Public ReadOnly Property InscrEst_Nfee() As Talledex.UAU.DAL.AggregateParameter
        Get
            If _InscrEst_Nfee_W Is Nothing Then
                _InscrEst_Nfee_W = TearOff.InscrEst_Nfee
            End If
            Return _InscrEst_Nfee_W
        End Get
    End Property
    Private _InscrEst_Nfee_W As Talledex.UAU.DAL.AggregateParameter = Nothing

    Public ReadOnly Property InscrMunic_Nfee() As Talledex.UAU.DAL.AggregateParameter
        Get
            If _InscrMunic_Nfee_W Is Nothing Then
                _InscrMunic_Nfee_W = TearOff.InscrMunic_Nfee
            End If
            Return _InscrMunic_Nfee_W
        End Get
    End Property
    Private _InscrMunic_Nfee_W As Talledex.UAU.DAL.AggregateParameter = Nothing

    Public ReadOnly Property TipoPes_Nfee() As Talledex.UAU.DAL.AggregateParameter
        Get
            If _TipoPes_Nfee_W Is Nothing Then
                _TipoPes_Nfee_W = TearOff.TipoPes_Nfee
            End If
            Return _TipoPes_Nfee_W
        End Get
    End Property
    Private _TipoPes_Nfee_W As Talledex.UAU.DAL.AggregateParameter = Nothing



    ''' <summary>
    ''' Clears all eleven cached aggregate parameters and flushes them from the query, leaving
    ''' caches and query consistent.
    ''' </summary>
    Public Sub AggregateClauseReset()

        _Empresa_nfee_W = Nothing
        _NumNfe_nfee_W = Nothing
        _Tipo_nfee_W = Nothing
        _NumBrrLogBrr_nfee_W = Nothing
        _NumLogrLogBrr_nfee_W = Nothing
        _NumEnd_nfee_W = Nothing
        _Compl_nfee_W = Nothing
        _CNPJ_Nfee_W = Nothing
        _InscrEst_Nfee_W = Nothing
        _InscrMunic_Nfee_W = Nothing
        _TipoPes_Nfee_W = Nothing
        ' Flushes only aggregate parameters; filters registered through Where stay in place.
        Me._entity.Query.FlushAggregateParameters()

    End Sub

#End Region

    End Class

    ''' <summary>
    ''' Lazily creates one AggregateClause per entity, as Where does for filters.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property
    Private _aggregateClause As AggregateClause = Nothing
#End Region

#End Region

    ''' <summary>
    ''' Insert
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' Builds an INSERT that names every column and binds all eleven parameters by position.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' Collects "[col]," for each parameter; the trailing comma is trimmed when the text is
        ' built.
        Dim cmdSQLFields As New System.Text.StringBuilder()
        ' Collects one "?," placeholder per parameter, so the placeholder count always equals the
        ' column count.
        Dim cmdSQLFieldsValues As New System.Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Appends the eleven parameters in the fixed order of CreateParameters; column list and
        ' placeholders below are both built from this collection, so they stay aligned.
        Me.CreateParameters(cmd)

        ' Walks the parameters in the order they were appended, which is the order the positional
        ' "?" placeholders bind in.
        For Each p As UAUADODB.Parameter In cmd.Parameters

            cmdSQLFields.Append("[")
            ' Strips "@" to turn the parameter name back into the column name; for example
            ' "@CNPJ_Nfee" becomes "[CNPJ_Nfee]".
            cmdSQLFields.Append(p.Name.Replace("@", ""))
            cmdSQLFields.Append("],")

            ' Positional placeholder; ADODB binds the nth parameter to the nth "?".
            cmdSQLFieldsValues.Append("?,")

        Next

        ' ToString(0, Length - 1) drops the final comma. CreateParameters always appends eleven
        ' parameters, so both builders are non-empty when trimmed, giving "INSERT INTO [table]
        ' ([Empresa_nfee],...,[TipoPes_Nfee]) VALUES (?,...,?)".
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, cmdSQLFields.ToString(0, cmdSQLFields.Length - 1), cmdSQLFieldsValues.ToString(0, cmdSQLFieldsValues.Length - 1))

        ' The command comes back without values; the base class that calls this override is left
        ' to bind them.
        Return cmd
    End Function

    ''' <summary>
    ''' Update
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' Update command: the same eleven parameters as the insert, with the SQL text produced by
        ' the base GetSQLUpdate from that collection.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The parameter order here is the one GetSQLUpdate receives, so it must stay in step with
        ' CreateParameters.
        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Delete
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        ' strPK is declared but the key condition comes from GetWherePrimaryKey below.
        Dim strPK As New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the three key parameters, in key order; the delete never binds the other eight
        ' columns.
        cmd.Parameters.Append(Parameters.Empresa_nfee)
        cmd.Parameters.Append(Parameters.NumNfe_nfee)
        cmd.Parameters.Append(Parameters.Tipo_nfee)

        ' The text begins with whatever CriaDeclaracaoParametros builds from the command's three
        ' parameters, as in LoadByPrimaryKey.
        cmd.CommandText = DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The DELETE is appended after that prefix, filtered by the key condition text that
        ' GetWherePrimaryKey returns.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all eleven column parameters to the command in one fixed order, shared by the insert
    ''' and update commands.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' The first three are the key columns, in the same order as GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.Empresa_nfee)
        cmd.Parameters.Append(Parameters.NumNfe_nfee)
        cmd.Parameters.Append(Parameters.Tipo_nfee)
        cmd.Parameters.Append(Parameters.NumBrrLogBrr_nfee)
        cmd.Parameters.Append(Parameters.NumLogrLogBrr_nfee)
        cmd.Parameters.Append(Parameters.NumEnd_nfee)
        cmd.Parameters.Append(Parameters.Compl_nfee)
        cmd.Parameters.Append(Parameters.CNPJ_Nfee)
        cmd.Parameters.Append(Parameters.InscrEst_Nfee)
        cmd.Parameters.Append(Parameters.InscrMunic_Nfee)
        cmd.Parameters.Append(Parameters.TipoPes_Nfee)

    End Sub


    ''' <summary>
    ''' Names the key columns for the base class; the order Empresa_nfee, NumNfe_nfee, Tipo_nfee
    ''' matches LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_nfee", "NumNfe_nfee", "Tipo_nfee"}
    End Function


    ''' <summary>
    ''' Este método é responsável por ajustar a posição do ponteiro de dados com base no seu índice.
    ''' </summary>
    ''' <param name="Index">Indica qual o índice do registro que será posicionado.</param>
    ''' <remarks></remarks>
    Public Sub Item(ByVal Index As Integer)

        ' Loop counter only; the position is reached by stepping, not by direct seek.
        Dim Indice As Integer

        ' An Index at or beyond RowCount moves forward from the first row RowCount - 1
        ' times, ending on the last row. For example, with RowCount 5 and Index 7,
        ' MoveNext runs 4 times.
        If Index >= Me.RowCount Then
            ' Every branch starts from the first row, so the result does not depend on where the
            ' cursor stood before. With RowCount 0 any Index of 0 or more lands here and the loop
            ' runs zero times.
            Me.Rewind()
            For Indice = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and negative indexes both stay on the first row.
            Me.Rewind()
        Else
            ' In-range index: stepping Index times from the first row lands on the row with that
            ' zero-based index, so Index 2 calls MoveNext twice and ends on the third row.
            Me.Rewind()
            For Indice = 0 To Index - 1
                Me.MoveNext()
            Next
        End If

    End Sub

#Region "Properties do Joins"

    ''' <summary>
    ''' Joins list for this entity, created on first read and handed to the Query once through
    ''' SetJoins; later reads return that same registered list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then

                _joins = New JoinsProxy()
                ' Registered only at creation, so the Query and this property always share one
                ' JoinsProxy instance.
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Typed view over the join list: looking up a join by its alias returns it wrapped in this
    ''' table's JoinClause.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        ''' <summary>
        ''' A new JoinClause wrapper is made on every lookup, so its cached conditions do not carry
        ''' across lookups. The tear-off still finds conditions already stored under the same key,
        ''' so repeated lookups do not duplicate them.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If Me.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias gives Nothing, not an exception, so callers must check the
                    ' result.
                    Return Nothing
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and exposes this table's columns as join conditions, plus
    ''' result-column control for the joined table.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

#Region "Inicializador das Propriedades"

        ''' <summary>
        ''' The wrapped JoinParameter holds the conditions and result columns; this class keeps only
        ''' caches over it.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''<summary>
        ''Adicionar coluna ao result columns com base no nome da coluna.
        ''Result Column é adicionado na instrução "SELECT T.<coluna1>, T.<coluna2> FROM <tabela> JOIN <tabela_ligada> T"
        ''</summary>
        ''<param name="ColumnName">Nome da coluna</param>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Adds the named column to the columns selected from the joined table, as in the
            ' summary's "SELECT T.<coluna1>" form.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''<summary>
        ''Remove todas as colunas informadas no result columns.
        ''</summary>
        Public Sub ClearResultColumn()
            ' Clears only the result columns; join conditions are untouched.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''<summary>
        ''Remove todas as ligações da tabela principal para a tabela ligada.
        ''</summary>
        Protected Sub ClearJoinConditions()
            ' Clears the conditions in the underlying join first, then each cached property below,
            ' so no property keeps returning a condition the join no longer holds.
            _joinparameter.JoinConditions.Clear()
            ' All eleven caches are reset; a missed one would keep handing out a stale condition.
            _Empresa_nfee_J = Nothing
            _NumNfe_nfee_J = Nothing
            _Tipo_nfee_J = Nothing
            _NumBrrLogBrr_nfee_J = Nothing
            _NumLogrLogBrr_nfee_J = Nothing
            _NumEnd_nfee_J = Nothing
            _Compl_nfee_J = Nothing
            _CNPJ_Nfee_J = Nothing
            _InscrEst_Nfee_J = Nothing
            _InscrMunic_Nfee_J = Nothing
            _TipoPes_Nfee_J = Nothing
        End Sub

        ''' <summary>
        ''' Tear-off built once per JoinClause around the same JoinParameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' Receives the JoinParameter, not this wrapper, so conditions it creates land
                    ' directly in the underlying join.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        ''<summary>
        ''Adiciona uma ligação entre colunas da Tabela Principal com a Tabela Ligada. Automaticamente configura o operador utilizado como AND. 
        '' Este método somente poderá ser utilizado, caso a Tabela Principal seja gerada a partir do módulo Query Builder.
        '' Caso contrário, utilize o método AddJoinCondition de filtragem sem o parametro FromJoinClause informado nesta versão.
        ''</summary>
        ''<param name="FromJoinClause">Ligação com a Tabela Principal</param>
        ''<param name="ColumnParameter">Parametro da Coluna da Tabela Ligada a ser comparada com a Coluna da Tabela Principal</param>
        ''<param name="Operand">Operando Lógico da expressão do SQL da Ligação.</param>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
            ' Key under which the condition is stored in JoinConditions and which is passed to the
            ' new JoinCondition.
            Dim columnName As String
            ' With no FromJoinClause the key is the bare column name taken from the parameter, for
            ' example "@NumNfe_nfee" becomes "NumNfe_nfee".
            If FromJoinClause Is Nothing Then
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a FromJoinClause the key is qualified by that join's alias, for example
                ' alias "T" and "@NumNfe_nfee" give "[T].[NumNfe_nfee]". This differs from the
                ' bare key the column properties use, so both forms can exist side by side as
                ' separate conditions.
                columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            Dim parameter As Talledex.UAU.DAL.JoinCondition
            ' An existing condition under the same key is returned as it is; the Operand argument
            ' only applies when a new condition is created.
            If _joinparameter.JoinConditions.ContainsKey(columnName) Then
                parameter = _joinparameter.JoinConditions(columnName)
            Else
                ' New condition built from the computed name and the given parameter and operand,
                ' then added to the join.
                parameter = New Talledex.UAU.DAL.JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(parameter)
            End If

            ' The returned condition is the one stored in the join, so changes to it affect the
            ' generated join.
            Return parameter
        End Function

        ''' <summary>
        ''' Caching front for the tear-off, as with the where and aggregate properties;
        ''' ClearJoinConditions resets each cache.
        ''' </summary>
        Public ReadOnly Property Empresa_nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Empresa_nfee_J Is Nothing Then
                    _Empresa_nfee_J = TearOff.Empresa_nfee
                End If
                Return _Empresa_nfee_J
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumNfe_nfee_J Is Nothing Then
                    _NumNfe_nfee_J = TearOff.NumNfe_nfee
                End If
                Return _NumNfe_nfee_J
            End Get
        End Property

        Public ReadOnly Property Tipo_nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Tipo_nfee_J Is Nothing Then
                    _Tipo_nfee_J = TearOff.Tipo_nfee
                End If
                Return _Tipo_nfee_J
            End Get
        End Property

        Public ReadOnly Property NumBrrLogBrr_nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumBrrLogBrr_nfee_J Is Nothing Then
                    _NumBrrLogBrr_nfee_J = TearOff.NumBrrLogBrr_nfee
                End If
                Return _NumBrrLogBrr_nfee_J
            End Get
        End Property

        Public ReadOnly Property NumLogrLogBrr_nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumLogrLogBrr_nfee_J Is Nothing Then
                    _NumLogrLogBrr_nfee_J = TearOff.NumLogrLogBrr_nfee
                End If
                Return _NumLogrLogBrr_nfee_J
            End Get
        End Property

        Public ReadOnly Property NumEnd_nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumEnd_nfee_J Is Nothing Then
                    _NumEnd_nfee_J = TearOff.NumEnd_nfee
                End If
                Return _NumEnd_nfee_J
            End Get
        End Property

        Public ReadOnly Property Compl_nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Compl_nfee_J Is Nothing Then
                    _Compl_nfee_J = TearOff.Compl_nfee
                End If
                Return _Compl_nfee_J
            End Get
        End Property

        Public ReadOnly Property CNPJ_Nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                If _CNPJ_Nfee_J Is Nothing Then
                    _CNPJ_Nfee_J = TearOff.CNPJ_Nfee
                End If
                Return _CNPJ_Nfee_J
            End Get
        End Property

        Public ReadOnly Property InscrEst_Nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                If _InscrEst_Nfee_J Is Nothing Then
                    _InscrEst_Nfee_J = TearOff.InscrEst_Nfee
                End If
                Return _InscrEst_Nfee_J
            End Get
        End Property

        Public ReadOnly Property InscrMunic_Nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                If _InscrMunic_Nfee_J Is Nothing Then
                    _InscrMunic_Nfee_J = TearOff.InscrMunic_Nfee
                End If
                Return _InscrMunic_Nfee_J
            End Get
        End Property

        Public ReadOnly Property TipoPes_Nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                If _TipoPes_Nfee_J Is Nothing Then
                    _TipoPes_Nfee_J = TearOff.TipoPes_Nfee
                End If
                Return _TipoPes_Nfee_J
            End Get
        End Property

        ''' <summary>
        ''' Per-wrapper caches; since JoinsProxy makes a new wrapper per lookup, they start empty
        ''' each time and refill from the join's stored conditions.
        ''' </summary>
        Private _Empresa_nfee_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumNfe_nfee_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Tipo_nfee_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumBrrLogBrr_nfee_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumLogrLogBrr_nfee_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumEnd_nfee_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Compl_nfee_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _CNPJ_Nfee_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _InscrEst_Nfee_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _InscrMunic_Nfee_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _TipoPes_Nfee_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' The only link to the shared join state; every condition read or written by this class
        ''' goes through it.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter


    ''' <summary>
    ''' Get-or-create access to one join condition per column, keyed by the plain column name in the
    ''' join's JoinConditions.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class TearOffJoinParameter

        ''' <summary>
        ''' Works directly on the JoinParameter, so conditions created here are visible to any other
        ''' wrapper over the same join.
        ''' </summary>
        Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
            Me._clause = clause
        End Sub

        ''' <summary>
        ''' Reading the property twice returns the same stored condition rather than adding a second
        ''' one, because the lookup by key runs first.
        ''' </summary>
        Public ReadOnly Property Empresa_nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim parameter As Talledex.UAU.DAL.JoinCondition

                ' The key is the bare ColumnNames constant, not the alias-qualified form
                ' AddJoinCondition builds when given a FromJoinClause.
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_nfee) Then
                    parameter = Me._clause.JoinConditions(ColumnNames.Empresa_nfee)
                Else
                    ' A new condition uses the Equal operand, no extra text, and this table's name
                    ' as its last argument.
                    parameter = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Empresa_nfee, Parameters.Empresa_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntEndereco")
                    ' Stored in the join before being returned, so the next read finds it through
                    ' ContainsKey.
                    Me._clause.AddJoinCondition(parameter)
                End If

                Return parameter
            End Get
        End Property

        Public ReadOnly Property NumNfe_nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim parameter As Talledex.UAU.DAL.JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumNfe_nfee) Then
                    parameter = Me._clause.JoinConditions(ColumnNames.NumNfe_nfee)
                Else
                    parameter = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumNfe_nfee, Parameters.NumNfe_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntEndereco")
                    Me._clause.AddJoinCondition(parameter)
                End If

                Return parameter
            End Get
        End Property

        Public ReadOnly Property Tipo_nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim parameter As Talledex.UAU.DAL.JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Tipo_nfee) Then
                    parameter = Me._clause.JoinConditions(ColumnNames.Tipo_nfee)
                Else
                    parameter = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Tipo_nfee, Parameters.Tipo_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntEndereco")
                    Me._clause.AddJoinCondition(parameter)
                End If

                Return parameter
            End Get
        End Property

        Public ReadOnly Property NumBrrLogBrr_nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim parameter As Talledex.UAU.DAL.JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumBrrLogBrr_nfee) Then
                    parameter = Me._clause.JoinConditions(ColumnNames.NumBrrLogBrr_nfee)
                Else
                    parameter = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumBrrLogBrr_nfee, Parameters.NumBrrLogBrr_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntEndereco")
                    Me._clause.AddJoinCondition(parameter)
                End If

                Return parameter
            End Get
        End Property

        Public ReadOnly Property NumLogrLogBrr_nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim parameter As Talledex.UAU.DAL.JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumLogrLogBrr_nfee) Then
                    parameter = Me._clause.JoinConditions(ColumnNames.NumLogrLogBrr_nfee)
                Else
                    parameter = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumLogrLogBrr_nfee, Parameters.NumLogrLogBrr_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntEndereco")
                    Me._clause.AddJoinCondition(parameter)
                End If

                Return parameter
            End Get
        End Property

        Public ReadOnly Property NumEnd_nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim parameter As Talledex.UAU.DAL.JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumEnd_nfee) Then
                    parameter = Me._clause.JoinConditions(ColumnNames.NumEnd_nfee)
                Else
                    parameter = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumEnd_nfee, Parameters.NumEnd_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntEndereco")
                    Me._clause.AddJoinCondition(parameter)
                End If

                Return parameter
            End Get
        End Property

        Public ReadOnly Property Compl_nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim parameter As Talledex.UAU.DAL.JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Compl_nfee) Then
                    parameter = Me._clause.JoinConditions(ColumnNames.Compl_nfee)
                Else
                    parameter = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Compl_nfee, Parameters.Compl_nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntEndereco")
                    Me._clause.AddJoinCondition(parameter)
                End If

                Return parameter
            End Get
        End Property

        Public ReadOnly Property CNPJ_Nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim parameter As Talledex.UAU.DAL.JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.CNPJ_Nfee) Then
                    parameter = Me._clause.JoinConditions(ColumnNames.CNPJ_Nfee)
                Else
                    parameter = New Talledex.UAU.DAL.JoinCondition(ColumnNames.CNPJ_Nfee, Parameters.CNPJ_Nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntEndereco")
                    Me._clause.AddJoinCondition(parameter)
                End If

                Return parameter
            End Get
        End Property

        Public ReadOnly Property InscrEst_Nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim parameter As Talledex.UAU.DAL.JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.InscrEst_Nfee) Then
                    parameter = Me._clause.JoinConditions(ColumnNames.InscrEst_Nfee)
                Else
                    parameter = New Talledex.UAU.DAL.JoinCondition(ColumnNames.InscrEst_Nfee, Parameters.InscrEst_Nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntEndereco")
                    Me._clause.AddJoinCondition(parameter)
                End If

                Return parameter
            End Get
        End Property

        Public ReadOnly Property InscrMunic_Nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim parameter As Talledex.UAU.DAL.JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.InscrMunic_Nfee) Then
                    parameter = Me._clause.JoinConditions(ColumnNames.InscrMunic_Nfee)
                Else
                    parameter = New Talledex.UAU.DAL.JoinCondition(ColumnNames.InscrMunic_Nfee, Parameters.InscrMunic_Nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntEndereco")
                    Me._clause.AddJoinCondition(parameter)
                End If

                Return parameter
            End Get
        End Property

        Public ReadOnly Property TipoPes_Nfee() As Talledex.UAU.DAL.JoinCondition
            Get
                Dim parameter As Talledex.UAU.DAL.JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoPes_Nfee) Then
                    parameter = Me._clause.JoinConditions(ColumnNames.TipoPes_Nfee)
                Else
                    parameter = New Talledex.UAU.DAL.JoinCondition(ColumnNames.TipoPes_Nfee, Parameters.TipoPes_Nfee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "NotasFiscaisEntEndereco")
                    Me._clause.AddJoinCondition(parameter)
                End If

                Return parameter
            End Get
        End Property

        Private _clause As Talledex.UAU.DAL.JoinParameter
    End Class
#End Region

    End Class

#End Region

#Region "Métodos de validacao"

    ''' <summary>
    ''' Runs the checks applied before AddNew, Insert and Alter; any exception from the checks is
    ''' rethrown unchanged to the caller.
    ''' </summary>
    Private Sub ValidaDados(objNotasFiscaisEntEnderecoInfo As NotasFiscaisEntEnderecoInfo)

        Try

            ' The null checks are the only validation called from here.
            ValidaDadosNotNull(objNotasFiscaisEntEnderecoInfo)

        Catch ex As Exception
            ' Bare Throw keeps the original exception and its stack trace.
            Throw
        End Try

    End Sub

    Private Sub ValidaDELETE(Empresa_nfee As System.Int16, NumNfe_nfee As System.Int32, Tipo_nfee As System.Byte)

    End Sub

    ''' <summary>
    ''' Collects error text for the Info object and, if any was gathered, throws
    ''' ExceptionValoresInvalidos carrying it.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objNotasFiscaisEntEnderecoInfo As NotasFiscaisEntEnderecoInfo)

        ' Messages are accumulated into this string; an empty string means no error was found.
        Dim strErrors As String = ""

        Try

            ' A non-empty message turns into one exception holding all collected text.
            If strErrors <> "" Then
                Throw New ExceptionValoresInvalidos("", strErrors)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Métodos de manipulação da classe de acordo com o objeto de negócio."

    ''' <summary>
    ''' Copies an Info object into the loaded rows: if a row with the same key is already loaded it
    ''' is overwritten in place, otherwise a new row is added and filled.
    ''' </summary>
    Public Overloads Sub AddNew(objNotasFiscaisEntEnderecoInfo As NotasFiscaisEntEnderecoInfo)

        Try

            ' Validation runs before the cursor moves, so a failed check leaves the loaded rows
            ' untouched.
            ValidaDados(objNotasFiscaisEntEnderecoInfo)

            ' With rows loaded, the key is searched first so an existing row is reused instead of
            ' duplicated.
            If (Me.RowCount <> 0) Then
                ' The base search by the Info object's key leaves the view either on the matching
                ' row or at EOF.
                MyBase.FindByPrimaryKey(objNotasFiscaisEntEnderecoInfo)
                ' EOF means no row matched, so a new row is appended; otherwise the assignments
                ' below overwrite the found row.
                If (DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                ' Nothing loaded, so there is nothing to search and a new row is always added.
                MyBase.AddNew()
            End If

            ' The three key columns are copied without a null check, so the Info object must carry
            ' them.
            Me.Empresa_nfee = objNotasFiscaisEntEnderecoInfo.Empresa_nfee

            Me.NumNfe_nfee = objNotasFiscaisEntEnderecoInfo.NumNfe_nfee

            Me.Tipo_nfee = objNotasFiscaisEntEnderecoInfo.Tipo_nfee

            ' The other eight columns carry NULL across explicitly: a null column in the Info
            ' object sets the row's column to NULL instead of copying a value.
            If objNotasFiscaisEntEnderecoInfo.IsColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().NumBrrLogBrr_nfee) Then
                ' The column name comes from the Info object's own ColumnNames, which is expected
                ' to match this table's column names.
                MyBase.SetColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().NumBrrLogBrr_nfee)
            Else
                Me.NumBrrLogBrr_nfee = objNotasFiscaisEntEnderecoInfo.NumBrrLogBrr_nfee
            End If

            If objNotasFiscaisEntEnderecoInfo.IsColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().NumLogrLogBrr_nfee) Then
                MyBase.SetColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().NumLogrLogBrr_nfee)
            Else
                Me.NumLogrLogBrr_nfee = objNotasFiscaisEntEnderecoInfo.NumLogrLogBrr_nfee
            End If

            If objNotasFiscaisEntEnderecoInfo.IsColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().NumEnd_nfee) Then
                MyBase.SetColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().NumEnd_nfee)
            Else
                Me.NumEnd_nfee = objNotasFiscaisEntEnderecoInfo.NumEnd_nfee
            End If

            If objNotasFiscaisEntEnderecoInfo.IsColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().Compl_nfee) Then
                MyBase.SetColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().Compl_nfee)
            Else
                Me.Compl_nfee = objNotasFiscaisEntEnderecoInfo.Compl_nfee
            End If

            If objNotasFiscaisEntEnderecoInfo.IsColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().CNPJ_Nfee) Then
                MyBase.SetColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().CNPJ_Nfee)
            Else
                Me.CNPJ_Nfee = objNotasFiscaisEntEnderecoInfo.CNPJ_Nfee
            End If

            If objNotasFiscaisEntEnderecoInfo.IsColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().InscrEst_Nfee) Then
                MyBase.SetColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().InscrEst_Nfee)
            Else
                Me.InscrEst_Nfee = objNotasFiscaisEntEnderecoInfo.InscrEst_Nfee
            End If

            If objNotasFiscaisEntEnderecoInfo.IsColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().InscrMunic_Nfee) Then
                MyBase.SetColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().InscrMunic_Nfee)
            Else
                Me.InscrMunic_Nfee = objNotasFiscaisEntEnderecoInfo.InscrMunic_Nfee
            End If

            If objNotasFiscaisEntEnderecoInfo.IsColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().TipoPes_Nfee) Then
                MyBase.SetColumnNull(objNotasFiscaisEntEnderecoInfo.ColumnNames().TipoPes_Nfee)
            Else
                Me.TipoPes_Nfee = objNotasFiscaisEntEnderecoInfo.TipoPes_Nfee
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates the Info object and then hands it to the base Insert; a validation failure stops
    ''' before the base call.
    ''' </summary>
    Public Sub Insert(objNotasFiscaisEntEnderecoInfo As NotasFiscaisEntEnderecoInfo)

        Try

            ' Same validation as AddNew and Alter.
            Me.ValidaDados(objNotasFiscaisEntEnderecoInfo)

            MyBase.Insert(objNotasFiscaisEntEnderecoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates and then calls the base Alter with the Info object, mirroring Insert.
    ''' </summary>
    Public Sub Alter(objNotasFiscaisEntEnderecoInfo As NotasFiscaisEntEnderecoInfo)

        Try

            Me.ValidaDados(objNotasFiscaisEntEnderecoInfo)

            MyBase.Alter(objNotasFiscaisEntEnderecoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Key-only overload: wraps the three key values in a new Info object and delegates to the
    ''' Info-based Delete.
    ''' </summary>
    Public Sub Delete(Empresa_nfee As System.Int16, NumNfe_nfee As System.Int32, Tipo_nfee As System.Byte)

        Try

            ' ValidaDELETE receives the key values here and again inside the Info overload.
            Me.ValidaDELETE(Empresa_nfee, NumNfe_nfee, Tipo_nfee)

            ' Only the key columns are set on this object; the other eight are left as a fresh
            ' Info object holds them.
            Dim objInfo As NotasFiscaisEntEnderecoInfo = New NotasFiscaisEntEnderecoInfo()
            objInfo.Empresa_nfee = Empresa_nfee
            objInfo.NumNfe_nfee = NumNfe_nfee
            objInfo.Tipo_nfee = Tipo_nfee
            ' The delete itself, including the removal of the locally loaded row, happens in the
            ' Info overload.
            Delete(objInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row from the database through the base class and then drops the same row from
    ''' the locally loaded view, if any rows are loaded.
    ''' </summary>
    Public Sub Delete(objNotasFiscaisEntEnderecoInfo As NotasFiscaisEntEnderecoInfo)

        Dim objTemp As NotasFiscaisEntEndereco = New NotasFiscaisEntEndereco()

        Try

            ' Takes the key from the Info object, the same three values used to find the local row
            ' below.
            ValidaDELETE(objNotasFiscaisEntEnderecoInfo.Empresa_nfee, objNotasFiscaisEntEnderecoInfo.NumNfe_nfee, objNotasFiscaisEntEnderecoInfo.Tipo_nfee)

            ' The base Delete runs first; if it throws, the loaded view is left as it was.
            MyBase.Delete(objNotasFiscaisEntEnderecoInfo)

            ' With no rows loaded there is nothing local to remove.
            If Me.RowCount <> 0 Then
                ' Saves the current position and filter; it is paired with RestaurarPosicaoFiltro
                ' so the search and delete below do not leave the caller's cursor moved.
                Me.ArmazenarPosicaoEFiltro()
                Dim objKey As NotasFiscaisEntEnderecoInfo = New NotasFiscaisEntEnderecoInfo()
                objKey.Empresa_nfee = objNotasFiscaisEntEnderecoInfo.Empresa_nfee
                objKey.NumNfe_nfee = objNotasFiscaisEntEnderecoInfo.NumNfe_nfee
                objKey.Tipo_nfee = objNotasFiscaisEntEnderecoInfo.Tipo_nfee
                ' Searches the loaded rows with a key-only copy of the Info object.
                MyBase.FindByPrimaryKey(objKey)
                ' EOF after the search means the deleted row was not among the loaded rows, so
                ' only the restore runs.
                If Not Me.DefaultView.EOF Then
                    ' Removes only the current row, the one the key search landed on.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Accepting the change on the current row stops the view from holding this
                    ' removal as a pending change.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs whether or not a row was found, so the saved position and filter are always
                ' put back.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds an Info object from the row the view is currently on, leaving nullable columns unset
    ''' when the row holds NULL.
    ''' </summary>
    Public Function GetInfoData() As NotasFiscaisEntEnderecoInfo

        Dim objInfo As NotasFiscaisEntEnderecoInfo = New NotasFiscaisEntEnderecoInfo()

        ' EOF or BOF means there is no current row; in that case an Info object with
        ' nothing assigned is returned.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            ' Key columns are copied unconditionally, as AddNew reads them back without null
            ' checks.
            objInfo.Empresa_nfee = Empresa_nfee
            objInfo.NumNfe_nfee = NumNfe_nfee
            objInfo.Tipo_nfee = Tipo_nfee
            ' NULL columns are skipped, leaving the Info object's column in the state a new
            ' instance starts with; AddNew reads that state back as NULL through IsColumnNull.
            If Not Me.IsColumnNull("NumBrrLogBrr_nfee") Then
                objInfo.NumBrrLogBrr_nfee = NumBrrLogBrr_nfee
            End If
            If Not Me.IsColumnNull("NumLogrLogBrr_nfee") Then
                objInfo.NumLogrLogBrr_nfee = NumLogrLogBrr_nfee
            End If
            If Not Me.IsColumnNull("NumEnd_nfee") Then
                objInfo.NumEnd_nfee = NumEnd_nfee
            End If
            If Not Me.IsColumnNull("Compl_nfee") Then
                objInfo.Compl_nfee = Compl_nfee
            End If
            If Not Me.IsColumnNull("CNPJ_Nfee") Then
                objInfo.CNPJ_Nfee = CNPJ_Nfee
            End If
            If Not Me.IsColumnNull("InscrEst_Nfee") Then
                objInfo.InscrEst_Nfee = InscrEst_Nfee
            End If
            If Not Me.IsColumnNull("InscrMunic_Nfee") Then
                objInfo.InscrMunic_Nfee = InscrMunic_Nfee
            End If
            If Not Me.IsColumnNull("TipoPes_Nfee") Then
                objInfo.TipoPes_Nfee = TipoPes_Nfee
            End If
        End If

        ' Always returns an object, never Nothing, even when there is no current row.
        Return objInfo

    End Function

#End Region

End Class

#Region "Namespace Nomeado"
#End Region
