' Maps the DescontoContrato table onto an entity that keeps its loaded rows in an ADO recordset
' reached through DefaultView. Typed properties and their string-based s_ counterparts read and
' write the current row through GetField. The nested Parameters class supplies the ADO parameter
' declarations that the insert, update, delete and key-load statements are built from.
' DescontoContratoInfo objects carry data in and out: AddNew, Insert and Alter validate an info
' object before copying it or passing it to the base, and GetInfoData copies the current row back
' out. WhereClause, AggregateClause, JoinClause and JoinsProxy register conditions on the base
' Query, caching one entry per column until a reset clears both the cache and the query. Every
' column name is spelled in several places, and all of them must agree.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Runtime.InteropServices

''' <summary>
''' Base entity for DescontoContrato rows. It holds the loaded rows on an ADO recordset and
''' builds its own INSERT, UPDATE and DELETE commands. It also offers where, aggregate and join
''' helpers that write into MyBase.Query.
''' </summary>
Public MustInherit Class _DescontoContrato
    Inherits SqlClientEntity


    ''' <summary>
    ''' QuerySource is the table name used in every statement this class builds, and the name
    ''' passed with every where parameter.
    ''' </summary>
    Public Sub New()
        ' QuerySource is read each time a statement is built and is not captured here. A subclass
        ' that assigns it after this constructor therefore changes the table for every later load,
        ' command and where registration.
        Me.QuerySource = "DescontoContrato"
    End Sub

    ''' <summary>
    ''' Only delegates to the base. The AddNew overload that takes a DescontoContratoInfo calls
    ''' MyBase.AddNew directly, so overriding this parameterless method in a subclass does not
    ''' change what that overload does.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Passes no parameters, so Nothing is handed to LoadFromSql. Unlike the other statements
    ''' here, the table name is not bracketed.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
        ' No WHERE clause is written, so every row of the table is loaded. The Boolean from
        ' LoadFromSql is passed straight back to the caller.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters)
    End Function

    ''' <summary>
    ''' Loads the row whose key equals Cod_DescCon. The key value is passed as a parameter and
    ''' is never placed in the SQL text.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(Cod_DescCon As String) As Boolean


        ' A fresh dictionary on each call, so no value from an earlier load can be bound to this
        ' statement.
        Dim parameters As ListDictionary = New ListDictionary()
        Dim where As String = ""

        ' The key is bound through Parameters.Cod_DescCon, which is declared as VarChar of
        ' length 5.
        parameters.Add(_DescontoContrato.Parameters.Cod_DescCon, Cod_DescCon)


        ' The text built from the dictionary goes first in sqlParams, and the same dictionary is
        ' later handed to LoadFromSql. The declared parameters and the bound values therefore come
        ' from one source.
        Dim sqlParams As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' The where variable is still empty at this point, so this text ends in "WHERE " with
        ' nothing after it. The key condition is appended only in the return below, after
        ' GetWherePrimaryKey has been read. The statement is therefore the
        ' CriaDeclaracaoParametros text, then the SELECT, then the condition.
        sqlParams = sqlParams & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where


        where = MyBase.GetWherePrimaryKey()
        ' The dictionary holds one entry, Cod_DescCon. If GetPrimaryKeyFields returned more key
        ' columns, each would need its own entry here so that the condition from
        ' GetWherePrimaryKey has values to bind.
        Return MyBase.LoadFromSql(sqlParams & where, parameters)
    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It is Nothing until the first call and is never replaced
    ''' after that.
    ''' </summary>
    Private ou As DescontoContratoColumnNames
    ''' <summary>
    ''' Created on first call and then reused, so every call on one entity returns the same
    ''' instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As DescontoContratoColumnNames
        If ou Is Nothing Then
            ou = New DescontoContratoColumnNames()
        End If
        Return ou
    End Function
    ''' <summary>
    ''' Each typed property passes its Field slot and the column name to GetField. The name
    ''' string has to match the ColumnNames constant for that column.
    ''' </summary>
    Public Overridable Property Cod_DescCon As String
        Get
            ' GetString is the typed read. For text that maps a null column to String.Empty, use
            ' s_Cod_DescCon, which goes through GetStringAsString instead.
            Return MyBase.GetString(MyBase.GetField(Me.fields.Cod_DescCon, "Cod_DescCon"))
        End Get
        Set(Value As String)
            ' Cod_DescCon is the only name in GetPrimaryKeyFields, so the value written here is
            ' the column that the key load and the delete condition are built on.
            MyBase.SetString(MyBase.GetField(Me.fields.Cod_DescCon, "Cod_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Declared VarChar of length 50 in Parameters, which bounds what inserts, updates and where
    ''' conditions can send for this column.
    ''' </summary>
    Public Overridable Property Descr_DescCon As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descr_DescCon, "Descr_DescCon"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descr_DescCon, "Descr_DescCon"), Value)
        End Set
    End Property

    Public Overridable Property AtInat_DescCon As Byte
        Get
            ' Read as Byte to match the TinyInt parameter in Parameters. Both cover 0 through 255.
            Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_DescCon, "AtInat_DescCon"))
        End Get
        Set(Value As Byte)
            ' Because the setter takes a Byte, a caller holding a wider number must convert it
            ' first. A value outside 0 through 255 overflows in that conversion before anything
            ' reaches the row.
            MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_DescCon, "AtInat_DescCon"), Value)
        End Set
    End Property

    Public Overridable Property Taxa_DescCon As Double
        Get
            ' Read as Double to match the adDouble declaration in Parameters.Taxa_DescCon.
            ' Valor_DescCon uses the same pairing.
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Taxa_DescCon, "Taxa_DescCon"))
        End Get
        Set(Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Taxa_DescCon, "Taxa_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Kept as a string and declared VarChar of length 5, so no date or number conversion is
    ''' applied to this column anywhere in this class.
    ''' </summary>
    Public Overridable Property Venc_DescCon As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Venc_DescCon, "Venc_DescCon"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Venc_DescCon, "Venc_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column declared VarChar of length 10 in Parameters. s_ItemProc_DescCon is the
    ''' accessor that maps null to String.Empty.
    ''' </summary>
    Public Overridable Property ItemProc_DescCon As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ItemProc_DescCon, "ItemProc_DescCon"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ItemProc_DescCon, "ItemProc_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' VB Integer is 32-bit, which is the same range as the SQL Int declared for this column in
    ''' Parameters.
    ''' </summary>
    Public Overridable Property Forn_DescCon As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.Forn_DescCon, "Forn_DescCon"))
        End Get
        Set(Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.Forn_DescCon, "Forn_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column declared VarChar of length 30 in Parameters. This property does no length
    ''' check of its own.
    ''' </summary>
    Public Overridable Property Cap_DescCon As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Cap_DescCon, "Cap_DescCon"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Cap_DescCon, "Cap_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime is a value type, so this property cannot report null by itself. AddNew and
    ''' GetInfoData test IsColumnNull before writing or reading it.
    ''' </summary>
    Public Overridable Property DataCad_DescCon As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_DescCon, "DataCad_DescCon"))
        End Get
        Set(Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_DescCon, "DataCad_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column declared VarChar of length 8 in Parameters.
    ''' </summary>
    Public Overridable Property UsrCad_DescCon As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_DescCon, "UsrCad_DescCon"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_DescCon, "UsrCad_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column with a TinyInt parameter, like AtInat_DescCon and TipoPgto_DescCon. AddNew and
    ''' GetInfoData copy all three without a null check.
    ''' </summary>
    Public Overridable Property Tipo_DescCon As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Tipo_DescCon, "Tipo_DescCon"))
        End Get
        Set(Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Tipo_DescCon, "Tipo_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column declared VarChar of length 5, the same width as the key.
    ''' </summary>
    Public Overridable Property CodigoCmf_DescCon As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CodigoCmf_DescCon, "CodigoCmf_DescCon"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CodigoCmf_DescCon, "CodigoCmf_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column declared VarChar of length 150 in Parameters.
    ''' </summary>
    Public Overridable Property ChqNominal_DescCon As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ChqNominal_DescCon, "ChqNominal_DescCon"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ChqNominal_DescCon, "ChqNominal_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column with the same adDouble parameter form as Taxa_DescCon. AddNew and GetInfoData
    ''' copy this one without a null check but check Taxa_DescCon first.
    ''' </summary>
    Public Overridable Property Valor_DescCon As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_DescCon, "Valor_DescCon"))
        End Get
        Set(Value As Double)
            MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_DescCon, "Valor_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column with a TinyInt parameter, read and written the same way as Tipo_DescCon.
    ''' </summary>
    Public Overridable Property TipoPgto_DescCon As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoPgto_DescCon, "TipoPgto_DescCon"))
        End Get
        Set(Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.TipoPgto_DescCon, "TipoPgto_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column with an Int parameter. AddNew and GetInfoData check it for null before
    ''' copying, as they do Forn_DescCon.
    ''' </summary>
    Public Overridable Property NumImp_DescCon As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumImp_DescCon, "NumImp_DescCon"))
        End Get
        Set(Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumImp_DescCon, "NumImp_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean paired with a Bit parameter. As a value type it cannot carry null through this
    ''' property, and AddNew and GetInfoData copy it without a null check.
    ''' </summary>
    Public Overridable Property FornProcPrincipal_DescCon As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.FornProcPrincipal_DescCon, "FornProcPrincipal_DescCon"))
        End Get
        Set(Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.FornProcPrincipal_DescCon, "FornProcPrincipal_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column declared VarChar of length 500 in Parameters. Only HistLancPago_descCon is
    ''' declared as wide.
    ''' </summary>
    Public Overridable Property HistLanc_DescCon As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.HistLanc_DescCon, "HistLanc_DescCon"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.HistLanc_DescCon, "HistLanc_DescCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The lower-case "d" in HistLancPago_descCon is repeated in ColumnNames, Parameters and
    ''' every helper. Any change to it has to be made in all of them at once.
    ''' </summary>
    Public Overridable Property HistLancPago_descCon As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.HistLancPago_descCon, "HistLancPago_descCon"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.HistLancPago_descCon, "HistLancPago_descCon"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean with a Bit parameter. AddNew and GetInfoData copy it without a null check, the same
    ''' as FornProcPrincipal_DescCon.
    ''' </summary>
    Public Overridable Property GeraTributoSobreRetencao_DescCon As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(Me.fields.GeraTributoSobreRetencao_DescCon, "GeraTributoSobreRetencao_DescCon"))
        End Get
        Set(Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(Me.fields.GeraTributoSobreRetencao_DescCon, "GeraTributoSobreRetencao_DescCon"), Value)
        End Set
    End Property



    ''' <summary>
    ''' Each s_ property maps between the column and a string. Null reads as String.Empty.
    ''' String.Empty, and Nothing as well because VB string equality treats Nothing as empty,
    ''' writes null. A string column therefore cannot be set to the empty string through these
    ''' accessors. Use the typed property for that.
    ''' </summary>
    Public Overridable Property s_Cod_DescCon As String
        Get
            ' The null test uses the ColumnNames constant, while the read below passes a literal
            ' to GetField. Both strings must name the same column, or the test and the value would
            ' come from different columns.
            If Me.IsColumnNull(ColumnNames.Cod_DescCon) Then
                Return String.Empty
            Else
                ' Reached only for a non-null column, so GetStringAsString never has to handle the
                ' null case.
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Cod_DescCon, "Cod_DescCon"))
            End If
        End Get
        Set
            ' VB's "=" on strings treats Nothing and "" as equal, so this test is true for
            ' both and each one stores null.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Cod_DescCon)
            Else
                ' The write goes through Me.Cod_DescCon, an Overridable property, so a subclass
                ' override of the typed setter also applies to writes made through this accessor.
                Me.Cod_DescCon = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Descr_DescCon As String
        Get
            ' A null column and a value that GetStringAsString renders as empty both come back as
            ' empty text here. IsColumnNull is the way to tell them apart.
            If Me.IsColumnNull(ColumnNames.Descr_DescCon) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descr_DescCon, "Descr_DescCon"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Descr_DescCon)
            Else
                Me.Descr_DescCon = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_AtInat_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.AtInat_DescCon) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_DescCon, "AtInat_DescCon"))
            End If
        End Get
        Set
            ' The text "0" is not equal to String.Empty, so it goes to SetByteAsString and the
            ' typed setter. Only "" or Nothing make AtInat_DescCon null.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.AtInat_DescCon)
            Else
                ' If SetByteAsString throws on text it cannot convert, the typed setter is never
                ' called and the column keeps its previous value.
                Me.AtInat_DescCon = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Taxa_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.Taxa_DescCon) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Taxa_DescCon, "Taxa_DescCon"))
            End If
        End Get
        Set
            ' For example, "" or Nothing stores null. A single space is not equal to String.Empty,
            ' so it is handed to SetDoubleAsString, which must then convert it.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Taxa_DescCon)
            Else
                ' The Double from SetDoubleAsString is written through the Overridable
                ' Taxa_DescCon setter, so a subclass override of that setter also sees this write.
                Me.Taxa_DescCon = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Venc_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.Venc_DescCon) Then
                Return String.Empty
            Else
                ' Venc_DescCon is a string column, so the text comes back through
                ' GetStringAsString without any numeric or date conversion in this class.
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Venc_DescCon, "Venc_DescCon"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Venc_DescCon)
            Else
                Me.Venc_DescCon = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ItemProc_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.ItemProc_DescCon) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ItemProc_DescCon, "ItemProc_DescCon"))
            End If
        End Get
        Set
            ' As with the other string columns, setting "" here stores null rather than an empty
            ' string. To store an empty string, use the typed ItemProc_DescCon property.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ItemProc_DescCon)
            Else
                Me.ItemProc_DescCon = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Forn_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.Forn_DescCon) Then
                Return String.Empty
            Else
                ' The Integer is read as text through GetIntegerAsString, and only when the column
                ' holds a value.
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Forn_DescCon, "Forn_DescCon"))
            End If
        End Get
        Set
            ' For example, "0" goes to SetIntegerAsString and then the typed setter, while "" goes
            ' to SetColumnNull. The two are therefore stored differently.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Forn_DescCon)
            Else
                Me.Forn_DescCon = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Cap_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.Cap_DescCon) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Cap_DescCon, "Cap_DescCon"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Cap_DescCon)
            Else
                Me.Cap_DescCon = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataCad_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.DataCad_DescCon) Then
                Return String.Empty
            Else
                ' Feeding this text back into s_DataCad_DescCon works only if SetDateTimeAsString
                ' accepts the format that GetDateTimeAsString produces. Both conversions live in
                ' the base class.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_DescCon, "DataCad_DescCon"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_DescCon)
            Else
                ' The converted DateTime is written through the typed DataCad_DescCon setter. If
                ' SetDateTimeAsString throws, the column is left as it was.
                Me.DataCad_DescCon = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_DescCon) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_DescCon, "UsrCad_DescCon"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_DescCon)
            Else
                Me.UsrCad_DescCon = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.Tipo_DescCon) Then
                Return String.Empty
            Else
                ' Text from GetByteAsString, the same conversion pair used by s_AtInat_DescCon and
                ' s_TipoPgto_DescCon.
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Tipo_DescCon, "Tipo_DescCon"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Tipo_DescCon)
            Else
                Me.Tipo_DescCon = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodigoCmf_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.CodigoCmf_DescCon) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodigoCmf_DescCon, "CodigoCmf_DescCon"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.CodigoCmf_DescCon)
            Else
                Me.CodigoCmf_DescCon = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ChqNominal_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.ChqNominal_DescCon) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ChqNominal_DescCon, "ChqNominal_DescCon"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.ChqNominal_DescCon)
            Else
                Me.ChqNominal_DescCon = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Valor_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.Valor_DescCon) Then
                Return String.Empty
            Else
                ' Uses the same GetDoubleAsString conversion as s_Taxa_DescCon, so both Double
                ' columns are rendered as text the same way.
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_DescCon, "Valor_DescCon"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Valor_DescCon)
            Else
                Me.Valor_DescCon = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_TipoPgto_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoPgto_DescCon) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoPgto_DescCon, "TipoPgto_DescCon"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoPgto_DescCon)
            Else
                Me.TipoPgto_DescCon = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumImp_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.NumImp_DescCon) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumImp_DescCon, "NumImp_DescCon"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumImp_DescCon)
            Else
                Me.NumImp_DescCon = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_FornProcPrincipal_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.FornProcPrincipal_DescCon) Then
                Return String.Empty
            Else
                ' Only used when the column is not null, so a null flag reads as String.Empty
                ' rather than as the text of a false value.
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.FornProcPrincipal_DescCon, "FornProcPrincipal_DescCon"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.FornProcPrincipal_DescCon)
            Else
                ' SetBooleanAsString decides which strings become True or False. This setter only
                ' separates the empty case from the rest.
                Me.FornProcPrincipal_DescCon = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_HistLanc_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.HistLanc_DescCon) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.HistLanc_DescCon, "HistLanc_DescCon"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.HistLanc_DescCon)
            Else
                Me.HistLanc_DescCon = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_HistLancPago_descCon As String
        Get
            If Me.IsColumnNull(ColumnNames.HistLancPago_descCon) Then
                Return String.Empty
            Else
                ' Reads the column spelled with the lower-case d, matching the ColumnNames
                ' constant used in the null test above.
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.HistLancPago_descCon, "HistLancPago_descCon"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.HistLancPago_descCon)
            Else
                Me.HistLancPago_descCon = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_GeraTributoSobreRetencao_DescCon As String
        Get
            If Me.IsColumnNull(ColumnNames.GeraTributoSobreRetencao_DescCon) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.GeraTributoSobreRetencao_DescCon, "GeraTributoSobreRetencao_DescCon"))
            End If
        End Get
        Set
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.GeraTributoSobreRetencao_DescCon)
            Else
                ' Written through the typed Boolean setter after SetBooleanAsString converts the
                ' text, the same path as s_FornProcPrincipal_DescCon.
                Me.GeraTributoSobreRetencao_DescCon = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Created once per entity on first read. Conditions cached through it last as long as the
    ''' entity, until WhereClauseReset clears them.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Every read returns the same WhereClause, so conditions added from different call sites
    ''' accumulate in one query until WhereClauseReset runs.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                ' Passing Me lets the clause register parameters on this entity's Query, tagged
                ' with this entity's QuerySource.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Created once per entity on first read. Its cached aggregates last until
    ''' AggregateClauseReset clears them.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Every read returns the same AggregateClause, so aggregates requested from different call
    ''' sites accumulate until AggregateClauseReset runs.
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
    ''' Builds a positional INSERT for QuerySource from the parameters appended by
    ''' CreateParameters. The column list comes from the parameter names, so no column name is
    ''' written by hand here.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new command per call, so parameters appended by an earlier insert are never carried
        ' over.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strKeys As StringBuilder = New StringBuilder
        Dim strValues As StringBuilder = New StringBuilder

        ' adCmdText tells ADO to send CommandText as a SQL statement rather than as a table or
        ' procedure name.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Parameters are appended before the loop below, because the loop builds the column list
        ' by reading cmd.Parameters.
        CreateParameters(cmd)

        ' The column name comes from the parameter name with "@" removed, so "@Taxa_DescCon"
        ' becomes "[Taxa_DescCon]". A parameter whose name, after this strip, is not a column
        ' of the table produces an INSERT against a column that does not exist.
        For Each param As Parameter In cmd.Parameters
            strKeys.Append("[")
            strKeys.Append(param.Name.Replace("@", ""))
            strKeys.Append("],")
            strValues.Append("?,")
        Next

        ' Both lists are cut one character short to drop the trailing comma. With the twenty
        ' parameters from CreateParameters this gives twenty bracketed column names and twenty
        ' "?" placeholders. ADO binds "?" by position, so the value order is the order in
        ' which the parameters were appended. A command with no parameters would make Length -
        ' 1 negative and ToString would throw. CreateParameters always appends twenty, so that
        ' path is not reached here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, strKeys.ToString(0, strKeys.Length - 1), strValues.ToString(0, strValues.Length - 1))
        ' No parameter values are assigned in this method. The command carries only the declared
        ' parameters.
        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter list as the insert, and leaves the statement text to
    ''' GetSQLUpdate, built from that list.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' Built fresh, like the insert command, so each update starts from an empty parameter
        ' collection.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' All twenty parameters are appended, the key included, so GetSQLUpdate has every column
        ' to work with.
        CreateParameters(cmd)

        ' GetSQLUpdate receives the same collection the command carries, so the statement text and
        ' the bound parameters cannot drift apart.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' The delete command carries only the key parameter. The CriaDeclaracaoParametros text
    ''' comes first and the DELETE is appended to it. The condition from GetWherePrimaryKey must
    ''' refer to the same parameter, which is why only Cod_DescCon is appended here.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim where As New Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        ' Parameters.Cod_DescCon creates a new parameter object on each read, so this command owns
        ' its own instance.
        cmd.Parameters.Append(Parameters.Cod_DescCon)
        ' The declaration text is generated after the key parameter is appended. Building it first
        ' would give text for an empty collection.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The condition comes from GetWherePrimaryKey, the same source LoadByPrimaryKey uses, so
        ' both statements select rows by the same rule.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd
    End Function

    ''' <summary>
    ''' The INSERT takes its column list and its placeholders from this list in one pass, so
    ''' reordering it keeps the two in step. Removing an entry drops that column from inserts
    ''' and from the parameter set passed to GetSQLUpdate. Every name appended here has to match
    ''' a column of QuerySource once "@" is stripped.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' Appended first, so the key is the first bracketed column and binds to the first "?" of
        ' the INSERT.
        cmd.Parameters.Append(_DescontoContrato.Parameters.Cod_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.Descr_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.AtInat_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.Taxa_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.Venc_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.ItemProc_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.Forn_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.Cap_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.DataCad_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.UsrCad_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.Tipo_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.CodigoCmf_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.ChqNominal_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.Valor_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.TipoPgto_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.NumImp_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.FornProcPrincipal_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.HistLanc_DescCon)
        cmd.Parameters.Append(_DescontoContrato.Parameters.HistLancPago_descCon)
        ' Last of twenty entries, one for each ColumnNames constant. A column added to ColumnNames
        ' but not here is left out of both inserts and updates.
        cmd.Parameters.Append(_DescontoContrato.Parameters.GeraTributoSobreRetencao_DescCon)

    End Sub

    ''' <summary>
    ''' The key is the single column Cod_DescCon. The load and delete commands append only the
    ''' Cod_DescCon parameter, so a key with more columns would need those commands changed as
    ''' well.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The name is a literal rather than ColumnNames.Cod_DescCon, so renaming the key column
        ' means changing both.
        Dim list As String() = {"Cod_DescCon"}
        Return list
    End Function

    ''' <summary>
    ''' Positions the cursor by walking from the start rather than jumping. The walk counts from
    ''' the position Rewind sets. For example, Index 3 on ten rows makes three MoveNext calls
    ''' and lands on row 3 counting from 0. Zero and any negative Index stop right after Rewind.
    ''' An Index equal to or above RowCount makes RowCount - 1 calls, reaching the same row as
    ''' Index = RowCount - 1. Cost grows with Index, because every call starts again from
    ''' Rewind.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With no rows, RowCount is 0, so any Index of 0 or more lands here. The loop then runs
        ' from 0 to -2 and makes no MoveNext call, leaving only the Rewind.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For I As Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' A negative Index is handled the same as zero, and no error is raised.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' The bound Index - 1 gives exactly Index moves. Index 1 makes one move and stops on
            ' row 1.
            For I As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Nothing until Joins is first read, so no join list is handed to Query before that.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' The proxy is created and handed to Query.SetJoins on the first read only. Every join
    ''' added later goes into the same list Query already holds. Assigning a new list to _joins
    ''' elsewhere would leave Query with the old one.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins sits inside the creation branch, so it runs once per entity and Query
                ' keeps this exact object.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Single validation point for AddNew, Insert and Alter. Any new required-field check added
    ''' in ValidaDadosNotNull applies to all three.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDescontoContratoInfo As DescontoContratoInfo)
        Try
            ValidaDadosNotNull(objDescontoContratoInfo)
        Catch ex As Exception
            ' Throw with no argument rethrows the caught exception with its stack trace intact, so
            ' this Try adds no handling of its own.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Cod_DescCon As String)
    End Sub

    ''' <summary>
    ''' Only Cod_DescCon is required. Nothing fails, and an empty string passes this check.
    ''' Invalid field names are collected with a trailing comma, for example "Cod_DescCon,", and
    ''' passed as the second argument of the exception. The first argument is empty.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDescontoContratoInfo As DescontoContratoInfo)
        ' Collecting names before throwing lets one exception report every missing field if more
        ' checks are added here.
        Dim camposInvalidos As String = ""
        Try
            ' A Nothing info object fails here with a NullReferenceException before any field is
            ' checked.
            If objDescontoContratoInfo.Cod_DescCon Is Nothing Then
                camposInvalidos &= "Cod_DescCon,"
            End If
            ' The exception is thrown only when at least one field name was collected, so a
            ' valid object returns without any side effect.
            If camposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", camposInvalidos)
            End If
        Catch ex As Exception
            ' The ExceptionValoresInvalidos thrown above is also caught here and rethrown
            ' unchanged, so the caller receives it exactly as it was thrown.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an info object without a key never adds or changes a row. When
    ''' rows are loaded, a row with the same key is searched for. If one is found, its fields
    ''' are overwritten in place. Otherwise a new row is added. With no rows loaded a new row is
    ''' always added, so calling this twice with the same key on an empty entity gives two local
    ''' rows.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDescontoContratoInfo As DescontoContratoInfo)
        Try
            ' Runs before any cursor move or row creation, so a rejected info object leaves the
            ' recordset position and contents as they were.
            ValidaDados(objDescontoContratoInfo)
            ' FindByPrimaryKey is only attempted when rows exist. With none loaded there is
            ' nothing to match.
            If MyBase.RowCount <> 0 Then
                ' Unlike Delete, this search is not wrapped in ArmazenarPosicaoEFiltro and
                ' RestaurarPosicaoFiltro, so the caller's cursor position is not restored
                ' afterwards.
                MyBase.FindByPrimaryKey(objDescontoContratoInfo)
                ' EOF after FindByPrimaryKey means no loaded row has this key. When the row is
                ' found, the cursor stays on it and the assignments below change that existing
                ' row.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Only reached when rows exist and none of them has this key. The assignments
                    ' below then fill this new row.
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            ' Cod_DescCon is copied without a null check because ValidaDados has already
            ' rejected an info object whose key is Nothing.
            Me.Cod_DescCon = objDescontoContratoInfo.Cod_DescCon
            ' A null column on the source is written as null here instead of copying the
            ' getter's value. This keeps a null from turning into an empty string or zero on
            ' the entity.
            If objDescontoContratoInfo.IsColumnNull(objDescontoContratoInfo.ColumnNames().Descr_DescCon) Then
                ' The column name comes from the info object's ColumnNames(), but the null is set
                ' on this entity. The two classes must therefore spell each column the same way.
                MyBase.SetColumnNull(objDescontoContratoInfo.ColumnNames().Descr_DescCon)
            Else
                Me.Descr_DescCon = objDescontoContratoInfo.Descr_DescCon
            End If
            ' This column has no null check, so whatever the info getter returns for it is
            ' stored, even when the source column was null. The same holds for Tipo_DescCon,
            ' Valor_DescCon, TipoPgto_DescCon, FornProcPrincipal_DescCon and
            ' GeraTributoSobreRetencao_DescCon.
            Me.AtInat_DescCon = objDescontoContratoInfo.AtInat_DescCon
            If objDescontoContratoInfo.IsColumnNull(objDescontoContratoInfo.ColumnNames().Taxa_DescCon) Then
                MyBase.SetColumnNull(objDescontoContratoInfo.ColumnNames().Taxa_DescCon)
            Else
                ' Taxa_DescCon is copied only when the source holds a value. Valor_DescCon,
                ' further down, is copied without that check.
                Me.Taxa_DescCon = objDescontoContratoInfo.Taxa_DescCon
            End If
            If objDescontoContratoInfo.IsColumnNull(objDescontoContratoInfo.ColumnNames().Venc_DescCon) Then
                MyBase.SetColumnNull(objDescontoContratoInfo.ColumnNames().Venc_DescCon)
            Else
                Me.Venc_DescCon = objDescontoContratoInfo.Venc_DescCon
            End If
            If objDescontoContratoInfo.IsColumnNull(objDescontoContratoInfo.ColumnNames().ItemProc_DescCon) Then
                MyBase.SetColumnNull(objDescontoContratoInfo.ColumnNames().ItemProc_DescCon)
            Else
                Me.ItemProc_DescCon = objDescontoContratoInfo.ItemProc_DescCon
            End If
            If objDescontoContratoInfo.IsColumnNull(objDescontoContratoInfo.ColumnNames().Forn_DescCon) Then
                MyBase.SetColumnNull(objDescontoContratoInfo.ColumnNames().Forn_DescCon)
            Else
                Me.Forn_DescCon = objDescontoContratoInfo.Forn_DescCon
            End If
            If objDescontoContratoInfo.IsColumnNull(objDescontoContratoInfo.ColumnNames().Cap_DescCon) Then
                MyBase.SetColumnNull(objDescontoContratoInfo.ColumnNames().Cap_DescCon)
            Else
                Me.Cap_DescCon = objDescontoContratoInfo.Cap_DescCon
            End If
            If objDescontoContratoInfo.IsColumnNull(objDescontoContratoInfo.ColumnNames().DataCad_DescCon) Then
                MyBase.SetColumnNull(objDescontoContratoInfo.ColumnNames().DataCad_DescCon)
            Else
                ' A null source date stays null here instead of taking whatever DateTime the info
                ' getter returns for a null column.
                Me.DataCad_DescCon = objDescontoContratoInfo.DataCad_DescCon
            End If
            If objDescontoContratoInfo.IsColumnNull(objDescontoContratoInfo.ColumnNames().UsrCad_DescCon) Then
                MyBase.SetColumnNull(objDescontoContratoInfo.ColumnNames().UsrCad_DescCon)
            Else
                Me.UsrCad_DescCon = objDescontoContratoInfo.UsrCad_DescCon
            End If
            Me.Tipo_DescCon = objDescontoContratoInfo.Tipo_DescCon
            If objDescontoContratoInfo.IsColumnNull(objDescontoContratoInfo.ColumnNames().CodigoCmf_DescCon) Then
                MyBase.SetColumnNull(objDescontoContratoInfo.ColumnNames().CodigoCmf_DescCon)
            Else
                Me.CodigoCmf_DescCon = objDescontoContratoInfo.CodigoCmf_DescCon
            End If
            If objDescontoContratoInfo.IsColumnNull(objDescontoContratoInfo.ColumnNames().ChqNominal_DescCon) Then
                MyBase.SetColumnNull(objDescontoContratoInfo.ColumnNames().ChqNominal_DescCon)
            Else
                Me.ChqNominal_DescCon = objDescontoContratoInfo.ChqNominal_DescCon
            End If
            Me.Valor_DescCon = objDescontoContratoInfo.Valor_DescCon
            Me.TipoPgto_DescCon = objDescontoContratoInfo.TipoPgto_DescCon
            If objDescontoContratoInfo.IsColumnNull(objDescontoContratoInfo.ColumnNames().NumImp_DescCon) Then
                MyBase.SetColumnNull(objDescontoContratoInfo.ColumnNames().NumImp_DescCon)
            Else
                Me.NumImp_DescCon = objDescontoContratoInfo.NumImp_DescCon
            End If
            Me.FornProcPrincipal_DescCon = objDescontoContratoInfo.FornProcPrincipal_DescCon
            If objDescontoContratoInfo.IsColumnNull(objDescontoContratoInfo.ColumnNames().HistLanc_DescCon) Then
                MyBase.SetColumnNull(objDescontoContratoInfo.ColumnNames().HistLanc_DescCon)
            Else
                Me.HistLanc_DescCon = objDescontoContratoInfo.HistLanc_DescCon
            End If
            If objDescontoContratoInfo.IsColumnNull(objDescontoContratoInfo.ColumnNames().HistLancPago_descCon) Then
                MyBase.SetColumnNull(objDescontoContratoInfo.ColumnNames().HistLancPago_descCon)
            Else
                Me.HistLancPago_descCon = objDescontoContratoInfo.HistLancPago_descCon
            End If
            Me.GeraTributoSobreRetencao_DescCon = objDescontoContratoInfo.GeraTributoSobreRetencao_DescCon
        Catch ex As Exception
            ' A failure partway through leaves on the row the fields already assigned. Nothing in
            ' this method undoes them before rethrowing.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before MyBase.Insert, so an info object without a key never reaches the
    ''' insert.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objDescontoContratoInfo As DescontoContratoInfo)
        Try
            ValidaDados(objDescontoContratoInfo)
            ' The info object is passed as it is. This overload only puts the validation step in
            ' front of MyBase.Insert.
            MyBase.Insert(objDescontoContratoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before MyBase.Alter, for the same reason as in Insert.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objDescontoContratoInfo As DescontoContratoInfo)
        Try
            ValidaDados(objDescontoContratoInfo)
            ' The info object goes unchanged to MyBase.Alter after the same validation that Insert
            ' and AddNew apply.
            MyBase.Alter(objDescontoContratoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an info object holding only the key and delegates, so both Delete overloads
    ''' follow the same path through MyBase.Delete and the local removal.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Cod_DescCon As String)
        Try
            ValidaDELETE(Cod_DescCon)
            ' Every field other than the key keeps its constructor value, which is all the
            ' key-based delete path needs.
            Dim objInfo As New DescontoContratoInfo()
            objInfo.Cod_DescCon = Cod_DescCon
            ' Calls the overload below, so the base delete and the local row removal live in one
            ' place.
            Delete(objInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' MyBase.Delete runs before the local row is touched. If it throws, the loaded rows are
    ''' left unchanged and the exception reaches the caller.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objDescontoContratoInfo As DescontoContratoInfo)
        Dim objDescontoContrato As New DescontoContrato()
        Try
            ValidaDELETE(objDescontoContratoInfo.Cod_DescCon)
            ' The caller's object goes to the base delete as it is. The key-only copy below is
            ' used only for the local search.
            MyBase.Delete(objDescontoContratoInfo)
            ' With no rows loaded there is no local copy to remove, so the search and the
            ' cursor handling are skipped.
            If MyBase.RowCount <> 0 Then
                ' This call and RestaurarPosicaoFiltro bracket the cursor move made by
                ' FindByPrimaryKey. Any new cursor work for this delete belongs between the
                ' two, or it runs against the caller's position and filter.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a new info object holding only the key, so the other fields
                ' of the caller's object have no effect on which row is found.
                Dim objInfo As New DescontoContratoInfo()
                objInfo.Cod_DescCon = objDescontoContratoInfo.Cod_DescCon
                MyBase.FindByPrimaryKey(objInfo)
                ' EOF after the search means the row was not among the loaded ones. The base
                ' delete has still run, and nothing local is removed.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' AffectEnum.adAffectCurrent limits the delete and AcceptChanges below to
                    ' the row just found, so other pending changes in the loaded set are left
                    ' as they are.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Reached only when the steps above complete. An exception thrown after
                ' ArmazenarPosicaoEFiltro goes straight to the Catch without reaching this call.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As DescontoContratoInfo
        ' A new info object per call, so changing it afterwards does not touch the entity's row.
        Dim objInfo As New DescontoContratoInfo()
        ' Fields are copied unless the cursor is at BOF or EOF, which in ADO means there is no
        ' current row. In that case an empty info object comes back with every field at its
        ' constructor default, and the caller gets no other sign that nothing was read.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            ' The key is copied without a null check, as in AddNew.
            objInfo.Cod_DescCon = Me.Cod_DescCon
            ' A column that is null in the current row is not copied, so the info object keeps
            ' whatever its constructor set for that field. Callers that need to tell null from
            ' a real value check IsColumnNull on the entity, not on the returned object.
            If Not MyBase.IsColumnNull(ColumnNames.Descr_DescCon) Then
                objInfo.Descr_DescCon = Me.Descr_DescCon
            End If
            ' AtInat_DescCon, Tipo_DescCon, Valor_DescCon, TipoPgto_DescCon,
            ' FornProcPrincipal_DescCon and GeraTributoSobreRetencao_DescCon are copied
            ' without a null check, unlike the other columns. They follow the same pattern in
            ' AddNew. Adding a null check to one of them here and not there makes the two
            ' copies disagree.
            objInfo.AtInat_DescCon = Me.AtInat_DescCon
            If Not MyBase.IsColumnNull(ColumnNames.Taxa_DescCon) Then
                ' Skipped on null, so the info object keeps its own constructor value for this
                ' Double. Only IsColumnNull on the entity shows the difference.
                objInfo.Taxa_DescCon = Me.Taxa_DescCon
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Venc_DescCon) Then
                ' Skipped on null, so the info object keeps its own value rather than the
                ' String.Empty that s_Venc_DescCon would return.
                objInfo.Venc_DescCon = Me.Venc_DescCon
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ItemProc_DescCon) Then
                objInfo.ItemProc_DescCon = Me.ItemProc_DescCon
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Forn_DescCon) Then
                objInfo.Forn_DescCon = Me.Forn_DescCon
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Cap_DescCon) Then
                objInfo.Cap_DescCon = Me.Cap_DescCon
            End If
            If Not MyBase.IsColumnNull(ColumnNames.DataCad_DescCon) Then
                ' A null DataCad_DescCon is skipped rather than read, so a DateTime value never
                ' has to stand in for null.
                objInfo.DataCad_DescCon = Me.DataCad_DescCon
            End If
            If Not MyBase.IsColumnNull(ColumnNames.UsrCad_DescCon) Then
                objInfo.UsrCad_DescCon = Me.UsrCad_DescCon
            End If
            objInfo.Tipo_DescCon = Me.Tipo_DescCon
            If Not MyBase.IsColumnNull(ColumnNames.CodigoCmf_DescCon) Then
                objInfo.CodigoCmf_DescCon = Me.CodigoCmf_DescCon
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ChqNominal_DescCon) Then
                objInfo.ChqNominal_DescCon = Me.ChqNominal_DescCon
            End If
            objInfo.Valor_DescCon = Me.Valor_DescCon
            objInfo.TipoPgto_DescCon = Me.TipoPgto_DescCon
            If Not MyBase.IsColumnNull(ColumnNames.NumImp_DescCon) Then
                objInfo.NumImp_DescCon = Me.NumImp_DescCon
            End If
            objInfo.FornProcPrincipal_DescCon = Me.FornProcPrincipal_DescCon
            If Not MyBase.IsColumnNull(ColumnNames.HistLanc_DescCon) Then
                objInfo.HistLanc_DescCon = Me.HistLanc_DescCon
            End If
            If Not MyBase.IsColumnNull(ColumnNames.HistLancPago_descCon) Then
                objInfo.HistLancPago_descCon = Me.HistLancPago_descCon
            End If
            objInfo.GeraTributoSobreRetencao_DescCon = Me.GeraTributoSobreRetencao_DescCon
        End If
        Return objInfo
    End Function

    ''' <summary>
    ''' Every property calls CriaADODBAParameter on each access. No parameter object is cached
    ''' in this class.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters


        ''' <summary>
        ''' Shared, so it can be read through the class name without an entity, as CreateParameters
        ''' and the tear-offs do.
        ''' </summary>
        Public Shared ReadOnly Property Cod_DescCon As UAUADODB.Parameter
            Get
                ' The key is declared VarChar with length 5. A key longer than that does not
                ' fit this declaration.
                Return UAUADODBUtil.CriaADODBAParameter("@Cod_DescCon", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Length 50 bounds what Descr_DescCon can carry through inserts, updates and where
        ''' conditions.
        ''' </summary>
        Public Shared ReadOnly Property Descr_DescCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descr_DescCon", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_DescCon As UAUADODB.Parameter
            Get
                ' Size 0 is passed for fixed-width types such as TinyInt, Int, DateTime and
                ' Bit.
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_DescCon", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Taxa_DescCon As UAUADODB.Parameter
            Get
                ' Unlike the other parameters, this one passes the ADO type
                ' DataTypeEnum.adDouble directly, with 18 and 6S (a Short) as extra arguments.
                ' Valor_DescCon is declared the same way.
                Return UAUADODBUtil.CriaADODBAParameter("@Taxa_DescCon", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        ''' <summary>
        ''' Length 5, the same width as the key and CodigoCmf_DescCon.
        ''' </summary>
        Public Shared ReadOnly Property Venc_DescCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Venc_DescCon", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Length 10 for ItemProc_DescCon. The typed String property has no length check of its
        ''' own, so this declaration is the bound.
        ''' </summary>
        Public Shared ReadOnly Property ItemProc_DescCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ItemProc_DescCon", SqlDbType.VarChar, 10)
            End Get
        End Property

        ''' <summary>
        ''' Int is fixed width, so size 0 is passed, as for the other fixed-width types.
        ''' </summary>
        Public Shared ReadOnly Property Forn_DescCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Forn_DescCon", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Length 30 for Cap_DescCon. The property setter does not check length, so this
        ''' declaration is the only bound in this class.
        ''' </summary>
        Public Shared ReadOnly Property Cap_DescCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Cap_DescCon", SqlDbType.VarChar, 30)
            End Get
        End Property

        ''' <summary>
        ''' DateTime with size 0. The typed property and this parameter both use DateTime, so no
        ''' text conversion happens on the typed path.
        ''' </summary>
        Public Shared ReadOnly Property DataCad_DescCon As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_DescCon", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_DescCon As UAUADODB.Parameter
            Get
                ' Length 8 for UsrCad_DescCon, the narrowest string parameter after the three of
                ' length 5.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_DescCon", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_DescCon As UAUADODB.Parameter
            Get
                ' TinyInt, matching the Byte property Tipo_DescCon.
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_DescCon", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodigoCmf_DescCon As UAUADODB.Parameter
            Get
                ' Length 5, like the key and Venc_DescCon.
                Return UAUADODBUtil.CriaADODBAParameter("@CodigoCmf_DescCon", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property ChqNominal_DescCon As UAUADODB.Parameter
            Get
                ' Length 150, the widest string parameter apart from the two declared at 500.
                Return UAUADODBUtil.CriaADODBAParameter("@ChqNominal_DescCon", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_DescCon As UAUADODB.Parameter
            Get
                ' Same adDouble form as Taxa_DescCon. The 18 and 6S arguments are passed to
                ' CriaADODBAParameter unchanged.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_DescCon", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property TipoPgto_DescCon As UAUADODB.Parameter
            Get
                ' TinyInt, matching the Byte property TipoPgto_DescCon.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoPgto_DescCon", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumImp_DescCon As UAUADODB.Parameter
            Get
                ' Int with size 0, matching the Integer property NumImp_DescCon.
                Return UAUADODBUtil.CriaADODBAParameter("@NumImp_DescCon", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property FornProcPrincipal_DescCon As UAUADODB.Parameter
            Get
                ' Bit with size 0, matching the Boolean property.
                Return UAUADODBUtil.CriaADODBAParameter("@FornProcPrincipal_DescCon", SqlDbType.Bit, 0)
            End Get
        End Property

        Public Shared ReadOnly Property HistLanc_DescCon As UAUADODB.Parameter
            Get
                ' Length 500, the same as HistLancPago_descCon.
                Return UAUADODBUtil.CriaADODBAParameter("@HistLanc_DescCon", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property HistLancPago_descCon As UAUADODB.Parameter
            Get
                ' The name keeps the lower-case d, so stripping "@" in GetInsertCommand and
                ' AddJoinCondition yields the column name exactly as ColumnNames spells it.
                Return UAUADODBUtil.CriaADODBAParameter("@HistLancPago_descCon", SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property GeraTributoSobreRetencao_DescCon As UAUADODB.Parameter
            Get
                ' Bit with size 0, the same declaration as FornProcPrincipal_DescCon.
                Return UAUADODBUtil.CriaADODBAParameter("@GeraTributoSobreRetencao_DescCon", SqlDbType.Bit, 0)
            End Get
        End Property

    End Class
    ''' <summary>
    ''' COM-visible mirror of ColumnNames. ColumnNames and the other nested classes are marked
    ''' ComVisible(False), so COM callers read column names here. Every name must stay identical
    ''' to the matching ColumnNames constant.
    ''' </summary>
    <ComClass()> _
    Public Class DescontoContratoColumnNames

        ''' <summary>
        ''' Returns a literal rather than the ColumnNames constant, so the two are kept in step by
        ''' hand.
        ''' </summary>
        Public ReadOnly Property Cod_DescCon() As String
            Get
                Return "Cod_DescCon"
            End Get
        End Property

        Public ReadOnly Property Descr_DescCon() As String
            Get
                Return "Descr_DescCon"
            End Get
        End Property

        Public ReadOnly Property AtInat_DescCon() As String
            Get
                Return "AtInat_DescCon"
            End Get
        End Property

        Public ReadOnly Property Taxa_DescCon() As String
            Get
                Return "Taxa_DescCon"
            End Get
        End Property

        Public ReadOnly Property Venc_DescCon() As String
            Get
                Return "Venc_DescCon"
            End Get
        End Property

        Public ReadOnly Property ItemProc_DescCon() As String
            Get
                Return "ItemProc_DescCon"
            End Get
        End Property

        Public ReadOnly Property Forn_DescCon() As String
            Get
                Return "Forn_DescCon"
            End Get
        End Property

        Public ReadOnly Property Cap_DescCon() As String
            Get
                Return "Cap_DescCon"
            End Get
        End Property

        Public ReadOnly Property DataCad_DescCon() As String
            Get
                Return "DataCad_DescCon"
            End Get
        End Property

        Public ReadOnly Property UsrCad_DescCon() As String
            Get
                Return "UsrCad_DescCon"
            End Get
        End Property

        Public ReadOnly Property Tipo_DescCon() As String
            Get
                Return "Tipo_DescCon"
            End Get
        End Property

        Public ReadOnly Property CodigoCmf_DescCon() As String
            Get
                Return "CodigoCmf_DescCon"
            End Get
        End Property

        Public ReadOnly Property ChqNominal_DescCon() As String
            Get
                Return "ChqNominal_DescCon"
            End Get
        End Property

        Public ReadOnly Property Valor_DescCon() As String
            Get
                Return "Valor_DescCon"
            End Get
        End Property

        Public ReadOnly Property TipoPgto_DescCon() As String
            Get
                Return "TipoPgto_DescCon"
            End Get
        End Property

        Public ReadOnly Property NumImp_DescCon() As String
            Get
                Return "NumImp_DescCon"
            End Get
        End Property

        Public ReadOnly Property FornProcPrincipal_DescCon() As String
            Get
                Return "FornProcPrincipal_DescCon"
            End Get
        End Property

        Public ReadOnly Property HistLanc_DescCon() As String
            Get
                Return "HistLanc_DescCon"
            End Get
        End Property

        ''' <summary>
        ''' Keeps the lower-case d, matching ColumnNames.HistLancPago_descCon.
        ''' </summary>
        Public ReadOnly Property HistLancPago_descCon() As String
            Get
                Return "HistLancPago_descCon"
            End Get
        End Property

        Public ReadOnly Property GeraTributoSobreRetencao_DescCon() As String
            Get
                ' Last of twenty properties, one per ColumnNames constant. A column added there
                ' needs a property here for COM callers to see it.
                Return "GeraTributoSobreRetencao_DescCon"
            End Get
        End Property

    End Class
    ''' <summary>
    ''' These constants are used by IsColumnNull, SetColumnNull and the where, aggregate and
    ''' join helpers. Renaming one changes the column every one of those helpers refers to.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames

        ''' <summary>
        ''' Const values are copied into each caller at compile time, so other assemblies that use
        ''' these names must be rebuilt to see a change.
        ''' </summary>
        Public Const Cod_DescCon As String = "Cod_DescCon"

        Public Const Descr_DescCon As String = "Descr_DescCon"

        Public Const AtInat_DescCon As String = "AtInat_DescCon"

        Public Const Taxa_DescCon As String = "Taxa_DescCon"

        Public Const Venc_DescCon As String = "Venc_DescCon"

        Public Const ItemProc_DescCon As String = "ItemProc_DescCon"

        Public Const Forn_DescCon As String = "Forn_DescCon"

        Public Const Cap_DescCon As String = "Cap_DescCon"

        Public Const DataCad_DescCon As String = "DataCad_DescCon"

        Public Const UsrCad_DescCon As String = "UsrCad_DescCon"

        Public Const Tipo_DescCon As String = "Tipo_DescCon"

        Public Const CodigoCmf_DescCon As String = "CodigoCmf_DescCon"

        Public Const ChqNominal_DescCon As String = "ChqNominal_DescCon"

        Public Const Valor_DescCon As String = "Valor_DescCon"

        Public Const TipoPgto_DescCon As String = "TipoPgto_DescCon"

        Public Const NumImp_DescCon As String = "NumImp_DescCon"

        Public Const FornProcPrincipal_DescCon As String = "FornProcPrincipal_DescCon"

        Public Const HistLanc_DescCon As String = "HistLanc_DescCon"

        ''' <summary>
        ''' Spelled with the lower-case d, like the property and parameter for the same column.
        ''' </summary>
        Public Const HistLancPago_descCon As String = "HistLancPago_descCon"

        Public Const GeraTributoSobreRetencao_DescCon As String = "GeraTributoSobreRetencao_DescCon"

    End Class

    ''' <summary>
    ''' Holds one Field slot per column. Each typed property passes its slot to GetField
    ''' together with the column name.
    ''' </summary>
    Private Class MyFields


        ''' <summary>
        ''' Auto-properties that start as Nothing. No member of _DescontoContrato assigns them.
        ''' </summary>
        Public Property Cod_DescCon() As Field

        Public Property Descr_DescCon() As Field

        Public Property AtInat_DescCon() As Field

        Public Property Taxa_DescCon() As Field

        Public Property Venc_DescCon() As Field

        Public Property ItemProc_DescCon() As Field

        Public Property Forn_DescCon() As Field

        Public Property Cap_DescCon() As Field

        Public Property DataCad_DescCon() As Field

        Public Property UsrCad_DescCon() As Field

        Public Property Tipo_DescCon() As Field

        Public Property CodigoCmf_DescCon() As Field

        Public Property ChqNominal_DescCon() As Field

        Public Property Valor_DescCon() As Field

        Public Property TipoPgto_DescCon() As Field

        Public Property NumImp_DescCon() As Field

        Public Property FornProcPrincipal_DescCon() As Field

        Public Property HistLanc_DescCon() As Field

        Public Property HistLancPago_descCon() As Field

        Public Property GeraTributoSobreRetencao_DescCon() As Field


    End Class
    ''' <summary>
    ''' One MyFields per entity, created with it, so no slot is shared between entities.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Turns per-column property reads into where parameters registered on one entity's Query. The
    ''' named properties cache one parameter per column, TearOff yields a fresh registered parameter
    ''' on every read, and WhereClauseReset empties the cache and flushes the query together.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Keeps the entity so that the tear-off properties can reach its Query and
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on the first read of TearOff and kept for the lifetime of the clause. It holds
        ''' no conditions, only a back reference to this clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' Every read of a TearOff property builds and registers a new parameter. Reading it
        ''' without using the result still adds a condition to the query.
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
        ''' Stays Nothing until the first read of Cod_DescCon and goes back to Nothing only in
        ''' WhereClauseReset.
        ''' </summary>
        Private _Cod_DescCon_W As WhereParameter = Nothing
        ''' <summary>
        ''' The first read registers a new condition through TearOff. Later reads return the
        ''' same object, so setting a value twice does not add a second condition for this
        ''' column. A second condition on the same column, for example both ends of a range,
        ''' needs a direct read of TearOff.
        ''' </summary>
        Public ReadOnly Property Cod_DescCon() As WhereParameter
            Get
                If _Cod_DescCon_W Is Nothing Then
                    _Cod_DescCon_W = TearOff.Cod_DescCon
                End If
                Return _Cod_DescCon_W
            End Get
        End Property


        Private _Descr_DescCon_W As WhereParameter = Nothing
        ''' <summary>
        ''' Same first-read caching as Cod_DescCon. For example, reading Where.Descr_DescCon three
        ''' times registers a single condition.
        ''' </summary>
        Public ReadOnly Property Descr_DescCon() As WhereParameter
            Get
                If _Descr_DescCon_W Is Nothing Then
                    _Descr_DescCon_W = TearOff.Descr_DescCon
                End If
                Return _Descr_DescCon_W
            End Get
        End Property


        Private _AtInat_DescCon_W As WhereParameter = Nothing
        Public ReadOnly Property AtInat_DescCon() As WhereParameter
            Get
                If _AtInat_DescCon_W Is Nothing Then
                    _AtInat_DescCon_W = TearOff.AtInat_DescCon
                End If
                Return _AtInat_DescCon_W
            End Get
        End Property


        Private _Taxa_DescCon_W As WhereParameter = Nothing
        ''' <summary>
        ''' The cached condition carries Parameters.Taxa_DescCon, the adDouble declaration.
        ''' </summary>
        Public ReadOnly Property Taxa_DescCon() As WhereParameter
            Get
                If _Taxa_DescCon_W Is Nothing Then
                    _Taxa_DescCon_W = TearOff.Taxa_DescCon
                End If
                Return _Taxa_DescCon_W
            End Get
        End Property


        Private _Venc_DescCon_W As WhereParameter = Nothing
        Public ReadOnly Property Venc_DescCon() As WhereParameter
            Get
                If _Venc_DescCon_W Is Nothing Then
                    _Venc_DescCon_W = TearOff.Venc_DescCon
                End If
                Return _Venc_DescCon_W
            End Get
        End Property


        Private _ItemProc_DescCon_W As WhereParameter = Nothing
        Public ReadOnly Property ItemProc_DescCon() As WhereParameter
            Get
                If _ItemProc_DescCon_W Is Nothing Then
                    _ItemProc_DescCon_W = TearOff.ItemProc_DescCon
                End If
                Return _ItemProc_DescCon_W
            End Get
        End Property


        Private _Forn_DescCon_W As WhereParameter = Nothing
        Public ReadOnly Property Forn_DescCon() As WhereParameter
            Get
                If _Forn_DescCon_W Is Nothing Then
                    _Forn_DescCon_W = TearOff.Forn_DescCon
                End If
                Return _Forn_DescCon_W
            End Get
        End Property


        Private _Cap_DescCon_W As WhereParameter = Nothing
        Public ReadOnly Property Cap_DescCon() As WhereParameter
            Get
                If _Cap_DescCon_W Is Nothing Then
                    _Cap_DescCon_W = TearOff.Cap_DescCon
                End If
                Return _Cap_DescCon_W
            End Get
        End Property


        Private _DataCad_DescCon_W As WhereParameter = Nothing
        ''' <summary>
        ''' Returns one cached condition. A date range with two bounds needs a second condition from
        ''' TearOff.DataCad_DescCon as well.
        ''' </summary>
        Public ReadOnly Property DataCad_DescCon() As WhereParameter
            Get
                If _DataCad_DescCon_W Is Nothing Then
                    _DataCad_DescCon_W = TearOff.DataCad_DescCon
                End If
                Return _DataCad_DescCon_W
            End Get
        End Property


        Private _UsrCad_DescCon_W As WhereParameter = Nothing
        Public ReadOnly Property UsrCad_DescCon() As WhereParameter
            Get
                If _UsrCad_DescCon_W Is Nothing Then
                    _UsrCad_DescCon_W = TearOff.UsrCad_DescCon
                End If
                Return _UsrCad_DescCon_W
            End Get
        End Property


        Private _Tipo_DescCon_W As WhereParameter = Nothing
        Public ReadOnly Property Tipo_DescCon() As WhereParameter
            Get
                If _Tipo_DescCon_W Is Nothing Then
                    _Tipo_DescCon_W = TearOff.Tipo_DescCon
                End If
                Return _Tipo_DescCon_W
            End Get
        End Property


        Private _CodigoCmf_DescCon_W As WhereParameter = Nothing
        Public ReadOnly Property CodigoCmf_DescCon() As WhereParameter
            Get
                If _CodigoCmf_DescCon_W Is Nothing Then
                    _CodigoCmf_DescCon_W = TearOff.CodigoCmf_DescCon
                End If
                Return _CodigoCmf_DescCon_W
            End Get
        End Property


        Private _ChqNominal_DescCon_W As WhereParameter = Nothing
        Public ReadOnly Property ChqNominal_DescCon() As WhereParameter
            Get
                If _ChqNominal_DescCon_W Is Nothing Then
                    _ChqNominal_DescCon_W = TearOff.ChqNominal_DescCon
                End If
                Return _ChqNominal_DescCon_W
            End Get
        End Property


        Private _Valor_DescCon_W As WhereParameter = Nothing
        ''' <summary>
        ''' The cached condition carries Parameters.Valor_DescCon, declared in the same adDouble
        ''' form as Taxa_DescCon.
        ''' </summary>
        Public ReadOnly Property Valor_DescCon() As WhereParameter
            Get
                If _Valor_DescCon_W Is Nothing Then
                    _Valor_DescCon_W = TearOff.Valor_DescCon
                End If
                Return _Valor_DescCon_W
            End Get
        End Property


        Private _TipoPgto_DescCon_W As WhereParameter = Nothing
        Public ReadOnly Property TipoPgto_DescCon() As WhereParameter
            Get
                If _TipoPgto_DescCon_W Is Nothing Then
                    _TipoPgto_DescCon_W = TearOff.TipoPgto_DescCon
                End If
                Return _TipoPgto_DescCon_W
            End Get
        End Property


        Private _NumImp_DescCon_W As WhereParameter = Nothing
        Public ReadOnly Property NumImp_DescCon() As WhereParameter
            Get
                If _NumImp_DescCon_W Is Nothing Then
                    _NumImp_DescCon_W = TearOff.NumImp_DescCon
                End If
                Return _NumImp_DescCon_W
            End Get
        End Property


        Private _FornProcPrincipal_DescCon_W As WhereParameter = Nothing
        Public ReadOnly Property FornProcPrincipal_DescCon() As WhereParameter
            Get
                If _FornProcPrincipal_DescCon_W Is Nothing Then
                    _FornProcPrincipal_DescCon_W = TearOff.FornProcPrincipal_DescCon
                End If
                Return _FornProcPrincipal_DescCon_W
            End Get
        End Property


        Private _HistLanc_DescCon_W As WhereParameter = Nothing
        Public ReadOnly Property HistLanc_DescCon() As WhereParameter
            Get
                If _HistLanc_DescCon_W Is Nothing Then
                    _HistLanc_DescCon_W = TearOff.HistLanc_DescCon
                End If
                Return _HistLanc_DescCon_W
            End Get
        End Property


        Private _HistLancPago_descCon_W As WhereParameter = Nothing
        ''' <summary>
        ''' Uses the lower-case d spelling shared by the field, the tear-off property and the
        ''' ColumnNames constant.
        ''' </summary>
        Public ReadOnly Property HistLancPago_descCon() As WhereParameter
            Get
                If _HistLancPago_descCon_W Is Nothing Then
                    _HistLancPago_descCon_W = TearOff.HistLancPago_descCon
                End If
                Return _HistLancPago_descCon_W
            End Get
        End Property


        Private _GeraTributoSobreRetencao_DescCon_W As WhereParameter = Nothing
        Public ReadOnly Property GeraTributoSobreRetencao_DescCon() As WhereParameter
            Get
                If _GeraTributoSobreRetencao_DescCon_W Is Nothing Then
                    _GeraTributoSobreRetencao_DescCon_W = TearOff.GeraTributoSobreRetencao_DescCon
                End If
                Return _GeraTributoSobreRetencao_DescCon_W
            End Get
        End Property

        ''' <summary>
        ''' The cached parameters and the parameters registered in Query are cleared together.
        ''' Clearing only the cache would leave old conditions in the query. Flushing only the
        ''' query would leave the named properties returning parameters that are no longer
        ''' registered.
        ''' </summary>
        Public Sub WhereClauseReset()


            ' One field per column, twenty in all. A column added to the named properties needs a
            ' line here too, or its cached condition survives the reset.
            _Cod_DescCon_W = Nothing

            _Descr_DescCon_W = Nothing

            _AtInat_DescCon_W = Nothing

            _Taxa_DescCon_W = Nothing

            _Venc_DescCon_W = Nothing

            _ItemProc_DescCon_W = Nothing

            _Forn_DescCon_W = Nothing

            _Cap_DescCon_W = Nothing

            _DataCad_DescCon_W = Nothing

            _UsrCad_DescCon_W = Nothing

            _Tipo_DescCon_W = Nothing

            _CodigoCmf_DescCon_W = Nothing

            _ChqNominal_DescCon_W = Nothing

            _Valor_DescCon_W = Nothing

            _TipoPgto_DescCon_W = Nothing

            _NumImp_DescCon_W = Nothing

            _FornProcPrincipal_DescCon_W = Nothing

            _HistLanc_DescCon_W = Nothing

            _HistLancPago_descCon_W = Nothing

            _GeraTributoSobreRetencao_DescCon_W = Nothing
            ' Query is reached through the entity this clause was built with, so the flush acts on
            ' that entity's query.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Set once by the constructor. The tear-off reads it as _clause._entity, which a nested
        ''' class may do with private members of its containing class.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' For example, reading TearOff.Valor_DescCon twice registers two separate conditions on
        ''' Valor_DescCon, which is how a range with two bounds is written.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                ' The tear-off never reads or writes the clause's cached fields. It uses the
                ' clause only to reach the entity.
                Me._clause = clause
            End Sub


            Public ReadOnly Property Cod_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_DescCon, Parameters.Cod_DescCon)
                    ' The condition is registered together with QuerySource, so each where
                    ' parameter carries the table it belongs to.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Descr_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descr_DescCon, Parameters.Descr_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property AtInat_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_DescCon, Parameters.AtInat_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Taxa_DescCon() As WhereParameter
                Get
                    ' Each tear-off property pairs a ColumnNames constant with the Parameters
                    ' declaration for the same column. Pairing different columns would attach the
                    ' wrong parameter type to the condition.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Taxa_DescCon, Parameters.Taxa_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Venc_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Venc_DescCon, Parameters.Venc_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property ItemProc_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemProc_DescCon, Parameters.ItemProc_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Forn_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Forn_DescCon, Parameters.Forn_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Cap_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Cap_DescCon, Parameters.Cap_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataCad_DescCon() As WhereParameter
                Get
                    ' Each read builds its own DateTime parameter through
                    ' Parameters.DataCad_DescCon, so separate conditions never share a parameter
                    ' object.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_DescCon, Parameters.DataCad_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property UsrCad_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_DescCon, Parameters.UsrCad_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Tipo_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_DescCon, Parameters.Tipo_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CodigoCmf_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoCmf_DescCon, Parameters.CodigoCmf_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property ChqNominal_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ChqNominal_DescCon, Parameters.ChqNominal_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Valor_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_DescCon, Parameters.Valor_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property TipoPgto_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoPgto_DescCon, Parameters.TipoPgto_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumImp_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumImp_DescCon, Parameters.NumImp_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property FornProcPrincipal_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.FornProcPrincipal_DescCon, Parameters.FornProcPrincipal_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property HistLanc_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLanc_DescCon, Parameters.HistLanc_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property HistLancPago_descCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.HistLancPago_descCon, Parameters.HistLancPago_descCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property GeraTributoSobreRetencao_DescCon() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.GeraTributoSobreRetencao_DescCon, Parameters.GeraTributoSobreRetencao_DescCon)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor and never replaced.
            ''' </summary>
            Private _clause As WhereClause
        End Class

    End Class

    ''' <summary>
    ''' Counterpart of WhereClause for aggregates. It uses the same lazy per-column cache and
    ''' tear-off layout, registers through AddAggregateParameter, and is cleared by
    ''' AggregateClauseReset.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created lazily like the where tear-off, with a back reference to this clause.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        ''' <summary>
        ''' Stays Nothing until the first read of Cod_DescCon and goes back to Nothing only in
        ''' AggregateClauseReset.
        ''' </summary>
        Private _Cod_DescCon_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The first read registers an aggregate parameter through TearOff. Later reads return
        ''' the same one, so only one aggregate per column is added this way.
        ''' </summary>
        Public ReadOnly Property Cod_DescCon() As AggregateParameter
            Get
                If _Cod_DescCon_W Is Nothing Then
                    _Cod_DescCon_W = TearOff.Cod_DescCon
                End If
                Return _Cod_DescCon_W
            End Get
        End Property


        Private _Descr_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property Descr_DescCon() As AggregateParameter
            Get
                If _Descr_DescCon_W Is Nothing Then
                    _Descr_DescCon_W = TearOff.Descr_DescCon
                End If
                Return _Descr_DescCon_W
            End Get
        End Property


        Private _AtInat_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property AtInat_DescCon() As AggregateParameter
            Get
                If _AtInat_DescCon_W Is Nothing Then
                    _AtInat_DescCon_W = TearOff.AtInat_DescCon
                End If
                Return _AtInat_DescCon_W
            End Get
        End Property


        Private _Taxa_DescCon_W As AggregateParameter = Nothing
        ''' <summary>
        ''' For example, reading Aggregate.Taxa_DescCon twice returns the same parameter both times
        ''' and registers one aggregate.
        ''' </summary>
        Public ReadOnly Property Taxa_DescCon() As AggregateParameter
            Get
                If _Taxa_DescCon_W Is Nothing Then
                    _Taxa_DescCon_W = TearOff.Taxa_DescCon
                End If
                Return _Taxa_DescCon_W
            End Get
        End Property


        Private _Venc_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property Venc_DescCon() As AggregateParameter
            Get
                If _Venc_DescCon_W Is Nothing Then
                    _Venc_DescCon_W = TearOff.Venc_DescCon
                End If
                Return _Venc_DescCon_W
            End Get
        End Property


        Private _ItemProc_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property ItemProc_DescCon() As AggregateParameter
            Get
                If _ItemProc_DescCon_W Is Nothing Then
                    _ItemProc_DescCon_W = TearOff.ItemProc_DescCon
                End If
                Return _ItemProc_DescCon_W
            End Get
        End Property


        Private _Forn_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property Forn_DescCon() As AggregateParameter
            Get
                If _Forn_DescCon_W Is Nothing Then
                    _Forn_DescCon_W = TearOff.Forn_DescCon
                End If
                Return _Forn_DescCon_W
            End Get
        End Property


        Private _Cap_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property Cap_DescCon() As AggregateParameter
            Get
                If _Cap_DescCon_W Is Nothing Then
                    _Cap_DescCon_W = TearOff.Cap_DescCon
                End If
                Return _Cap_DescCon_W
            End Get
        End Property


        Private _DataCad_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property DataCad_DescCon() As AggregateParameter
            Get
                If _DataCad_DescCon_W Is Nothing Then
                    _DataCad_DescCon_W = TearOff.DataCad_DescCon
                End If
                Return _DataCad_DescCon_W
            End Get
        End Property


        Private _UsrCad_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrCad_DescCon() As AggregateParameter
            Get
                If _UsrCad_DescCon_W Is Nothing Then
                    _UsrCad_DescCon_W = TearOff.UsrCad_DescCon
                End If
                Return _UsrCad_DescCon_W
            End Get
        End Property


        Private _Tipo_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property Tipo_DescCon() As AggregateParameter
            Get
                If _Tipo_DescCon_W Is Nothing Then
                    _Tipo_DescCon_W = TearOff.Tipo_DescCon
                End If
                Return _Tipo_DescCon_W
            End Get
        End Property


        Private _CodigoCmf_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property CodigoCmf_DescCon() As AggregateParameter
            Get
                If _CodigoCmf_DescCon_W Is Nothing Then
                    _CodigoCmf_DescCon_W = TearOff.CodigoCmf_DescCon
                End If
                Return _CodigoCmf_DescCon_W
            End Get
        End Property


        Private _ChqNominal_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property ChqNominal_DescCon() As AggregateParameter
            Get
                If _ChqNominal_DescCon_W Is Nothing Then
                    _ChqNominal_DescCon_W = TearOff.ChqNominal_DescCon
                End If
                Return _ChqNominal_DescCon_W
            End Get
        End Property


        Private _Valor_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property Valor_DescCon() As AggregateParameter
            Get
                If _Valor_DescCon_W Is Nothing Then
                    _Valor_DescCon_W = TearOff.Valor_DescCon
                End If
                Return _Valor_DescCon_W
            End Get
        End Property


        Private _TipoPgto_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property TipoPgto_DescCon() As AggregateParameter
            Get
                If _TipoPgto_DescCon_W Is Nothing Then
                    _TipoPgto_DescCon_W = TearOff.TipoPgto_DescCon
                End If
                Return _TipoPgto_DescCon_W
            End Get
        End Property


        Private _NumImp_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property NumImp_DescCon() As AggregateParameter
            Get
                If _NumImp_DescCon_W Is Nothing Then
                    _NumImp_DescCon_W = TearOff.NumImp_DescCon
                End If
                Return _NumImp_DescCon_W
            End Get
        End Property


        Private _FornProcPrincipal_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property FornProcPrincipal_DescCon() As AggregateParameter
            Get
                If _FornProcPrincipal_DescCon_W Is Nothing Then
                    _FornProcPrincipal_DescCon_W = TearOff.FornProcPrincipal_DescCon
                End If
                Return _FornProcPrincipal_DescCon_W
            End Get
        End Property


        Private _HistLanc_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property HistLanc_DescCon() As AggregateParameter
            Get
                If _HistLanc_DescCon_W Is Nothing Then
                    _HistLanc_DescCon_W = TearOff.HistLanc_DescCon
                End If
                Return _HistLanc_DescCon_W
            End Get
        End Property


        Private _HistLancPago_descCon_W As AggregateParameter = Nothing
        Public ReadOnly Property HistLancPago_descCon() As AggregateParameter
            Get
                If _HistLancPago_descCon_W Is Nothing Then
                    _HistLancPago_descCon_W = TearOff.HistLancPago_descCon
                End If
                Return _HistLancPago_descCon_W
            End Get
        End Property


        Private _GeraTributoSobreRetencao_DescCon_W As AggregateParameter = Nothing
        Public ReadOnly Property GeraTributoSobreRetencao_DescCon() As AggregateParameter
            Get
                If _GeraTributoSobreRetencao_DescCon_W Is Nothing Then
                    _GeraTributoSobreRetencao_DescCon_W = TearOff.GeraTributoSobreRetencao_DescCon
                End If
                Return _GeraTributoSobreRetencao_DescCon_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes them from Query together, for the
        ''' same reason as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()


            ' Twenty fields, one per column. Each column added to the named properties needs a
            ' line here too.
            _Cod_DescCon_W = Nothing

            _Descr_DescCon_W = Nothing

            _AtInat_DescCon_W = Nothing

            _Taxa_DescCon_W = Nothing

            _Venc_DescCon_W = Nothing

            _ItemProc_DescCon_W = Nothing

            _Forn_DescCon_W = Nothing

            _Cap_DescCon_W = Nothing

            _DataCad_DescCon_W = Nothing

            _UsrCad_DescCon_W = Nothing

            _Tipo_DescCon_W = Nothing

            _CodigoCmf_DescCon_W = Nothing

            _ChqNominal_DescCon_W = Nothing

            _Valor_DescCon_W = Nothing

            _TipoPgto_DescCon_W = Nothing

            _NumImp_DescCon_W = Nothing

            _FornProcPrincipal_DescCon_W = Nothing

            _HistLanc_DescCon_W = Nothing

            _HistLancPago_descCon_W = Nothing

            _GeraTributoSobreRetencao_DescCon_W = Nothing
            ' Flushes through the entity's Query after the cached fields are cleared.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Set once by the constructor and read by the tear-off as _clause._entity.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Every read registers another aggregate, so two reads of TearOff.Valor_DescCon register
        ''' two aggregates on that column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Cod_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_DescCon, Parameters.Cod_DescCon)
                    ' Unlike the where parameters, aggregate parameters are registered without
                    ' QuerySource.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Descr_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descr_DescCon, Parameters.Descr_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property AtInat_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_DescCon, Parameters.AtInat_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Taxa_DescCon() As AggregateParameter
                Get
                    ' Registered with the adDouble Taxa_DescCon parameter, the same one the where
                    ' condition for this column uses.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Taxa_DescCon, Parameters.Taxa_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Venc_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Venc_DescCon, Parameters.Venc_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property ItemProc_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemProc_DescCon, Parameters.ItemProc_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Forn_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Forn_DescCon, Parameters.Forn_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Cap_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cap_DescCon, Parameters.Cap_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataCad_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_DescCon, Parameters.DataCad_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property UsrCad_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_DescCon, Parameters.UsrCad_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Tipo_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_DescCon, Parameters.Tipo_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property CodigoCmf_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoCmf_DescCon, Parameters.CodigoCmf_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property ChqNominal_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChqNominal_DescCon, Parameters.ChqNominal_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property Valor_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_DescCon, Parameters.Valor_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property TipoPgto_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoPgto_DescCon, Parameters.TipoPgto_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumImp_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumImp_DescCon, Parameters.NumImp_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property FornProcPrincipal_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FornProcPrincipal_DescCon, Parameters.FornProcPrincipal_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property HistLanc_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLanc_DescCon, Parameters.HistLanc_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property HistLancPago_descCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.HistLancPago_descCon, Parameters.HistLancPago_descCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property GeraTributoSobreRetencao_DescCon() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.GeraTributoSobreRetencao_DescCon, Parameters.GeraTributoSobreRetencao_DescCon)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the JoinsProxy list. Named properties cache conditions keyed by
    ''' bare column name, AddJoinCondition also accepts an alias-qualified left column, and
    ''' ClearJoinConditions empties the shared JoinConditions map together with the caches.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' All join state lives in the JoinParameter passed in. This class holds only
        ''' per-instance caches of the conditions it has looked up.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        ''' <summary>
        ''' Declared apart from the other cached conditions, but cleared with them in
        ''' ClearJoinConditions.
        ''' </summary>
        Private _Cod_DescCon_J As JoinCondition = Nothing
        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' Built over the JoinParameter rather than over this wrapper, so conditions
                    ' added through it go into the shared JoinConditions map.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
        ''' <summary>
        ''' Adds a column of the joined table to the result. ClearResultColumn below removes
        ''' every such column.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Acts on the JoinParameter, not on this wrapper, so the result column outlives the
            ' JoinClause it was added through.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears the result columns only. Join conditions are left as they are.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Removes every condition from the underlying JoinParameter. The cached condition
        ''' fields of this JoinClause are set back to Nothing too, so their next read
        ''' registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The map is cleared first and then the caches, so no named property keeps returning a
            ' condition that has left the map.
            _joinparameter.JoinConditions.Clear()
            _Cod_DescCon_J = Nothing
            _Descr_DescCon_J = Nothing
            _AtInat_DescCon_J = Nothing
            _Taxa_DescCon_J = Nothing
            _Venc_DescCon_J = Nothing
            _ItemProc_DescCon_J = Nothing
            _Forn_DescCon_J = Nothing
            _Cap_DescCon_J = Nothing
            _DataCad_DescCon_J = Nothing
            _UsrCad_DescCon_J = Nothing
            _Tipo_DescCon_J = Nothing
            _CodigoCmf_DescCon_J = Nothing
            _ChqNominal_DescCon_J = Nothing
            _Valor_DescCon_J = Nothing
            _TipoPgto_DescCon_J = Nothing
            _NumImp_DescCon_J = Nothing
            _FornProcPrincipal_DescCon_J = Nothing
            _HistLanc_DescCon_J = Nothing
            _HistLancPago_descCon_J = Nothing
            _GeraTributoSobreRetencao_DescCon_J = Nothing

        End Sub

        ''' <summary>
        ''' Finds or adds the condition for ColumnParameter's column. The Operand defaults to Equal
        ''' and only matters when a new condition is created.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim LeftColumn As String
            Dim jcondition As JoinCondition
            If FromJoinClause Is Nothing Then
                ' With no source clause, the left column is the bare name, the same key the
                ' TearOff properties use, so either path finds a condition the other added.
                LeftColumn = ColumnParameter.Name.Replace("@", "")
            Else
                ' For example, source alias D1 and the parameter "@Forn_DescCon" give
                ' "[D1].[Forn_DescCon]".
                LeftColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' Conditions are keyed by the exact LeftColumn text, so "Cod_DescCon" and
            ' "[D1].[Cod_DescCon]" are separate entries. Calling again with the same text
            ' returns the stored condition instead of adding a duplicate.
            If _joinparameter.JoinConditions.ContainsKey(LeftColumn) Then
                jcondition = _joinparameter.JoinConditions(LeftColumn)
            Else
                ' When the left column is already in the map, the stored condition keeps the
                ' operand it was created with. The table argument is Nothing here, whereas the
                ' tear-off passes this entity's table name.
                jcondition = New JoinCondition(LeftColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jcondition)
            End If
            Return jcondition

        End Function

        ''' <summary>
        ''' The cache lives only as long as this JoinClause instance. JoinsProxy builds a new
        ''' JoinClause on every index, but TearOff looks the column up in JoinConditions first,
        ''' so the condition is still not added twice.
        ''' </summary>
        Public ReadOnly Property Cod_DescCon() As JoinCondition
            Get
                If _Cod_DescCon_J Is Nothing Then
                    _Cod_DescCon_J = TearOff.Cod_DescCon
                End If
                Return _Cod_DescCon_J
            End Get
        End Property


        Private _Descr_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property Descr_DescCon() As JoinCondition
            Get
                If _Descr_DescCon_J Is Nothing Then
                    _Descr_DescCon_J = TearOff.Descr_DescCon
                End If
                Return _Descr_DescCon_J
            End Get
        End Property


        Private _AtInat_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property AtInat_DescCon() As JoinCondition
            Get
                If _AtInat_DescCon_J Is Nothing Then
                    _AtInat_DescCon_J = TearOff.AtInat_DescCon
                End If
                Return _AtInat_DescCon_J
            End Get
        End Property


        Private _Taxa_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property Taxa_DescCon() As JoinCondition
            Get
                If _Taxa_DescCon_J Is Nothing Then
                    _Taxa_DescCon_J = TearOff.Taxa_DescCon
                End If
                Return _Taxa_DescCon_J
            End Get
        End Property


        Private _Venc_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property Venc_DescCon() As JoinCondition
            Get
                If _Venc_DescCon_J Is Nothing Then
                    _Venc_DescCon_J = TearOff.Venc_DescCon
                End If
                Return _Venc_DescCon_J
            End Get
        End Property


        Private _ItemProc_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property ItemProc_DescCon() As JoinCondition
            Get
                If _ItemProc_DescCon_J Is Nothing Then
                    _ItemProc_DescCon_J = TearOff.ItemProc_DescCon
                End If
                Return _ItemProc_DescCon_J
            End Get
        End Property


        Private _Forn_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property Forn_DescCon() As JoinCondition
            Get
                If _Forn_DescCon_J Is Nothing Then
                    _Forn_DescCon_J = TearOff.Forn_DescCon
                End If
                Return _Forn_DescCon_J
            End Get
        End Property


        Private _Cap_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property Cap_DescCon() As JoinCondition
            Get
                If _Cap_DescCon_J Is Nothing Then
                    _Cap_DescCon_J = TearOff.Cap_DescCon
                End If
                Return _Cap_DescCon_J
            End Get
        End Property


        Private _DataCad_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property DataCad_DescCon() As JoinCondition
            Get
                If _DataCad_DescCon_J Is Nothing Then
                    _DataCad_DescCon_J = TearOff.DataCad_DescCon
                End If
                Return _DataCad_DescCon_J
            End Get
        End Property


        Private _UsrCad_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property UsrCad_DescCon() As JoinCondition
            Get
                If _UsrCad_DescCon_J Is Nothing Then
                    _UsrCad_DescCon_J = TearOff.UsrCad_DescCon
                End If
                Return _UsrCad_DescCon_J
            End Get
        End Property


        Private _Tipo_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property Tipo_DescCon() As JoinCondition
            Get
                If _Tipo_DescCon_J Is Nothing Then
                    _Tipo_DescCon_J = TearOff.Tipo_DescCon
                End If
                Return _Tipo_DescCon_J
            End Get
        End Property


        Private _CodigoCmf_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property CodigoCmf_DescCon() As JoinCondition
            Get
                If _CodigoCmf_DescCon_J Is Nothing Then
                    _CodigoCmf_DescCon_J = TearOff.CodigoCmf_DescCon
                End If
                Return _CodigoCmf_DescCon_J
            End Get
        End Property


        Private _ChqNominal_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property ChqNominal_DescCon() As JoinCondition
            Get
                If _ChqNominal_DescCon_J Is Nothing Then
                    _ChqNominal_DescCon_J = TearOff.ChqNominal_DescCon
                End If
                Return _ChqNominal_DescCon_J
            End Get
        End Property


        Private _Valor_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property Valor_DescCon() As JoinCondition
            Get
                If _Valor_DescCon_J Is Nothing Then
                    _Valor_DescCon_J = TearOff.Valor_DescCon
                End If
                Return _Valor_DescCon_J
            End Get
        End Property


        Private _TipoPgto_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property TipoPgto_DescCon() As JoinCondition
            Get
                If _TipoPgto_DescCon_J Is Nothing Then
                    _TipoPgto_DescCon_J = TearOff.TipoPgto_DescCon
                End If
                Return _TipoPgto_DescCon_J
            End Get
        End Property


        Private _NumImp_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property NumImp_DescCon() As JoinCondition
            Get
                If _NumImp_DescCon_J Is Nothing Then
                    _NumImp_DescCon_J = TearOff.NumImp_DescCon
                End If
                Return _NumImp_DescCon_J
            End Get
        End Property


        Private _FornProcPrincipal_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property FornProcPrincipal_DescCon() As JoinCondition
            Get
                If _FornProcPrincipal_DescCon_J Is Nothing Then
                    _FornProcPrincipal_DescCon_J = TearOff.FornProcPrincipal_DescCon
                End If
                Return _FornProcPrincipal_DescCon_J
            End Get
        End Property


        Private _HistLanc_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property HistLanc_DescCon() As JoinCondition
            Get
                If _HistLanc_DescCon_J Is Nothing Then
                    _HistLanc_DescCon_J = TearOff.HistLanc_DescCon
                End If
                Return _HistLanc_DescCon_J
            End Get
        End Property


        Private _HistLancPago_descCon_J As JoinCondition = Nothing
        Public ReadOnly Property HistLancPago_descCon() As JoinCondition
            Get
                If _HistLancPago_descCon_J Is Nothing Then
                    _HistLancPago_descCon_J = TearOff.HistLancPago_descCon
                End If
                Return _HistLancPago_descCon_J
            End Get
        End Property


        Private _GeraTributoSobreRetencao_DescCon_J As JoinCondition = Nothing
        Public ReadOnly Property GeraTributoSobreRetencao_DescCon() As JoinCondition
            Get
                If _GeraTributoSobreRetencao_DescCon_J Is Nothing Then
                    _GeraTributoSobreRetencao_DescCon_J = TearOff.GeraTributoSobreRetencao_DescCon
                End If
                Return _GeraTributoSobreRetencao_DescCon_J
            End Get
        End Property


        ''' <summary>
        ''' The only state this clause reads or writes apart from its own caches. Conditions and
        ''' result columns live there.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, this one looks the column up before creating.
        ''' Two reads of TearOff.Valor_DescCon therefore return one condition keyed "Valor_DescCon".
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                ' Keeps the JoinParameter whose JoinConditions map every property below reads and
                ' writes.
                Me._clause = clause
            End Sub

            Public ReadOnly Property Cod_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is the bare column name. The last constructor argument names
                    ' this entity's table, "DescontoContrato", for a condition created here.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Cod_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.Cod_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.Cod_DescCon, Parameters.Cod_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property Descr_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descr_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.Descr_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.Descr_DescCon, Parameters.Descr_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property AtInat_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.AtInat_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.AtInat_DescCon, Parameters.AtInat_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property Taxa_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Taxa_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.Taxa_DescCon)
                    Else
                        ' Keyed by the bare name, so a condition added through AddJoinCondition
                        ' with a source clause, keyed "[alias].[Taxa_DescCon]", is not found here
                        ' and a second condition is created.
                        where = New JoinCondition(ColumnNames.Taxa_DescCon, Parameters.Taxa_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property Venc_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Venc_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.Venc_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.Venc_DescCon, Parameters.Venc_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property ItemProc_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ItemProc_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.ItemProc_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.ItemProc_DescCon, Parameters.ItemProc_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property Forn_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Forn_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.Forn_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.Forn_DescCon, Parameters.Forn_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property Cap_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Cap_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.Cap_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.Cap_DescCon, Parameters.Cap_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property DataCad_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.DataCad_DescCon)
                    Else
                        ' Always created with the Equal operand. AddJoinCondition is the path that
                        ' accepts another Operand, and only for a left column not yet in the map.
                        where = New JoinCondition(ColumnNames.DataCad_DescCon, Parameters.DataCad_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property UsrCad_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.UsrCad_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.UsrCad_DescCon, Parameters.UsrCad_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property Tipo_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Tipo_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.Tipo_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.Tipo_DescCon, Parameters.Tipo_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property CodigoCmf_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodigoCmf_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.CodigoCmf_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.CodigoCmf_DescCon, Parameters.CodigoCmf_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property ChqNominal_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ChqNominal_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.ChqNominal_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.ChqNominal_DescCon, Parameters.ChqNominal_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property Valor_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Valor_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.Valor_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.Valor_DescCon, Parameters.Valor_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property TipoPgto_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoPgto_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.TipoPgto_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.TipoPgto_DescCon, Parameters.TipoPgto_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property NumImp_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumImp_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.NumImp_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.NumImp_DescCon, Parameters.NumImp_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property FornProcPrincipal_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.FornProcPrincipal_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.FornProcPrincipal_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.FornProcPrincipal_DescCon, Parameters.FornProcPrincipal_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property HistLanc_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.HistLanc_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.HistLanc_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.HistLanc_DescCon, Parameters.HistLanc_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property HistLancPago_descCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.HistLancPago_descCon) Then
                        where = _clause.JoinConditions(ColumnNames.HistLancPago_descCon)
                    Else
                        where = New JoinCondition(ColumnNames.HistLancPago_descCon, Parameters.HistLancPago_descCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            Public ReadOnly Property GeraTributoSobreRetencao_DescCon() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey(ColumnNames.GeraTributoSobreRetencao_DescCon) Then
                        where = _clause.JoinConditions(ColumnNames.GeraTributoSobreRetencao_DescCon)
                    Else
                        where = New JoinCondition(ColumnNames.GeraTributoSobreRetencao_DescCon, Parameters.GeraTributoSobreRetencao_DescCon, "", WhereParameter.Operand.Equal, False, Nothing, "DescontoContrato")
                        _clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Set once by the constructor. It is the same JoinParameter that the owning JoinClause
            ''' wraps.
            ''' </summary>
            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' List of join parameters keyed by alias, handed to Query once by the Joins property. Its
    ''' indexer wraps the matching entry in a new JoinClause.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter


        ''' <summary>
        ''' A new JoinClause wrapper is returned on every read, so reference comparison between
        ''' two reads of the same alias fails. An alias that is not in the list gives Nothing,
        ''' and callers must check for it before using the result.
        ''' </summary>
        Default Public ReadOnly Property Joins(JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias gives Nothing instead of reaching
                ' Item.
                If Me.Contains(JoinedAlias) Then
                    ' The JoinClause built here starts with empty caches. Its named properties
                    ' find earlier conditions through the JoinConditions map that TearOff checks.
                    Return New JoinClause(Me.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property
    End Class
End Class
