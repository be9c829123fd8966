' Maps rows of the PrdSrv source to a typed entity built on SqlClientEntity: typed and string
' properties read and write the current row through the base GetField and Get/Set helpers, keyed
' by the ColumnNames constants. Queries come either from SQL text (LoadAll, LoadByPrimaryKey) or
' from the Where, Aggregate and Joins helpers, each created on first use, whose properties add
' WhereParameter, AggregateParameter and JoinCondition objects to the base Query object. Writes go
' through the PrdSrvInfo-based AddNew, Insert, Alter and Delete methods, which validate first.
' GetInsertCommand, GetUpdateCommand and GetDeleteCommand build ADODB commands from the shared
' Parameters definitions, in the column order fixed by CreateParameters.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


''' <summary>
''' Abstract entity base; the three helper fields below start as Nothing and are built on first read
''' of Where, Aggregate and Joins, so an entity that never builds a dynamic query never creates
''' them.
''' </summary>
Public MustInherit Class _PrdSrv
    Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields per entity; its Field slots are passed, with the matching column name, to the
    ''' base GetField on every typed property read and write.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Built on first read of Where and reused after that, so where parameters added through it
    ''' stay in Query until WhereClauseReset flushes them.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Built on first read of Aggregate; aggregate parameters added through it stay in Query until
    ''' AggregateClauseReset flushes them.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Built on first read of Joins, which is also the one point where it is handed to
    ''' Query.SetJoins; replacing it later would leave Query holding the old proxy.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    Public Sub New()
        ' QuerySource is the table name pasted into the SELECT, INSERT and DELETE texts built here
        ' and the source name given with each where parameter. The JoinCondition tear-offs pass
        ' the literal "PrdSrv" on their own, so changing this value does not reach them.
        Me.QuerySource = "PrdSrv"
    End Sub

#Region "Inserting/Updating"
    Public Overrides Sub AddNew()
        ' Only forwards to the base; the PrdSrvInfo overload further down calls MyBase.AddNew
        ' directly, so it does not pass through this override.
        MyBase.AddNew()
    End Sub
#End Region

#Region "Query Logic"
    Public Function LoadAll() As Boolean

        ' The statement has no placeholders, so no parameter list is built and Nothing is passed
        ' on.
        Dim parms As ListDictionary = Nothing

        ' With the default QuerySource the text is "SELECT * FROM PrdSrv", without the brackets
        ' the other statements put around the name; the Boolean result is whatever the base
        ' LoadFromSql returns.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal NumProd_psc As Integer) As Boolean

        ' The dictionary maps the Parameters.NumProd_psc definition to the key value; the same
        ' dictionary goes both to CriaDeclaracaoParametros and to LoadFromSql, so the text and the
        ' values come from one source.
        Dim parms As New ListDictionary
        Dim _WhereValue As String = ""
        parms.Add(Parameters.NumProd_psc, NumProd_psc)

        ' The text returned by UAUADODBUtil.CriaDeclaracaoParametros is placed in front of the
        ' SELECT, so the final statement begins with it.
        Dim parm As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
        ' _WhereValue is still empty when it is appended here, so this part of the text ends with
        ' "WHERE " and the key condition is attached only in the return statement.
        parm = parm & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _WhereValue

        ' The condition text comes from the base GetWherePrimaryKey; this class names NumProd_psc
        ' as its single key column in GetPrimaryKeyFields.
        _WhereValue = MyBase.GetWherePrimaryKey

        ' The final text is the CriaDeclaracaoParametros output, then "SELECT * FROM [PrdSrv]
        ' WHERE ", then the base key condition. A key such as 15 travels in parms, not inside the
        ' SQL text.
        Return MyBase.LoadFromSql(parm & _WhereValue, parms, UAUADODB.CommandTypeEnum.adCmdText)

    End Function
#End Region

#Region "Properties"
    ''' <summary>
    ''' Cached column-name object for COM callers, created on the first ColumnNamesCOM call and
    ''' shared by every later call on this entity.
    ''' </summary>
    Private akt As PrdSrvColumnNames
    Public Function ColumnNamesCOM() As PrdSrvColumnNames
        If akt Is Nothing Then
            akt = New PrdSrvColumnNames
        End If
        Return akt
    End Function

    ''' <summary>
    ''' Key column held as Integer and sent as SqlDbType.Int. AddNew(info) and GetInfoData copy it
    ''' without a null test, and Delete(Integer) builds an info that carries only this value.
    ''' </summary>
    Public Overridable Property NumProd_psc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumProd_psc, ColumnNames.NumProd_psc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumProd_psc, ColumnNames.NumProd_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of the two columns ValidaDadosNotNull requires; AddNew(info) and GetInfoData copy it
    ''' without a null test. Its parameter is VarChar with size 255, the largest length in
    ''' Parameters.
    ''' </summary>
    Public Overridable Property Descricao_psc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Descricao_psc, ColumnNames.Descricao_psc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Descricao_psc, ColumnNames.Descricao_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' The second column ValidaDadosNotNull requires, copied without a null test in both
    ''' directions; its parameter is VarChar with size 5.
    ''' </summary>
    Public Overridable Property Unidade_psc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Unidade_psc, ColumnNames.Unidade_psc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Unidade_psc, ColumnNames.Unidade_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable in the copy logic: AddNew(info) writes DB null when the info reports TabPer_psc as
    ''' null, and GetInfoData skips it when the row holds null. Parameter VarChar, size 50.
    ''' </summary>
    Public Overridable Property TabPer_psc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TabPer_psc, ColumnNames.TabPer_psc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TabPer_psc, ColumnNames.TabPer_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' VB Byte matches SqlDbType.TinyInt in Parameters, so both hold 0 to 255. Null is handled as
    ''' for TabPer_psc: written as DB null by AddNew(info) and skipped by GetInfoData.
    ''' </summary>
    Public Overridable Property Status_psc() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Status_psc, ColumnNames.Status_psc))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Status_psc, ColumnNames.Status_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable text column, handled with the same null tests as TabPer_psc; parameter VarChar,
    ''' size 8.
    ''' </summary>
    Public Overridable Property UsrCad_psc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_psc, ColumnNames.UsrCad_psc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_psc, ColumnNames.UsrCad_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column that AddNew(info) and GetInfoData copy without any null test, as they do
    ''' Atividade_psc, unlike the other Byte columns Status_psc and Anexos_psc.
    ''' </summary>
    Public Overridable Property AtInat_psc() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.AtInat_psc, ColumnNames.AtInat_psc))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.AtInat_psc, ColumnNames.AtInat_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable text column with a VarChar parameter of size 100; null is carried over by
    ''' SetColumnNull in AddNew(info) and skipped in GetInfoData.
    ''' </summary>
    Public Overridable Property Obs_psc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.Obs_psc, ColumnNames.Obs_psc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.Obs_psc, ColumnNames.Obs_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column sent as TinyInt (0 to 255); nullable in both copy methods, unlike AtInat_psc and
    ''' Atividade_psc.
    ''' </summary>
    Public Overridable Property Anexos_psc() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_psc, ColumnNames.Anexos_psc))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_psc, ColumnNames.Anexos_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable text column whose parameter is VarChar with size 8.
    ''' </summary>
    Public Overridable Property NCM_psc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.NCM_psc, ColumnNames.NCM_psc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.NCM_psc, ColumnNames.NCM_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable text column whose parameter is VarChar with size 2, the smallest length in
    ''' Parameters.
    ''' </summary>
    Public Overridable Property TipoUnidade_psc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.TipoUnidade_psc, ColumnNames.TipoUnidade_psc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.TipoUnidade_psc, ColumnNames.TipoUnidade_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' VB Short matches SqlDbType.SmallInt, so the range is -32768 to 32767 on both sides; nullable
    ''' in AddNew(info) and GetInfoData.
    ''' </summary>
    Public Overridable Property NumApi_psc() As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(Me.fields.NumApi_psc, ColumnNames.NumApi_psc))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(Me.fields.NumApi_psc, ColumnNames.NumApi_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte column copied in both directions without a null test, like AtInat_psc.
    ''' </summary>
    Public Overridable Property Atividade_psc() As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(Me.fields.Atividade_psc, ColumnNames.Atividade_psc))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(Me.fields.Atividade_psc, ColumnNames.Atividade_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable text column whose parameter is VarChar with size 7.
    ''' </summary>
    Public Overridable Property CEST_psc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.CEST_psc, ColumnNames.CEST_psc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.CEST_psc, ColumnNames.CEST_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column sent as SqlDbType.Int with size 0; nullable in AddNew(info) and GetInfoData.
    ''' </summary>
    Public Overridable Property NumCsf_psc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCsf_psc, ColumnNames.NumCsf_psc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumCsf_psc, ColumnNames.NumCsf_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column with the same Int parameter and null handling as NumCsf_psc.
    ''' </summary>
    Public Overridable Property NumToinf_psc() As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumToinf_psc, ColumnNames.NumToinf_psc))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(Me.fields.NumToinf_psc, ColumnNames.NumToinf_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable text column whose parameter is VarChar with size 20.
    ''' </summary>
    Public Overridable Property ContratoFinanciamento_psc() As String
        Get
            Return MyBase.GetString(MyBase.GetField(Me.fields.ContratoFinanciamento_psc, ColumnNames.ContratoFinanciamento_psc))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(Me.fields.ContratoFinanciamento_psc, ColumnNames.ContratoFinanciamento_psc), Value)
        End Set
    End Property

    ''' <summary>
    ''' String view of the key. A null column reads as String.Empty, and any other value is read
    ''' through GetIntegerAsString. The null test runs first, so the converter only sees a field
    ''' that holds a value.
    ''' </summary>
    Public Overridable Property s_NumProd_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProd_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumProd_psc, ColumnNames.NumProd_psc))
            End If
        End Get
        Set(ByVal Value As String)
            ' VB's = on strings treats Nothing and "" as equal, so assigning either one stores DB
            ' null; for example, "42" instead goes through SetIntegerAsString and then the typed
            ' NumProd_psc setter.
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumProd_psc)
            Else
                ' The write goes through the Overridable typed property, so a derived class that
                ' overrides NumProd_psc also sees values set through this string form.
                Me.NumProd_psc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Because "" maps to DB null on write and null reads back as "", an empty description and a
    ''' null one look the same through this property.
    ''' </summary>
    Public Overridable Property s_Descricao_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descricao_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Descricao_psc, ColumnNames.Descricao_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descricao_psc)
            Else
                ' Non-empty text passes through SetStringAsString and then the typed Descricao_psc
                ' setter, so an override of that setter also applies here.
                Me.Descricao_psc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view of a required column; a null row value reads as "", which ValidaDadosNotNull,
    ''' testing only for Nothing, would not reject once copied into an info.
    ''' </summary>
    Public Overridable Property s_Unidade_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Unidade_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Unidade_psc, ColumnNames.Unidade_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Unidade_psc)
            Else
                Me.Unidade_psc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null mapping as the other string views: "" or Nothing writes DB null, and a null column
    ''' reads as "".
    ''' </summary>
    Public Overridable Property s_TabPer_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TabPer_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TabPer_psc, ColumnNames.TabPer_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TabPer_psc)
            Else
                Me.TabPer_psc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte text goes through SetByteAsString before the typed setter; a null column reads as ""
    ''' rather than "0", so callers can tell the two apart.
    ''' </summary>
    Public Overridable Property s_Status_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Status_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Status_psc, ColumnNames.Status_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Status_psc)
            Else
                ' Any non-empty text reaches SetByteAsString, which decides how text outside 0 to
                ' 255 or non-numeric text is treated.
                Me.Status_psc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same "" and null mapping as the other text views; an empty user value cannot be stored
    ''' through this property.
    ''' </summary>
    Public Overridable Property s_UsrCad_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_psc, ColumnNames.UsrCad_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_psc)
            Else
                Me.UsrCad_psc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte view of a column that the Info copy methods treat as never null, yet this property can
    ''' still write DB null when given "".
    ''' </summary>
    Public Overridable Property s_AtInat_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.AtInat_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.AtInat_psc, ColumnNames.AtInat_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.AtInat_psc)
            Else
                Me.AtInat_psc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null reads as "", and writing "" stores null, so an observation cleared through this
    ''' property becomes DB null, not an empty string.
    ''' </summary>
    Public Overridable Property s_Obs_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obs_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obs_psc, ColumnNames.Obs_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obs_psc)
            Else
                Me.Obs_psc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte view with the usual mapping: "" writes null, other text goes through SetByteAsString
    ''' and the typed Anexos_psc setter.
    ''' </summary>
    Public Overridable Property s_Anexos_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Anexos_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_psc, ColumnNames.Anexos_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Anexos_psc)
            Else
                Me.Anexos_psc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view using the same null mapping as the other text columns.
    ''' </summary>
    Public Overridable Property s_NCM_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NCM_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NCM_psc, ColumnNames.NCM_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NCM_psc)
            Else
                Me.NCM_psc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view; a two-character value such as "UN" passes through SetStringAsString to the
    ''' typed setter, and "" writes DB null.
    ''' </summary>
    Public Overridable Property s_TipoUnidade_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoUnidade_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.TipoUnidade_psc, ColumnNames.TipoUnidade_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoUnidade_psc)
            Else
                Me.TipoUnidade_psc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short view: text is converted by SetShortAsString and written through NumApi_psc, and ""
    ''' writes null.
    ''' </summary>
    Public Overridable Property s_NumApi_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumApi_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.NumApi_psc, ColumnNames.NumApi_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumApi_psc)
            Else
                Me.NumApi_psc = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte view of a column the Info copy methods copy without a null test; this property can
    ''' still write DB null when given "".
    ''' </summary>
    Public Overridable Property s_Atividade_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Atividade_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Atividade_psc, ColumnNames.Atividade_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Atividade_psc)
            Else
                Me.Atividade_psc = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view; "" writes DB null, so an empty value can't be stored through it.
    ''' </summary>
    Public Overridable Property s_CEST_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CEST_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CEST_psc, ColumnNames.CEST_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CEST_psc)
            Else
                Me.CEST_psc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer view: null reads as "", and non-empty text goes through SetIntegerAsString and the
    ''' typed NumCsf_psc setter.
    ''' </summary>
    Public Overridable Property s_NumCsf_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCsf_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCsf_psc, ColumnNames.NumCsf_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCsf_psc)
            Else
                Me.NumCsf_psc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer view with the same conversion path as s_NumCsf_psc.
    ''' </summary>
    Public Overridable Property s_NumToinf_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumToinf_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumToinf_psc, ColumnNames.NumToinf_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumToinf_psc)
            Else
                Me.NumToinf_psc = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' String view; "" writes DB null, any other text goes to the typed ContratoFinanciamento_psc
    ''' setter.
    ''' </summary>
    Public Overridable Property s_ContratoFinanciamento_psc() As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ContratoFinanciamento_psc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.ContratoFinanciamento_psc, ColumnNames.ContratoFinanciamento_psc))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ContratoFinanciamento_psc)
            Else
                Me.ContratoFinanciamento_psc = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Returns the entity's one WhereClause, so column properties read through Where share its
    ''' cache and its reset.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                ' The clause keeps this entity so its tear-off can add parameters to this entity's
                ' Query under this QuerySource.
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Returns the entity's one AggregateClause, created on first read, so its cached parameters
    ''' and reset are shared by all callers.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                ' The clause keeps this entity so its tear-off can add aggregate parameters to
                ' this entity's Query.
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Shared parameter definitions: each property calls CriaADODBAParameter again on every read,
    ''' and nothing is cached in this class. Names carry the "@" prefix that GetInsertCommand and
    ''' AddJoinCondition strip to get column names; numeric types pass 0 as the size and VarChar
    ''' types their length.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        Public Shared ReadOnly Property NumProd_psc As UAUADODB.Parameter
            Get
                ' The key parameter, used by LoadByPrimaryKey, GetDeleteCommand, CreateParameters
                ' and the NumProd_psc tear-offs; Int with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@NumProd_psc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_psc As UAUADODB.Parameter
            Get
                ' VarChar with size 255, the largest length in this list.
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_psc", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Unidade_psc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Unidade_psc", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property TabPer_psc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@TabPer_psc", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Status_psc As UAUADODB.Parameter
            Get
                ' TinyInt matches the VB Byte property, 0 to 255; numeric types pass size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Status_psc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_psc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_psc", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property AtInat_psc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@AtInat_psc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obs_psc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Obs_psc", System.Data.SqlDbType.VarChar, 100)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_psc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_psc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NCM_psc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NCM_psc", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property TipoUnidade_psc As UAUADODB.Parameter
            Get
                ' VarChar with size 2, the smallest length in this list.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoUnidade_psc", System.Data.SqlDbType.VarChar, 2)
            End Get
        End Property

        Public Shared ReadOnly Property NumApi_psc As UAUADODB.Parameter
            Get
                ' SmallInt matches the VB Short property NumApi_psc.
                Return UAUADODBUtil.CriaADODBAParameter("@NumApi_psc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Atividade_psc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Atividade_psc", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CEST_psc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@CEST_psc", System.Data.SqlDbType.VarChar, 7)
            End Get
        End Property

        Public Shared ReadOnly Property NumCsf_psc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumCsf_psc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumToinf_psc As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumToinf_psc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ContratoFinanciamento_psc As UAUADODB.Parameter
            Get
                ' Last entry, in the same position as in ColumnNames, MyFields and
                ' CreateParameters, so the seventeen-column order holds across all these lists.
                Return UAUADODBUtil.CriaADODBAParameter("@ContratoFinanciamento_psc", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' COM-visible mirror of ColumnNames: each read-only instance property returns the matching
    ''' constant, since ColumnNames itself is marked ComVisible(False). ColumnNamesCOM hands out one
    ''' instance per entity.
    ''' </summary>
    <ComClass()> _
    Public Class PrdSrvColumnNames

        Public ReadOnly Property NumProd_psc() As String
            Get
                ' Returns the shared constant, so a name change in ColumnNames reaches COM callers
                ' with no edit here.
                Return ColumnNames.NumProd_psc
            End Get
        End Property

        Public ReadOnly Property Descricao_psc() As String
            Get
                Return ColumnNames.Descricao_psc
            End Get
        End Property

        Public ReadOnly Property Unidade_psc() As String
            Get
                Return ColumnNames.Unidade_psc
            End Get
        End Property

        Public ReadOnly Property TabPer_psc() As String
            Get
                Return ColumnNames.TabPer_psc
            End Get
        End Property

        Public ReadOnly Property Status_psc() As String
            Get
                Return ColumnNames.Status_psc
            End Get
        End Property

        Public ReadOnly Property UsrCad_psc() As String
            Get
                Return ColumnNames.UsrCad_psc
            End Get
        End Property

        Public ReadOnly Property AtInat_psc() As String
            Get
                Return ColumnNames.AtInat_psc
            End Get
        End Property

        Public ReadOnly Property Obs_psc() As String
            Get
                Return ColumnNames.Obs_psc
            End Get
        End Property

        Public ReadOnly Property Anexos_psc() As String
            Get
                Return ColumnNames.Anexos_psc
            End Get
        End Property

        Public ReadOnly Property NCM_psc() As String
            Get
                Return ColumnNames.NCM_psc
            End Get
        End Property

        Public ReadOnly Property TipoUnidade_psc() As String
            Get
                Return ColumnNames.TipoUnidade_psc
            End Get
        End Property

        Public ReadOnly Property NumApi_psc() As String
            Get
                Return ColumnNames.NumApi_psc
            End Get
        End Property

        Public ReadOnly Property Atividade_psc() As String
            Get
                Return ColumnNames.Atividade_psc
            End Get
        End Property

        Public ReadOnly Property CEST_psc() As String
            Get
                Return ColumnNames.CEST_psc
            End Get
        End Property

        Public ReadOnly Property NumCsf_psc() As String
            Get
                Return ColumnNames.NumCsf_psc
            End Get
        End Property

        Public ReadOnly Property NumToinf_psc() As String
            Get
                Return ColumnNames.NumToinf_psc
            End Get
        End Property

        Public ReadOnly Property ContratoFinanciamento_psc() As String
            Get
                Return ColumnNames.ContratoFinanciamento_psc
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each constant equals its own name and is the column text used by the properties, tear-offs,
    ''' null tests and GetPrimaryKeyFields. GetInfoData uses string literals with the same values
    ''' instead of these constants.
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        Public Const NumProd_psc As String = "NumProd_psc"
        Public Const Descricao_psc As String = "Descricao_psc"
        Public Const Unidade_psc As String = "Unidade_psc"
        Public Const TabPer_psc As String = "TabPer_psc"
        Public Const Status_psc As String = "Status_psc"
        Public Const UsrCad_psc As String = "UsrCad_psc"
        Public Const AtInat_psc As String = "AtInat_psc"
        Public Const Obs_psc As String = "Obs_psc"
        Public Const Anexos_psc As String = "Anexos_psc"
        Public Const NCM_psc As String = "NCM_psc"
        Public Const TipoUnidade_psc As String = "TipoUnidade_psc"
        Public Const NumApi_psc As String = "NumApi_psc"
        Public Const Atividade_psc As String = "Atividade_psc"
        Public Const CEST_psc As String = "CEST_psc"
        Public Const NumCsf_psc As String = "NumCsf_psc"
        Public Const NumToinf_psc As String = "NumToinf_psc"
        Public Const ContratoFinanciamento_psc As String = "ContratoFinanciamento_psc"
    End Class

