' Wraps the MapaOrcamento table in an entity backed by an ADO recordset. It loads rows with plain
' or key-filtered SELECT statements and exposes each of the table's twelve columns twice, once as
' a typed property and once as a string property. INSERT and UPDATE commands are built from one
' shared parameter list, while the DELETE command carries only the two key parameters. The nested
' Where, Aggregate and Joins helpers add conditions to the base Query object, and each keeps
' per-column caches that last until its own reset clears them. The info-object methods at the end
' validate required fields, then either edit the loaded recordset or hand off to the base class,
' and GetInfoData copies the current row back out.
#If CODEGEN_VERSION >= &H41000372 Then
Option Strict Off

#Region "Code Generator Imports"
Imports System.Collections.Specialized
Imports MsgInfo
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

#End Region

''' <summary>
''' 	DAO:  Encapsulates the 'MapaOrcamento' table
''' </summary>
Public MustInherit Class _MapaOrcamento
    Inherits SqlClientEntity

    Public Sub New()
        ' QuerySource holds the table name that every statement in this class is built from. The
        ' Where and Aggregate tear-offs reach it through the entity, and the Where tear-off passes
        ' it along when it registers a condition.
        Me.QuerySource = "MapaOrcamento"
    End Sub

    ''' <summary>
    ''' Only forwards to the base class. The overload further down, which takes an info object, adds
    ''' validation, a lookup of an existing key and field copying on top of this.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    Public Overloads Function LoadAll() As Boolean
        ' No parameters are needed here, so Nothing is passed. The table name is concatenated
        ' without square brackets, whereas the key load and the command builders wrap it in
        ' brackets.
        Dim parameters As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function


    ''' <summary>
    ''' Puts both key values into a dictionary keyed by their parameter objects. The text from
    ''' CriaDeclaracaoParametros goes in front and the key predicate from GetWherePrimaryKey is
    ''' added last. For keys 7 and 3 the dictionary pairs the Num_mpoc parameter with 3 and the
    ''' NumMpj_mpoc parameter with 7. The method returns whatever LoadFromSql reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(NumMpj_mpoc As Int32, Num_mpoc As Int32) As Boolean
        Dim parameters As ListDictionary = New ListDictionary()
        Dim sWherePrimaryKey As String = ""
        parameters.Add(_MapaOrcamento.Parameters.Num_mpoc, Num_mpoc)
        parameters.Add(_MapaOrcamento.Parameters.NumMpj_mpoc, NumMpj_mpoc)

        Dim sSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' sWherePrimaryKey is still empty at this point, so the text ends at WHERE. The predicate
        ' is fetched on the next line and appended inside the LoadFromSql call. Fetching it only
        ' after that call would send a bare WHERE.
        sSQL = sSQL & "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sWherePrimaryKey
        sWherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sSQL + sWherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Cache for ColumnNamesCOM. It stays Nothing until the first call.
    ''' </summary>
    Private acp As MapaOrcamentoColumnNames

    ''' <summary>
    ''' Creates the COM-visible name holder on the first call and returns the same instance on every
    ''' later call. Its properties only return fixed column-name strings, so sharing one instance
    ''' has no side effects.
    ''' </summary>
    Public Overloads Function ColumnNamesCOM() As MapaOrcamentoColumnNames
        If (acp Is Nothing) Then
            acp = New MapaOrcamentoColumnNames()
        End If
        Return acp
    End Function

    ''' <summary>
    ''' Holds one Field slot per column. A slot is handed to GetField, together with the column
    ''' name, on every read or write of the matching property.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Each typed property goes through GetField, passing this column's slot from fields and its
    ''' name, and the Get/Set helper for the column's type does the conversion. NumMpj_mpoc is the
    ''' first of the two key columns that GetPrimaryKeyFields lists.
    ''' </summary>
    Public Overridable Property NumMpj_mpoc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumMpj_mpoc, "NumMpj_mpoc"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.NumMpj_mpoc, "NumMpj_mpoc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Second key column. Together with NumMpj_mpoc it identifies a row for LoadByPrimaryKey, for
    ''' the delete command and for the key-based lookups in AddNew and Delete.
    ''' </summary>
    Public Overridable Property Num_mpoc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_mpoc, "Num_mpoc"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(fields.Num_mpoc, "Num_mpoc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' ValidaDadosNotNull checks this date when an info object is validated. The parameter is sent
    ''' as DateTime with size 0.
    ''' </summary>
    Public Overridable Property MesReferencia_mpoc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.MesReferencia_mpoc, "MesReferencia_mpoc"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.MesReferencia_mpoc, "MesReferencia_mpoc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Stored as Double. Its parameter is built with the ADO adDouble type and the values 18 and 6
    ''' instead of a SqlDbType.
    ''' </summary>
    Public Overridable Property ValCusto_mpoc As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValCusto_mpoc, "ValCusto_mpoc"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValCusto_mpoc, "ValCusto_mpoc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' ValidaDadosNotNull rejects an info object whose value here is Nothing. The parameter is
    ''' VarChar with length 255.
    ''' </summary>
    Public Overridable Property DescrCusto_mpoc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.DescrCusto_mpoc, "DescrCusto_mpoc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.DescrCusto_mpoc, "DescrCusto_mpoc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Checked by ValidaDadosNotNull the same way as MesReferencia_mpoc. It is sent as a DateTime
    ''' parameter.
    ''' </summary>
    Public Overridable Property DataCad_mpoc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_mpoc, "DataCad_mpoc"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_mpoc, "DataCad_mpoc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Required text column. Its VarChar parameter has length 8, and ValidaDadosNotNull rejects
    ''' Nothing for it.
    ''' </summary>
    Public Overridable Property UsrCad_mpoc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_mpoc, "UsrCad_mpoc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_mpoc, "UsrCad_mpoc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Boolean column sent as a Bit parameter. AddNew(info) and GetInfoData copy it as a plain
    ''' value with no null handling.
    ''' </summary>
    Public Overridable Property Terreno_mpoc As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Terreno_mpoc, "Terreno_mpoc"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Terreno_mpoc, "Terreno_mpoc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Second Double column. It uses the same adDouble parameter shape as ValCusto_mpoc.
    ''' </summary>
    Public Overridable Property ValJusto_mpoc As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValJusto_mpoc, "ValJusto_mpoc"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValJusto_mpoc, "ValJusto_mpoc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Boolean column sent as Bit, like Terreno_mpoc.
    ''' </summary>
    Public Overridable Property Permuta_mpoc As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.Permuta_mpoc, "Permuta_mpoc"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.Permuta_mpoc, "Permuta_mpoc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' The only column whose NULL is carried through both AddNew(info) and GetInfoData; every other
    ''' column is copied there as a plain value. Its VarChar parameter has length 30.
    ''' </summary>
    Public Overridable Property CapPermuta_mpoc As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CapPermuta_mpoc, "CapPermuta_mpoc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CapPermuta_mpoc, "CapPermuta_mpoc"), Value)
        End Set
    End Property
    ''' <summary>
    ''' Byte column, so values run from 0 to 255, matching its TinyInt parameter.
    ''' </summary>
    Public Overridable Property Origem_mpoc As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Origem_mpoc, "Origem_mpoc"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Origem_mpoc, "Origem_mpoc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String form of NumMpj_mpoc. A NULL column reads as an empty string and an empty string
    ''' writes NULL, so through the s_ properties a NULL and an empty value cannot be told apart.
    ''' Other input is parsed by SetIntegerAsString and stored through the typed property, so "42"
    ''' sets NumMpj_mpoc to 42.
    ''' </summary>
    Public Overridable Property s_NumMpj_mpoc As String
        Get
            ' The null check runs first, so the typed conversion helper is never reached for a
            ' NULL column.
            If MyBase.IsColumnNull("NumMpj_mpoc") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumMpj_mpoc, "NumMpj_mpoc"))
        End Get
        Set(ByVal value As String)
            ' The comparison is against String.Empty, so a string of spaces does not count as
            ' empty and is handed to the parser.
            If String.Empty = value Then
                MyBase.SetColumnNull("NumMpj_mpoc")
            Else
                Me.NumMpj_mpoc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same NULL and empty-string mapping as s_NumMpj_mpoc, applied to the second key column.
    ''' </summary>
    Public Overridable Property s_Num_mpoc As String
        Get
            If MyBase.IsColumnNull("Num_mpoc") Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_mpoc, "Num_mpoc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Num_mpoc")
            Else
                Me.Num_mpoc = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is produced by GetDateTimeAsString and parsed by SetDateTimeAsString. The format
    ''' is whatever those base helpers use.
    ''' </summary>
    Public Overridable Property s_MesReferencia_mpoc As String
        Get
            If MyBase.IsColumnNull("MesReferencia_mpoc") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.MesReferencia_mpoc, "MesReferencia_mpoc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("MesReferencia_mpoc")
            Else
                Me.MesReferencia_mpoc = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Numeric text is parsed by SetDoubleAsString before it is stored through ValCusto_mpoc.
    ''' </summary>
    Public Overridable Property s_ValCusto_mpoc As String
        Get
            If MyBase.IsColumnNull("ValCusto_mpoc") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValCusto_mpoc, "ValCusto_mpoc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValCusto_mpoc")
            Else
                Me.ValCusto_mpoc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For text columns the mapping has a visible effect: assigning "" stores NULL rather than an
    ''' empty string, and reading that NULL back gives "" again.
    ''' </summary>
    Public Overridable Property s_DescrCusto_mpoc As String
        Get
            If MyBase.IsColumnNull("DescrCusto_mpoc") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.DescrCusto_mpoc, "DescrCusto_mpoc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DescrCusto_mpoc")
            Else
                Me.DescrCusto_mpoc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date string wrapper for DataCad_mpoc. It uses the same base helpers as s_MesReferencia_mpoc.
    ''' </summary>
    Public Overridable Property s_DataCad_mpoc As String
        Get
            If MyBase.IsColumnNull("DataCad_mpoc") Then
                Return String.Empty
            End If
            Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_mpoc, "DataCad_mpoc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("DataCad_mpoc")
            Else
                Me.DataCad_mpoc = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning "" here sets UsrCad_mpoc to NULL. A later AddNew(info) or GetInfoData copies the
    ''' column as a plain value without checking for NULL.
    ''' </summary>
    Public Overridable Property s_UsrCad_mpoc As String
        Get
            If MyBase.IsColumnNull("UsrCad_mpoc") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_mpoc, "UsrCad_mpoc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("UsrCad_mpoc")
            Else
                Me.UsrCad_mpoc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean text goes through GetBooleanAsString and SetBooleanAsString. Which spellings are
    ''' accepted is decided by the base class.
    ''' </summary>
    Public Overridable Property s_Terreno_mpoc As String
        Get
            If MyBase.IsColumnNull("Terreno_mpoc") Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Terreno_mpoc, "Terreno_mpoc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Terreno_mpoc")
            Else
                Me.Terreno_mpoc = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Double string wrapper for ValJusto_mpoc, built like s_ValCusto_mpoc.
    ''' </summary>
    Public Overridable Property s_ValJusto_mpoc As String
        Get
            If MyBase.IsColumnNull("ValJusto_mpoc") Then
                Return String.Empty
            End If
            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValJusto_mpoc, "ValJusto_mpoc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("ValJusto_mpoc")
            Else
                Me.ValJusto_mpoc = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean string wrapper for Permuta_mpoc, built like s_Terreno_mpoc.
    ''' </summary>
    Public Overridable Property s_Permuta_mpoc As String
        Get
            If MyBase.IsColumnNull("Permuta_mpoc") Then
                Return String.Empty
            End If
            Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Permuta_mpoc, "Permuta_mpoc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Permuta_mpoc")
            Else
                Me.Permuta_mpoc = MyBase.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String wrapper for the nullable text column CapPermuta_mpoc. Assigning "" stores NULL, which
    ''' GetInfoData then leaves out of the info object.
    ''' </summary>
    Public Overridable Property s_CapPermuta_mpoc As String
        Get
            If MyBase.IsColumnNull("CapPermuta_mpoc") Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(MyBase.GetField(fields.CapPermuta_mpoc, "CapPermuta_mpoc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("CapPermuta_mpoc")
            Else
                Me.CapPermuta_mpoc = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte text is parsed by SetByteAsString. Whether values outside 0 to 255 are rejected depends
    ''' on that helper.
    ''' </summary>
    Public Overridable Property s_Origem_mpoc As String
        Get
            If MyBase.IsColumnNull("Origem_mpoc") Then
                Return String.Empty
            End If
            Return MyBase.GetByteAsString(MyBase.GetField(fields.Origem_mpoc, "Origem_mpoc"))
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull("Origem_mpoc")
            Else
                Me.Origem_mpoc = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Backing field for Where, filled on the first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created once per entity on first read and bound to Me, so every condition it adds lands in
    ''' this entity's Query.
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
    ''' Backing field for Aggregate, filled on the first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created once per entity on first read and bound to Me, so aggregate parameters go to this
    ''' entity's Query.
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
    ''' Builds a positional INSERT covering all twelve columns. The column list is taken from the
    ''' parameter names that CreateParameters appends, so the columns and the ? placeholders always
    ''' appear in the same order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmdToExecute As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim l As New System.Text.StringBuilder
        Dim lVAL As New System.Text.StringBuilder

        cmdToExecute.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmdToExecute)

        ' Each parameter name loses its @ to become a bracketed column name and adds one
        ' placeholder. "@Num_mpoc" becomes "[Num_mpoc]," and "?,".
        For Each p As UAUADODB.Parameter In cmdToExecute.Parameters
            l.Append("[")
            l.Append(p.Name.Replace("@", ""))
            l.Append("],")
            lVAL.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. With the twelve parameters the result
        ' is "INSERT INTO [MapaOrcamento] ([NumMpj_mpoc],...,[Origem_mpoc]) VALUES (?,...,?)" with
        ' twelve placeholders. The trim depends on at least one parameter having been appended.
        cmdToExecute.CommandText = [String].Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, l.ToString(0, l.Length - 1), lVAL.ToString(0, lVAL.Length - 1))

        Return cmdToExecute

    End Function

    ''' <summary>
    ''' Uses the same full parameter list as the insert. The SQL text is generated by GetSQLUpdate
    ''' from those parameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmdToExecute As UAUADODB.Command = New UAUADODB.CommandClass()
        cmdToExecute.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmdToExecute)
        cmdToExecute.CommandText = MyBase.GetSQLUpdate(cmdToExecute.Parameters)

        Return cmdToExecute
    End Function

    ''' <summary>
    ''' Only the two key parameters are appended, because a delete needs nothing but the key
    ''' predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmdToExecute As UAUADODB.Command = New UAUADODB.CommandClass()
        cmdToExecute.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmdToExecute.Parameters.Append(_MapaOrcamento.Parameters.Num_mpoc)
        cmdToExecute.Parameters.Append(_MapaOrcamento.Parameters.NumMpj_mpoc)

        ' The text produced by CriaDeclaracaoParametros for these parameters comes first, then the
        ' DELETE with the predicate from GetWherePrimaryKey is appended to it.
        cmdToExecute.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmdToExecute)
        cmdToExecute.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmdToExecute
    End Function

    ''' <summary>
    ''' Parameter definitions, one per column. Each property calls the factory again on every read,
    ''' so callers get a new parameter object each time. Names are "@" plus the column name, and
    ''' GetInsertCommand and AddJoinCondition strip the @ to get the column back.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property NumMpj_mpoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumMpj_mpoc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Num_mpoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_mpoc", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property MesReferencia_mpoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesReferencia_mpoc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValCusto_mpoc() As UAUADODB.Parameter
            Get
                ' Unlike the other columns, this one passes an ADO DataTypeEnum value with two
                ' numeric arguments, so it uses a different factory overload.
                Return UAUADODBUtil.CriaADODBAParameter("@ValCusto_mpoc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property DescrCusto_mpoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DescrCusto_mpoc", SqlDbType.VarChar, 255)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_mpoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_mpoc", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_mpoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_mpoc", SqlDbType.VarChar, 8)
            End Get
        End Property
        Public Shared ReadOnly Property Terreno_mpoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Terreno_mpoc", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValJusto_mpoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValJusto_mpoc", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
        Public Shared ReadOnly Property Permuta_mpoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Permuta_mpoc", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property CapPermuta_mpoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CapPermuta_mpoc", SqlDbType.VarChar, 30)
            End Get
        End Property
        Public Shared ReadOnly Property Origem_mpoc() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Origem_mpoc", SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class
    ''' <summary>
    ''' COM-exposed holder of the column names. It mirrors the ColumnNames constants as instance
    ''' properties because COM clients cannot read shared constants.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class MapaOrcamentoColumnNames
        Public ReadOnly Property NumMpj_mpoc() As String
            Get
                Return "NumMpj_mpoc"
            End Get
        End Property
        Public ReadOnly Property Num_mpoc() As String
            Get
                Return "Num_mpoc"
            End Get
        End Property
        Public ReadOnly Property MesReferencia_mpoc() As String
            Get
                Return "MesReferencia_mpoc"
            End Get
        End Property
        Public ReadOnly Property ValCusto_mpoc() As String
            Get
                Return "ValCusto_mpoc"
            End Get
        End Property
        Public ReadOnly Property DescrCusto_mpoc() As String
            Get
                Return "DescrCusto_mpoc"
            End Get
        End Property
        Public ReadOnly Property DataCad_mpoc() As String
            Get
                Return "DataCad_mpoc"
            End Get
        End Property
        Public ReadOnly Property UsrCad_mpoc() As String
            Get
                Return "UsrCad_mpoc"
            End Get
        End Property
        Public ReadOnly Property Terreno_mpoc() As String
            Get
                Return "Terreno_mpoc"
            End Get
        End Property
        Public ReadOnly Property ValJusto_mpoc() As String
            Get
                Return "ValJusto_mpoc"
            End Get
        End Property
        Public ReadOnly Property Permuta_mpoc() As String
            Get
                Return "Permuta_mpoc"
            End Get
        End Property
        Public ReadOnly Property CapPermuta_mpoc() As String
            Get
                Return "CapPermuta_mpoc"
            End Get
        End Property
        Public ReadOnly Property Origem_mpoc() As String
            Get
                Return "Origem_mpoc"
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Compile-time column names. The Where, Aggregate and Join tear-offs use them as column
    ''' identifiers and as join-condition dictionary keys.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames
        Public Const NumMpj_mpoc As String = "NumMpj_mpoc"
        Public Const Num_mpoc As String = "Num_mpoc"
        Public Const MesReferencia_mpoc As String = "MesReferencia_mpoc"
        Public Const ValCusto_mpoc As String = "ValCusto_mpoc"
        Public Const DescrCusto_mpoc As String = "DescrCusto_mpoc"
        Public Const DataCad_mpoc As String = "DataCad_mpoc"
        Public Const UsrCad_mpoc As String = "UsrCad_mpoc"
        Public Const Terreno_mpoc As String = "Terreno_mpoc"
        Public Const ValJusto_mpoc As String = "ValJusto_mpoc"
        Public Const Permuta_mpoc As String = "Permuta_mpoc"
        Public Const CapPermuta_mpoc As String = "CapPermuta_mpoc"
        Public Const Origem_mpoc As String = "Origem_mpoc"

    End Class

    ''' <summary>
    ''' The order of these appends fixes the column order of the INSERT and the positions of its ?
    ''' placeholders. GetInsertCommand and GetUpdateCommand both rely on it.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)

        cmd.Parameters.Append(_MapaOrcamento.Parameters.NumMpj_mpoc)
        cmd.Parameters.Append(_MapaOrcamento.Parameters.Num_mpoc)
        cmd.Parameters.Append(_MapaOrcamento.Parameters.MesReferencia_mpoc)
        cmd.Parameters.Append(_MapaOrcamento.Parameters.ValCusto_mpoc)
        cmd.Parameters.Append(_MapaOrcamento.Parameters.DescrCusto_mpoc)
        cmd.Parameters.Append(_MapaOrcamento.Parameters.DataCad_mpoc)
        cmd.Parameters.Append(_MapaOrcamento.Parameters.UsrCad_mpoc)
        cmd.Parameters.Append(_MapaOrcamento.Parameters.Terreno_mpoc)
        cmd.Parameters.Append(_MapaOrcamento.Parameters.ValJusto_mpoc)
        cmd.Parameters.Append(_MapaOrcamento.Parameters.Permuta_mpoc)
        cmd.Parameters.Append(_MapaOrcamento.Parameters.CapPermuta_mpoc)
        cmd.Parameters.Append(_MapaOrcamento.Parameters.Origem_mpoc)

    End Sub

    ''' <summary>
    ''' Key columns in the order NumMpj_mpoc, Num_mpoc. The base class is given these names through
    ''' this override.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"NumMpj_mpoc", "Num_mpoc"}

    End Function

    ''' <summary>
    ''' Moves the recordset cursor to the zero-based row Index by rewinding and then stepping
    ''' forward, so the cost grows with Index. With 5 rows, Index 3 makes three MoveNext calls and
    ''' lands on the fourth row, Index 9 lands on the fifth row, and Index 0 or -2 stays on the
    ''' first row. With 0 rows the first branch runs and its loop body never executes.
    ''' </summary>
    Public Sub Item(Index As Integer)

        ' Any index at or past the end rewinds and then steps RowCount - 1 times. This leaves
        ' the cursor on the last row instead of wrapping around or throwing.
        If Index >= Me.RowCount Then
            Rewind()

            For i As Integer = 0 To Me.RowCount - 2

                MoveNext()
            Next
        ElseIf Index <= 0 Then
            Rewind()
        Else
            Rewind()
            For i As Integer = 0 To Index - 1

                MoveNext()
            Next

        End If
    End Sub

    ''' <summary>
    ''' Plain container for the twelve Field slots. All of them start as Nothing, and only GetField
    ''' receives them.
    ''' </summary>
    Private Class MyFields
        Public Property NumMpj_mpoc As UAUADODB.Field
        Public Property Num_mpoc As UAUADODB.Field
        Public Property MesReferencia_mpoc As UAUADODB.Field
        Public Property ValCusto_mpoc As UAUADODB.Field
        Public Property DescrCusto_mpoc As UAUADODB.Field
        Public Property DataCad_mpoc As UAUADODB.Field
        Public Property UsrCad_mpoc As UAUADODB.Field
        Public Property Terreno_mpoc As UAUADODB.Field
        Public Property ValJusto_mpoc As UAUADODB.Field
        Public Property Permuta_mpoc As UAUADODB.Field
        Public Property CapPermuta_mpoc As UAUADODB.Field
        Public Property Origem_mpoc As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Builds equality WHERE conditions on this entity's Query. The plain column properties add
    ''' each column's condition at most once until WhereClauseReset, and TearOff adds a new
    ''' condition on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub


        ''' <summary>
        ''' The tear-off helper is created once per WhereClause and then reused.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        Private _tearOff As TearOffWhereParameter
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read creates a new Equal parameter for the column and registers it with the
            ''' entity's Query under QuerySource. Reading it twice therefore adds two conditions on
            ''' NumMpj_mpoc, which is how more than one condition can be placed on one column.
            ''' </summary>
            Public ReadOnly Property NumMpj_mpoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumMpj_mpoc, Parameters.NumMpj_mpoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_mpoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_mpoc, Parameters.Num_mpoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesReferencia_mpoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.MesReferencia_mpoc, Parameters.MesReferencia_mpoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCusto_mpoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValCusto_mpoc, Parameters.ValCusto_mpoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrCusto_mpoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DescrCusto_mpoc, Parameters.DescrCusto_mpoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_mpoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_mpoc, Parameters.DataCad_mpoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_mpoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_mpoc, Parameters.UsrCad_mpoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Terreno_mpoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Terreno_mpoc, Parameters.Terreno_mpoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValJusto_mpoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValJusto_mpoc, Parameters.ValJusto_mpoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Permuta_mpoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Permuta_mpoc, Parameters.Permuta_mpoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapPermuta_mpoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CapPermuta_mpoc, Parameters.CapPermuta_mpoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_mpoc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_mpoc, Parameters.Origem_mpoc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read goes through TearOff and caches the result. Later reads return that same
        ''' object without registering it again, so repeated use of Where.NumMpj_mpoc changes one
        ''' condition rather than adding more.
        ''' </summary>
        Public ReadOnly Property NumMpj_mpoc() As WhereParameter
            Get
                If _NumMpj_mpoc_W Is Nothing Then
                    _NumMpj_mpoc_W = TearOff.NumMpj_mpoc
                End If
                Return _NumMpj_mpoc_W
            End Get
        End Property

        Public ReadOnly Property Num_mpoc() As WhereParameter
            Get
                If _Num_mpoc_W Is Nothing Then
                    _Num_mpoc_W = TearOff.Num_mpoc
                End If
                Return _Num_mpoc_W
            End Get
        End Property

        Public ReadOnly Property MesReferencia_mpoc() As WhereParameter
            Get
                If _MesReferencia_mpoc_W Is Nothing Then
                    _MesReferencia_mpoc_W = TearOff.MesReferencia_mpoc
                End If
                Return _MesReferencia_mpoc_W
            End Get
        End Property

        Public ReadOnly Property ValCusto_mpoc() As WhereParameter
            Get
                If _ValCusto_mpoc_W Is Nothing Then
                    _ValCusto_mpoc_W = TearOff.ValCusto_mpoc
                End If
                Return _ValCusto_mpoc_W
            End Get
        End Property

        Public ReadOnly Property DescrCusto_mpoc() As WhereParameter
            Get
                If _DescrCusto_mpoc_W Is Nothing Then
                    _DescrCusto_mpoc_W = TearOff.DescrCusto_mpoc
                End If
                Return _DescrCusto_mpoc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_mpoc() As WhereParameter
            Get
                If _DataCad_mpoc_W Is Nothing Then
                    _DataCad_mpoc_W = TearOff.DataCad_mpoc
                End If
                Return _DataCad_mpoc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_mpoc() As WhereParameter
            Get
                If _UsrCad_mpoc_W Is Nothing Then
                    _UsrCad_mpoc_W = TearOff.UsrCad_mpoc
                End If
                Return _UsrCad_mpoc_W
            End Get
        End Property

        Public ReadOnly Property Terreno_mpoc() As WhereParameter
            Get
                If _Terreno_mpoc_W Is Nothing Then
                    _Terreno_mpoc_W = TearOff.Terreno_mpoc
                End If
                Return _Terreno_mpoc_W
            End Get
        End Property

        Public ReadOnly Property ValJusto_mpoc() As WhereParameter
            Get
                If _ValJusto_mpoc_W Is Nothing Then
                    _ValJusto_mpoc_W = TearOff.ValJusto_mpoc
                End If
                Return _ValJusto_mpoc_W
            End Get
        End Property

        Public ReadOnly Property Permuta_mpoc() As WhereParameter
            Get
                If _Permuta_mpoc_W Is Nothing Then
                    _Permuta_mpoc_W = TearOff.Permuta_mpoc
                End If
                Return _Permuta_mpoc_W
            End Get
        End Property

        Public ReadOnly Property CapPermuta_mpoc() As WhereParameter
            Get
                If _CapPermuta_mpoc_W Is Nothing Then
                    _CapPermuta_mpoc_W = TearOff.CapPermuta_mpoc
                End If
                Return _CapPermuta_mpoc_W
            End Get
        End Property

        Public ReadOnly Property Origem_mpoc() As WhereParameter
            Get
                If _Origem_mpoc_W Is Nothing Then
                    _Origem_mpoc_W = TearOff.Origem_mpoc
                End If
                Return _Origem_mpoc_W
            End Get
        End Property

        ''' <summary>
        ''' One cache per column, filled by the properties above and cleared only by
        ''' WhereClauseReset.
        ''' </summary>
        Private _NumMpj_mpoc_W As WhereParameter = Nothing
        Private _Num_mpoc_W As WhereParameter = Nothing
        Private _MesReferencia_mpoc_W As WhereParameter = Nothing
        Private _ValCusto_mpoc_W As WhereParameter = Nothing
        Private _DescrCusto_mpoc_W As WhereParameter = Nothing
        Private _DataCad_mpoc_W As WhereParameter = Nothing
        Private _UsrCad_mpoc_W As WhereParameter = Nothing
        Private _Terreno_mpoc_W As WhereParameter = Nothing
        Private _ValJusto_mpoc_W As WhereParameter = Nothing
        Private _Permuta_mpoc_W As WhereParameter = Nothing
        Private _CapPermuta_mpoc_W As WhereParameter = Nothing
        Private _Origem_mpoc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears every cached column parameter and then flushes the Query's where parameters.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumMpj_mpoc_W = Nothing
            _Num_mpoc_W = Nothing
            _MesReferencia_mpoc_W = Nothing
            _ValCusto_mpoc_W = Nothing
            _DescrCusto_mpoc_W = Nothing
            _DataCad_mpoc_W = Nothing
            _UsrCad_mpoc_W = Nothing
            _Terreno_mpoc_W = Nothing
            _ValJusto_mpoc_W = Nothing
            _Permuta_mpoc_W = Nothing
            _CapPermuta_mpoc_W = Nothing
            _Origem_mpoc_W = Nothing
            ' The caches are nulled in the same call, so the next read of a column property
            ' creates and registers a new parameter instead of returning the earlier object.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' Aggregate counterpart of WhereClause. It has the same caching scheme, but the parameters are
    ''' registered through AddAggregateParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub


        ''' <summary>
        ''' Created on first read and reused for the life of this AggregateClause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        Private _tearOff As TearOffAggregateParameter
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            ''' <summary>
            ''' Each read builds and registers a new aggregate parameter for the column. Unlike the
            ''' where tear-off, no QuerySource is passed when it is registered.
            ''' </summary>
            Public ReadOnly Property NumMpj_mpoc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumMpj_mpoc, Parameters.NumMpj_mpoc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_mpoc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_mpoc, Parameters.Num_mpoc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property MesReferencia_mpoc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesReferencia_mpoc, Parameters.MesReferencia_mpoc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValCusto_mpoc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValCusto_mpoc, Parameters.ValCusto_mpoc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DescrCusto_mpoc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescrCusto_mpoc, Parameters.DescrCusto_mpoc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_mpoc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_mpoc, Parameters.DataCad_mpoc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_mpoc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_mpoc, Parameters.UsrCad_mpoc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Terreno_mpoc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Terreno_mpoc, Parameters.Terreno_mpoc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValJusto_mpoc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValJusto_mpoc, Parameters.ValJusto_mpoc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Permuta_mpoc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Permuta_mpoc, Parameters.Permuta_mpoc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CapPermuta_mpoc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CapPermuta_mpoc, Parameters.CapPermuta_mpoc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Origem_mpoc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_mpoc, Parameters.Origem_mpoc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Cached the same way as the WhereClause properties. Only the first read registers a
        ''' parameter with the Query.
        ''' </summary>
        Public ReadOnly Property NumMpj_mpoc() As AggregateParameter
            Get
                If _NumMpj_mpoc_W Is Nothing Then
                    _NumMpj_mpoc_W = TearOff.NumMpj_mpoc
                End If
                Return _NumMpj_mpoc_W
            End Get
        End Property

        Public ReadOnly Property Num_mpoc() As AggregateParameter
            Get
                If _Num_mpoc_W Is Nothing Then
                    _Num_mpoc_W = TearOff.Num_mpoc
                End If
                Return _Num_mpoc_W
            End Get
        End Property

        Public ReadOnly Property MesReferencia_mpoc() As AggregateParameter
            Get
                If _MesReferencia_mpoc_W Is Nothing Then
                    _MesReferencia_mpoc_W = TearOff.MesReferencia_mpoc
                End If
                Return _MesReferencia_mpoc_W
            End Get
        End Property

        Public ReadOnly Property ValCusto_mpoc() As AggregateParameter
            Get
                If _ValCusto_mpoc_W Is Nothing Then
                    _ValCusto_mpoc_W = TearOff.ValCusto_mpoc
                End If
                Return _ValCusto_mpoc_W
            End Get
        End Property

        Public ReadOnly Property DescrCusto_mpoc() As AggregateParameter
            Get
                If _DescrCusto_mpoc_W Is Nothing Then
                    _DescrCusto_mpoc_W = TearOff.DescrCusto_mpoc
                End If
                Return _DescrCusto_mpoc_W
            End Get
        End Property

        Public ReadOnly Property DataCad_mpoc() As AggregateParameter
            Get
                If _DataCad_mpoc_W Is Nothing Then
                    _DataCad_mpoc_W = TearOff.DataCad_mpoc
                End If
                Return _DataCad_mpoc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_mpoc() As AggregateParameter
            Get
                If _UsrCad_mpoc_W Is Nothing Then
                    _UsrCad_mpoc_W = TearOff.UsrCad_mpoc
                End If
                Return _UsrCad_mpoc_W
            End Get
        End Property

        Public ReadOnly Property Terreno_mpoc() As AggregateParameter
            Get
                If _Terreno_mpoc_W Is Nothing Then
                    _Terreno_mpoc_W = TearOff.Terreno_mpoc
                End If
                Return _Terreno_mpoc_W
            End Get
        End Property

        Public ReadOnly Property ValJusto_mpoc() As AggregateParameter
            Get
                If _ValJusto_mpoc_W Is Nothing Then
                    _ValJusto_mpoc_W = TearOff.ValJusto_mpoc
                End If
                Return _ValJusto_mpoc_W
            End Get
        End Property

        Public ReadOnly Property Permuta_mpoc() As AggregateParameter
            Get
                If _Permuta_mpoc_W Is Nothing Then
                    _Permuta_mpoc_W = TearOff.Permuta_mpoc
                End If
                Return _Permuta_mpoc_W
            End Get
        End Property

        Public ReadOnly Property CapPermuta_mpoc() As AggregateParameter
            Get
                If _CapPermuta_mpoc_W Is Nothing Then
                    _CapPermuta_mpoc_W = TearOff.CapPermuta_mpoc
                End If
                Return _CapPermuta_mpoc_W
            End Get
        End Property

        Public ReadOnly Property Origem_mpoc() As AggregateParameter
            Get
                If _Origem_mpoc_W Is Nothing Then
                    _Origem_mpoc_W = TearOff.Origem_mpoc
                End If
                Return _Origem_mpoc_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches. They are cleared only by AggregateClauseReset.
        ''' </summary>
        Private _NumMpj_mpoc_W As AggregateParameter = Nothing
        Private _Num_mpoc_W As AggregateParameter = Nothing
        Private _MesReferencia_mpoc_W As AggregateParameter = Nothing
        Private _ValCusto_mpoc_W As AggregateParameter = Nothing
        Private _DescrCusto_mpoc_W As AggregateParameter = Nothing
        Private _DataCad_mpoc_W As AggregateParameter = Nothing
        Private _UsrCad_mpoc_W As AggregateParameter = Nothing
        Private _Terreno_mpoc_W As AggregateParameter = Nothing
        Private _ValJusto_mpoc_W As AggregateParameter = Nothing
        Private _Permuta_mpoc_W As AggregateParameter = Nothing
        Private _CapPermuta_mpoc_W As AggregateParameter = Nothing
        Private _Origem_mpoc_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Nulls every cache and then flushes the Query's aggregate parameters, so the next column
        ''' read starts a new aggregate parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumMpj_mpoc_W = Nothing
            _Num_mpoc_W = Nothing
            _MesReferencia_mpoc_W = Nothing
            _ValCusto_mpoc_W = Nothing
            _DescrCusto_mpoc_W = Nothing
            _DataCad_mpoc_W = Nothing
            _UsrCad_mpoc_W = Nothing
            _Terreno_mpoc_W = Nothing
            _ValJusto_mpoc_W = Nothing
            _Permuta_mpoc_W = Nothing
            _CapPermuta_mpoc_W = Nothing
            _Origem_mpoc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' The first read creates the proxy list and hands it to Query.SetJoins. After that the same
    ''' list is returned, so the Query and this entity keep sharing one join list.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' DirectCast is valid because JoinsProxy inherits ListJoinsParameter. SetJoins
                ' runs only inside the Nothing check, so it happens once per entity.
                MyBase.Query.SetJoins(DirectCast(_joins, ListJoinsParameter))
            End If
            Return _joins
        End Get
    End Property

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Thin wrapper around one JoinParameter. It adds typed join-condition properties and
    ''' result-column helpers on top of it.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub


        ''' <summary>
        ''' Created on first read for this wrapper only. JoinsProxy builds a new JoinClause on every
        ''' indexer call, so each wrapper gets its own tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Passes a column of the joined table through to the JoinParameter so that it appears in
        ''' the result.
        ''' </summary>
        Public Sub AddResultColumn(ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        ''' <summary>
        ''' Removes every result column that AddResultColumn added to this join's JoinParameter.
        ''' </summary>
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clearing removes every condition of this join, including those returned earlier by
        ''' the column properties. The cached _J fields are also set back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumMpj_mpoc_J = Nothing
            _Num_mpoc_J = Nothing
            _MesReferencia_mpoc_J = Nothing
            _ValCusto_mpoc_J = Nothing
            _DescrCusto_mpoc_J = Nothing
            _DataCad_mpoc_J = Nothing
            _UsrCad_mpoc_J = Nothing
            _Terreno_mpoc_J = Nothing
            _ValJusto_mpoc_J = Nothing
            _Permuta_mpoc_J = Nothing
            _CapPermuta_mpoc_J = Nothing
            _Origem_mpoc_J = Nothing
        End Sub

        Public Function AddJoinCondition(FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim column As String

            If FromJoinClause Is Nothing Then
                column = ColumnParameter.Name.Replace("@", "")
            Else
                column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' When the key already exists the stored condition is returned unchanged, so the
            ' Operand argument has no effect on a duplicate call.
            If _joinparameter.JoinConditions.ContainsKey(column) Then
                jc = _joinparameter.JoinConditions(column)
            Else
                jc = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        ''' <summary>
        ''' The first read fetches the condition through TearOff and keeps it for the life of
        ''' this JoinClause instance, or until ClearJoinConditions.
        ''' </summary>
        Public ReadOnly Property NumMpj_mpoc() As JoinCondition
            Get
                If _NumMpj_mpoc_J Is Nothing Then
                    _NumMpj_mpoc_J = TearOff.NumMpj_mpoc
                End If

                Return _NumMpj_mpoc_J
            End Get
        End Property

        Public ReadOnly Property Num_mpoc() As JoinCondition
            Get
                If _Num_mpoc_J Is Nothing Then
                    _Num_mpoc_J = TearOff.Num_mpoc
                End If

                Return _Num_mpoc_J
            End Get
        End Property

        Public ReadOnly Property MesReferencia_mpoc() As JoinCondition
            Get
                If _MesReferencia_mpoc_J Is Nothing Then
                    _MesReferencia_mpoc_J = TearOff.MesReferencia_mpoc
                End If

                Return _MesReferencia_mpoc_J
            End Get
        End Property

        Public ReadOnly Property ValCusto_mpoc() As JoinCondition
            Get
                If _ValCusto_mpoc_J Is Nothing Then
                    _ValCusto_mpoc_J = TearOff.ValCusto_mpoc
                End If

                Return _ValCusto_mpoc_J
            End Get
        End Property

        Public ReadOnly Property DescrCusto_mpoc() As JoinCondition
            Get
                If _DescrCusto_mpoc_J Is Nothing Then
                    _DescrCusto_mpoc_J = TearOff.DescrCusto_mpoc
                End If

                Return _DescrCusto_mpoc_J
            End Get
        End Property

        Public ReadOnly Property DataCad_mpoc() As JoinCondition
            Get
                If _DataCad_mpoc_J Is Nothing Then
                    _DataCad_mpoc_J = TearOff.DataCad_mpoc
                End If

                Return _DataCad_mpoc_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_mpoc() As JoinCondition
            Get
                If _UsrCad_mpoc_J Is Nothing Then
                    _UsrCad_mpoc_J = TearOff.UsrCad_mpoc
                End If

                Return _UsrCad_mpoc_J
            End Get
        End Property

        Public ReadOnly Property Terreno_mpoc() As JoinCondition
            Get
                If _Terreno_mpoc_J Is Nothing Then
                    _Terreno_mpoc_J = TearOff.Terreno_mpoc
                End If

                Return _Terreno_mpoc_J
            End Get
        End Property

        Public ReadOnly Property ValJusto_mpoc() As JoinCondition
            Get
                If _ValJusto_mpoc_J Is Nothing Then
                    _ValJusto_mpoc_J = TearOff.ValJusto_mpoc
                End If

                Return _ValJusto_mpoc_J
            End Get
        End Property

        Public ReadOnly Property Permuta_mpoc() As JoinCondition
            Get
                If _Permuta_mpoc_J Is Nothing Then
                    _Permuta_mpoc_J = TearOff.Permuta_mpoc
                End If

                Return _Permuta_mpoc_J
            End Get
        End Property

        Public ReadOnly Property CapPermuta_mpoc() As JoinCondition
            Get
                If _CapPermuta_mpoc_J Is Nothing Then
                    _CapPermuta_mpoc_J = TearOff.CapPermuta_mpoc
                End If

                Return _CapPermuta_mpoc_J
            End Get
        End Property

        Public ReadOnly Property Origem_mpoc() As JoinCondition
            Get
                If _Origem_mpoc_J Is Nothing Then
                    _Origem_mpoc_J = TearOff.Origem_mpoc
                End If

                Return _Origem_mpoc_J
            End Get
        End Property

        ''' <summary>
        ''' Looks up, or creates, one condition per column in the JoinParameter's dictionary, using
        ''' the plain column name as the key. Because the state lives in the shared JoinParameter,
        ''' separate JoinClause wrappers for one alias reach the same conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property NumMpj_mpoc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    ' Reusing an existing entry keeps the dictionary free of duplicate keys. A
                    ' condition added earlier by AddJoinCondition without a FromJoinClause has the
                    ' same bare-name key and is returned here.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumMpj_mpoc) Then
                        joinCond = _clause.JoinConditions(ColumnNames.NumMpj_mpoc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.NumMpj_mpoc, Parameters.NumMpj_mpoc, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamento")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Num_mpoc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_mpoc) Then
                        joinCond = _clause.JoinConditions(ColumnNames.Num_mpoc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Num_mpoc, Parameters.Num_mpoc, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamento")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property MesReferencia_mpoc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.MesReferencia_mpoc) Then
                        joinCond = _clause.JoinConditions(ColumnNames.MesReferencia_mpoc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.MesReferencia_mpoc, Parameters.MesReferencia_mpoc, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamento")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property ValCusto_mpoc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValCusto_mpoc) Then
                        joinCond = _clause.JoinConditions(ColumnNames.ValCusto_mpoc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.ValCusto_mpoc, Parameters.ValCusto_mpoc, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamento")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property DescrCusto_mpoc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DescrCusto_mpoc) Then
                        joinCond = _clause.JoinConditions(ColumnNames.DescrCusto_mpoc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.DescrCusto_mpoc, Parameters.DescrCusto_mpoc, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamento")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property DataCad_mpoc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_mpoc) Then
                        joinCond = _clause.JoinConditions(ColumnNames.DataCad_mpoc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.DataCad_mpoc, Parameters.DataCad_mpoc, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamento")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property UsrCad_mpoc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_mpoc) Then
                        joinCond = _clause.JoinConditions(ColumnNames.UsrCad_mpoc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.UsrCad_mpoc, Parameters.UsrCad_mpoc, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamento")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Terreno_mpoc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Terreno_mpoc) Then
                        joinCond = _clause.JoinConditions(ColumnNames.Terreno_mpoc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Terreno_mpoc, Parameters.Terreno_mpoc, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamento")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property ValJusto_mpoc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValJusto_mpoc) Then
                        joinCond = _clause.JoinConditions(ColumnNames.ValJusto_mpoc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.ValJusto_mpoc, Parameters.ValJusto_mpoc, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamento")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Permuta_mpoc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Permuta_mpoc) Then
                        joinCond = _clause.JoinConditions(ColumnNames.Permuta_mpoc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Permuta_mpoc, Parameters.Permuta_mpoc, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamento")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property CapPermuta_mpoc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CapPermuta_mpoc) Then
                        joinCond = _clause.JoinConditions(ColumnNames.CapPermuta_mpoc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.CapPermuta_mpoc, Parameters.CapPermuta_mpoc, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamento")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Origem_mpoc() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Origem_mpoc) Then
                        joinCond = _clause.JoinConditions(ColumnNames.Origem_mpoc)
                    Else
                        joinCond = New JoinCondition(ColumnNames.Origem_mpoc, Parameters.Origem_mpoc, "", WhereParameter.Operand.Equal, False, Nothing, "MapaOrcamento")
                        _clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
        ''' <summary>
        ''' Per-wrapper caches for the column properties. ClearJoinConditions empties them together
        ''' with the dictionary.
        ''' </summary>
        Private _NumMpj_mpoc_J As JoinCondition = Nothing
        Private _Num_mpoc_J As JoinCondition = Nothing
        Private _MesReferencia_mpoc_J As JoinCondition = Nothing
        Private _ValCusto_mpoc_J As JoinCondition = Nothing
        Private _DescrCusto_mpoc_J As JoinCondition = Nothing
        Private _DataCad_mpoc_J As JoinCondition = Nothing
        Private _UsrCad_mpoc_J As JoinCondition = Nothing
        Private _Terreno_mpoc_J As JoinCondition = Nothing
        Private _ValJusto_mpoc_J As JoinCondition = Nothing
        Private _Permuta_mpoc_J As JoinCondition = Nothing
        Private _CapPermuta_mpoc_J As JoinCondition = Nothing
        Private _Origem_mpoc_J As JoinCondition = Nothing

        ''' <summary>
        ''' The JoinParameter this wrapper reads from and writes to. It is taken from the proxy list
        ''' when the wrapper is created.
        ''' </summary>
        Private _joinparameter As JoinParameter

    End Class

    ''' <summary>
    ''' Join list attached to this entity's Query. It hides the base indexer so that lookups return
    ''' the typed JoinClause wrapper.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause around the stored JoinParameter when the alias exists, and
        ''' Nothing otherwise. Callers must check for Nothing before using the result.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#Region "Funções do OLAP"

    ''' <summary>
    ''' Runs the required-field checks before AddNew(info), Insert and Alter. The catch block only
    ''' rethrows, so callers see the original exception.
    ''' </summary>
    Private Sub ValidaDados(ByVal objMapaOrcamentoInfo As MapaOrcamentoInfo)
        Try

            ValidaDadosNotNull(objMapaOrcamentoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumMpj_mpoc As Int32, ByVal Num_mpoc As Int32)

    End Sub

    ''' <summary>
    ''' Collects the name of every failing field into one comma-terminated list and throws a single
    ''' ExceptionValoresInvalidos. If both DescrCusto_mpoc and UsrCad_mpoc are Nothing, the list is
    ''' "DescrCusto_mpoc,UsrCad_mpoc,".
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objMapaOrcamentoInfo As MapaOrcamentoInfo)
        Dim camposInvalidos As String = ""
        Try
            If (objMapaOrcamentoInfo.MesReferencia_mpoc = "#12:00:00 AM#") Then
                camposInvalidos = camposInvalidos & "MesReferencia_mpoc,"
            End If
            If (objMapaOrcamentoInfo.DescrCusto_mpoc Is Nothing) Then
                camposInvalidos = camposInvalidos & "DescrCusto_mpoc,"
            End If
            If (objMapaOrcamentoInfo.DataCad_mpoc = "#12:00:00 AM#") Then
                camposInvalidos = camposInvalidos & "DataCad_mpoc,"
            End If
            If (objMapaOrcamentoInfo.UsrCad_mpoc Is Nothing) Then
                camposInvalidos = camposInvalidos & "UsrCad_mpoc,"
            End If

            ' Nothing is thrown until every check has run, so a single exception reports every
            ' invalid field at once.
            If (camposInvalidos <> "") Then
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Validates the info object and then fills a row of the loaded recordset from it. If the
    ''' loaded rows already hold the info's key, that row is overwritten in place; otherwise a new
    ''' row is added. An invalid info object throws before any row is added or changed.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objMapaOrcamentoInfo As MapaOrcamentoInfo)
        Try
            ValidaDados(objMapaOrcamentoInfo)

            ' With no rows loaded there is nothing to search, so a new row is added straight away.
            If (Me.RowCount <> 0) Then
                Me.FindByPrimaryKey(objMapaOrcamentoInfo)
                ' EOF after the key search means no loaded row matched. Otherwise the cursor stays
                ' on the match, and the assignments below overwrite it.
                If (CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' Copies every column from the info object except CapPermuta_mpoc, which gets null
            ' handling. The key columns are written too, so the row's key matches the info object.
            Me.NumMpj_mpoc = objMapaOrcamentoInfo.NumMpj_mpoc
            Me.Num_mpoc = objMapaOrcamentoInfo.Num_mpoc
            Me.MesReferencia_mpoc = objMapaOrcamentoInfo.MesReferencia_mpoc
            Me.ValCusto_mpoc = objMapaOrcamentoInfo.ValCusto_mpoc
            Me.DescrCusto_mpoc = objMapaOrcamentoInfo.DescrCusto_mpoc
            Me.DataCad_mpoc = objMapaOrcamentoInfo.DataCad_mpoc
            Me.UsrCad_mpoc = objMapaOrcamentoInfo.UsrCad_mpoc
            Me.Terreno_mpoc = objMapaOrcamentoInfo.Terreno_mpoc
            Me.ValJusto_mpoc = objMapaOrcamentoInfo.ValJusto_mpoc
            Me.Permuta_mpoc = objMapaOrcamentoInfo.Permuta_mpoc

            ' A NULL in the info object becomes a NULL column instead of being copied as a value.
            If objMapaOrcamentoInfo.IsColumnNull(objMapaOrcamentoInfo.ColumnNames().CapPermuta_mpoc) Then
                Me.SetColumnNull(objMapaOrcamentoInfo.ColumnNames().CapPermuta_mpoc)
            Else
                Me.CapPermuta_mpoc = objMapaOrcamentoInfo.CapPermuta_mpoc
            End If
            Me.Origem_mpoc = objMapaOrcamentoInfo.Origem_mpoc
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Validates and then hands the info object to the base Insert. The in-memory recordset is not
    ''' touched here.
    ''' </summary>
    Public Sub Insert(ByVal objMapaOrcamentoInfo As MapaOrcamentoInfo)
        Try
            ValidaDados(objMapaOrcamentoInfo)
            MyBase.Insert(objMapaOrcamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates and then passes the info object to the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objMapaOrcamentoInfo As MapaOrcamentoInfo)
        Try
            ValidaDados(objMapaOrcamentoInfo)
            MyBase.Alter(objMapaOrcamentoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object that holds only the two keys and hands it to the info overload. No
    ''' field validation runs for deletes.
    ''' </summary>
    Public Sub Delete(ByVal NumMpj_mpoc As Int32, ByVal Num_mpoc As Int32)
        Try
            ValidaDELETE(NumMpj_mpoc, Num_mpoc)

            Dim objInfo As New MapaOrcamentoInfo()
            objInfo.Num_mpoc = Num_mpoc
            objInfo.NumMpj_mpoc = NumMpj_mpoc

            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Hands the info object to the base Delete and then, if rows are loaded, removes the same key
    ''' from the in-memory recordset, leaving the caller's position and filter as they were.
    ''' </summary>
    Public Sub Delete(ByVal objMapaOrcamentoInfo As MapaOrcamentoInfo)
        Dim dao As New MapaOrcamento()
        Try
            ValidaDELETE(objMapaOrcamentoInfo.NumMpj_mpoc, objMapaOrcamentoInfo.Num_mpoc)

            ' Runs before the in-memory search, so the base Delete is reached even when no loaded
            ' row has this key.
            MyBase.Delete(objMapaOrcamentoInfo)
            If (Me.RowCount <> 0) Then
                ' The key search below moves the cursor, so the current position and filter are
                ' saved first and put back afterwards.
                Me.ArmazenarPosicaoEFiltro()
                Dim objInfo As New MapaOrcamentoInfo()
                objInfo.Num_mpoc = objMapaOrcamentoInfo.Num_mpoc
                objInfo.NumMpj_mpoc = objMapaOrcamentoInfo.NumMpj_mpoc
                Me.FindByPrimaryKey(objInfo)

                ' Deletes only the row the search landed on, and AcceptChanges on the current row
                ' follows right after. If no row matched (EOF), nothing is removed.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Restores the saved position and filter whether or not a row was removed.
                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies the current row into a new info object, or returns an info object left at its
    ''' defaults when there is no current row.
    ''' </summary>
    Public Function GetInfoData() As MapaOrcamentoInfo
        Dim objInfo As MapaOrcamentoInfo = New MapaOrcamentoInfo()
        ' The condition fails when BOF or EOF is true, that is, when there is no current
        ' row. Then a fresh info object is returned with every field left at its default.
        If ((Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF) AndAlso (Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF)) Then
            objInfo.NumMpj_mpoc = Me.NumMpj_mpoc
            objInfo.Num_mpoc = Me.Num_mpoc
            objInfo.MesReferencia_mpoc = Me.MesReferencia_mpoc
            objInfo.ValCusto_mpoc = Me.ValCusto_mpoc
            objInfo.DescrCusto_mpoc = Me.DescrCusto_mpoc
            objInfo.DataCad_mpoc = Me.DataCad_mpoc
            objInfo.UsrCad_mpoc = Me.UsrCad_mpoc
            objInfo.Terreno_mpoc = Me.Terreno_mpoc
            objInfo.ValJusto_mpoc = Me.ValJusto_mpoc
            objInfo.Permuta_mpoc = Me.Permuta_mpoc
            ' Leaving the property unset for a NULL lets the info object carry the NULL, which
            ' AddNew(info) turns back into a NULL column.
            If Not Me.IsColumnNull("CapPermuta_mpoc") Then
                objInfo.CapPermuta_mpoc = Me.CapPermuta_mpoc
            End If
            objInfo.Origem_mpoc = Me.Origem_mpoc
        End If
        Return objInfo
    End Function

#End Region

End Class
#End If
'CODEGEN_VERSION=&H41001968
