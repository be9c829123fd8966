' Maps the DadosProcIntegracao table onto a SqlClientEntity-based recordset. It gives typed and
' string-form accessors over the current row and builds the SQL text and ADO parameters for
' loading, inserting, updating and deleting rows. Rows come in through LoadAll, LoadByPrimaryKey
' or the Where and Aggregate builders, which register parameters on the entity's shared Query.
' Rows also come in from a DadosProcIntegracaoInfo that AddNew copies in, and they go back out as
' an Info through GetInfoData. The QuerySource set in the constructor is the table name that the
' load, insert and delete statements and the where registrations reuse. Each column name appears
' as a ColumnNames constant and also as literals in the accessors, GetInfoData and
' GetPrimaryKeyFields, so renaming a column means changing all of them; Where, Aggregate, Joins
' and ColumnNamesCOM are each built on first read and kept for the life of the entity.
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions
Imports Talledex.UAU.DAL.Attributes.DataObjectAttribute
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text

''' <summary>
''' Declared MustInherit, so it is used through a derived type; all state below belongs to one
''' entity instance and is not shared between instances, including the field slots, the lazily built
''' Where, Aggregate and Joins helpers and the COM column-name object.
''' </summary>
Public MustInherit Class _DadosProcIntegracao
    Inherits SqlClientEntity

    Sub New()
        ' The table name is set before any other member can run; LoadAll, LoadByPrimaryKey, the
        ' insert and delete commands and every where registration read QuerySource, so changing
        ' this value redirects all of them at once.
        Me.QuerySource = "DadosProcIntegracao"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The AddNew overload that takes an Info calls MyBase.AddNew
    ''' itself, so extra logic placed here would not run on that path.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter, so the parameter list is passed as Nothing and
    ''' the result is whatever Boolean LoadFromSql returns.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim listaParametros As System.Collections.Specialized.ListDictionary = Nothing
        ' The text is plain SELECT * FROM DadosProcIntegracao. It is built from QuerySource
        ' without the square brackets the other statements put around the table name, and it runs
        ' as adCmdText.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows matching the three key values and is Overridable so a derived entity can
    ''' change the lookup. GetPrimaryKeyFields and GetDeleteCommand use the same three columns in
    ''' the same order.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_Proc As Int16, ByVal Num_Proc As Int32, ByVal Obra_Proc As String) As Boolean

        Dim listaParametros As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
        Dim sWherePrimaryKey As String = ""

        ' Each dictionary key is the Parameter object returned by the Parameters factory and each
        ' value is the matching argument. They are added in the order Empresa_Proc, Num_Proc,
        ' Obra_Proc, and LoadFromSql later receives this same dictionary.
        listaParametros.Add(Parameters.Empresa_Proc, Empresa_Proc)
        listaParametros.Add(Parameters.Num_Proc, Num_Proc)
        listaParametros.Add(Parameters.Obra_Proc, Obra_Proc)
        ' CriaDeclaracaoParametros turns the dictionary into leading SQL text, so sSQL starts with
        ' that text and the SELECT is appended after it rather than replacing it.
        Dim sSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)


        ' sWherePrimaryKey is still the empty string here, so this line leaves sSQL ending in
        ' WHERE followed by a space. The key predicate is joined on only in the Return below;
        ' moving the assignment above this line would put the predicate in twice.
        sSQL += "SELECT * FROM [" & Me.QuerySource & "] WHERE " + sWherePrimaryKey

        ' GetWherePrimaryKey comes from the base class and supplies the predicate text that
        ' completes the WHERE.
        sWherePrimaryKey = Me.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(sSQL + sWherePrimaryKey, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Holds one ADO Field slot per column, fifteen in all, and each typed accessor hands its slot
    ''' to GetField together with the matching literal column name. A new column needs a slot here,
    ''' typed and s_ accessors, a ColumnNames constant, a Parameters entry and a CreateParameters
    ''' line.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_Proc As UAUADODB.Field
        Public Property Num_Proc As UAUADODB.Field
        Public Property Obra_Proc As UAUADODB.Field
        Public Property CodForn_Proc As UAUADODB.Field
        Public Property EmpPaga_Proc As UAUADODB.Field
        Public Property EmpFatura_Proc As UAUADODB.Field
        Public Property NumProcUau_Proc As UAUADODB.Field
        Public Property LogErros_Proc As UAUADODB.Field
        Public Property StatusRegistro_Proc As UAUADODB.Field
        Public Property LoteRegistros_Proc As UAUADODB.Field
        Public Property ReplanejarAutomatico_Proc As UAUADODB.Field
        Public Property GrupoRateioRecibo_proc As UAUADODB.Field
        Public Property GerarDocFiscal_proc As UAUADODB.Field
        Public Property DtDocFiscal_Proc As UAUADODB.Field
        Public Property TipoDoc_Proc As UAUADODB.Field
    End Class
    ''' <summary>
    ''' A single MyFields per entity, read by every typed accessor and, through those, by every s_
    ''' accessor.
    ''' </summary>
    Private fields As New MyFields

    ''' <summary>
    ''' Builds the COM-visible name object on the first call and keeps it in nq, so every later call
    ''' returns that same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As DadosProcIntegracaoColumnNames
        If nq Is Nothing Then
            nq = New DadosProcIntegracaoColumnNames()
        End If
        Return nq
    End Function


    ''' <summary>
    ''' Int16 is read and written with GetShort/SetShort to match the SmallInt parameter. This is
    ''' the first of the three key columns, and AddNew copies it from the Info without a null check.
    ''' </summary>
    Public Overridable Property Empresa_Proc As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_Proc, "Empresa_Proc"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_Proc, "Empresa_Proc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Second key column. It is Int32, read and written with GetInteger/SetInteger to match the Int
    ''' parameter, and like Empresa_Proc it has no null branch in AddNew or GetInfoData.
    ''' </summary>
    Public Overridable Property Num_Proc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Num_Proc, "Num_Proc"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Num_Proc, "Num_Proc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Third key column and the only member ValidaDadosNotNull checks, so AddNew, Insert and Alter
    ''' reject an Info whose Obra_Proc is Nothing. Its parameter is VarChar with size 5.
    ''' </summary>
    Public Overridable Property Obra_Proc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_Proc, "Obra_Proc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obra_Proc, "Obra_Proc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Copied in both directions without a null check, unlike the columns from EmpPaga_Proc onward,
    ''' which AddNew and GetInfoData guard with IsColumnNull.
    ''' </summary>
    Public Overridable Property CodForn_Proc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.CodForn_Proc, "CodForn_Proc"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.CodForn_Proc, "CodForn_Proc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' This getter has no null branch. To tell NULL apart from a value, use IsColumnNull or
    ''' s_EmpPaga_Proc, which returns an empty string for NULL; AddNew and GetInfoData both guard
    ''' this column with IsColumnNull.
    ''' </summary>
    Public Overridable Property EmpPaga_Proc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.EmpPaga_Proc, "EmpPaga_Proc"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.EmpPaga_Proc, "EmpPaga_Proc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same null handling as EmpPaga_Proc. Because of the IsColumnNull guards, a NULL here leaves
    ''' the Info member at its default when GetInfoData copies the row out.
    ''' </summary>
    Public Overridable Property EmpFatura_Proc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.EmpFatura_Proc, "EmpFatura_Proc"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.EmpFatura_Proc, "EmpFatura_Proc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int32 column with the same guarded copy as EmpPaga_Proc. Its Int parameter is created with
    ''' size 0, like the other fixed-width types.
    ''' </summary>
    Public Overridable Property NumProcUau_Proc As Int32
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProcUau_Proc, "NumProcUau_Proc"))
        End Get
        Set(ByVal Value As Int32)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumProcUau_Proc, "NumProcUau_Proc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column whose parameter is SqlDbType.Text with size Int32.MaxValue, the largest size
    ''' in the Parameters factory. NULL is carried across by the guarded copies in AddNew and
    ''' GetInfoData.
    ''' </summary>
    Public Overridable Property LogErros_Proc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.LogErros_Proc, "LogErros_Proc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.LogErros_Proc, "LogErros_Proc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte, read and written with GetByte/SetByte to match the TinyInt parameter. AddNew and
    ''' GetInfoData copy it unconditionally, with no IsColumnNull check.
    ''' </summary>
    Public Overridable Property StatusRegistro_Proc As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.StatusRegistro_Proc, "StatusRegistro_Proc"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.StatusRegistro_Proc, "StatusRegistro_Proc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column whose parameter is VarChar with size 50. The guarded copies preserve NULL, and
    ''' s_LoteRegistros_Proc maps an empty string to NULL.
    ''' </summary>
    Public Overridable Property LoteRegistros_Proc As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.LoteRegistros_Proc, "LoteRegistros_Proc"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.LoteRegistros_Proc, "LoteRegistros_Proc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean, read and written with GetBoolean/SetBoolean to match the Bit parameter, and copied
    ''' unconditionally in AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property ReplanejarAutomatico_Proc As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ReplanejarAutomatico_Proc, "ReplanejarAutomatico_Proc"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.ReplanejarAutomatico_Proc, "ReplanejarAutomatico_Proc"), Value)
        End Set
    End Property

    Public Overridable Property GrupoRateioRecibo_proc As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.GrupoRateioRecibo_proc, "GrupoRateioRecibo_proc"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.GrupoRateioRecibo_proc, "GrupoRateioRecibo_proc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean with a Bit parameter and the lowercase _proc suffix; unlike GrupoRateioRecibo_proc
    ''' it is copied without a null check.
    ''' </summary>
    Public Overridable Property GerarDocFiscal_proc As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.GerarDocFiscal_proc, "GerarDocFiscal_proc"))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.GerarDocFiscal_proc, "GerarDocFiscal_proc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime, read and written with GetDateTime/SetDateTime, with a DateTime parameter. It is
    ''' guarded by IsColumnNull in AddNew, so a NULL date in the Info becomes a NULL column rather
    ''' than a default date.
    ''' </summary>
    Public Overridable Property DtDocFiscal_Proc As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DtDocFiscal_Proc, "DtDocFiscal_Proc"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DtDocFiscal_Proc, "DtDocFiscal_Proc"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Last column in CreateParameters order, so its marker is the final question mark in the
    ''' INSERT text. Byte via GetByte/SetByte with a TinyInt parameter.
    ''' </summary>
    Public Overridable Property TipoDoc_Proc As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoDoc_Proc, "TipoDoc_Proc"))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoDoc_Proc, "TipoDoc_Proc"), Value)
        End Set
    End Property


    ''' <summary>
    ''' String view of Empresa_Proc, where NULL reads as an empty string and assigning an empty
    ''' string sets NULL. The VB = comparison treats Nothing as an empty string, so assigning
    ''' Nothing also sets NULL; any other text is converted by SetShortAsString and stored through
    ''' the typed setter.
    ''' </summary>
    Public Overridable Property s_Empresa_Proc As String
        Get
            ' Checked before GetField, so a NULL column never reaches GetShortAsString.
            If Me.IsColumnNull(ColumnNames.Empresa_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_Proc, "Empresa_Proc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Empresa_Proc)
            Else
                Me.Empresa_Proc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer form of the same pattern. An empty string or Nothing goes to SetColumnNull; other
    ''' text is converted by SetIntegerAsString and then stored by the Num_Proc setter.
    ''' </summary>
    Public Overridable Property s_Num_Proc As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Num_Proc, "Num_Proc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_Proc)
            Else
                Me.Num_Proc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a String column the round trip still goes through GetStringAsString and
    ''' SetStringAsString. An empty Obra_Proc cannot be stored through this property, because an
    ''' empty string becomes NULL instead.
    ''' </summary>
    Public Overridable Property s_Obra_Proc As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_Proc, "Obra_Proc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Obra_Proc)
            Else
                Me.Obra_Proc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodForn_Proc As String
        Get
            If Me.IsColumnNull(ColumnNames.CodForn_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.CodForn_Proc, "CodForn_Proc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodForn_Proc)
            Else
                Me.CodForn_Proc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpPaga_Proc As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpPaga_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.EmpPaga_Proc, "EmpPaga_Proc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.EmpPaga_Proc)
            Else
                Me.EmpPaga_Proc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_EmpFatura_Proc As String
        Get
            If Me.IsColumnNull(ColumnNames.EmpFatura_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.EmpFatura_Proc, "EmpFatura_Proc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.EmpFatura_Proc)
            Else
                Me.EmpFatura_Proc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProcUau_Proc As String
        Get
            If Me.IsColumnNull(ColumnNames.NumProcUau_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProcUau_Proc, "NumProcUau_Proc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumProcUau_Proc)
            Else
                Me.NumProcUau_Proc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with s_Obra_Proc, assigning an empty log text through this property stores NULL rather
    ''' than an empty string.
    ''' </summary>
    Public Overridable Property s_LogErros_Proc As String
        Get
            If Me.IsColumnNull(ColumnNames.LogErros_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.LogErros_Proc, "LogErros_Proc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.LogErros_Proc)
            Else
                Me.LogErros_Proc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte form: text is converted by SetByteAsString before reaching the Byte setter, and NULL
    ''' and the empty string correspond as in the other s_ properties.
    ''' </summary>
    Public Overridable Property s_StatusRegistro_Proc As String
        Get
            If Me.IsColumnNull(ColumnNames.StatusRegistro_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.StatusRegistro_Proc, "StatusRegistro_Proc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.StatusRegistro_Proc)
            Else
                Me.StatusRegistro_Proc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_LoteRegistros_Proc As String
        Get
            If Me.IsColumnNull(ColumnNames.LoteRegistros_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.LoteRegistros_Proc, "LoteRegistros_Proc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.LoteRegistros_Proc)
            Else
                Me.LoteRegistros_Proc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean form using GetBooleanAsString and SetBooleanAsString. An empty string clears the
    ''' column to NULL rather than setting False.
    ''' </summary>
    Public Overridable Property s_ReplanejarAutomatico_Proc As String
        Get
            If Me.IsColumnNull(ColumnNames.ReplanejarAutomatico_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.ReplanejarAutomatico_Proc, "ReplanejarAutomatico_Proc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ReplanejarAutomatico_Proc)
            Else
                Me.ReplanejarAutomatico_Proc = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_GrupoRateioRecibo_proc As String
        Get
            If Me.IsColumnNull(ColumnNames.GrupoRateioRecibo_proc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.GrupoRateioRecibo_proc, "GrupoRateioRecibo_proc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.GrupoRateioRecibo_proc)
            Else
                Me.GrupoRateioRecibo_proc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_GerarDocFiscal_proc As String
        Get
            If Me.IsColumnNull(ColumnNames.GerarDocFiscal_proc) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.GerarDocFiscal_proc, "GerarDocFiscal_proc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.GerarDocFiscal_proc)
            Else
                Me.GerarDocFiscal_proc = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime form using GetDateTimeAsString and SetDateTimeAsString, so the text format is
    ''' whatever those base helpers produce and accept. An empty string clears the date to NULL.
    ''' </summary>
    Public Overridable Property s_DtDocFiscal_Proc As String
        Get
            If Me.IsColumnNull(ColumnNames.DtDocFiscal_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DtDocFiscal_Proc, "DtDocFiscal_Proc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DtDocFiscal_Proc)
            Else
                Me.DtDocFiscal_Proc = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoDoc_Proc As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoDoc_Proc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoDoc_Proc, "TipoDoc_Proc"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoDoc_Proc)
            Else
                Me.TipoDoc_Proc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Factory of ADO parameters, one per column. Each read calls CriaADODBAParameter again with
    ''' the @-prefixed name, SQL type and size, and nothing is cached here. GetInsertCommand and
    ''' AddJoinCondition strip the @ to get back the column name, so each name here must be the
    ''' column name with @ in front.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters
        ''' <summary>
        ''' Size 0 is passed for every fixed-width type in this factory (SmallInt, Int, TinyInt,
        ''' Bit, DateTime); only the VarChar and Text parameters carry a size.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_Proc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_Proc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_Proc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_Proc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_Proc As UAUADODB.Parameter
            Get
                ' The one key column with a size: VarChar, size 5. It feeds LoadByPrimaryKey,
                ' GetDeleteCommand, CreateParameters and the where, aggregate and join builders.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_Proc", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property CodForn_Proc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CodForn_Proc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpPaga_Proc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpPaga_Proc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property EmpFatura_Proc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@EmpFatura_Proc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumProcUau_Proc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProcUau_Proc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property LogErros_Proc As UAUADODB.Parameter
            Get
                ' Text with size Int32.MaxValue. The same factory call is used whether the
                ' parameter goes into an INSERT, an UPDATE or a where, aggregate or join
                ' condition.
                Return UAUADODBUtil.CriaADODBAParameter("@LogErros_Proc", System.Data.SqlDbType.Text, Int32.MaxValue)
            End Get
        End Property

        Public Shared ReadOnly Property StatusRegistro_Proc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusRegistro_Proc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property LoteRegistros_Proc As UAUADODB.Parameter
            Get
                ' VarChar with size 50.
                Return UAUADODBUtil.CriaADODBAParameter("@LoteRegistros_Proc", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property ReplanejarAutomatico_Proc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ReplanejarAutomatico_Proc", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GrupoRateioRecibo_proc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GrupoRateioRecibo_proc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property GerarDocFiscal_proc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@GerarDocFiscal_proc", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtDocFiscal_Proc As UAUADODB.Parameter
            Get
                ' DateTime with size 0, like the other fixed-width types.
                Return UAUADODBUtil.CriaADODBAParameter("@DtDocFiscal_Proc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoDoc_Proc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TipoDoc_Proc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' ComClass counterpart of ColumnNames. Each read-only instance property returns the matching
    ''' constant, giving COM callers the same strings through ColumnNamesCOM instead of shared
    ''' constants.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class DadosProcIntegracaoColumnNames

        Public ReadOnly Property Empresa_Proc As String
            Get
                Return ColumnNames.Empresa_Proc
            End Get
        End Property


        Public ReadOnly Property Num_Proc As String
            Get
                Return ColumnNames.Num_Proc
            End Get
        End Property


        Public ReadOnly Property Obra_Proc As String
            Get
                Return ColumnNames.Obra_Proc
            End Get
        End Property


        Public ReadOnly Property CodForn_Proc As String
            Get
                Return ColumnNames.CodForn_Proc
            End Get
        End Property


        Public ReadOnly Property EmpPaga_Proc As String
            Get
                Return ColumnNames.EmpPaga_Proc
            End Get
        End Property


        Public ReadOnly Property EmpFatura_Proc As String
            Get
                Return ColumnNames.EmpFatura_Proc
            End Get
        End Property


        Public ReadOnly Property NumProcUau_Proc As String
            Get
                Return ColumnNames.NumProcUau_Proc
            End Get
        End Property


        Public ReadOnly Property LogErros_Proc As String
            Get
                Return ColumnNames.LogErros_Proc
            End Get
        End Property


        Public ReadOnly Property StatusRegistro_Proc As String
            Get
                Return ColumnNames.StatusRegistro_Proc
            End Get
        End Property


        Public ReadOnly Property LoteRegistros_Proc As String
            Get
                Return ColumnNames.LoteRegistros_Proc
            End Get
        End Property


        Public ReadOnly Property ReplanejarAutomatico_Proc As String
            Get
                Return ColumnNames.ReplanejarAutomatico_Proc
            End Get
        End Property


        Public ReadOnly Property GrupoRateioRecibo_proc As String
            Get
                Return ColumnNames.GrupoRateioRecibo_proc
            End Get
        End Property


        Public ReadOnly Property GerarDocFiscal_proc As String
            Get
                Return ColumnNames.GerarDocFiscal_proc
            End Get
        End Property


        Public ReadOnly Property DtDocFiscal_Proc As String
            Get
                Return ColumnNames.DtDocFiscal_Proc
            End Get
        End Property


        Public ReadOnly Property TipoDoc_Proc As String
            Get
                Return ColumnNames.TipoDoc_Proc
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Backing field for ColumnNamesCOM; it stays Nothing until that method is first called.
    ''' </summary>
    Private nq As DadosProcIntegracaoColumnNames
    ''' <summary>
    ''' Source of the column-name strings for the s_ null checks, the WhereParameter,
    ''' AggregateParameter and JoinCondition builders and the COM name object. The GetField calls,
    ''' GetInfoData and GetPrimaryKeyFields use literals with the same spellings.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Empresa_Proc As String = "Empresa_Proc"
        Public Const Num_Proc As String = "Num_Proc"
        Public Const Obra_Proc As String = "Obra_Proc"
        Public Const CodForn_Proc As String = "CodForn_Proc"
        Public Const EmpPaga_Proc As String = "EmpPaga_Proc"
        Public Const EmpFatura_Proc As String = "EmpFatura_Proc"
        Public Const NumProcUau_Proc As String = "NumProcUau_Proc"
        Public Const LogErros_Proc As String = "LogErros_Proc"
        Public Const StatusRegistro_Proc As String = "StatusRegistro_Proc"
        Public Const LoteRegistros_Proc As String = "LoteRegistros_Proc"
        Public Const ReplanejarAutomatico_Proc As String = "ReplanejarAutomatico_Proc"
        Public Const GrupoRateioRecibo_proc As String = "GrupoRateioRecibo_proc"
        Public Const GerarDocFiscal_proc As String = "GerarDocFiscal_proc"
        Public Const DtDocFiscal_Proc As String = "DtDocFiscal_Proc"
        Public Const TipoDoc_Proc As String = "TipoDoc_Proc"

    End Class


    ''' <summary>
    ''' Builds equality filters on the entity's Query. The first read of a column property creates
    ''' and registers one WhereParameter and caches it, so later reads return the same object;
    ''' reading through TearOff registers another parameter on every read.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause


        ''' <summary>
        ''' The entity passed in owns the Query and QuerySource that the tear-off registers into;
        ''' the Where property passes Me.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and then reused. It holds only a back reference to this clause, so
        ''' one instance serves every column.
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
        ''' Because of the cache, reading Where.Empresa_Proc twice adds one condition. Reading
        ''' TearOff.Empresa_Proc twice adds two.
        ''' </summary>
        Public ReadOnly Property Empresa_Proc() As WhereParameter
            Get
                If _Empresa_Proc_W Is Nothing Then
                    _Empresa_Proc_W = TearOff.Empresa_Proc
                End If
                Return _Empresa_Proc_W
            End Get
        End Property

        ''' <summary>
        ''' Same caching as Empresa_Proc; the remaining column properties all follow this pattern.
        ''' </summary>
        Public ReadOnly Property Num_Proc() As WhereParameter
            Get
                If _Num_Proc_W Is Nothing Then
                    _Num_Proc_W = TearOff.Num_Proc
                End If
                Return _Num_Proc_W
            End Get
        End Property

        Public ReadOnly Property Obra_Proc() As WhereParameter
            Get
                If _Obra_Proc_W Is Nothing Then
                    _Obra_Proc_W = TearOff.Obra_Proc
                End If
                Return _Obra_Proc_W
            End Get
        End Property

        Public ReadOnly Property CodForn_Proc() As WhereParameter
            Get
                If _CodForn_Proc_W Is Nothing Then
                    _CodForn_Proc_W = TearOff.CodForn_Proc
                End If
                Return _CodForn_Proc_W
            End Get
        End Property

        Public ReadOnly Property EmpPaga_Proc() As WhereParameter
            Get
                If _EmpPaga_Proc_W Is Nothing Then
                    _EmpPaga_Proc_W = TearOff.EmpPaga_Proc
                End If
                Return _EmpPaga_Proc_W
            End Get
        End Property

        Public ReadOnly Property EmpFatura_Proc() As WhereParameter
            Get
                If _EmpFatura_Proc_W Is Nothing Then
                    _EmpFatura_Proc_W = TearOff.EmpFatura_Proc
                End If
                Return _EmpFatura_Proc_W
            End Get
        End Property

        Public ReadOnly Property NumProcUau_Proc() As WhereParameter
            Get
                If _NumProcUau_Proc_W Is Nothing Then
                    _NumProcUau_Proc_W = TearOff.NumProcUau_Proc
                End If
                Return _NumProcUau_Proc_W
            End Get
        End Property

        Public ReadOnly Property LogErros_Proc() As WhereParameter
            Get
                If _LogErros_Proc_W Is Nothing Then
                    _LogErros_Proc_W = TearOff.LogErros_Proc
                End If
                Return _LogErros_Proc_W
            End Get
        End Property

        Public ReadOnly Property StatusRegistro_Proc() As WhereParameter
            Get
                If _StatusRegistro_Proc_W Is Nothing Then
                    _StatusRegistro_Proc_W = TearOff.StatusRegistro_Proc
                End If
                Return _StatusRegistro_Proc_W
            End Get
        End Property

        Public ReadOnly Property LoteRegistros_Proc() As WhereParameter
            Get
                If _LoteRegistros_Proc_W Is Nothing Then
                    _LoteRegistros_Proc_W = TearOff.LoteRegistros_Proc
                End If
                Return _LoteRegistros_Proc_W
            End Get
        End Property

        Public ReadOnly Property ReplanejarAutomatico_Proc() As WhereParameter
            Get
                If _ReplanejarAutomatico_Proc_W Is Nothing Then
                    _ReplanejarAutomatico_Proc_W = TearOff.ReplanejarAutomatico_Proc
                End If
                Return _ReplanejarAutomatico_Proc_W
            End Get
        End Property

        Public ReadOnly Property GrupoRateioRecibo_proc() As WhereParameter
            Get
                If _GrupoRateioRecibo_proc_W Is Nothing Then
                    _GrupoRateioRecibo_proc_W = TearOff.GrupoRateioRecibo_proc
                End If
                Return _GrupoRateioRecibo_proc_W
            End Get
        End Property

        Public ReadOnly Property GerarDocFiscal_proc() As WhereParameter
            Get
                If _GerarDocFiscal_proc_W Is Nothing Then
                    _GerarDocFiscal_proc_W = TearOff.GerarDocFiscal_proc
                End If
                Return _GerarDocFiscal_proc_W
            End Get
        End Property

        Public ReadOnly Property DtDocFiscal_Proc() As WhereParameter
            Get
                If _DtDocFiscal_Proc_W Is Nothing Then
                    _DtDocFiscal_Proc_W = TearOff.DtDocFiscal_Proc
                End If
                Return _DtDocFiscal_Proc_W
            End Get
        End Property

        Public ReadOnly Property TipoDoc_Proc() As WhereParameter
            Get
                If _TipoDoc_Proc_W Is Nothing Then
                    _TipoDoc_Proc_W = TearOff.TipoDoc_Proc
                End If
                Return _TipoDoc_Proc_W
            End Get
        End Property


        ''' <summary>
        ''' Drops every cached WhereParameter and then flushes the entity's where parameters, so the
        ''' next column read creates and registers a fresh one.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Empresa_Proc_W = Nothing
            Me._Num_Proc_W = Nothing
            Me._Obra_Proc_W = Nothing
            Me._CodForn_Proc_W = Nothing
            Me._EmpPaga_Proc_W = Nothing
            Me._EmpFatura_Proc_W = Nothing
            Me._NumProcUau_Proc_W = Nothing
            Me._LogErros_Proc_W = Nothing
            Me._StatusRegistro_Proc_W = Nothing
            Me._LoteRegistros_Proc_W = Nothing
            Me._ReplanejarAutomatico_Proc_W = Nothing
            Me._GrupoRateioRecibo_proc_W = Nothing
            Me._GerarDocFiscal_proc_W = Nothing
            Me._DtDocFiscal_Proc_W = Nothing
            Me._TipoDoc_Proc_W = Nothing

            ' Clearing the cache and flushing belong together. A flush alone would leave the
            ' cached fields pointing at parameters no longer in the Query, and the next read would
            ' return one without registering it.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Per-column cache read by the properties above. Nothing means no parameter for that
        ''' column has been registered through this clause since the last reset.
        ''' </summary>
        Private _Empresa_Proc_W As WhereParameter = Nothing
        Private _Num_Proc_W As WhereParameter = Nothing
        Private _Obra_Proc_W As WhereParameter = Nothing
        Private _CodForn_Proc_W As WhereParameter = Nothing
        Private _EmpPaga_Proc_W As WhereParameter = Nothing
        Private _EmpFatura_Proc_W As WhereParameter = Nothing
        Private _NumProcUau_Proc_W As WhereParameter = Nothing
        Private _LogErros_Proc_W As WhereParameter = Nothing
        Private _StatusRegistro_Proc_W As WhereParameter = Nothing
        Private _LoteRegistros_Proc_W As WhereParameter = Nothing
        Private _ReplanejarAutomatico_Proc_W As WhereParameter = Nothing
        Private _GrupoRateioRecibo_proc_W As WhereParameter = Nothing
        Private _GerarDocFiscal_proc_W As WhereParameter = Nothing
        Private _DtDocFiscal_Proc_W As WhereParameter = Nothing
        Private _TipoDoc_Proc_W As WhereParameter = Nothing

        ''' <summary>
        ''' Set once in the constructor. The tear-off reaches it through _clause._entity, which
        ''' works because TearOffWhereParameter is nested in WhereClause and can read its private
        ''' fields.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Uncached builder: each property read creates a new WhereParameter with the Equal
        ''' operand, registers it on the entity's Query under QuerySource and returns it.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_Proc() As WhereParameter
                Get
                    ' The column name comes from ColumnNames and the ADO parameter from the
                    ' Parameters factory, so the name and the @ parameter name describe the same
                    ' column.
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Empresa_Proc, Parameters.Empresa_Proc, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading the property adds
                    ' a condition to the Query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Num_Proc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Num_Proc, Parameters.Num_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Obra_Proc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Obra_Proc, Parameters.Obra_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodForn_Proc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodForn_Proc, Parameters.CodForn_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property EmpPaga_Proc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.EmpPaga_Proc, Parameters.EmpPaga_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property EmpFatura_Proc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.EmpFatura_Proc, Parameters.EmpFatura_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumProcUau_Proc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumProcUau_Proc, Parameters.NumProcUau_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property LogErros_Proc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.LogErros_Proc, Parameters.LogErros_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property StatusRegistro_Proc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.StatusRegistro_Proc, Parameters.StatusRegistro_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property LoteRegistros_Proc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.LoteRegistros_Proc, Parameters.LoteRegistros_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ReplanejarAutomatico_Proc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ReplanejarAutomatico_Proc, Parameters.ReplanejarAutomatico_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property GrupoRateioRecibo_proc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.GrupoRateioRecibo_proc, Parameters.GrupoRateioRecibo_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property GerarDocFiscal_proc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.GerarDocFiscal_proc, Parameters.GerarDocFiscal_proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DtDocFiscal_Proc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DtDocFiscal_Proc, Parameters.DtDocFiscal_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TipoDoc_Proc() As WhereParameter
                Get
                    Dim parametro As WhereParameter = New WhereParameter(ColumnNames.TipoDoc_Proc, Parameters.TipoDoc_Proc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
                    Return parametro
                End Get
            End Property


            Private _clause As WhereClause
        End Class
    End Class

    ''' <summary>
    ''' Aggregate counterpart of WhereClause. The first read of a column property creates, registers
    ''' and caches one AggregateParameter, while TearOff reads register a new one each time.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        ''' <summary>
        ''' Stores the entity whose Query receives the aggregate parameters; the Aggregate property
        ''' passes Me.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Built once on first read and reused for all columns.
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
        ''' Cached, so reading Aggregate.Empresa_Proc twice adds a single aggregate parameter.
        ''' </summary>
        Public ReadOnly Property Empresa_Proc() As AggregateParameter
            Get
                If _Empresa_Proc_W Is Nothing Then
                    _Empresa_Proc_W = TearOff.Empresa_Proc
                End If
                Return _Empresa_Proc_W
            End Get
        End Property

        Public ReadOnly Property Num_Proc() As AggregateParameter
            Get
                If _Num_Proc_W Is Nothing Then
                    _Num_Proc_W = TearOff.Num_Proc
                End If
                Return _Num_Proc_W
            End Get
        End Property

        Public ReadOnly Property Obra_Proc() As AggregateParameter
            Get
                If _Obra_Proc_W Is Nothing Then
                    _Obra_Proc_W = TearOff.Obra_Proc
                End If
                Return _Obra_Proc_W
            End Get
        End Property

        Public ReadOnly Property CodForn_Proc() As AggregateParameter
            Get
                If _CodForn_Proc_W Is Nothing Then
                    _CodForn_Proc_W = TearOff.CodForn_Proc
                End If
                Return _CodForn_Proc_W
            End Get
        End Property

        Public ReadOnly Property EmpPaga_Proc() As AggregateParameter
            Get
                If _EmpPaga_Proc_W Is Nothing Then
                    _EmpPaga_Proc_W = TearOff.EmpPaga_Proc
                End If
                Return _EmpPaga_Proc_W
            End Get
        End Property

        Public ReadOnly Property EmpFatura_Proc() As AggregateParameter
            Get
                If _EmpFatura_Proc_W Is Nothing Then
                    _EmpFatura_Proc_W = TearOff.EmpFatura_Proc
                End If
                Return _EmpFatura_Proc_W
            End Get
        End Property

        Public ReadOnly Property NumProcUau_Proc() As AggregateParameter
            Get
                If _NumProcUau_Proc_W Is Nothing Then
                    _NumProcUau_Proc_W = TearOff.NumProcUau_Proc
                End If
                Return _NumProcUau_Proc_W
            End Get
        End Property

        Public ReadOnly Property LogErros_Proc() As AggregateParameter
            Get
                If _LogErros_Proc_W Is Nothing Then
                    _LogErros_Proc_W = TearOff.LogErros_Proc
                End If
                Return _LogErros_Proc_W
            End Get
        End Property

        Public ReadOnly Property StatusRegistro_Proc() As AggregateParameter
            Get
                If _StatusRegistro_Proc_W Is Nothing Then
                    _StatusRegistro_Proc_W = TearOff.StatusRegistro_Proc
                End If
                Return _StatusRegistro_Proc_W
            End Get
        End Property

        Public ReadOnly Property LoteRegistros_Proc() As AggregateParameter
            Get
                If _LoteRegistros_Proc_W Is Nothing Then
                    _LoteRegistros_Proc_W = TearOff.LoteRegistros_Proc
                End If
                Return _LoteRegistros_Proc_W
            End Get
        End Property

        Public ReadOnly Property ReplanejarAutomatico_Proc() As AggregateParameter
            Get
                If _ReplanejarAutomatico_Proc_W Is Nothing Then
                    _ReplanejarAutomatico_Proc_W = TearOff.ReplanejarAutomatico_Proc
                End If
                Return _ReplanejarAutomatico_Proc_W
            End Get
        End Property

        Public ReadOnly Property GrupoRateioRecibo_proc() As AggregateParameter
            Get
                If _GrupoRateioRecibo_proc_W Is Nothing Then
                    _GrupoRateioRecibo_proc_W = TearOff.GrupoRateioRecibo_proc
                End If
                Return _GrupoRateioRecibo_proc_W
            End Get
        End Property

        Public ReadOnly Property GerarDocFiscal_proc() As AggregateParameter
            Get
                If _GerarDocFiscal_proc_W Is Nothing Then
                    _GerarDocFiscal_proc_W = TearOff.GerarDocFiscal_proc
                End If
                Return _GerarDocFiscal_proc_W
            End Get
        End Property

        Public ReadOnly Property DtDocFiscal_Proc() As AggregateParameter
            Get
                If _DtDocFiscal_Proc_W Is Nothing Then
                    _DtDocFiscal_Proc_W = TearOff.DtDocFiscal_Proc
                End If
                Return _DtDocFiscal_Proc_W
            End Get
        End Property

        Public ReadOnly Property TipoDoc_Proc() As AggregateParameter
            Get
                If _TipoDoc_Proc_W Is Nothing Then
                    _TipoDoc_Proc_W = TearOff.TipoDoc_Proc
                End If
                Return _TipoDoc_Proc_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the cached AggregateParameter fields and flushes the entity's aggregate
        ''' parameters, mirroring WhereClauseReset so that the cache and the Query stay in step.
        ''' </summary>
        Public Sub AggregateClauseReset()

            Me._Empresa_Proc_W = Nothing
            Me._Num_Proc_W = Nothing
            Me._Obra_Proc_W = Nothing
            Me._CodForn_Proc_W = Nothing
            Me._EmpPaga_Proc_W = Nothing
            Me._EmpFatura_Proc_W = Nothing
            Me._NumProcUau_Proc_W = Nothing
            Me._LogErros_Proc_W = Nothing
            Me._StatusRegistro_Proc_W = Nothing
            Me._LoteRegistros_Proc_W = Nothing
            Me._ReplanejarAutomatico_Proc_W = Nothing
            Me._GrupoRateioRecibo_proc_W = Nothing
            Me._GerarDocFiscal_proc_W = Nothing
            Me._DtDocFiscal_Proc_W = Nothing
            Me._TipoDoc_Proc_W = Nothing

            ' Without this flush the Query would keep the old aggregates, while the cleared cache
            ' would register new ones on the next read.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
        Private _Empresa_Proc_W As AggregateParameter = Nothing
        Private _Num_Proc_W As AggregateParameter = Nothing
        Private _Obra_Proc_W As AggregateParameter = Nothing
        Private _CodForn_Proc_W As AggregateParameter = Nothing
        Private _EmpPaga_Proc_W As AggregateParameter = Nothing
        Private _EmpFatura_Proc_W As AggregateParameter = Nothing
        Private _NumProcUau_Proc_W As AggregateParameter = Nothing
        Private _LogErros_Proc_W As AggregateParameter = Nothing
        Private _StatusRegistro_Proc_W As AggregateParameter = Nothing
        Private _LoteRegistros_Proc_W As AggregateParameter = Nothing
        Private _ReplanejarAutomatico_Proc_W As AggregateParameter = Nothing
        Private _GrupoRateioRecibo_proc_W As AggregateParameter = Nothing
        Private _GerarDocFiscal_proc_W As AggregateParameter = Nothing
        Private _DtDocFiscal_Proc_W As AggregateParameter = Nothing
        Private _TipoDoc_Proc_W As AggregateParameter = Nothing

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Uncached builder: each read makes a new AggregateParameter from the ColumnNames constant
        ''' and the Parameters entry and adds it to the Query.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_Proc() As AggregateParameter
                Get
                    ' Unlike the where builder, no operand is given and QuerySource is not passed
                    ' to AddAggregateParameter.
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_Proc, Parameters.Empresa_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Num_Proc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Num_Proc, Parameters.Num_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property Obra_Proc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Obra_Proc, Parameters.Obra_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property CodForn_Proc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_Proc, Parameters.CodForn_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property EmpPaga_Proc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EmpPaga_Proc, Parameters.EmpPaga_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property EmpFatura_Proc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.EmpFatura_Proc, Parameters.EmpFatura_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property NumProcUau_Proc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumProcUau_Proc, Parameters.NumProcUau_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property LogErros_Proc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.LogErros_Proc, Parameters.LogErros_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property StatusRegistro_Proc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.StatusRegistro_Proc, Parameters.StatusRegistro_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property LoteRegistros_Proc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.LoteRegistros_Proc, Parameters.LoteRegistros_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property ReplanejarAutomatico_Proc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ReplanejarAutomatico_Proc, Parameters.ReplanejarAutomatico_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property GrupoRateioRecibo_proc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.GrupoRateioRecibo_proc, Parameters.GrupoRateioRecibo_proc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property GerarDocFiscal_proc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.GerarDocFiscal_proc, Parameters.GerarDocFiscal_proc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property DtDocFiscal_Proc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DtDocFiscal_Proc, Parameters.DtDocFiscal_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property

            Public ReadOnly Property TipoDoc_Proc() As AggregateParameter
                Get
                    Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.TipoDoc_Proc, Parameters.TipoDoc_Proc)
                    Me._clause._entity.Query.AddAggregateParameter(parametro)
                    Return parametro
                End Get
            End Property


            Private _clause As AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list and adds conditions and result columns to it.
    ''' The JoinParameter holds the join state; this class adds only a per-instance cache of the
    ''' conditions it has handed out.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter passed in is the one stored in the Joins list, because JoinsProxy
        ''' wraps the stored object, so conditions added here change that stored join.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created once per JoinClause and bound to the JoinParameter rather than to this clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Forwards to the JoinParameter; the name is passed as given, with no brackets or alias
        ''' added here.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        ''' <summary>
        ''' Forwards the clear to the JoinParameter and leaves the join conditions untouched.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears the JoinParameter's condition dictionary and then the cached fields, so the next
        ''' column read goes through the tear-off and creates a new condition. It is Protected, so
        ''' only JoinClause and types derived from it can call it.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_Proc_J = Nothing
            Me._Num_Proc_J = Nothing
            Me._Obra_Proc_J = Nothing
            Me._CodForn_Proc_J = Nothing
            Me._EmpPaga_Proc_J = Nothing
            Me._EmpFatura_Proc_J = Nothing
            Me._NumProcUau_Proc_J = Nothing
            Me._LogErros_Proc_J = Nothing
            Me._StatusRegistro_Proc_J = Nothing
            Me._LoteRegistros_Proc_J = Nothing
            Me._ReplanejarAutomatico_Proc_J = Nothing
            Me._GrupoRateioRecibo_proc_J = Nothing
            Me._GerarDocFiscal_proc_J = Nothing
            Me._DtDocFiscal_Proc_J = Nothing
            Me._TipoDoc_Proc_J = Nothing
        End Sub
        ''' <summary>
        ''' Adds a condition for any ADO parameter, optionally qualified by another join's alias.
        ''' When a condition with the same computed column name already exists, that one is returned
        ''' instead, so repeated calls do not duplicate it.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim ColumnName As String
            If FromJoinClause Is Nothing Then

                ' With no source clause the key is the parameter name with @ removed; for example
                ' @Num_Proc gives Num_Proc.
                ColumnName = ColumnParameter.Name.Replace("@", "")

            Else
                ' With a source clause the key is bracketed and qualified by that clause's alias;
                ' for example alias A and @Num_Proc give [A].[Num_Proc]. Replace removes every @,
                ' not just the leading one.
                ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' The lookup key is the computed column name, so the same parameter joined from two
            ' different aliases produces two separate conditions.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                Return _joinparameter.JoinConditions(ColumnName)
            Else

                ' Unlike the tear-off, the last argument here is Nothing rather than the literal
                ' table name.
                Dim condicao As JoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(condicao)

                Return condicao
            End If

        End Function


        ''' <summary>
        ''' The cache is per JoinClause, and JoinsProxy builds a new JoinClause on every lookup, so
        ''' the cache lasts only while the caller keeps this instance. The tear-off's dictionary
        ''' check is what prevents duplicates across instances.
        ''' </summary>
        Public ReadOnly Property Empresa_Proc() As JoinCondition
            Get
                If _Empresa_Proc_J Is Nothing Then
                    _Empresa_Proc_J = TearOff.Empresa_Proc
                End If
                Return _Empresa_Proc_J
            End Get
        End Property

        Public ReadOnly Property Num_Proc() As JoinCondition
            Get
                If _Num_Proc_J Is Nothing Then
                    _Num_Proc_J = TearOff.Num_Proc
                End If
                Return _Num_Proc_J
            End Get
        End Property

        Public ReadOnly Property Obra_Proc() As JoinCondition
            Get
                If _Obra_Proc_J Is Nothing Then
                    _Obra_Proc_J = TearOff.Obra_Proc
                End If
                Return _Obra_Proc_J
            End Get
        End Property

        Public ReadOnly Property CodForn_Proc() As JoinCondition
            Get
                If _CodForn_Proc_J Is Nothing Then
                    _CodForn_Proc_J = TearOff.CodForn_Proc
                End If
                Return _CodForn_Proc_J
            End Get
        End Property

        Public ReadOnly Property EmpPaga_Proc() As JoinCondition
            Get
                If _EmpPaga_Proc_J Is Nothing Then
                    _EmpPaga_Proc_J = TearOff.EmpPaga_Proc
                End If
                Return _EmpPaga_Proc_J
            End Get
        End Property

        Public ReadOnly Property EmpFatura_Proc() As JoinCondition
            Get
                If _EmpFatura_Proc_J Is Nothing Then
                    _EmpFatura_Proc_J = TearOff.EmpFatura_Proc
                End If
                Return _EmpFatura_Proc_J
            End Get
        End Property

        Public ReadOnly Property NumProcUau_Proc() As JoinCondition
            Get
                If _NumProcUau_Proc_J Is Nothing Then
                    _NumProcUau_Proc_J = TearOff.NumProcUau_Proc
                End If
                Return _NumProcUau_Proc_J
            End Get
        End Property

        Public ReadOnly Property LogErros_Proc() As JoinCondition
            Get
                If _LogErros_Proc_J Is Nothing Then
                    _LogErros_Proc_J = TearOff.LogErros_Proc
                End If
                Return _LogErros_Proc_J
            End Get
        End Property

        Public ReadOnly Property StatusRegistro_Proc() As JoinCondition
            Get
                If _StatusRegistro_Proc_J Is Nothing Then
                    _StatusRegistro_Proc_J = TearOff.StatusRegistro_Proc
                End If
                Return _StatusRegistro_Proc_J
            End Get
        End Property

        Public ReadOnly Property LoteRegistros_Proc() As JoinCondition
            Get
                If _LoteRegistros_Proc_J Is Nothing Then
                    _LoteRegistros_Proc_J = TearOff.LoteRegistros_Proc
                End If
                Return _LoteRegistros_Proc_J
            End Get
        End Property

        Public ReadOnly Property ReplanejarAutomatico_Proc() As JoinCondition
            Get
                If _ReplanejarAutomatico_Proc_J Is Nothing Then
                    _ReplanejarAutomatico_Proc_J = TearOff.ReplanejarAutomatico_Proc
                End If
                Return _ReplanejarAutomatico_Proc_J
            End Get
        End Property

        Public ReadOnly Property GrupoRateioRecibo_proc() As JoinCondition
            Get
                If _GrupoRateioRecibo_proc_J Is Nothing Then
                    _GrupoRateioRecibo_proc_J = TearOff.GrupoRateioRecibo_proc
                End If
                Return _GrupoRateioRecibo_proc_J
            End Get
        End Property

        Public ReadOnly Property GerarDocFiscal_proc() As JoinCondition
            Get
                If _GerarDocFiscal_proc_J Is Nothing Then
                    _GerarDocFiscal_proc_J = TearOff.GerarDocFiscal_proc
                End If
                Return _GerarDocFiscal_proc_J
            End Get
        End Property

        Public ReadOnly Property DtDocFiscal_Proc() As JoinCondition
            Get
                If _DtDocFiscal_Proc_J Is Nothing Then
                    _DtDocFiscal_Proc_J = TearOff.DtDocFiscal_Proc
                End If
                Return _DtDocFiscal_Proc_J
            End Get
        End Property

        Public ReadOnly Property TipoDoc_Proc() As JoinCondition
            Get
                If _TipoDoc_Proc_J Is Nothing Then
                    _TipoDoc_Proc_J = TearOff.TipoDoc_Proc
                End If
                Return _TipoDoc_Proc_J
            End Get
        End Property

        ''' <summary>
        ''' Cache fields read by the column properties; ClearJoinConditions resets them together
        ''' with the dictionary.
        ''' </summary>
        Private _Empresa_Proc_J As JoinCondition = Nothing
        Private _Num_Proc_J As JoinCondition = Nothing
        Private _Obra_Proc_J As JoinCondition = Nothing
        Private _CodForn_Proc_J As JoinCondition = Nothing
        Private _EmpPaga_Proc_J As JoinCondition = Nothing
        Private _EmpFatura_Proc_J As JoinCondition = Nothing
        Private _NumProcUau_Proc_J As JoinCondition = Nothing
        Private _LogErros_Proc_J As JoinCondition = Nothing
        Private _StatusRegistro_Proc_J As JoinCondition = Nothing
        Private _LoteRegistros_Proc_J As JoinCondition = Nothing
        Private _ReplanejarAutomatico_Proc_J As JoinCondition = Nothing
        Private _GrupoRateioRecibo_proc_J As JoinCondition = Nothing
        Private _GerarDocFiscal_proc_J As JoinCondition = Nothing
        Private _DtDocFiscal_Proc_J As JoinCondition = Nothing
        Private _TipoDoc_Proc_J As JoinCondition = Nothing

        ''' <summary>
        ''' The stored join being edited; set once in the constructor.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Builds one JoinCondition per column on a JoinParameter. When the condition dictionary
        ''' already has that column name, the existing entry is returned, so reads through different
        ''' JoinClause wrappers reuse one condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_Proc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    ' The lookup key is the bare ColumnNames constant, which matches what
                    ' AddJoinCondition stores when called without a source clause. A qualified
                    ' [alias].[column] key from AddJoinCondition does not match here.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_Proc) Then
                        condicao = _clause.JoinConditions(ColumnNames.Empresa_Proc)
                    Else
                        ' Created with the Equal operand and the literal table name
                        ' DadosProcIntegracao as the last argument, then added so the next read
                        ' finds it.
                        condicao = New JoinCondition(ColumnNames.Empresa_Proc, Parameters.Empresa_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcIntegracao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Num_Proc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_Proc) Then
                        condicao = _clause.JoinConditions(ColumnNames.Num_Proc)
                    Else
                        condicao = New JoinCondition(ColumnNames.Num_Proc, Parameters.Num_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcIntegracao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property Obra_Proc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_Proc) Then
                        condicao = _clause.JoinConditions(ColumnNames.Obra_Proc)
                    Else
                        condicao = New JoinCondition(ColumnNames.Obra_Proc, Parameters.Obra_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcIntegracao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property CodForn_Proc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodForn_Proc) Then
                        condicao = _clause.JoinConditions(ColumnNames.CodForn_Proc)
                    Else
                        condicao = New JoinCondition(ColumnNames.CodForn_Proc, Parameters.CodForn_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcIntegracao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property EmpPaga_Proc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpPaga_Proc) Then
                        condicao = _clause.JoinConditions(ColumnNames.EmpPaga_Proc)
                    Else
                        condicao = New JoinCondition(ColumnNames.EmpPaga_Proc, Parameters.EmpPaga_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcIntegracao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property EmpFatura_Proc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.EmpFatura_Proc) Then
                        condicao = _clause.JoinConditions(ColumnNames.EmpFatura_Proc)
                    Else
                        condicao = New JoinCondition(ColumnNames.EmpFatura_Proc, Parameters.EmpFatura_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcIntegracao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property NumProcUau_Proc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProcUau_Proc) Then
                        condicao = _clause.JoinConditions(ColumnNames.NumProcUau_Proc)
                    Else
                        condicao = New JoinCondition(ColumnNames.NumProcUau_Proc, Parameters.NumProcUau_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcIntegracao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property LogErros_Proc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.LogErros_Proc) Then
                        condicao = _clause.JoinConditions(ColumnNames.LogErros_Proc)
                    Else
                        condicao = New JoinCondition(ColumnNames.LogErros_Proc, Parameters.LogErros_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcIntegracao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property StatusRegistro_Proc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.StatusRegistro_Proc) Then
                        condicao = _clause.JoinConditions(ColumnNames.StatusRegistro_Proc)
                    Else
                        condicao = New JoinCondition(ColumnNames.StatusRegistro_Proc, Parameters.StatusRegistro_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcIntegracao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property LoteRegistros_Proc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.LoteRegistros_Proc) Then
                        condicao = _clause.JoinConditions(ColumnNames.LoteRegistros_Proc)
                    Else
                        condicao = New JoinCondition(ColumnNames.LoteRegistros_Proc, Parameters.LoteRegistros_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcIntegracao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property ReplanejarAutomatico_Proc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ReplanejarAutomatico_Proc) Then
                        condicao = _clause.JoinConditions(ColumnNames.ReplanejarAutomatico_Proc)
                    Else
                        condicao = New JoinCondition(ColumnNames.ReplanejarAutomatico_Proc, Parameters.ReplanejarAutomatico_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcIntegracao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property GrupoRateioRecibo_proc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.GrupoRateioRecibo_proc) Then
                        condicao = _clause.JoinConditions(ColumnNames.GrupoRateioRecibo_proc)
                    Else
                        condicao = New JoinCondition(ColumnNames.GrupoRateioRecibo_proc, Parameters.GrupoRateioRecibo_proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcIntegracao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property GerarDocFiscal_proc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.GerarDocFiscal_proc) Then
                        condicao = _clause.JoinConditions(ColumnNames.GerarDocFiscal_proc)
                    Else
                        condicao = New JoinCondition(ColumnNames.GerarDocFiscal_proc, Parameters.GerarDocFiscal_proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcIntegracao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property DtDocFiscal_Proc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DtDocFiscal_Proc) Then
                        condicao = _clause.JoinConditions(ColumnNames.DtDocFiscal_Proc)
                    Else
                        condicao = New JoinCondition(ColumnNames.DtDocFiscal_Proc, Parameters.DtDocFiscal_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcIntegracao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property

            Public ReadOnly Property TipoDoc_Proc() As JoinCondition
                Get
                    Dim condicao As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoDoc_Proc) Then
                        condicao = _clause.JoinConditions(ColumnNames.TipoDoc_Proc)
                    Else
                        condicao = New JoinCondition(ColumnNames.TipoDoc_Proc, Parameters.TipoDoc_Proc, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "DadosProcIntegracao")
                        _clause.AddJoinCondition(condicao)
                    End If
                    Return condicao
                End Get
            End Property


            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' List of join parameters whose indexer returns JoinClause wrappers instead of raw
    ''' JoinParameter objects; the Joins property registers one instance with the Query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' Shadows the base indexer, so code typed as JoinsProxy gets a JoinClause while code typed
        ''' as ListJoinsParameter still gets the base item.
        ''' </summary>
        Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' An alias not in the list gives Nothing without calling the base indexer, and
                ' each hit builds a new JoinClause around the stored JoinParameter.
                Return If(Me.Contains(JoinedAlias), New JoinClause(MyBase.Item(JoinedAlias)), Nothing)
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Positions the cursor on zero-based row Index by rewinding and then stepping forward, so the
    ''' cost grows with Index and every call starts again from the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' An Index at or past RowCount is clamped. The cursor is moved once per row after the
        ' first, so it ends on the last row. For example, RowCount 5 and Index 9 give four
        ' MoveNext calls and leave the cursor on the last row. On an empty set RowCount is 0,
        ' so any Index lands here and only Rewind runs.
        If Index >= Me.RowCount Then
            Dim i As Integer

            Me.Rewind()

            ' The bound is RowCount - 2, so the loop makes exactly RowCount - 1 moves.
            For i = 0 To Me.RowCount - 2

                Me.MoveNext()

            Next

        Else

            ' Zero and negative indexes both rewind to the first row, so Item(-3) and Item(0) end
            ' in the same place.
            If Index <= 0 Then

                Me.Rewind()

            Else

                Dim i As Integer

                Me.Rewind()

                ' Index moves from the first row end on zero-based row Index; for example,
                ' RowCount 5 and Index 3 give three MoveNext calls and leave the cursor on the
                ' fourth row.
                For i = 0 To Index - 1

                    Me.MoveNext()

                Next

            End If

        End If

    End Sub

    ''' <summary>
    ''' Nothing until Joins is first read; after that it holds the instance that was passed to
    ''' SetJoins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The first read creates the proxy and hands it to Query.SetJoins once. Later reads return the
    ''' same proxy, so every caller works on the list that was passed to SetJoins.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()

                Query.SetJoins(CType(_joins, Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter))
            End If

            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' Single validation step used by AddNew, Insert and Alter; it runs only the not-null check.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDadosProcIntegracaoInfo As DadosProcIntegracaoInfo)

        Try

            ValidaDadosNotNull(objDadosProcIntegracaoInfo)

        Catch exError As System.Exception

            ' A bare Throw rethrows the same exception with its stack trace, so callers see the
            ' ExceptionValoresInvalidos from ValidaDadosNotNull unchanged.
            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_Proc As Int16, ByVal Num_Proc As Int32, ByVal Obra_Proc As String)

    End Sub

    ''' <summary>
    ''' Collects the names of required members that are Nothing into a comma-terminated list and
    ''' throws once. Only Obra_Proc is checked, so a missing value in any other Info member is not
    ''' caught here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDadosProcIntegracaoInfo As DadosProcIntegracaoInfo)

        Dim sERRO As String = ""

        Try

            ' A Nothing Info raises a NullReferenceException here rather than
            ' ExceptionValoresInvalidos, and the Catch below rethrows it as is.
            If objDadosProcIntegracaoInfo.Obra_Proc Is Nothing Then
                sERRO += "Obra_Proc,"
            End If

            If sERRO <> "" Then
                ' The list keeps its trailing comma: with Obra_Proc missing, the second argument
                ' is Obra_Proc followed by a comma. The first argument is an empty string.
                Throw New ExceptionValoresInvalidos("", sERRO)
            End If

        Catch exError As System.Exception

            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Copies an Info into the loaded rows. It validates first, reuses the row with the same key
    ''' when one is found and otherwise appends a new row, then writes all fifteen columns.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDadosProcIntegracaoInfo As DadosProcIntegracaoInfo)

        Try

            ValidaDados(objDadosProcIntegracaoInfo)

            ' With no rows loaded there is nothing to search, so a new row is added straight away.
            If Not Me.RowCount = 0 Then

                ' EOF after the find is treated as no match; otherwise the row the find leaves
                ' current is the one written below.
                Me.FindByPrimaryKey(objDadosProcIntegracaoInfo)

                ' When EOF is false no row is added, so the assignments below overwrite the
                ' existing row with the same key.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If

            ' The four leading columns are copied without a null check, so the Info's values are
            ' written as they are, including any defaults.
            Me.Empresa_Proc = objDadosProcIntegracaoInfo.Empresa_Proc

            Me.Num_Proc = objDadosProcIntegracaoInfo.Num_Proc

            Me.Obra_Proc = objDadosProcIntegracaoInfo.Obra_Proc

            Me.CodForn_Proc = objDadosProcIntegracaoInfo.CodForn_Proc

            ' For nullable columns the Info's own null flag decides: a NULL in the Info becomes
            ' SetColumnNull here instead of a copied default. GetInfoData guards the same eight
            ' columns.
            If objDadosProcIntegracaoInfo.IsColumnNull(objDadosProcIntegracaoInfo.ColumnNames.EmpPaga_Proc) Then
                Me.SetColumnNull(objDadosProcIntegracaoInfo.ColumnNames.EmpPaga_Proc)
            Else
                Me.EmpPaga_Proc = objDadosProcIntegracaoInfo.EmpPaga_Proc
            End If

            If objDadosProcIntegracaoInfo.IsColumnNull(objDadosProcIntegracaoInfo.ColumnNames.EmpFatura_Proc) Then
                Me.SetColumnNull(objDadosProcIntegracaoInfo.ColumnNames.EmpFatura_Proc)
            Else
                Me.EmpFatura_Proc = objDadosProcIntegracaoInfo.EmpFatura_Proc
            End If

            If objDadosProcIntegracaoInfo.IsColumnNull(objDadosProcIntegracaoInfo.ColumnNames.NumProcUau_Proc) Then
                Me.SetColumnNull(objDadosProcIntegracaoInfo.ColumnNames.NumProcUau_Proc)
            Else
                Me.NumProcUau_Proc = objDadosProcIntegracaoInfo.NumProcUau_Proc
            End If

            If objDadosProcIntegracaoInfo.IsColumnNull(objDadosProcIntegracaoInfo.ColumnNames.LogErros_Proc) Then
                Me.SetColumnNull(objDadosProcIntegracaoInfo.ColumnNames.LogErros_Proc)
            Else
                Me.LogErros_Proc = objDadosProcIntegracaoInfo.LogErros_Proc
            End If

            ' StatusRegistro_Proc, ReplanejarAutomatico_Proc and GerarDocFiscal_proc sit between
            ' guarded columns but are copied unconditionally, as in GetInfoData.
            Me.StatusRegistro_Proc = objDadosProcIntegracaoInfo.StatusRegistro_Proc

            If objDadosProcIntegracaoInfo.IsColumnNull(objDadosProcIntegracaoInfo.ColumnNames.LoteRegistros_Proc) Then
                Me.SetColumnNull(objDadosProcIntegracaoInfo.ColumnNames.LoteRegistros_Proc)
            Else
                Me.LoteRegistros_Proc = objDadosProcIntegracaoInfo.LoteRegistros_Proc
            End If

            Me.ReplanejarAutomatico_Proc = objDadosProcIntegracaoInfo.ReplanejarAutomatico_Proc

            If objDadosProcIntegracaoInfo.IsColumnNull(objDadosProcIntegracaoInfo.ColumnNames.GrupoRateioRecibo_proc) Then
                Me.SetColumnNull(objDadosProcIntegracaoInfo.ColumnNames.GrupoRateioRecibo_proc)
            Else
                Me.GrupoRateioRecibo_proc = objDadosProcIntegracaoInfo.GrupoRateioRecibo_proc
            End If

            Me.GerarDocFiscal_proc = objDadosProcIntegracaoInfo.GerarDocFiscal_proc

            If objDadosProcIntegracaoInfo.IsColumnNull(objDadosProcIntegracaoInfo.ColumnNames.DtDocFiscal_Proc) Then
                Me.SetColumnNull(objDadosProcIntegracaoInfo.ColumnNames.DtDocFiscal_Proc)
            Else
                Me.DtDocFiscal_Proc = objDadosProcIntegracaoInfo.DtDocFiscal_Proc
            End If

            If objDadosProcIntegracaoInfo.IsColumnNull(objDadosProcIntegracaoInfo.ColumnNames.TipoDoc_Proc) Then
                Me.SetColumnNull(objDadosProcIntegracaoInfo.ColumnNames.TipoDoc_Proc)
            Else
                Me.TipoDoc_Proc = objDadosProcIntegracaoInfo.TipoDoc_Proc
            End If

        Catch exError As System.Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validates and then passes the whole Info to the base Insert; this method itself writes
    ''' nothing to the loaded rows, unlike AddNew.
    ''' </summary>
    Public Sub Insert(ByVal objDadosProcIntegracaoInfo As DadosProcIntegracaoInfo)

        Try

            ValidaDados(objDadosProcIntegracaoInfo)

            ' Reached only when ValidaDados returns without throwing, so an Info whose Obra_Proc
            ' is Nothing never gets to the base.
            MyBase.Insert(objDadosProcIntegracaoInfo)

        Catch exError As System.Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Same order as Insert: validate first, then call the base Alter with the full Info.
    ''' </summary>
    Public Sub Alter(ByVal objDadosProcIntegracaoInfo As DadosProcIntegracaoInfo)

        Try

            ValidaDados(objDadosProcIntegracaoInfo)

            MyBase.Alter(objDadosProcIntegracaoInfo)

        Catch exError As System.Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Builds an Info carrying only the three key values and passes it to the Info overload, so
    ''' both Delete paths share one implementation.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_Proc As Int16, ByVal Num_Proc As Int32, ByVal Obra_Proc As String)

        Try

            ValidaDELETE(Empresa_Proc, Num_Proc, Obra_Proc)

            ' The other members of infoChave stay at their defaults; only the key reaches the
            ' overload below.
            Dim infoChave As New DadosProcIntegracaoInfo()
            infoChave.Empresa_Proc = Empresa_Proc

            infoChave.Num_Proc = Num_Proc

            infoChave.Obra_Proc = Obra_Proc

            Me.Delete(infoChave)

        Catch exError As System.Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Deletes through the base and then removes the same row from the loaded rows, so the local
    ''' data matches without a reload.
    ''' </summary>
    Public Sub Delete(ByVal objDadosProcIntegracaoInfo As DadosProcIntegracaoInfo)

        Dim objDadosProcIntegracao As DadosProcIntegracao = New DadosProcIntegracao()

        Try

            ValidaDELETE(objDadosProcIntegracaoInfo.Empresa_Proc, objDadosProcIntegracaoInfo.Num_Proc, objDadosProcIntegracaoInfo.Obra_Proc)

            ' The base delete runs first; if it throws, the local rows stay as they were and the
            ' exception is rethrown below.
            MyBase.Delete(objDadosProcIntegracaoInfo)

            ' With no rows loaded there is nothing to remove locally.
            If Not Me.RowCount = 0 Then

                ' Paired with RestaurarPosicaoFiltro below; the key search and the local delete
                ' both happen between the two calls.
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh Info with only the key set, so the search uses the same three values the
                ' base delete received.
                Dim paramCollection As New DadosProcIntegracaoInfo()

                paramCollection.Empresa_Proc = objDadosProcIntegracaoInfo.Empresa_Proc

                paramCollection.Num_Proc = objDadosProcIntegracaoInfo.Num_Proc

                paramCollection.Obra_Proc = objDadosProcIntegracaoInfo.Obra_Proc

                Me.FindByPrimaryKey(paramCollection)

                ' EOF means the key was not among the loaded rows, in which case only the base
                ' delete took effect.
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current row and accepts only that change, so other pending
                    ' edits in the recordset are not accepted by this call.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                ' Sits outside the EOF check, so it runs whether or not the key was found.
                Me.RestaurarPosicaoFiltro()

            End If

        Catch exError As System.Exception

            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Copies the current row into a new Info; NULL columns leave the matching Info members at
    ''' their defaults.
    ''' </summary>
    Public Function GetInfoData() As DadosProcIntegracaoInfo

        Dim objDadosProcIntegracaoInfo As New DadosProcIntegracaoInfo

        ' The copy is skipped when BOF or EOF is true, which is how ADO reports that there is no
        ' current row. In that case the returned Info is the untouched new instance, never Nothing.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            ' The seven unguarded columns are copied directly, and the eight nullable ones below
            ' are copied only when not NULL.
            objDadosProcIntegracaoInfo.Empresa_Proc = Me.Empresa_Proc

            objDadosProcIntegracaoInfo.Num_Proc = Me.Num_Proc

            objDadosProcIntegracaoInfo.Obra_Proc = Me.Obra_Proc

            objDadosProcIntegracaoInfo.CodForn_Proc = Me.CodForn_Proc

            ' Skipping the copy leaves the Info member untouched, so a NULL column shows up on the
            ' Info as whatever a new Info holds for that member.
            If Not Me.IsColumnNull("EmpPaga_Proc") Then
                objDadosProcIntegracaoInfo.EmpPaga_Proc = Me.EmpPaga_Proc
            End If

            If Not Me.IsColumnNull("EmpFatura_Proc") Then
                objDadosProcIntegracaoInfo.EmpFatura_Proc = Me.EmpFatura_Proc
            End If

            If Not Me.IsColumnNull("NumProcUau_Proc") Then
                objDadosProcIntegracaoInfo.NumProcUau_Proc = Me.NumProcUau_Proc
            End If

            If Not Me.IsColumnNull("LogErros_Proc") Then
                objDadosProcIntegracaoInfo.LogErros_Proc = Me.LogErros_Proc
            End If

            objDadosProcIntegracaoInfo.StatusRegistro_Proc = Me.StatusRegistro_Proc

            If Not Me.IsColumnNull("LoteRegistros_Proc") Then
                objDadosProcIntegracaoInfo.LoteRegistros_Proc = Me.LoteRegistros_Proc
            End If

            objDadosProcIntegracaoInfo.ReplanejarAutomatico_Proc = Me.ReplanejarAutomatico_Proc

            If Not Me.IsColumnNull("GrupoRateioRecibo_proc") Then
                objDadosProcIntegracaoInfo.GrupoRateioRecibo_proc = Me.GrupoRateioRecibo_proc
            End If

            objDadosProcIntegracaoInfo.GerarDocFiscal_proc = Me.GerarDocFiscal_proc

            If Not Me.IsColumnNull("DtDocFiscal_Proc") Then
                objDadosProcIntegracaoInfo.DtDocFiscal_Proc = Me.DtDocFiscal_Proc
            End If

            If Not Me.IsColumnNull("TipoDoc_Proc") Then
                objDadosProcIntegracaoInfo.TipoDoc_Proc = Me.TipoDoc_Proc
            End If

        End If

        Return objDadosProcIntegracaoInfo

    End Function
#Region "Where Clause"
    ''' <summary>
    ''' Lazily built WhereClause bound to this entity. The same instance, with its cached
    ''' parameters, is returned on every read until WhereClauseReset clears the cache.
    ''' </summary>
    Public ReadOnly Property [Where] As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Where is first read.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Lazily built AggregateClause bound to this entity, so repeated reads share one cache of
    ''' aggregate parameters.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Nothing until Aggregate is first read.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
#End Region

    ''' <summary>
    ''' Builds a parameterised INSERT for all fifteen columns. The column list is taken from the
    ''' same parameters appended to the command, so the column names and the markers stay aligned.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass

        Dim nomecampos As StringBuilder = New StringBuilder()
        Dim parametros As StringBuilder = New StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters appends fifteen parameters, so both builders are non-empty when their
        ' last character is cut off below.
        CreateParameters(cmd)

        Dim p As UAUADODB.Parameter

        ' For each parameter the @ is removed and the name bracketed, so @Num_Proc becomes
        ' [Num_Proc] followed by a comma, and one question-mark marker is added.
        For Each p In cmd.Parameters

            nomecampos.Append("[")
            nomecampos.Append(p.Name.Replace("@", ""))
            nomecampos.Append("],")

            ' The question-mark markers are positional, so marker i is bound to parameter i in
            ' cmd.Parameters order.
            parametros.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma. The result is INSERT INTO
        ' [DadosProcIntegracao] with the fifteen bracketed columns from [Empresa_Proc] to
        ' [TipoDoc_Proc] and VALUES with fifteen markers.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, nomecampos.ToString(0, nomecampos.Length - 1), parametros.ToString(0, parametros.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Appends the same fifteen parameters as the insert and lets the base GetSQLUpdate write the
    ''' SQL text from them.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' All fifteen parameters, key columns included, are passed; GetSQLUpdate decides how the
        ' key is kept apart from the updated columns.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Builds the statement that deletes one row: three key parameters, then the declaration text,
    ''' then DELETE with the base primary-key predicate.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strSQL As StringBuilder = New StringBuilder()

        Dim cmd As UAUADODB.Command = New CommandClass

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Parametros Where
        cmd.Parameters.Append(Parameters.Empresa_Proc)
        ' Appended after Empresa_Proc and before Obra_Proc, the same order used by
        ' LoadByPrimaryKey and GetPrimaryKeyFields.
        cmd.Parameters.Append(Parameters.Num_Proc)
        cmd.Parameters.Append(Parameters.Obra_Proc)

        ' The command text begins as the declaration text produced for these three parameters, and
        ' the DELETE is appended to it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The statement part reads DELETE FROM [DadosProcIntegracao] WHERE, followed by the text
        ' that GetWherePrimaryKey returns.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends one parameter per column in a fixed order. GetInsertCommand builds its column list
    ''' from this order, so reordering here reorders the INSERT columns and markers together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_Proc)
        cmd.Parameters.Append(Parameters.Num_Proc)
        cmd.Parameters.Append(Parameters.Obra_Proc)
        cmd.Parameters.Append(Parameters.CodForn_Proc)
        cmd.Parameters.Append(Parameters.EmpPaga_Proc)
        cmd.Parameters.Append(Parameters.EmpFatura_Proc)
        cmd.Parameters.Append(Parameters.NumProcUau_Proc)
        cmd.Parameters.Append(Parameters.LogErros_Proc)
        cmd.Parameters.Append(Parameters.StatusRegistro_Proc)
        cmd.Parameters.Append(Parameters.LoteRegistros_Proc)
        cmd.Parameters.Append(Parameters.ReplanejarAutomatico_Proc)
        cmd.Parameters.Append(Parameters.GrupoRateioRecibo_proc)
        cmd.Parameters.Append(Parameters.GerarDocFiscal_proc)
        cmd.Parameters.Append(Parameters.DtDocFiscal_Proc)
        cmd.Parameters.Append(Parameters.TipoDoc_Proc)

    End Sub

    ''' <summary>
    ''' Names the three key columns in the order Empresa_Proc, Num_Proc, Obra_Proc, the same order
    ''' used by LoadByPrimaryKey, GetDeleteCommand and the Delete overloads.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_Proc", "Num_Proc", "Obra_Proc"}
    End Function

End Class