#End Region

#Region "Fields"
    ''' <summary>
    ''' Private holder of one UAUADODB.Field slot per column. Code in this class never assigns the
    ''' slots through these setters; each slot is only passed to the base GetField together with its
    ''' column name.
    ''' </summary>
    Private Class MyFields
        Private _NumProd_psc As UAUADODB.Field
        Private _Descricao_psc As UAUADODB.Field
        Private _Unidade_psc As UAUADODB.Field
        Private _TabPer_psc As UAUADODB.Field
        Private _Status_psc As UAUADODB.Field
        Private _UsrCad_psc As UAUADODB.Field
        Private _AtInat_psc As UAUADODB.Field
        Private _Obs_psc As UAUADODB.Field
        Private _Anexos_psc As UAUADODB.Field
        Private _NCM_psc As UAUADODB.Field
        Private _TipoUnidade_psc As UAUADODB.Field
        Private _NumApi_psc As UAUADODB.Field
        Private _Atividade_psc As UAUADODB.Field
        Private _CEST_psc As UAUADODB.Field
        Private _NumCsf_psc As UAUADODB.Field
        Private _NumToinf_psc As UAUADODB.Field
        Private _ContratoFinanciamento_psc As UAUADODB.Field

        Public Property NumProd_psc() As UAUADODB.Field
            Get
                Return _NumProd_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumProd_psc = Value
            End Set
        End Property

        Public Property Descricao_psc() As UAUADODB.Field
            Get
                Return _Descricao_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Descricao_psc = Value
            End Set
        End Property

        Public Property Unidade_psc() As UAUADODB.Field
            Get
                Return _Unidade_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Unidade_psc = Value
            End Set
        End Property

        Public Property TabPer_psc() As UAUADODB.Field
            Get
                Return _TabPer_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TabPer_psc = Value
            End Set
        End Property

        Public Property Status_psc() As UAUADODB.Field
            Get
                Return _Status_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Status_psc = Value
            End Set
        End Property

        Public Property UsrCad_psc() As UAUADODB.Field
            Get
                Return _UsrCad_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _UsrCad_psc = Value
            End Set
        End Property

        Public Property AtInat_psc() As UAUADODB.Field
            Get
                Return _AtInat_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _AtInat_psc = Value
            End Set
        End Property

        Public Property Obs_psc() As UAUADODB.Field
            Get
                Return _Obs_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obs_psc = Value
            End Set
        End Property

        Public Property Anexos_psc() As UAUADODB.Field
            Get
                Return _Anexos_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Anexos_psc = Value
            End Set
        End Property

        Public Property NCM_psc() As UAUADODB.Field
            Get
                Return _NCM_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NCM_psc = Value
            End Set
        End Property

        Public Property TipoUnidade_psc() As UAUADODB.Field
            Get
                Return _TipoUnidade_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoUnidade_psc = Value
            End Set
        End Property

        Public Property NumApi_psc() As UAUADODB.Field
            Get
                Return _NumApi_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumApi_psc = Value
            End Set
        End Property

        Public Property Atividade_psc() As UAUADODB.Field
            Get
                Return _Atividade_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Atividade_psc = Value
            End Set
        End Property

        Public Property CEST_psc() As UAUADODB.Field
            Get
                Return _CEST_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CEST_psc = Value
            End Set
        End Property

        Public Property NumCsf_psc() As UAUADODB.Field
            Get
                Return _NumCsf_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCsf_psc = Value
            End Set
        End Property

        Public Property NumToinf_psc() As UAUADODB.Field
            Get
                Return _NumToinf_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumToinf_psc = Value
            End Set
        End Property

        Public Property ContratoFinanciamento_psc() As UAUADODB.Field
            Get
                Return _ContratoFinanciamento_psc
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ContratoFinanciamento_psc = Value
            End Set
        End Property
    End Class
#End Region

#Region "Where Clause Class"

    ''' <summary>
    ''' Builds equality conditions for this entity: each named property adds at most one
    ''' WhereParameter per column until WhereClauseReset, while the TearOff properties add a fresh
    ''' one on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Typed as BusinessEntity, so the tear-off reaches Query and QuerySource through the base
        ''' type.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and then kept; it holds only a reference back to this clause, so
        ''' reusing it across resets is harmless.
        ''' </summary>
        ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property read builds a new WhereParameter with Operand.Equal from the column
        ''' constant and its Parameters definition, adds it to the entity's Query under QuerySource,
        ''' and returns it. Reading NumProd_psc twice therefore adds two conditions, which is how
        ''' one column can get more than one condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProd_psc() As WhereParameter
                Get
                    ' The definition comes from Parameters, so the condition carries the same
                    ' SqlDbType and size as the insert and update commands.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProd_psc, Parameters.NumProd_psc, WhereParameter.Operand.Equal)
                    ' Registration happens inside the getter, so merely reading this property
                    ' changes the query.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Descricao_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_psc, Parameters.Descricao_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Unidade_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Unidade_psc, Parameters.Unidade_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TabPer_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TabPer_psc, Parameters.TabPer_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Status_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_psc, Parameters.Status_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_psc, Parameters.UsrCad_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property AtInat_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_psc, Parameters.AtInat_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Obs_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_psc, Parameters.Obs_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Anexos_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_psc, Parameters.Anexos_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NCM_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NCM_psc, Parameters.NCM_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property TipoUnidade_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoUnidade_psc, Parameters.TipoUnidade_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumApi_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumApi_psc, Parameters.NumApi_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property Atividade_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Atividade_psc, Parameters.Atividade_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property CEST_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CEST_psc, Parameters.CEST_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumCsf_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCsf_psc, Parameters.NumCsf_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property NumToinf_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumToinf_psc, Parameters.NumToinf_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property
            Public ReadOnly Property ContratoFinanciamento_psc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContratoFinanciamento_psc, Parameters.ContratoFinanciamento_psc, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The first read adds the condition through the tear-off and caches it; later reads return
        ''' that same object and add nothing, until WhereClauseReset sets the cache back to Nothing.
        ''' </summary>
        Public ReadOnly Property NumProd_psc() As WhereParameter
            Get
                If _NumProd_psc_W Is Nothing Then
                    _NumProd_psc_W = TearOff.NumProd_psc
                End If
                Return _NumProd_psc_W
            End Get
        End Property

        Public ReadOnly Property Descricao_psc() As WhereParameter
            Get
                If _Descricao_psc_W Is Nothing Then
                    _Descricao_psc_W = TearOff.Descricao_psc
                End If
                Return _Descricao_psc_W
            End Get
        End Property

        Public ReadOnly Property Unidade_psc() As WhereParameter
            Get
                If _Unidade_psc_W Is Nothing Then
                    _Unidade_psc_W = TearOff.Unidade_psc
                End If
                Return _Unidade_psc_W
            End Get
        End Property

        Public ReadOnly Property TabPer_psc() As WhereParameter
            Get
                If _TabPer_psc_W Is Nothing Then
                    _TabPer_psc_W = TearOff.TabPer_psc
                End If
                Return _TabPer_psc_W
            End Get
        End Property

        Public ReadOnly Property Status_psc() As WhereParameter
            Get
                If _Status_psc_W Is Nothing Then
                    _Status_psc_W = TearOff.Status_psc
                End If
                Return _Status_psc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_psc() As WhereParameter
            Get
                If _UsrCad_psc_W Is Nothing Then
                    _UsrCad_psc_W = TearOff.UsrCad_psc
                End If
                Return _UsrCad_psc_W
            End Get
        End Property

        Public ReadOnly Property AtInat_psc() As WhereParameter
            Get
                If _AtInat_psc_W Is Nothing Then
                    _AtInat_psc_W = TearOff.AtInat_psc
                End If
                Return _AtInat_psc_W
            End Get
        End Property

        Public ReadOnly Property Obs_psc() As WhereParameter
            Get
                If _Obs_psc_W Is Nothing Then
                    _Obs_psc_W = TearOff.Obs_psc
                End If
                Return _Obs_psc_W
            End Get
        End Property

        Public ReadOnly Property Anexos_psc() As WhereParameter
            Get
                If _Anexos_psc_W Is Nothing Then
                    _Anexos_psc_W = TearOff.Anexos_psc
                End If
                Return _Anexos_psc_W
            End Get
        End Property

        Public ReadOnly Property NCM_psc() As WhereParameter
            Get
                If _NCM_psc_W Is Nothing Then
                    _NCM_psc_W = TearOff.NCM_psc
                End If
                Return _NCM_psc_W
            End Get
        End Property

        Public ReadOnly Property TipoUnidade_psc() As WhereParameter
            Get
                If _TipoUnidade_psc_W Is Nothing Then
                    _TipoUnidade_psc_W = TearOff.TipoUnidade_psc
                End If
                Return _TipoUnidade_psc_W
            End Get
        End Property

        Public ReadOnly Property NumApi_psc() As WhereParameter
            Get
                If _NumApi_psc_W Is Nothing Then
                    _NumApi_psc_W = TearOff.NumApi_psc
                End If
                Return _NumApi_psc_W
            End Get
        End Property

        Public ReadOnly Property Atividade_psc() As WhereParameter
            Get
                If _Atividade_psc_W Is Nothing Then
                    _Atividade_psc_W = TearOff.Atividade_psc
                End If
                Return _Atividade_psc_W
            End Get
        End Property

        Public ReadOnly Property CEST_psc() As WhereParameter
            Get
                If _CEST_psc_W Is Nothing Then
                    _CEST_psc_W = TearOff.CEST_psc
                End If
                Return _CEST_psc_W
            End Get
        End Property

        Public ReadOnly Property NumCsf_psc() As WhereParameter
            Get
                If _NumCsf_psc_W Is Nothing Then
                    _NumCsf_psc_W = TearOff.NumCsf_psc
                End If
                Return _NumCsf_psc_W
            End Get
        End Property

        Public ReadOnly Property NumToinf_psc() As WhereParameter
            Get
                If _NumToinf_psc_W Is Nothing Then
                    _NumToinf_psc_W = TearOff.NumToinf_psc
                End If
                Return _NumToinf_psc_W
            End Get
        End Property

        Public ReadOnly Property ContratoFinanciamento_psc() As WhereParameter
            Get
                If _ContratoFinanciamento_psc_W Is Nothing Then
                    _ContratoFinanciamento_psc_W = TearOff.ContratoFinanciamento_psc
                End If
                Return _ContratoFinanciamento_psc_W
            End Get
        End Property

        ''' <summary>
        ''' Clears all seventeen cached parameters and flushes the entity's where list. Both steps
        ''' are needed: clearing only the caches would leave the old conditions in Query, and the
        ''' next property read would add a second one.
        ''' </summary>
        Public Sub WhereClauseReset()

            _NumProd_psc_W = Nothing
            _Descricao_psc_W = Nothing
            _Unidade_psc_W = Nothing
            _TabPer_psc_W = Nothing
            _Status_psc_W = Nothing
            _UsrCad_psc_W = Nothing
            _AtInat_psc_W = Nothing
            _Obs_psc_W = Nothing
            _Anexos_psc_W = Nothing
            _NCM_psc_W = Nothing
            _TipoUnidade_psc_W = Nothing
            _NumApi_psc_W = Nothing
            _Atividade_psc_W = Nothing
            _CEST_psc_W = Nothing
            _NumCsf_psc_W = Nothing
            _NumToinf_psc_W = Nothing
            _ContratoFinanciamento_psc_W = Nothing
            ' The flush runs after the caches are cleared; the next read of any column property
            ' then adds a brand-new condition.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Per-column cache of the one parameter handed out by the named properties; Nothing means
        ''' none has been added since the last reset.
        ''' </summary>
        Private _NumProd_psc_W As WhereParameter = Nothing
        Private _Descricao_psc_W As WhereParameter = Nothing
        Private _Unidade_psc_W As WhereParameter = Nothing
        Private _TabPer_psc_W As WhereParameter = Nothing
        Private _Status_psc_W As WhereParameter = Nothing
        Private _UsrCad_psc_W As WhereParameter = Nothing
        Private _AtInat_psc_W As WhereParameter = Nothing
        Private _Obs_psc_W As WhereParameter = Nothing
        Private _Anexos_psc_W As WhereParameter = Nothing
        Private _NCM_psc_W As WhereParameter = Nothing
        Private _TipoUnidade_psc_W As WhereParameter = Nothing
        Private _NumApi_psc_W As WhereParameter = Nothing
        Private _Atividade_psc_W As WhereParameter = Nothing
        Private _CEST_psc_W As WhereParameter = Nothing
        Private _NumCsf_psc_W As WhereParameter = Nothing
        Private _NumToinf_psc_W As WhereParameter = Nothing
        Private _ContratoFinanciamento_psc_W As WhereParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#Region "Aggregate Clause Class"

    ''' <summary>
    ''' Same pattern as WhereClause for aggregates: parameters are added with
    ''' Query.AddAggregateParameter, without the QuerySource argument the where list uses and with
    ''' no operand.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first read and reused; AggregateClauseReset does not replace it.
        ''' </summary>
        ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each read builds a new AggregateParameter from the column constant and its Parameters
        ''' definition and adds it to Query, so reading the same tear-off twice adds two aggregates.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProd_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProd_psc, Parameters.NumProd_psc)
                    ' As with where parameters, reading the property is what adds the aggregate to
                    ' the query.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_psc, Parameters.Descricao_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Unidade_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Unidade_psc, Parameters.Unidade_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TabPer_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TabPer_psc, Parameters.TabPer_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_psc, Parameters.Status_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_psc, Parameters.UsrCad_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property AtInat_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_psc, Parameters.AtInat_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obs_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_psc, Parameters.Obs_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_psc, Parameters.Anexos_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NCM_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NCM_psc, Parameters.NCM_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoUnidade_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoUnidade_psc, Parameters.TipoUnidade_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumApi_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumApi_psc, Parameters.NumApi_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Atividade_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Atividade_psc, Parameters.Atividade_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CEST_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CEST_psc, Parameters.CEST_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCsf_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCsf_psc, Parameters.NumCsf_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumToinf_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumToinf_psc, Parameters.NumToinf_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContratoFinanciamento_psc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContratoFinanciamento_psc, Parameters.ContratoFinanciamento_psc)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' The first read adds the aggregate and caches it; later reads return the cached object
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property NumProd_psc() As AggregateParameter
            Get
                If _NumProd_psc_W Is Nothing Then
                    _NumProd_psc_W = TearOff.NumProd_psc
                End If
                Return _NumProd_psc_W
            End Get
        End Property

        Public ReadOnly Property Descricao_psc() As AggregateParameter
            Get
                If _Descricao_psc_W Is Nothing Then
                    _Descricao_psc_W = TearOff.Descricao_psc
                End If
                Return _Descricao_psc_W
            End Get
        End Property

        Public ReadOnly Property Unidade_psc() As AggregateParameter
            Get
                If _Unidade_psc_W Is Nothing Then
                    _Unidade_psc_W = TearOff.Unidade_psc
                End If
                Return _Unidade_psc_W
            End Get
        End Property

        Public ReadOnly Property TabPer_psc() As AggregateParameter
            Get
                If _TabPer_psc_W Is Nothing Then
                    _TabPer_psc_W = TearOff.TabPer_psc
                End If
                Return _TabPer_psc_W
            End Get
        End Property

        Public ReadOnly Property Status_psc() As AggregateParameter
            Get
                If _Status_psc_W Is Nothing Then
                    _Status_psc_W = TearOff.Status_psc
                End If
                Return _Status_psc_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_psc() As AggregateParameter
            Get
                If _UsrCad_psc_W Is Nothing Then
                    _UsrCad_psc_W = TearOff.UsrCad_psc
                End If
                Return _UsrCad_psc_W
            End Get
        End Property

        Public ReadOnly Property AtInat_psc() As AggregateParameter
            Get
                If _AtInat_psc_W Is Nothing Then
                    _AtInat_psc_W = TearOff.AtInat_psc
                End If
                Return _AtInat_psc_W
            End Get
        End Property

        Public ReadOnly Property Obs_psc() As AggregateParameter
            Get
                If _Obs_psc_W Is Nothing Then
                    _Obs_psc_W = TearOff.Obs_psc
                End If
                Return _Obs_psc_W
            End Get
        End Property

        Public ReadOnly Property Anexos_psc() As AggregateParameter
            Get
                If _Anexos_psc_W Is Nothing Then
                    _Anexos_psc_W = TearOff.Anexos_psc
                End If
                Return _Anexos_psc_W
            End Get
        End Property

        Public ReadOnly Property NCM_psc() As AggregateParameter
            Get
                If _NCM_psc_W Is Nothing Then
                    _NCM_psc_W = TearOff.NCM_psc
                End If
                Return _NCM_psc_W
            End Get
        End Property

        Public ReadOnly Property TipoUnidade_psc() As AggregateParameter
            Get
                If _TipoUnidade_psc_W Is Nothing Then
                    _TipoUnidade_psc_W = TearOff.TipoUnidade_psc
                End If
                Return _TipoUnidade_psc_W
            End Get
        End Property

        Public ReadOnly Property NumApi_psc() As AggregateParameter
            Get
                If _NumApi_psc_W Is Nothing Then
                    _NumApi_psc_W = TearOff.NumApi_psc
                End If
                Return _NumApi_psc_W
            End Get
        End Property

        Public ReadOnly Property Atividade_psc() As AggregateParameter
            Get
                If _Atividade_psc_W Is Nothing Then
                    _Atividade_psc_W = TearOff.Atividade_psc
                End If
                Return _Atividade_psc_W
            End Get
        End Property

        Public ReadOnly Property CEST_psc() As AggregateParameter
            Get
                If _CEST_psc_W Is Nothing Then
                    _CEST_psc_W = TearOff.CEST_psc
                End If
                Return _CEST_psc_W
            End Get
        End Property

        Public ReadOnly Property NumCsf_psc() As AggregateParameter
            Get
                If _NumCsf_psc_W Is Nothing Then
                    _NumCsf_psc_W = TearOff.NumCsf_psc
                End If
                Return _NumCsf_psc_W
            End Get
        End Property

        Public ReadOnly Property NumToinf_psc() As AggregateParameter
            Get
                If _NumToinf_psc_W Is Nothing Then
                    _NumToinf_psc_W = TearOff.NumToinf_psc
                End If
                Return _NumToinf_psc_W
            End Get
        End Property

        Public ReadOnly Property ContratoFinanciamento_psc() As AggregateParameter
            Get
                If _ContratoFinanciamento_psc_W Is Nothing Then
                    _ContratoFinanciamento_psc_W = TearOff.ContratoFinanciamento_psc
                End If
                Return _ContratoFinanciamento_psc_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the seventeen caches and flushes the entity's aggregate list together, so no
        ''' stale aggregate survives and no column gets a duplicate on its next read.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _NumProd_psc_W = Nothing
            _Descricao_psc_W = Nothing
            _Unidade_psc_W = Nothing
            _TabPer_psc_W = Nothing
            _Status_psc_W = Nothing
            _UsrCad_psc_W = Nothing
            _AtInat_psc_W = Nothing
            _Obs_psc_W = Nothing
            _Anexos_psc_W = Nothing
            _NCM_psc_W = Nothing
            _TipoUnidade_psc_W = Nothing
            _NumApi_psc_W = Nothing
            _Atividade_psc_W = Nothing
            _CEST_psc_W = Nothing
            _NumCsf_psc_W = Nothing
            _NumToinf_psc_W = Nothing
            _ContratoFinanciamento_psc_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' Nothing here means no aggregate has been added for the column since the last reset.
        ''' </summary>
        Private _NumProd_psc_W As AggregateParameter = Nothing
        Private _Descricao_psc_W As AggregateParameter = Nothing
        Private _Unidade_psc_W As AggregateParameter = Nothing
        Private _TabPer_psc_W As AggregateParameter = Nothing
        Private _Status_psc_W As AggregateParameter = Nothing
        Private _UsrCad_psc_W As AggregateParameter = Nothing
        Private _AtInat_psc_W As AggregateParameter = Nothing
        Private _Obs_psc_W As AggregateParameter = Nothing
        Private _Anexos_psc_W As AggregateParameter = Nothing
        Private _NCM_psc_W As AggregateParameter = Nothing
        Private _TipoUnidade_psc_W As AggregateParameter = Nothing
        Private _NumApi_psc_W As AggregateParameter = Nothing
        Private _Atividade_psc_W As AggregateParameter = Nothing
        Private _CEST_psc_W As AggregateParameter = Nothing
        Private _NumCsf_psc_W As AggregateParameter = Nothing
        Private _NumToinf_psc_W As AggregateParameter = Nothing
        Private _ContratoFinanciamento_psc_W As AggregateParameter = Nothing
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

    End Class

#End Region

#Region "Join Clause Class"

    ''' <summary>
    ''' Wraps one JoinParameter taken from the Joins proxy. Conditions on PrdSrv columns come from
    ''' the named properties; conditions that point at another joined table's column come from
    ''' AddJoinCondition.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            ' The conditions live in the JoinParameter, not in this wrapper, so a new JoinClause
            ' around the same JoinParameter sees them.
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off is built around the JoinParameter itself, so what it finds or
                    ' adds is stored in the shared JoinParameter.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

#Region "TearOff's"
        ''' <summary>
        ''' Unlike the where tear-off, each property first looks in JoinConditions under the column
        ''' name and returns the stored condition if there is one, so repeated reads never add
        ''' duplicates. A new condition gets Operand.Equal, an empty third argument, False, Nothing
        ''' and the table name "PrdSrv".
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property NumProd_psc() As JoinCondition
                Get
                    ' The lookup uses the ColumnNames constant, the same text passed as the first
                    ' argument when the condition is created.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProd_psc) Then
                        Return _clause.JoinConditions(ColumnNames.NumProd_psc)
                    Else
                        ' "PrdSrv" is a literal here, not QuerySource, so it stays the same for
                        ' any derived class that changes QuerySource.
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NumProd_psc, Parameters.NumProd_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Descricao_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_psc) Then
                        Return _clause.JoinConditions(ColumnNames.Descricao_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Descricao_psc, Parameters.Descricao_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Unidade_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Unidade_psc) Then
                        Return _clause.JoinConditions(ColumnNames.Unidade_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Unidade_psc, Parameters.Unidade_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property TabPer_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TabPer_psc) Then
                        Return _clause.JoinConditions(ColumnNames.TabPer_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.TabPer_psc, Parameters.TabPer_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Status_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Status_psc) Then
                        Return _clause.JoinConditions(ColumnNames.Status_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Status_psc, Parameters.Status_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property UsrCad_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_psc) Then
                        Return _clause.JoinConditions(ColumnNames.UsrCad_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_psc, Parameters.UsrCad_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property AtInat_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.AtInat_psc) Then
                        Return _clause.JoinConditions(ColumnNames.AtInat_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.AtInat_psc, Parameters.AtInat_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Obs_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obs_psc) Then
                        Return _clause.JoinConditions(ColumnNames.Obs_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Obs_psc, Parameters.Obs_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Anexos_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_psc) Then
                        Return _clause.JoinConditions(ColumnNames.Anexos_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Anexos_psc, Parameters.Anexos_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property NCM_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NCM_psc) Then
                        Return _clause.JoinConditions(ColumnNames.NCM_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NCM_psc, Parameters.NCM_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property TipoUnidade_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoUnidade_psc) Then
                        Return _clause.JoinConditions(ColumnNames.TipoUnidade_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoUnidade_psc, Parameters.TipoUnidade_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property NumApi_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumApi_psc) Then
                        Return _clause.JoinConditions(ColumnNames.NumApi_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NumApi_psc, Parameters.NumApi_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property Atividade_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Atividade_psc) Then
                        Return _clause.JoinConditions(ColumnNames.Atividade_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.Atividade_psc, Parameters.Atividade_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property CEST_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CEST_psc) Then
                        Return _clause.JoinConditions(ColumnNames.CEST_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.CEST_psc, Parameters.CEST_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property NumCsf_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCsf_psc) Then
                        Return _clause.JoinConditions(ColumnNames.NumCsf_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NumCsf_psc, Parameters.NumCsf_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property NumToinf_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumToinf_psc) Then
                        Return _clause.JoinConditions(ColumnNames.NumToinf_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.NumToinf_psc, Parameters.NumToinf_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property
            Public ReadOnly Property ContratoFinanciamento_psc() As JoinCondition
                Get
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ContratoFinanciamento_psc) Then
                        Return _clause.JoinConditions(ColumnNames.ContratoFinanciamento_psc)
                    Else
                        Dim where As JoinCondition = New JoinCondition(ColumnNames.ContratoFinanciamento_psc, Parameters.ContratoFinanciamento_psc, "", WhereParameter.Operand.Equal, False, Nothing, "PrdSrv")
                        Me._clause.AddJoinCondition(where)
                        Return where
                    End If
                End Get
            End Property

            Private _clause As JoinParameter
        End Class
#End Region

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Forwards to the JoinParameter, which holds the list of result columns for the joined
            ' table.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            ' Forwards to the JoinParameter; join conditions are left as they are.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Protected, so only derived classes call it. It empties the JoinParameter's dictionary
        ''' and the seventeen cached conditions together. The TearOff object is kept; it looks in
        ''' the dictionary on every call, so after clearing it builds new conditions.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _NumProd_psc_J = Nothing
            _Descricao_psc_J = Nothing
            _Unidade_psc_J = Nothing
            _TabPer_psc_J = Nothing
            _Status_psc_J = Nothing
            _UsrCad_psc_J = Nothing
            _AtInat_psc_J = Nothing
            _Obs_psc_J = Nothing
            _Anexos_psc_J = Nothing
            _NCM_psc_J = Nothing
            _TipoUnidade_psc_J = Nothing
            _NumApi_psc_J = Nothing
            _Atividade_psc_J = Nothing
            _CEST_psc_J = Nothing
            _NumCsf_psc_J = Nothing
            _NumToinf_psc_J = Nothing
            _ContratoFinanciamento_psc_J = Nothing
        End Sub
        ''' <summary>
        ''' Adds a condition comparing with a column given by parameter; the parameter name,
        ''' stripped of "@", becomes the dictionary key, qualified with the source clause's alias
        ''' when one is given.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim connumcoluna As String
            If FromJoinClause Is Nothing Then
                ' No source clause: the key is the bare column name, so "@NumCsf_psc" becomes
                ' "NumCsf_psc".
                connumcoluna = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause whose JoinedAlias is "P", "@NumProd_psc" gives the key
                ' "[P].[NumProd_psc]".
                connumcoluna = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' A condition already stored under the same key is returned as it is, so an Operand
            ' passed on a repeat call is not applied.
            If _joinparameter.JoinConditions.ContainsKey(connumcoluna) Then
                Return _joinparameter.JoinConditions(connumcoluna)
            Else
                ' The last argument is Nothing, where the tear-off properties pass "PrdSrv".
                Dim where As JoinCondition = New JoinCondition(connumcoluna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(where)
                Return where
            End If
        End Function
        ''' <summary>The same, for callers that give the column of FromJoinClause by its name.</summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnName As String, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' Only Name is set on this new Parameter, and the key built by the other overload uses
            ' only the name: "Obs_psc" becomes "@Obs_psc" and then "Obs_psc" again.
            Dim param As New UAUADODB.Parameter
            param.Name = "@" & ColumnName
            Return AddJoinCondition(FromJoinClause, param, Operand)
        End Function
        ''' <summary>
        ''' The JoinParameter this clause wraps, passed in at construction and never replaced.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' The cache belongs to this JoinClause object. JoinsProxy.Item builds a new JoinClause on
        ''' every read, so this cache starts empty each time, but the tear-off lookup still returns
        ''' the condition stored in the JoinParameter.
        ''' </summary>
        Public ReadOnly Property NumProd_psc() As JoinCondition
            Get
                If _NumProd_psc_J Is Nothing Then
                    _NumProd_psc_J = TearOff.NumProd_psc
                End If
                Return _NumProd_psc_J
            End Get
        End Property

        Public ReadOnly Property Descricao_psc() As JoinCondition
            Get
                If _Descricao_psc_J Is Nothing Then
                    _Descricao_psc_J = TearOff.Descricao_psc
                End If
                Return _Descricao_psc_J
            End Get
        End Property

        Public ReadOnly Property Unidade_psc() As JoinCondition
            Get
                If _Unidade_psc_J Is Nothing Then
                    _Unidade_psc_J = TearOff.Unidade_psc
                End If
                Return _Unidade_psc_J
            End Get
        End Property

        Public ReadOnly Property TabPer_psc() As JoinCondition
            Get
                If _TabPer_psc_J Is Nothing Then
                    _TabPer_psc_J = TearOff.TabPer_psc
                End If
                Return _TabPer_psc_J
            End Get
        End Property

        Public ReadOnly Property Status_psc() As JoinCondition
            Get
                If _Status_psc_J Is Nothing Then
                    _Status_psc_J = TearOff.Status_psc
                End If
                Return _Status_psc_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_psc() As JoinCondition
            Get
                If _UsrCad_psc_J Is Nothing Then
                    _UsrCad_psc_J = TearOff.UsrCad_psc
                End If
                Return _UsrCad_psc_J
            End Get
        End Property

        Public ReadOnly Property AtInat_psc() As JoinCondition
            Get
                If _AtInat_psc_J Is Nothing Then
                    _AtInat_psc_J = TearOff.AtInat_psc
                End If
                Return _AtInat_psc_J
            End Get
        End Property

        Public ReadOnly Property Obs_psc() As JoinCondition
            Get
                If _Obs_psc_J Is Nothing Then
                    _Obs_psc_J = TearOff.Obs_psc
                End If
                Return _Obs_psc_J
            End Get
        End Property

        Public ReadOnly Property Anexos_psc() As JoinCondition
            Get
                If _Anexos_psc_J Is Nothing Then
                    _Anexos_psc_J = TearOff.Anexos_psc
                End If
                Return _Anexos_psc_J
            End Get
        End Property

        Public ReadOnly Property NCM_psc() As JoinCondition
            Get
                If _NCM_psc_J Is Nothing Then
                    _NCM_psc_J = TearOff.NCM_psc
                End If
                Return _NCM_psc_J
            End Get
        End Property

        Public ReadOnly Property TipoUnidade_psc() As JoinCondition
            Get
                If _TipoUnidade_psc_J Is Nothing Then
                    _TipoUnidade_psc_J = TearOff.TipoUnidade_psc
                End If
                Return _TipoUnidade_psc_J
            End Get
        End Property

        Public ReadOnly Property NumApi_psc() As JoinCondition
            Get
                If _NumApi_psc_J Is Nothing Then
                    _NumApi_psc_J = TearOff.NumApi_psc
                End If
                Return _NumApi_psc_J
            End Get
        End Property

        Public ReadOnly Property Atividade_psc() As JoinCondition
            Get
                If _Atividade_psc_J Is Nothing Then
                    _Atividade_psc_J = TearOff.Atividade_psc
                End If
                Return _Atividade_psc_J
            End Get
        End Property

        Public ReadOnly Property CEST_psc() As JoinCondition
            Get
                If _CEST_psc_J Is Nothing Then
                    _CEST_psc_J = TearOff.CEST_psc
                End If
                Return _CEST_psc_J
            End Get
        End Property

        Public ReadOnly Property NumCsf_psc() As JoinCondition
            Get
                If _NumCsf_psc_J Is Nothing Then
                    _NumCsf_psc_J = TearOff.NumCsf_psc
                End If
                Return _NumCsf_psc_J
            End Get
        End Property

        Public ReadOnly Property NumToinf_psc() As JoinCondition
            Get
                If _NumToinf_psc_J Is Nothing Then
                    _NumToinf_psc_J = TearOff.NumToinf_psc
                End If
                Return _NumToinf_psc_J
            End Get
        End Property

        Public ReadOnly Property ContratoFinanciamento_psc() As JoinCondition
            Get
                If _ContratoFinanciamento_psc_J Is Nothing Then
                    _ContratoFinanciamento_psc_J = TearOff.ContratoFinanciamento_psc
                End If
                Return _ContratoFinanciamento_psc_J
            End Get
        End Property

        ''' <summary>
        ''' Per-column cache of the condition handed out by the named properties; cleared by
        ''' ClearJoinConditions.
        ''' </summary>
        Private _NumProd_psc_J As JoinCondition = Nothing
        Private _Descricao_psc_J As JoinCondition = Nothing
        Private _Unidade_psc_J As JoinCondition = Nothing
        Private _TabPer_psc_J As JoinCondition = Nothing
        Private _Status_psc_J As JoinCondition = Nothing
        Private _UsrCad_psc_J As JoinCondition = Nothing
        Private _AtInat_psc_J As JoinCondition = Nothing
        Private _Obs_psc_J As JoinCondition = Nothing
        Private _Anexos_psc_J As JoinCondition = Nothing
        Private _NCM_psc_J As JoinCondition = Nothing
        Private _TipoUnidade_psc_J As JoinCondition = Nothing
        Private _NumApi_psc_J As JoinCondition = Nothing
        Private _Atividade_psc_J As JoinCondition = Nothing
        Private _CEST_psc_J As JoinCondition = Nothing
        Private _NumCsf_psc_J As JoinCondition = Nothing
        Private _NumToinf_psc_J As JoinCondition = Nothing
        Private _ContratoFinanciamento_psc_J As JoinCondition = Nothing

    End Class

#End Region

#Region "Ordinamento"
    'Alter
    Private Sub ValidaDados(ByVal objPrdSrvInfo As PrdSrvInfo)
        ' Throw without an argument rethrows the caught exception unchanged, so callers see the
        ' ExceptionValoresInvalidos raised by ValidaDadosNotNull itself.
        Try
            'Regra UAU 1.01
            ValidaDadosNotNull(objPrdSrvInfo)
        Catch exp As Exception
            Throw
        End Try
    End Sub

    'Delete
    Private Sub ValidaDELETE(ByVal NumProd_psc As Integer)
    End Sub

    ''' <summary>
    ''' Collects the names of required columns that are Nothing in the info and throws once with all
    ''' of them, rather than stopping at the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objPrdSrvInfo As PrdSrvInfo)
        'Validações que não permitem valor Null
        Dim Valores As String = ""
        Try
            ' The test is Is Nothing only, so an empty string passes the check.
            If objPrdSrvInfo.Descricao_psc Is Nothing Then
                Valores = Valores & "Descricao_psc,"
            End If
            If objPrdSrvInfo.Unidade_psc Is Nothing Then
                Valores = Valores & "Unidade_psc,"
            End If
            ' With both values missing, Valores is "Descricao_psc,Unidade_psc," with its trailing
            ' comma, and it is passed as the second argument after an empty first one.
            If Valores <> "" Then
                Throw New ExceptionValoresInvalidos("", Valores)
            End If
        Catch exp As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates, then picks the row to write: a loaded row with the same key is edited in place,
    ''' otherwise a new row is added. It then copies the info column by column into the current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPrdSrvInfo As PrdSrvInfo)
        Try
            'Regra UAU 1.04
            ValidaDados(objPrdSrvInfo)
            ' The search runs only when rows are loaded; only a miss, which leaves the view at
            ' EOF, adds a new row.
            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objPrdSrvInfo)
                If DefaultView.EOF Then
                    'Find não encontrou então cria novo
                    MyBase.AddNew()
                End If
            Else
                ' Nothing loaded: no search is made, and a new row is always added.
                MyBase.AddNew()
            End If
            ' Every assignment from here writes to the row chosen above. NumProd_psc,
            ' Descricao_psc, Unidade_psc, AtInat_psc and Atividade_psc are copied with no null
            ' test; the other twelve are set to DB null when the info reports them null.
            NumProd_psc = objPrdSrvInfo.NumProd_psc
            Descricao_psc = objPrdSrvInfo.Descricao_psc
            Unidade_psc = objPrdSrvInfo.Unidade_psc
            ' The null test asks the info object, not this entity, and takes the column name from
            ' the info's own ColumnNames().
            If objPrdSrvInfo.IsColumnNull(objPrdSrvInfo.ColumnNames().TabPer_psc) Then
                MyBase.SetColumnNull(objPrdSrvInfo.ColumnNames().TabPer_psc)
            Else
                TabPer_psc = objPrdSrvInfo.TabPer_psc
            End If
            If objPrdSrvInfo.IsColumnNull(objPrdSrvInfo.ColumnNames().Status_psc) Then
                MyBase.SetColumnNull(objPrdSrvInfo.ColumnNames().Status_psc)
            Else
                Status_psc = objPrdSrvInfo.Status_psc
            End If
            If objPrdSrvInfo.IsColumnNull(objPrdSrvInfo.ColumnNames().UsrCad_psc) Then
                MyBase.SetColumnNull(objPrdSrvInfo.ColumnNames().UsrCad_psc)
            Else
                UsrCad_psc = objPrdSrvInfo.UsrCad_psc
            End If
            ' No null test for this column, so the info's value is always written.
            AtInat_psc = objPrdSrvInfo.AtInat_psc
            If objPrdSrvInfo.IsColumnNull(objPrdSrvInfo.ColumnNames().Obs_psc) Then
                MyBase.SetColumnNull(objPrdSrvInfo.ColumnNames().Obs_psc)
            Else
                Obs_psc = objPrdSrvInfo.Obs_psc
            End If
            If objPrdSrvInfo.IsColumnNull(objPrdSrvInfo.ColumnNames().Anexos_psc) Then
                MyBase.SetColumnNull(objPrdSrvInfo.ColumnNames().Anexos_psc)
            Else
                Anexos_psc = objPrdSrvInfo.Anexos_psc
            End If
            If objPrdSrvInfo.IsColumnNull(objPrdSrvInfo.ColumnNames().NCM_psc) Then
                MyBase.SetColumnNull(objPrdSrvInfo.ColumnNames().NCM_psc)
            Else
                NCM_psc = objPrdSrvInfo.NCM_psc
            End If
            If objPrdSrvInfo.IsColumnNull(objPrdSrvInfo.ColumnNames().TipoUnidade_psc) Then
                MyBase.SetColumnNull(objPrdSrvInfo.ColumnNames().TipoUnidade_psc)
            Else
                TipoUnidade_psc = objPrdSrvInfo.TipoUnidade_psc
            End If
            If objPrdSrvInfo.IsColumnNull(objPrdSrvInfo.ColumnNames().NumApi_psc) Then
                MyBase.SetColumnNull(objPrdSrvInfo.ColumnNames().NumApi_psc)
            Else
                NumApi_psc = objPrdSrvInfo.NumApi_psc
            End If
            ' Copied with no null test, like AtInat_psc.
            Atividade_psc = objPrdSrvInfo.Atividade_psc
            If objPrdSrvInfo.IsColumnNull(objPrdSrvInfo.ColumnNames().CEST_psc) Then
                MyBase.SetColumnNull(objPrdSrvInfo.ColumnNames().CEST_psc)
            Else
                CEST_psc = objPrdSrvInfo.CEST_psc
            End If
            If objPrdSrvInfo.IsColumnNull(objPrdSrvInfo.ColumnNames().NumCsf_psc) Then
                MyBase.SetColumnNull(objPrdSrvInfo.ColumnNames().NumCsf_psc)
            Else
                NumCsf_psc = objPrdSrvInfo.NumCsf_psc
            End If
            If objPrdSrvInfo.IsColumnNull(objPrdSrvInfo.ColumnNames().NumToinf_psc) Then
                MyBase.SetColumnNull(objPrdSrvInfo.ColumnNames().NumToinf_psc)
            Else
                NumToinf_psc = objPrdSrvInfo.NumToinf_psc
            End If
            If objPrdSrvInfo.IsColumnNull(objPrdSrvInfo.ColumnNames().ContratoFinanciamento_psc) Then
                MyBase.SetColumnNull(objPrdSrvInfo.ColumnNames().ContratoFinanciamento_psc)
            Else
                ContratoFinanciamento_psc = objPrdSrvInfo.ContratoFinanciamento_psc
            End If
        Catch exp As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so an info missing Descricao_psc or Unidade_psc never reaches the
    ''' base Insert.
    ''' </summary>
    Public Sub Insert(ByVal objPrdSrvInfo As PrdSrvInfo)
        Try
            'Regra UAU 1.04
            ValidaDados(objPrdSrvInfo)
            MyBase.Insert(objPrdSrvInfo)
        Catch exp As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same guard as Insert: the base Alter runs only after both required columns pass the Nothing
    ''' check.
    ''' </summary>
    Public Sub Alter(ByVal objPrdSrvInfo As PrdSrvInfo)
        Try
            'Regra UAU 1.04
            ValidaDados(objPrdSrvInfo)
            MyBase.Alter(objPrdSrvInfo)
        Catch exp As Exception
            Throw
        End Try
    End Sub

    ' Delete by Primary Key
    Public Sub Delete(ByVal NumProd_psc As Integer)
        ' Builds an info holding only the key and hands it to the info overload, so both Delete
        ' forms take the same path.
        Try
            ValidaDELETE(NumProd_psc)
            Dim objPrdSrvInfo As PrdSrvInfo = New PrdSrvInfo()
            objPrdSrvInfo.NumProd_psc = NumProd_psc
            Me.Delete(objPrdSrvInfo)
        Catch exp As Exception
            Throw
        End Try
    End Sub

    ' Delete by Info
    Public Sub Delete(ByVal objPrdSrvInfo As PrdSrvInfo)
        Dim objPrdSrvTemp As New PrdSrv
        Try
            ValidaDELETE(objPrdSrvInfo.NumProd_psc)
            ' The base Delete runs first; the steps after it only mirror the removal in the rows
            ' already loaded in this entity.
            MyBase.Delete(objPrdSrvInfo)
            ' With nothing loaded there is no local row to remove, so the search is skipped.
            If MyBase.RowCount <> 0 Then
                ' The search and the row removal run between the paired base calls
                ' ArmazenarPosicaoEFiltro and RestaurarPosicaoFiltro.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objPrdSrvTempInfo As New PrdSrvInfo()
                ' The search info carries only the key, so FindByPrimaryKey matches on NumProd_psc
                ' alone.
                objPrdSrvTempInfo.NumProd_psc = objPrdSrvInfo.NumProd_psc
                MyBase.FindByPrimaryKey(objPrdSrvTempInfo)
                If Not Me.DefaultView.EOF Then
                    ' Both calls use adAffectCurrent, so only the row found by the search is
                    ' touched; when the search ends at EOF, no row is touched.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch exp As Exception
            Throw
        End Try
    End Sub

    'Retorna um PrdSrvInfo com os dados
    Public Function GetInfoData() As PrdSrvInfo
        Dim objPrdSrvInfo As PrdSrvInfo = New PrdSrvInfo()
        ' An info with nothing copied is returned when the cursor is at BOF or EOF, that is,
        ' when there is no current row.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' The same five columns that AddNew(info) copies unconditionally are read here with no
            ' null test. Each of the other twelve is copied only when the row holds a value, and
            ' otherwise that member of the info is left untouched.
            objPrdSrvInfo.NumProd_psc = NumProd_psc
            objPrdSrvInfo.Descricao_psc = Descricao_psc
            objPrdSrvInfo.Unidade_psc = Unidade_psc
            ' These null tests use string literals equal to the ColumnNames constants, so renaming
            ' a column means changing both places.
            If Not MyBase.IsColumnNull("TabPer_psc") Then
                objPrdSrvInfo.TabPer_psc = TabPer_psc
            End If
            If Not MyBase.IsColumnNull("Status_psc") Then
                objPrdSrvInfo.Status_psc = Status_psc
            End If
            If Not MyBase.IsColumnNull("UsrCad_psc") Then
                objPrdSrvInfo.UsrCad_psc = UsrCad_psc
            End If
            objPrdSrvInfo.AtInat_psc = AtInat_psc
            If Not MyBase.IsColumnNull("Obs_psc") Then
                objPrdSrvInfo.Obs_psc = Obs_psc
            End If
            If Not MyBase.IsColumnNull("Anexos_psc") Then
                objPrdSrvInfo.Anexos_psc = Anexos_psc
            End If
            If Not MyBase.IsColumnNull("NCM_psc") Then
                objPrdSrvInfo.NCM_psc = NCM_psc
            End If
            If Not MyBase.IsColumnNull("TipoUnidade_psc") Then
                objPrdSrvInfo.TipoUnidade_psc = TipoUnidade_psc
            End If
            If Not MyBase.IsColumnNull("NumApi_psc") Then
                objPrdSrvInfo.NumApi_psc = NumApi_psc
            End If
            objPrdSrvInfo.Atividade_psc = Atividade_psc
            If Not MyBase.IsColumnNull("CEST_psc") Then
                objPrdSrvInfo.CEST_psc = CEST_psc
            End If
            If Not MyBase.IsColumnNull("NumCsf_psc") Then
                objPrdSrvInfo.NumCsf_psc = NumCsf_psc
            End If
            If Not MyBase.IsColumnNull("NumToinf_psc") Then
                objPrdSrvInfo.NumToinf_psc = NumToinf_psc
            End If
            If Not MyBase.IsColumnNull("ContratoFinanciamento_psc") Then
                objPrdSrvInfo.ContratoFinanciamento_psc = ContratoFinanciamento_psc
            End If
        End If
        ' The info is returned on both paths; an info built off a valid row carries only the
        ' members set above.
        Return objPrdSrvInfo
    End Function
#End Region

#Region "Command/Select Implementation"
    ''' <summary>
    ''' Builds a positional INSERT from the seventeen parameters; the column list and the "?" list
    ''' come from one loop, so they always line up.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim ParmNames As New System.Text.StringBuilder
        Dim ParmValues As New System.Text.StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


        ' CreateParameters appends all seventeen parameters, so the builders below are never empty
        ' when the last comma is trimmed.
        CreateParameters(cmd)

        ' For each parameter, one bracketed column name, its "@" removed, and one "?" placeholder
        ' are added, both in CreateParameters order.
        For Each parm As UAUADODB.Parameter In cmd.Parameters
            ParmNames.Append("[")
            ParmNames.Append(parm.Name.Replace("@", ""))
            ParmNames.Append("],")
            ParmValues.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma: with three parameters the lists would
        ' read "[NumProd_psc],[Descricao_psc],[Unidade_psc]" and "?,?,?". The full text is INSERT
        ' INTO [PrdSrv] with seventeen columns and seventeen placeholders.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
                        ParmNames.ToString(0, ParmNames.Length - 1), _
                        ParmValues.ToString(0, ParmValues.Length - 1))


        Return cmd

    End Function

    ''' <summary>
    ''' Carries the same seventeen parameters as the insert; the statement text comes from the base
    ''' GetSQLUpdate, which receives this parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The text is the CriaDeclaracaoParametros output for the
    ''' command, then DELETE FROM [PrdSrv] WHERE and the base key condition, the same shape
    ''' LoadByPrimaryKey uses for its SELECT.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim bufValues As New System.Text.StringBuilder
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.NumProd_psc)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey

        Return cmd

    End Function

    '/
    '//
    ' This function will allow us to centralize the creation of our parameters to reduce code bloat.
    '//
    '/
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' Order matters for the insert, whose placeholders are positional; a new column needs a
        ' line here plus matching entries in Parameters, ColumnNames, MyFields and the properties.
        cmd.Parameters.Append(Parameters.NumProd_psc)
        cmd.Parameters.Append(Parameters.Descricao_psc)
        cmd.Parameters.Append(Parameters.Unidade_psc)
        cmd.Parameters.Append(Parameters.TabPer_psc)
        cmd.Parameters.Append(Parameters.Status_psc)
        cmd.Parameters.Append(Parameters.UsrCad_psc)
        cmd.Parameters.Append(Parameters.AtInat_psc)
        cmd.Parameters.Append(Parameters.Obs_psc)
        cmd.Parameters.Append(Parameters.Anexos_psc)
        cmd.Parameters.Append(Parameters.NCM_psc)
        cmd.Parameters.Append(Parameters.TipoUnidade_psc)
        cmd.Parameters.Append(Parameters.NumApi_psc)
        cmd.Parameters.Append(Parameters.Atividade_psc)
        cmd.Parameters.Append(Parameters.CEST_psc)
        cmd.Parameters.Append(Parameters.NumCsf_psc)
        cmd.Parameters.Append(Parameters.NumToinf_psc)
        cmd.Parameters.Append(Parameters.ContratoFinanciamento_psc)

    End Sub

    ''' <summary>
    ''' A one-element array: NumProd_psc alone is the key, matching the single parameter in
    ''' GetDeleteCommand and LoadByPrimaryKey.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.NumProd_psc}
    End Function

    '/
    '//
    '' //Index De 1 A N
    '//
    '/
    Public Sub Item(ByVal Index As Integer)
        ' Moves the cursor Index steps with MoveNext from the row Rewind leaves current. Index
        ' 0 or less takes no steps, and Index of RowCount or more takes RowCount - 1 steps.
        ' With RowCount 5, Index 2 takes two steps and Index 7 takes four.
        Dim I As Integer

        ' Out-of-range high indexes are clamped to RowCount - 1 steps, not rejected.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()

            ' With RowCount 0, every Index of 0 or more lands in this branch, and the loop from 0
            ' to -2 runs no times, so only Rewind happens.
            For I = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            Exit Sub

        ElseIf Index <= 0 Then
            ' Index 0 or negative: Rewind alone, with no MoveNext.
            MyBase.Rewind()
            Exit Sub
        End If

        MyBase.Rewind()

        ' The loop runs Index times: Index 3 with RowCount 5 makes three MoveNext calls after
        ' Rewind.
        For I = 0 To Index - 1
            MyBase.MoveNext()
        Next

    End Sub


#End Region

#Region "Joins"

    ''' <summary>
    ''' The first read creates the proxy and registers it with Query.SetJoins; that happens only
    ''' once, and later reads return the same registered object.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Extends ListJoinsParameter with an alias indexer that wraps the stored JoinParameter in this
    ''' entity's JoinClause type.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DAL.DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim Where As JoinClause
                ' An unknown alias gives Nothing rather than an exception. Each read with a known
                ' alias builds a new JoinClause around the same JoinParameter, so its conditions
                ' persist while the JoinClause's own caches start empty.
                If Me.Contains(JoinedAlias) Then
                    Where = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Where = Nothing
                End If
                Return Where
            End Get
        End Property

    End Class
#End Region

End Class
