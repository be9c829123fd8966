' Maps the RateioRescisao table onto a recordset-backed entity. Typed properties read and write
' the current row through per-column Field slots, and s_ twins turn those values into text and
' back, with "" meaning null. Info objects move values in and out through AddNew, Insert, Alter,
' Delete and GetInfoData, each of which calls ValidaDados first where it changes data. Filtered,
' grouped or joined loads are shaped by adding WhereParameter, AggregateParameter and
' JoinCondition objects to the entity's shared Query, through the Where, Aggregate and Joins
' builders, each created once per entity on first use. Insert and update both take their
' parameters from CreateParameters, whose fixed order ends with the identity key so the insert
' text can bind the SCOPE_IDENTITY result by position. Parameter names and ColumnNames must agree
' name for name, because column lists and join keys are derived from parameter names with the "@"
' removed.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' This is the base entity for the RateioRescisao table. It is keyed by the identity column
''' Num_RatRes. It exposes typed and string accessors per column, fluent WHERE, aggregate and join
''' builders, and ADO command builders for insert, update and delete. Concrete code works through
''' the RateioRescisao subclass.
''' </summary>
Public MustInherit Class _RateioRescisao
	Inherits SqlClientEntity

    ''' <summary>
    ''' This holds one Field slot per column, passed into GetField by every typed accessor together
    ''' with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Every statement built by this class targets QuerySource. It must equal the table name,
    ''' because insert, delete and key loads all interpolate it.
    ''' </summary>
    Public Sub New()
        ' QuerySource is set here, before any builder or load can run. LoadAll, LoadByPrimaryKey,
        ' the WHERE tear-off properties and the insert and delete text all read it at call time
        ' rather than keeping their own copy.
        Me.QuerySource = "RateioRescisao"
    End Sub

    ''' <summary>
    ''' This override only delegates, so a bare AddNew() gives an empty current row with no
    ''' validation. AddNew(info) below calls MyBase.AddNew directly, so it never passes through this
    ''' override or through any subclass override of it.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' This loads every row with no filter and no parameters, so params stays Nothing. The table
    ''' name is not bracketed here, unlike the other statements.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim params As ListDictionary = Nothing
        ' The Boolean from LoadFromSql is returned unchanged. The statement has no ORDER BY, so
        ' the order of rows, and so the row that Item(n) lands on, is whatever order the database
        ' returns.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The primary key value travels as a declared parameter, not as literal text. The declaration
    ''' produced from params is placed in front of the SELECT.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_RatRes As Integer) As Boolean
        ' The dictionary is what LoadFromSql receives alongside the text. Its one entry uses a
        ' newly built Num_RatRes Parameter as the key and the Integer as the value, so a call with
        ' 42 gives a single pair whose value is 42.
        Dim params As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""
        params.Add(_RateioRescisao.Parameters.Num_RatRes, Num_RatRes)
        ' The declaration text comes from the same dictionary that later supplies the value. As
        ' long as both come from params, the declared name and the bound value stay paired.
        Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        ' strWhere is still empty here, so the statement ends with "WHERE ". The key condition is
        ' added on the next lines, when strWhere is set and appended after this text.
        strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
        ' GetWherePrimaryKey is the base class's key condition, driven by the name that
        ' GetPrimaryKeyFields returns. Renaming the key in one place and not in the other changes
        ' which condition this load appends.
        strWhere = MyBase.GetWherePrimaryKey()
        ' The final text is the parameter declaration, then the SELECT, then the key condition, in
        ' that order. The params dictionary supplies the value for @Num_RatRes.
        Return MyBase.LoadFromSql(strSql & strWhere, params, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' A Static local in an instance method belongs to each instance. Each entity builds its own
    ''' column-name object on the first call and returns that same object afterwards.
    ''' </summary>
    Public Function ColumnNamesCOM() As RateioRescisaoColumnNames
        Static objColumnNames As RateioRescisaoColumnNames
        ' The Nothing test is what limits construction to the first call. Without it, each call
        ' would hand back a new object that exposes the same constant names.
        If objColumnNames Is Nothing Then
            objColumnNames = New RateioRescisaoColumnNames()
        End If
        ' Repeated calls on one entity return the same object, so two results from the same entity
        ' compare equal with Is. A different entity builds and keeps its own.
        Return objColumnNames
    End Function

#Region "Properties"
    ''' <summary>
    ''' Every typed accessor passes its cached Field slot and its column name to GetField, so the
    ''' name in ColumnNames must match the recordset column exactly. Reading a null column through
    ''' these accessors gives whatever the base Get method returns; the s_ accessors show null as an
    ''' empty string.
    ''' </summary>
    Public Overridable Property Num_RatRes As Integer
        Get
            ' Reads pass the slot from fields and the column name to GetField, and GetInteger
            ' converts what comes back. Pairing a slot with another column's name would read the
            ' wrong column with no error at this level.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_RatRes, ColumnNames.Num_RatRes))
        End Get
        Set(ByVal Value As Integer)
            ' The identity key can be written in memory, but GetInsertCommand never sends it as a
            ' value. It is left out of the column list and bound as the output parameter instead.
            MyBase.SetInteger(MyBase.GetField(fields.Num_RatRes, ColumnNames.Num_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Byte on this side and TinyInt in its parameter, so the value must fall between 0 and 255.
    ''' AddNew(info) and GetInfoData copy it with no null test, so a null in the row reaches an info
    ''' as whatever GetByte gives for it.
    ''' </summary>
    Public Overridable Property Tipo_RatRes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short here and SmallInt in the parameter, with a range of -32768 to 32767. This is the first
    ''' column that AddNew(info) and GetInfoData treat as nullable: a null on either side is carried
    ''' across as null or as an unset field.
    ''' </summary>
    Public Overridable Property Empresa_RatRes As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_RatRes, ColumnNames.Empresa_RatRes))
        End Get
        Set(ByVal Value As Short)
            MyBase.SetShort(MyBase.GetField(fields.Empresa_RatRes, ColumnNames.Empresa_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' A text column whose parameter is VarChar with size 5. Both data methods honour null for it,
    ''' so an info whose Obra_RatRes is null leaves the row column null rather than empty.
    ''' </summary>
    Public Overridable Property Obra_RatRes As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_RatRes, ColumnNames.Obra_RatRes))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_RatRes, ColumnNames.Obra_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer with an Int parameter. Like Tipo_RatRes, it is copied without a null test in
    ''' AddNew(info) and GetInfoData, so those paths treat it as always present even though
    ''' ValidaDados does not check it.
    ''' </summary>
    Public Overridable Property NumCapRH_RatRes As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_RatRes, ColumnNames.NumCapRH_RatRes))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_RatRes, ColumnNames.NumCapRH_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Another Byte with a TinyInt parameter, copied without a null test in both directions like
    ''' Tipo_RatRes. A value above 255 cannot be held in this property at all.
    ''' </summary>
    Public Overridable Property NumRes_RatRes As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.NumRes_RatRes, ColumnNames.NumRes_RatRes))
        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.NumRes_RatRes, ColumnNames.NumRes_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean here and Bit in the parameter. It has no null handling in the data methods, so a row
    ''' loaded with null is handed to an info as whatever GetBoolean returns for it.
    ''' </summary>
    Public Overridable Property TipoProcesso_RatRes As Boolean
        Get
            Return MyBase.GetBoolean(MyBase.GetField(fields.TipoProcesso_RatRes, ColumnNames.TipoProcesso_RatRes))
        End Get
        Set(ByVal Value As Boolean)
            MyBase.SetBoolean(MyBase.GetField(fields.TipoProcesso_RatRes, ColumnNames.TipoProcesso_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer with an Int parameter. Unlike NumCapRH_RatRes, this one is null-aware in both data
    ''' methods, so a null survives a round trip from info to row and back.
    ''' </summary>
    Public Overridable Property NumProc_RatRes As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_RatRes, ColumnNames.NumProc_RatRes))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_RatRes, ColumnNames.NumProc_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Money and tax-base amounts are held as Double in memory, while their parameters are built
    ''' with 18 and 6 as the trailing size arguments.
    ''' </summary>
    Public Overridable Property ValorProcesso_RatRes As Double
        Get
            ' ValorProcesso_RatRes is the only Valor column copied without a null test in
            ' AddNew(info) and GetInfoData. Every other Valor column below carries null across.
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorProcesso_RatRes, ColumnNames.ValorProcesso_RatRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorProcesso_RatRes, ColumnNames.ValorProcesso_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is held as Double, like the amounts, but its parameter uses the narrower 8 and 5 size
    ''' arguments.
    ''' </summary>
    Public Overridable Property Porcentual_RatRes As Double
        Get
            ' Porcentual_RatRes is copied without a null test too, so AddNew(info) writes whatever
            ' the info returns for it into the row rather than setting the column null.
            Return MyBase.GetDouble(MyBase.GetField(fields.Porcentual_RatRes, ColumnNames.Porcentual_RatRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Porcentual_RatRes, ColumnNames.Porcentual_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the only column ValidaDadosNotNull checks, so AddNew(info), Insert and Alter reject
    ''' an info whose value is the DateTime default. Assigning through this property directly skips
    ''' that check.
    ''' </summary>
    Public Overridable Property DataPrevistaPgto_RatRes As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataPrevistaPgto_RatRes, ColumnNames.DataPrevistaPgto_RatRes))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataPrevistaPgto_RatRes, ColumnNames.DataPrevistaPgto_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' An optional date. AddNew(info) sets the row column null when the info column is null, and
    ''' GetInfoData leaves the info field unset when the row holds null.
    ''' </summary>
    Public Overridable Property DataPgto_RatRes As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto_RatRes, ColumnNames.DataPgto_RatRes))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataPgto_RatRes, ColumnNames.DataPgto_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text with the widest parameter, VarChar size 150. It is null-aware in both data methods,
    ''' like the other two text columns.
    ''' </summary>
    Public Overridable Property ChequeNominal_RatRes As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.ChequeNominal_RatRes, ColumnNames.ChequeNominal_RatRes))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ChequeNominal_RatRes, ColumnNames.ChequeNominal_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text with a VarChar size 5 parameter, the same size as Obra_RatRes, and the same null
    ''' handling.
    ''' </summary>
    Public Overridable Property CodTv_RatRes As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.CodTv_RatRes, ColumnNames.CodTv_RatRes))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodTv_RatRes, ColumnNames.CodTv_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' This starts the run of amounts that share one shape: Double in memory, adDouble with 18 and
    ''' 6 in the parameter, and null-aware in AddNew(info) and GetInfoData.
    ''' </summary>
    Public Overridable Property ValorTribInss_RatRes As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribInss_RatRes, ColumnNames.ValorTribInss_RatRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTribInss_RatRes, ColumnNames.ValorTribInss_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same shape as ValorTribInss_RatRes. GetInfoData uses this Double getter unchanged once its
    ''' null test passes.
    ''' </summary>
    Public Overridable Property ValorTribIrrf_RatRes As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribIrrf_RatRes, ColumnNames.ValorTribIrrf_RatRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTribIrrf_RatRes, ColumnNames.ValorTribIrrf_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same shape again. Because the value is a Double, what is read back is the nearest binary
    ''' double to the decimal that was assigned, so for example 0.1 is held only as an
    ''' approximation.
    ''' </summary>
    Public Overridable Property ValorTribFGTS_RatRes As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribFGTS_RatRes, ColumnNames.ValorTribFGTS_RatRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTribFGTS_RatRes, ColumnNames.ValorTribFGTS_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' A null-aware amount. AddNew(info) calls this setter only when the info reports the column as
    ''' not null.
    ''' </summary>
    Public Overridable Property ValorFGTS_RatRes As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorFGTS_RatRes, ColumnNames.ValorFGTS_RatRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorFGTS_RatRes, ColumnNames.ValorFGTS_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' A null-aware amount like its neighbours, with the 18 and 6 parameter arguments.
    ''' </summary>
    Public Overridable Property ValorDepFPAS_RatRes As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorDepFPAS_RatRes, ColumnNames.ValorDepFPAS_RatRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorDepFPAS_RatRes, ColumnNames.ValorDepFPAS_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same pattern. A null in the row leaves GetInfoData's info field unassigned rather than
    ''' copying a zero.
    ''' </summary>
    Public Overridable Property ValorTribFGTSD_RatRes As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribFGTSD_RatRes, ColumnNames.ValorTribFGTSD_RatRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTribFGTSD_RatRes, ColumnNames.ValorTribFGTSD_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' An amount with the shared shape. Its s_ twin converts through GetDoubleAsString and
    ''' SetDoubleAsString.
    ''' </summary>
    Public Overridable Property ValorFGTSD_RatRes As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorFGTSD_RatRes, ColumnNames.ValorFGTSD_RatRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorFGTSD_RatRes, ColumnNames.ValorFGTSD_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same null handling and parameter arguments as the other FGTS amounts around it.
    ''' </summary>
    Public Overridable Property ValorFGTSExtrato_RatRes As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorFGTSExtrato_RatRes, ColumnNames.ValorFGTSExtrato_RatRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorFGTSExtrato_RatRes, ColumnNames.ValorFGTSExtrato_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same shape. Nothing in the data methods ties this amount to any other column; each column is
    ''' copied on its own.
    ''' </summary>
    Public Overridable Property ValorFGTSAnt_RatRes As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorFGTSAnt_RatRes, ColumnNames.ValorFGTSAnt_RatRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorFGTSAnt_RatRes, ColumnNames.ValorFGTSAnt_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' The last of the FGTS amounts, with the same Double, 18 and 6, null-aware pattern.
    ''' </summary>
    Public Overridable Property ValorFGTSMulta_RatRes As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorFGTSMulta_RatRes, ColumnNames.ValorFGTSMulta_RatRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorFGTSMulta_RatRes, ColumnNames.ValorFGTSMulta_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer with an Int parameter, null-aware in both data methods, unlike NumCapRH_RatRes,
    ''' which is copied without a null test.
    ''' </summary>
    Public Overridable Property CodPesFav_RatRes As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPesFav_RatRes, ColumnNames.CodPesFav_RatRes))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodPesFav_RatRes, ColumnNames.CodPesFav_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' A date that is not validated, so a default DateTime coming from a non-null info column is
    ''' stored as it is, unlike DataPrevistaPgto_RatRes.
    ''' </summary>
    Public Overridable Property DataRescisao_RatRes As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataRescisao_RatRes, ColumnNames.DataRescisao_RatRes))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataRescisao_RatRes, ColumnNames.DataRescisao_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' An amount with the shared Double and 18, 6 shape, null-aware in both directions.
    ''' </summary>
    Public Overridable Property ValorTribInssF_RatRes As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribInssF_RatRes, ColumnNames.ValorTribInssF_RatRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTribInssF_RatRes, ColumnNames.ValorTribInssF_RatRes), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the last data column in CreateParameters, so its parameter is the 27th and the 28th
    ''' is Num_RatRes.
    ''' </summary>
    Public Overridable Property ValorTribInssD_RatRes As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribInssD_RatRes, ColumnNames.ValorTribInssD_RatRes))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTribInssD_RatRes, ColumnNames.ValorTribInssD_RatRes), Value)
        End Set
    End Property
#End Region

#Region "String Access"
    ''' <summary>
    ''' The string accessors map null to and from String.Empty. Reading a null column returns "".
    ''' Writing "" sets the column to null, not to zero. Any other text goes through the matching
    ''' SetXAsString conversion and then the typed setter, so text that does not convert fails
    ''' there.
    ''' </summary>
    Public Overridable Property s_Num_RatRes As String
        Get
            ' The null test comes first, so the conversion below only ever sees a value. For the
            ' key, this means a row whose key column is null reads as "" rather than as a number.
            If MyBase.IsColumnNull(ColumnNames.Num_RatRes) Then
                Return String.Empty
            Else
                ' GetIntegerAsString decides the text format. Whatever it produces is what
                ' SetIntegerAsString must accept for a read-then-write round trip to work.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_RatRes, ColumnNames.Num_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only the exact empty string means null. Whitespace such as " " is not treated as
            ' empty and is passed on for conversion.
            If String.Empty = Value Then
                ' SetColumnNull goes straight to the base and bypasses the overridable Num_RatRes
                ' property, while non-empty text goes through that property on the other branch.
                MyBase.SetColumnNull(ColumnNames.Num_RatRes)
            Else
                ' Assigning to Me.Num_RatRes rather than calling SetInteger routes text writes
                ' through the overridable typed property, so a subclass override of it also sees
                ' values set as text. The other s_ setters follow the same route.
                Me.Num_RatRes = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Tipo_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_RatRes) Then
                Return String.Empty
            Else
                ' Reached only for a non-null column; GetByteAsString formats the Byte.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_RatRes, ColumnNames.Tipo_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_RatRes)
            Else
                ' The converted value ends up in a Byte, so text for a number outside 0 to 255,
                ' such as "300", cannot be stored and fails during conversion or assignment.
                Me.Tipo_RatRes = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_RatRes) Then
                Return String.Empty
            Else
                ' GetShortAsString formats the SmallInt value; a null column never reaches it.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_RatRes, ColumnNames.Empresa_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_RatRes)
            Else
                ' The text must convert to a Short, between -32768 and 32767, so "40000" cannot be
                ' stored through this property.
                Me.Empresa_RatRes = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns, an empty value cannot be stored through this accessor, because "" is
    ''' always written as null.
    ''' </summary>
    Public Overridable Property s_Obra_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_RatRes) Then
                Return String.Empty
            Else
                ' A null reads as "" here, so from this getter alone a caller cannot tell null
                ' apart from text that formats as empty.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_RatRes, ColumnNames.Obra_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Obra_RatRes)
            Else
                ' Nothing here checks the length against the size 5 given to the Obra_RatRes
                ' parameter; the text is passed on as it is.
                Me.Obra_RatRes = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumCapRH_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumCapRH_RatRes) Then
                Return String.Empty
            Else
                ' Same null-to-empty mapping for NumCapRH_RatRes, even though the data methods
                ' treat this column as always present.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_RatRes, ColumnNames.NumCapRH_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumCapRH_RatRes)
            Else
                ' Writing "" here makes the column null. AddNew(info) never produces that state
                ' for this column, because it copies the value with no null test.
                Me.NumCapRH_RatRes = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumRes_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumRes_RatRes) Then
                Return String.Empty
            Else
                ' Reached only for a non-null column; GetByteAsString formats the value.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.NumRes_RatRes, ColumnNames.NumRes_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumRes_RatRes)
            Else
                ' Same Byte range rule as s_Tipo_RatRes: the text must convert to a value from 0
                ' to 255.
                Me.NumRes_RatRes = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Boolean column follows the same rule: "" writes null, and any other text goes through
    ''' SetBooleanAsString.
    ''' </summary>
    Public Overridable Property s_TipoProcesso_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoProcesso_RatRes) Then
                Return String.Empty
            Else
                ' GetBooleanAsString chooses the text for true and false. s_TipoProcesso_RatRes
                ' only round-trips if SetBooleanAsString accepts that same text.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoProcesso_RatRes, ColumnNames.TipoProcesso_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.TipoProcesso_RatRes)
            Else
                Me.TipoProcesso_RatRes = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProc_RatRes) Then
                Return String.Empty
            Else
                ' A null NumProc_RatRes reads as "", which matches GetInfoData leaving the info
                ' field unset for it.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_RatRes, ColumnNames.NumProc_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.NumProc_RatRes)
            Else
                ' The conversion goes through SetIntegerAsString, so the Int range of -2147483648
                ' to 2147483647 limits which text can be stored.
                Me.NumProc_RatRes = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorProcesso_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorProcesso_RatRes) Then
                Return String.Empty
            Else
                ' GetDoubleAsString decides the decimal separator and the digits shown. The getter
                ' adds nothing to that format.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorProcesso_RatRes, ColumnNames.ValorProcesso_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorProcesso_RatRes)
            Else
                ' Whether "1,5" or "1.5" converts depends on SetDoubleAsString, since the text is
                ' passed to it unchanged.
                Me.ValorProcesso_RatRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Porcentual_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Porcentual_RatRes) Then
                Return String.Empty
            Else
                ' Reads Porcentual_RatRes as text with the same Double formatting as the amounts.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Porcentual_RatRes, ColumnNames.Porcentual_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Porcentual_RatRes)
            Else
                ' A non-empty value is converted and written through the typed property, so any
                ' override of Porcentual_RatRes applies.
                Me.Porcentual_RatRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For date columns, text conversion goes through SetDateTimeAsString, so the accepted text
    ''' formats are the ones that method accepts.
    ''' </summary>
    Public Overridable Property s_DataPrevistaPgto_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataPrevistaPgto_RatRes) Then
                Return String.Empty
            Else
                ' A non-null date is rendered by GetDateTimeAsString; the getter applies no format
                ' of its own.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPrevistaPgto_RatRes, ColumnNames.DataPrevistaPgto_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataPrevistaPgto_RatRes)
            Else
                ' Writing "" nulls the validated date in the row. ValidaDadosNotNull checks only
                ' info objects, not the row, so this write is not caught there.
                Me.DataPrevistaPgto_RatRes = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataPgto_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataPgto_RatRes) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto_RatRes, ColumnNames.DataPgto_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataPgto_RatRes)
            Else
                ' The text is converted by SetDateTimeAsString and assigned through the typed
                ' property.
                Me.DataPgto_RatRes = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ChequeNominal_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ChequeNominal_RatRes) Then
                Return String.Empty
            Else
                ' A null ChequeNominal_RatRes reads as "".
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ChequeNominal_RatRes, ColumnNames.ChequeNominal_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ChequeNominal_RatRes)
            Else
                ' Nothing here checks the length against the size 150 given to the
                ' ChequeNominal_RatRes parameter.
                Me.ChequeNominal_RatRes = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodTv_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodTv_RatRes) Then
                Return String.Empty
            Else
                ' Same mapping as s_Obra_RatRes, for the other VarChar size 5 column.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTv_RatRes, ColumnNames.CodTv_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodTv_RatRes)
            Else
                ' Non-empty text is passed to SetStringAsString and then to the typed setter.
                Me.CodTv_RatRes = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorTribInss_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorTribInss_RatRes) Then
                Return String.Empty
            Else
                ' The amount getters from here to s_ValorTribInssD_RatRes differ only in their
                ' column. Each one tests for null before formatting.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribInss_RatRes, ColumnNames.ValorTribInss_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorTribInss_RatRes)
            Else
                ' Writing "" nulls the amount, and GetInfoData then reports that by leaving the
                ' info field unset.
                Me.ValorTribInss_RatRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorTribIrrf_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorTribIrrf_RatRes) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribIrrf_RatRes, ColumnNames.ValorTribIrrf_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorTribIrrf_RatRes)
            Else
                ' The text is converted by SetDoubleAsString before the assignment, so a failing
                ' conversion leaves the column as it was.
                Me.ValorTribIrrf_RatRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorTribFGTS_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorTribFGTS_RatRes) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribFGTS_RatRes, ColumnNames.ValorTribFGTS_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorTribFGTS_RatRes)
            Else
                ' Same conversion path as the other amount setters.
                Me.ValorTribFGTS_RatRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorFGTS_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorFGTS_RatRes) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorFGTS_RatRes, ColumnNames.ValorFGTS_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorFGTS_RatRes)
            Else
                ' A value such as "0" is stored as zero, not null. Only the exact empty string
                ' becomes null.
                Me.ValorFGTS_RatRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorDepFPAS_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorDepFPAS_RatRes) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDepFPAS_RatRes, ColumnNames.ValorDepFPAS_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorDepFPAS_RatRes)
            Else
                ' Converted with SetDoubleAsString and written through the overridable property.
                Me.ValorDepFPAS_RatRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorTribFGTSD_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorTribFGTSD_RatRes) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribFGTSD_RatRes, ColumnNames.ValorTribFGTSD_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorTribFGTSD_RatRes)
            Else
                ' Same null and conversion rule as the amount setters above.
                Me.ValorTribFGTSD_RatRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorFGTSD_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorFGTSD_RatRes) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorFGTSD_RatRes, ColumnNames.ValorFGTSD_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorFGTSD_RatRes)
            Else
                ' Failing text leaves ValorFGTSD_RatRes unchanged, because the conversion runs
                ' before the assignment.
                Me.ValorFGTSD_RatRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorFGTSExtrato_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorFGTSExtrato_RatRes) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorFGTSExtrato_RatRes, ColumnNames.ValorFGTSExtrato_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorFGTSExtrato_RatRes)
            Else
                ' Same amount pattern.
                Me.ValorFGTSExtrato_RatRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorFGTSAnt_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorFGTSAnt_RatRes) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorFGTSAnt_RatRes, ColumnNames.ValorFGTSAnt_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorFGTSAnt_RatRes)
            Else
                ' Same amount pattern; "" nulls the column.
                Me.ValorFGTSAnt_RatRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorFGTSMulta_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorFGTSMulta_RatRes) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorFGTSMulta_RatRes, ColumnNames.ValorFGTSMulta_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorFGTSMulta_RatRes)
            Else
                ' Same amount pattern for the last FGTS column.
                Me.ValorFGTSMulta_RatRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodPesFav_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodPesFav_RatRes) Then
                Return String.Empty
            Else
                ' CodPesFav_RatRes reads as text from GetIntegerAsString when it has a value, and
                ' as "" when it is null.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesFav_RatRes, ColumnNames.CodPesFav_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.CodPesFav_RatRes)
            Else
                ' The Integer conversion limits accepted text to the Int range.
                Me.CodPesFav_RatRes = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataRescisao_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataRescisao_RatRes) Then
                Return String.Empty
            Else
                ' DataRescisao_RatRes is formatted by GetDateTimeAsString; a null reads as "".
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRescisao_RatRes, ColumnNames.DataRescisao_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataRescisao_RatRes)
            Else
                ' Unlike s_DataPrevistaPgto_RatRes, this date has no matching check in
                ' ValidaDadosNotNull.
                Me.DataRescisao_RatRes = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorTribInssF_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorTribInssF_RatRes) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribInssF_RatRes, ColumnNames.ValorTribInssF_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorTribInssF_RatRes)
            Else
                Me.ValorTribInssF_RatRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValorTribInssD_RatRes As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValorTribInssD_RatRes) Then
                Return String.Empty
            Else
                ' The last s_ getter; every getter in this region has the same null-first shape.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribInssD_RatRes, ColumnNames.ValorTribInssD_RatRes))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.ValorTribInssD_RatRes)
            Else
                ' Conversion failures reach the caller, because nothing in the setter catches
                ' them.
                Me.ValorTribInssD_RatRes = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' This builds WHERE conditions for the entity's Query. Each column property adds its condition
    ''' to the query the first time it is read and returns the same object on later reads. The
    ''' conditions then shape the next load through the query.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' Query and QuerySource are read from this BusinessEntity on every tear-off read, so each
        ''' condition is filed under whatever source name the entity has at that moment.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)

            Me._entity = entity

        End Sub

        ''' <summary>
        ''' The tear-off is created once per clause. Unlike the cached properties below, reading a
        ''' tear-off property adds a new condition every time. That allows two conditions on one
        ''' column, for example a lower and an upper bound.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Created on first use. The tear-off holds only a reference back to this clause,
                ' so one instance can serve any number of reads.
                If Me._tearOff Is Nothing Then
                    Me._tearOff = New TearOffWhereParameter(Me)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Every property here builds a new equality WhereParameter and registers it with the query
        ''' against QuerySource, so each read adds one more condition. The returned object can still
        ''' be changed by the caller after it is registered.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' The tear-off keeps the clause, not the entity, and reaches the entity through
            ''' _clause._entity on every read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)

                Me._clause = clause

            End Sub

            ''' <summary>
            ''' A filter on the identity key. A single read followed by a load narrows the result to
            ''' at most one row, unless the caller changes the operand.
            ''' </summary>
            Public ReadOnly Property Num_RatRes() As WhereParameter
                Get
                    ' The column name and parameter come from ColumnNames and Parameters. Equality
                    ' is only the starting operand; the returned parameter is where a caller would
                    ' change it.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_RatRes, Parameters.Num_RatRes, WhereParameter.Operand.Equal)
                    ' MyClass and Me refer to the same tear-off object here, so both reach the
                    ' same clause. The condition is filed under QuerySource, which the
                    ' _RateioRescisao constructor sets to "RateioRescisao".
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' An equality condition on the TinyInt column Tipo_RatRes; each read adds one
            ''' condition.
            ''' </summary>
            Public ReadOnly Property Tipo_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on Empresa_RatRes with a SmallInt parameter.
            ''' </summary>
            Public ReadOnly Property Empresa_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_RatRes, Parameters.Empresa_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on the VarChar size 5 column Obra_RatRes; the Parameters factory builds
            ''' a new parameter for it on this read.
            ''' </summary>
            Public ReadOnly Property Obra_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_RatRes, Parameters.Obra_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on NumCapRH_RatRes, with an Int parameter.
            ''' </summary>
            Public ReadOnly Property NumCapRH_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_RatRes, Parameters.NumCapRH_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on NumRes_RatRes, with a TinyInt parameter.
            ''' </summary>
            Public ReadOnly Property NumRes_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumRes_RatRes, Parameters.NumRes_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on the Bit column TipoProcesso_RatRes; the Equal operand fits a true or
            ''' false test without change.
            ''' </summary>
            Public ReadOnly Property TipoProcesso_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoProcesso_RatRes, Parameters.TipoProcesso_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on NumProc_RatRes, with an Int parameter.
            ''' </summary>
            Public ReadOnly Property NumProc_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_RatRes, Parameters.NumProc_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on ValorProcesso_RatRes; its parameter comes from the adDouble overload
            ''' with 18 and 6.
            ''' </summary>
            Public ReadOnly Property ValorProcesso_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorProcesso_RatRes, Parameters.ValorProcesso_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on Porcentual_RatRes, whose parameter uses 8 and 5.
            ''' </summary>
            Public ReadOnly Property Porcentual_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Porcentual_RatRes, Parameters.Porcentual_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on DataPrevistaPgto_RatRes, with a DateTime parameter.
            ''' </summary>
            Public ReadOnly Property DataPrevistaPgto_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPrevistaPgto_RatRes, Parameters.DataPrevistaPgto_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on DataPgto_RatRes. In SQL, an equality test does not match rows where
            ''' the column is null.
            ''' </summary>
            Public ReadOnly Property DataPgto_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto_RatRes, Parameters.DataPgto_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on ChequeNominal_RatRes, with its VarChar size 150 parameter.
            ''' </summary>
            Public ReadOnly Property ChequeNominal_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ChequeNominal_RatRes, Parameters.ChequeNominal_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on CodTv_RatRes, with a VarChar size 5 parameter.
            ''' </summary>
            Public ReadOnly Property CodTv_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTv_RatRes, Parameters.CodTv_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on ValorTribInss_RatRes, the first of the 18, 6 amount parameters in
            ''' this tear-off.
            ''' </summary>
            Public ReadOnly Property ValorTribInss_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribInss_RatRes, Parameters.ValorTribInss_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on ValorTribIrrf_RatRes.
            ''' </summary>
            Public ReadOnly Property ValorTribIrrf_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribIrrf_RatRes, Parameters.ValorTribIrrf_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on ValorTribFGTS_RatRes.
            ''' </summary>
            Public ReadOnly Property ValorTribFGTS_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribFGTS_RatRes, Parameters.ValorTribFGTS_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on ValorFGTS_RatRes.
            ''' </summary>
            Public ReadOnly Property ValorFGTS_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorFGTS_RatRes, Parameters.ValorFGTS_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on ValorDepFPAS_RatRes.
            ''' </summary>
            Public ReadOnly Property ValorDepFPAS_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDepFPAS_RatRes, Parameters.ValorDepFPAS_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on ValorTribFGTSD_RatRes.
            ''' </summary>
            Public ReadOnly Property ValorTribFGTSD_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribFGTSD_RatRes, Parameters.ValorTribFGTSD_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on ValorFGTSD_RatRes.
            ''' </summary>
            Public ReadOnly Property ValorFGTSD_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorFGTSD_RatRes, Parameters.ValorFGTSD_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on ValorFGTSExtrato_RatRes.
            ''' </summary>
            Public ReadOnly Property ValorFGTSExtrato_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorFGTSExtrato_RatRes, Parameters.ValorFGTSExtrato_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on ValorFGTSAnt_RatRes.
            ''' </summary>
            Public ReadOnly Property ValorFGTSAnt_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorFGTSAnt_RatRes, Parameters.ValorFGTSAnt_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on ValorFGTSMulta_RatRes.
            ''' </summary>
            Public ReadOnly Property ValorFGTSMulta_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorFGTSMulta_RatRes, Parameters.ValorFGTSMulta_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on CodPesFav_RatRes, with an Int parameter.
            ''' </summary>
            Public ReadOnly Property CodPesFav_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesFav_RatRes, Parameters.CodPesFav_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on DataRescisao_RatRes, with a DateTime parameter.
            ''' </summary>
            Public ReadOnly Property DataRescisao_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataRescisao_RatRes, Parameters.DataRescisao_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on ValorTribInssF_RatRes.
            ''' </summary>
            Public ReadOnly Property ValorTribInssF_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribInssF_RatRes, Parameters.ValorTribInssF_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' A condition on ValorTribInssD_RatRes, the last column in this tear-off.
            ''' </summary>
            Public ReadOnly Property ValorTribInssD_RatRes() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribInssD_RatRes, Parameters.ValorTribInssD_RatRes, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(MyClass._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The only state the tear-off keeps; it is set once in New.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' The cached properties hold at most one condition per column. Repeated reads of
        ''' Where.Num_RatRes reuse the first condition instead of adding more. Use
        ''' TearOff.Num_RatRes to add a second one.
        ''' </summary>
        Public ReadOnly Property Num_RatRes() As WhereParameter
            Get
                ' A Nothing test rather than a separate flag, so after WhereClauseReset the next
                ' read registers a new condition.
                If Me._Num_RatRes_W Is Nothing Then
                    ' TearOff.Num_RatRes both builds and registers the condition, so registration
                    ' happens here, on the first read only.
                    Me._Num_RatRes_W = TearOff.Num_RatRes
                End If
                Return Me._Num_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached condition on Tipo_RatRes; the same WhereParameter comes back until a reset.
        ''' </summary>
        Public ReadOnly Property Tipo_RatRes() As WhereParameter
            Get
                If Me._Tipo_RatRes_W Is Nothing Then
                    Me._Tipo_RatRes_W = TearOff.Tipo_RatRes
                End If
                Return Me._Tipo_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached Empresa_RatRes condition. Setting its value twice overwrites the one
        ''' registered condition rather than adding another.
        ''' </summary>
        Public ReadOnly Property Empresa_RatRes() As WhereParameter
            Get
                If Me._Empresa_RatRes_W Is Nothing Then
                    Me._Empresa_RatRes_W = TearOff.Empresa_RatRes
                End If
                Return Me._Empresa_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached Obra_RatRes condition.
        ''' </summary>
        Public ReadOnly Property Obra_RatRes() As WhereParameter
            Get
                If Me._Obra_RatRes_W Is Nothing Then
                    Me._Obra_RatRes_W = TearOff.Obra_RatRes
                End If
                Return Me._Obra_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached NumCapRH_RatRes condition.
        ''' </summary>
        Public ReadOnly Property NumCapRH_RatRes() As WhereParameter
            Get
                If Me._NumCapRH_RatRes_W Is Nothing Then
                    Me._NumCapRH_RatRes_W = TearOff.NumCapRH_RatRes
                End If
                Return Me._NumCapRH_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached NumRes_RatRes condition.
        ''' </summary>
        Public ReadOnly Property NumRes_RatRes() As WhereParameter
            Get
                If Me._NumRes_RatRes_W Is Nothing Then
                    Me._NumRes_RatRes_W = TearOff.NumRes_RatRes
                End If
                Return Me._NumRes_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached TipoProcesso_RatRes condition.
        ''' </summary>
        Public ReadOnly Property TipoProcesso_RatRes() As WhereParameter
            Get
                If Me._TipoProcesso_RatRes_W Is Nothing Then
                    Me._TipoProcesso_RatRes_W = TearOff.TipoProcesso_RatRes
                End If
                Return Me._TipoProcesso_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached NumProc_RatRes condition.
        ''' </summary>
        Public ReadOnly Property NumProc_RatRes() As WhereParameter
            Get
                If Me._NumProc_RatRes_W Is Nothing Then
                    Me._NumProc_RatRes_W = TearOff.NumProc_RatRes
                End If
                Return Me._NumProc_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached ValorProcesso_RatRes condition.
        ''' </summary>
        Public ReadOnly Property ValorProcesso_RatRes() As WhereParameter
            Get
                If Me._ValorProcesso_RatRes_W Is Nothing Then
                    Me._ValorProcesso_RatRes_W = TearOff.ValorProcesso_RatRes
                End If
                Return Me._ValorProcesso_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached Porcentual_RatRes condition.
        ''' </summary>
        Public ReadOnly Property Porcentual_RatRes() As WhereParameter
            Get
                If Me._Porcentual_RatRes_W Is Nothing Then
                    Me._Porcentual_RatRes_W = TearOff.Porcentual_RatRes
                End If
                Return Me._Porcentual_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached DataPrevistaPgto_RatRes condition.
        ''' </summary>
        Public ReadOnly Property DataPrevistaPgto_RatRes() As WhereParameter
            Get
                If Me._DataPrevistaPgto_RatRes_W Is Nothing Then
                    Me._DataPrevistaPgto_RatRes_W = TearOff.DataPrevistaPgto_RatRes
                End If
                Return Me._DataPrevistaPgto_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached DataPgto_RatRes condition.
        ''' </summary>
        Public ReadOnly Property DataPgto_RatRes() As WhereParameter
            Get
                If Me._DataPgto_RatRes_W Is Nothing Then
                    Me._DataPgto_RatRes_W = TearOff.DataPgto_RatRes
                End If
                Return Me._DataPgto_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached ChequeNominal_RatRes condition.
        ''' </summary>
        Public ReadOnly Property ChequeNominal_RatRes() As WhereParameter
            Get
                If Me._ChequeNominal_RatRes_W Is Nothing Then
                    Me._ChequeNominal_RatRes_W = TearOff.ChequeNominal_RatRes
                End If
                Return Me._ChequeNominal_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached CodTv_RatRes condition.
        ''' </summary>
        Public ReadOnly Property CodTv_RatRes() As WhereParameter
            Get
                If Me._CodTv_RatRes_W Is Nothing Then
                    Me._CodTv_RatRes_W = TearOff.CodTv_RatRes
                End If
                Return Me._CodTv_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached amount conditions from here on each keep one WhereParameter per column until
        ''' WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property ValorTribInss_RatRes() As WhereParameter
            Get
                If Me._ValorTribInss_RatRes_W Is Nothing Then
                    Me._ValorTribInss_RatRes_W = TearOff.ValorTribInss_RatRes
                End If
                Return Me._ValorTribInss_RatRes_W
            End Get
        End Property

        Public ReadOnly Property ValorTribIrrf_RatRes() As WhereParameter
            Get
                If Me._ValorTribIrrf_RatRes_W Is Nothing Then
                    Me._ValorTribIrrf_RatRes_W = TearOff.ValorTribIrrf_RatRes
                End If
                Return Me._ValorTribIrrf_RatRes_W
            End Get
        End Property

        Public ReadOnly Property ValorTribFGTS_RatRes() As WhereParameter
            Get
                If Me._ValorTribFGTS_RatRes_W Is Nothing Then
                    Me._ValorTribFGTS_RatRes_W = TearOff.ValorTribFGTS_RatRes
                End If
                Return Me._ValorTribFGTS_RatRes_W
            End Get
        End Property

        Public ReadOnly Property ValorFGTS_RatRes() As WhereParameter
            Get
                If Me._ValorFGTS_RatRes_W Is Nothing Then
                    Me._ValorFGTS_RatRes_W = TearOff.ValorFGTS_RatRes
                End If
                Return Me._ValorFGTS_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached ValorDepFPAS_RatRes condition.
        ''' </summary>
        Public ReadOnly Property ValorDepFPAS_RatRes() As WhereParameter
            Get
                If Me._ValorDepFPAS_RatRes_W Is Nothing Then
                    Me._ValorDepFPAS_RatRes_W = TearOff.ValorDepFPAS_RatRes
                End If
                Return Me._ValorDepFPAS_RatRes_W
            End Get
        End Property

        Public ReadOnly Property ValorTribFGTSD_RatRes() As WhereParameter
            Get
                If Me._ValorTribFGTSD_RatRes_W Is Nothing Then
                    Me._ValorTribFGTSD_RatRes_W = TearOff.ValorTribFGTSD_RatRes
                End If
                Return Me._ValorTribFGTSD_RatRes_W
            End Get
        End Property

        Public ReadOnly Property ValorFGTSD_RatRes() As WhereParameter
            Get
                If Me._ValorFGTSD_RatRes_W Is Nothing Then
                    Me._ValorFGTSD_RatRes_W = TearOff.ValorFGTSD_RatRes
                End If
                Return Me._ValorFGTSD_RatRes_W
            End Get
        End Property

        Public ReadOnly Property ValorFGTSExtrato_RatRes() As WhereParameter
            Get
                If Me._ValorFGTSExtrato_RatRes_W Is Nothing Then
                    Me._ValorFGTSExtrato_RatRes_W = TearOff.ValorFGTSExtrato_RatRes
                End If
                Return Me._ValorFGTSExtrato_RatRes_W
            End Get
        End Property

        Public ReadOnly Property ValorFGTSAnt_RatRes() As WhereParameter
            Get
                If Me._ValorFGTSAnt_RatRes_W Is Nothing Then
                    Me._ValorFGTSAnt_RatRes_W = TearOff.ValorFGTSAnt_RatRes
                End If
                Return Me._ValorFGTSAnt_RatRes_W
            End Get
        End Property

        Public ReadOnly Property ValorFGTSMulta_RatRes() As WhereParameter
            Get
                If Me._ValorFGTSMulta_RatRes_W Is Nothing Then
                    Me._ValorFGTSMulta_RatRes_W = TearOff.ValorFGTSMulta_RatRes
                End If
                Return Me._ValorFGTSMulta_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached CodPesFav_RatRes condition.
        ''' </summary>
        Public ReadOnly Property CodPesFav_RatRes() As WhereParameter
            Get
                If Me._CodPesFav_RatRes_W Is Nothing Then
                    Me._CodPesFav_RatRes_W = TearOff.CodPesFav_RatRes
                End If
                Return Me._CodPesFav_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The cached DataRescisao_RatRes condition.
        ''' </summary>
        Public ReadOnly Property DataRescisao_RatRes() As WhereParameter
            Get
                If Me._DataRescisao_RatRes_W Is Nothing Then
                    Me._DataRescisao_RatRes_W = TearOff.DataRescisao_RatRes
                End If
                Return Me._DataRescisao_RatRes_W
            End Get
        End Property

        Public ReadOnly Property ValorTribInssF_RatRes() As WhereParameter
            Get
                If Me._ValorTribInssF_RatRes_W Is Nothing Then
                    Me._ValorTribInssF_RatRes_W = TearOff.ValorTribInssF_RatRes
                End If
                Return Me._ValorTribInssF_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' The last cached condition, on ValorTribInssD_RatRes.
        ''' </summary>
        Public ReadOnly Property ValorTribInssD_RatRes() As WhereParameter
            Get
                If Me._ValorTribInssD_RatRes_W Is Nothing Then
                    Me._ValorTribInssD_RatRes_W = TearOff.ValorTribInssD_RatRes
                End If
                Return Me._ValorTribInssD_RatRes_W
            End Get
        End Property

        ''' <summary>
        ''' Both steps are needed. Clearing only the cache would leave the old conditions in the
        ''' query. Flushing only the query would leave cached references that no longer belong to
        ''' it, so later reads would return them without adding them back.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Each field set to Nothing here makes its property go back through TearOff on the
            ' next read.
            Me._Num_RatRes_W = Nothing
            Me._Tipo_RatRes_W = Nothing
            Me._Empresa_RatRes_W = Nothing
            Me._Obra_RatRes_W = Nothing
            Me._NumCapRH_RatRes_W = Nothing
            Me._NumRes_RatRes_W = Nothing
            Me._TipoProcesso_RatRes_W = Nothing
            Me._NumProc_RatRes_W = Nothing
            Me._ValorProcesso_RatRes_W = Nothing
            Me._Porcentual_RatRes_W = Nothing
            Me._DataPrevistaPgto_RatRes_W = Nothing
            Me._DataPgto_RatRes_W = Nothing
            Me._ChequeNominal_RatRes_W = Nothing
            Me._CodTv_RatRes_W = Nothing
            Me._ValorTribInss_RatRes_W = Nothing
            Me._ValorTribIrrf_RatRes_W = Nothing
            Me._ValorTribFGTS_RatRes_W = Nothing
            Me._ValorFGTS_RatRes_W = Nothing
            Me._ValorDepFPAS_RatRes_W = Nothing
            Me._ValorTribFGTSD_RatRes_W = Nothing
            Me._ValorFGTSD_RatRes_W = Nothing
            Me._ValorFGTSExtrato_RatRes_W = Nothing
            Me._ValorFGTSAnt_RatRes_W = Nothing
            Me._ValorFGTSMulta_RatRes_W = Nothing
            Me._CodPesFav_RatRes_W = Nothing
            Me._DataRescisao_RatRes_W = Nothing
            Me._ValorTribInssF_RatRes_W = Nothing
            Me._ValorTribInssD_RatRes_W = Nothing

            ' This removes every WHERE parameter registered on the query, including any added
            ' through the tear-off that no cached field refers to.
            Me._entity.Query.FlushWhereParameters()

        End Sub

		''' <summary>
		''' The cache for the Num_RatRes property. Nothing means no condition from the cached path
		''' has been registered since the last reset.
		''' </summary>
		Private _Num_RatRes_W As WhereParameter = Nothing
		Private _Tipo_RatRes_W As WhereParameter = Nothing
		Private _Empresa_RatRes_W As WhereParameter = Nothing
		Private _Obra_RatRes_W As WhereParameter = Nothing
		Private _NumCapRH_RatRes_W As WhereParameter = Nothing
		Private _NumRes_RatRes_W As WhereParameter = Nothing
		Private _TipoProcesso_RatRes_W As WhereParameter = Nothing
		Private _NumProc_RatRes_W As WhereParameter = Nothing
		Private _ValorProcesso_RatRes_W As WhereParameter = Nothing
		Private _Porcentual_RatRes_W As WhereParameter = Nothing
		Private _DataPrevistaPgto_RatRes_W As WhereParameter = Nothing
		Private _DataPgto_RatRes_W As WhereParameter = Nothing
		Private _ChequeNominal_RatRes_W As WhereParameter = Nothing
		Private _CodTv_RatRes_W As WhereParameter = Nothing
		Private _ValorTribInss_RatRes_W As WhereParameter = Nothing
		Private _ValorTribIrrf_RatRes_W As WhereParameter = Nothing
		Private _ValorTribFGTS_RatRes_W As WhereParameter = Nothing
		Private _ValorFGTS_RatRes_W As WhereParameter = Nothing
		Private _ValorDepFPAS_RatRes_W As WhereParameter = Nothing
		Private _ValorTribFGTSD_RatRes_W As WhereParameter = Nothing
		Private _ValorFGTSD_RatRes_W As WhereParameter = Nothing
		Private _ValorFGTSExtrato_RatRes_W As WhereParameter = Nothing
		Private _ValorFGTSAnt_RatRes_W As WhereParameter = Nothing
		Private _ValorFGTSMulta_RatRes_W As WhereParameter = Nothing
		Private _CodPesFav_RatRes_W As WhereParameter = Nothing
		Private _DataRescisao_RatRes_W As WhereParameter = Nothing
		Private _ValorTribInssF_RatRes_W As WhereParameter = Nothing
		Private _ValorTribInssD_RatRes_W As WhereParameter = Nothing

		''' <summary>
		''' The owning entity, whose Query receives every condition this clause adds.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' The tear-off instance, created on the first use of TearOff and never replaced.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One WhereClause is created per entity on first use. Conditions accumulate across loads until
    ''' WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Created on first use. The entity passes itself, so conditions land on this entity's
            ' Query.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
    ''' <summary>
    ''' Nothing until Where is first read; this class never sets it back to Nothing.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' This builds aggregate columns for the entity's Query. It follows the same caching rules as
    ''' WhereClause: cached properties add a column once, tear-off properties add one on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Like WhereClause, it keeps only the entity and reaches its Query on each read.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)

            Me._entity = entity

        End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				' One tear-off per aggregate clause, created on first use.
				If Me._tearOff Is Nothing Then
					Me._tearOff = new TearOffAggregateParameter(Me)
				End If

				Return Me._tearOff
			End Get
		End Property

 		''' <summary>
 		''' Every property registers a new AggregateParameter with the query on each read. Reading
 		''' the same tear-off property twice asks for the column twice.
 		''' </summary>
 		<ComVisible(False)>Public Class TearOffAggregateParameter

			''' <summary>
			''' Stores the clause so each property can reach _clause._entity.Query.
			''' </summary>
			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' An aggregate column for Num_RatRes, built from the column name and a new parameter.
			''' </summary>
			Public ReadOnly Property Num_RatRes() As AggregateParameter
				Get
					' Unlike WHERE parameters, aggregates are registered without the QuerySource
					' name.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_RatRes, Parameters.Num_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					' The registered object itself is returned, so the caller can set it up after
					' registration.
					Return where
				End Get
			End Property

			''' <summary>
			''' An aggregate on Tipo_RatRes; each read asks for the column once more.
			''' </summary>
			Public ReadOnly Property Tipo_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' An aggregate on Empresa_RatRes.
			''' </summary>
			Public ReadOnly Property Empresa_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_RatRes, Parameters.Empresa_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' An aggregate on Obra_RatRes.
			''' </summary>
			Public ReadOnly Property Obra_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_RatRes, Parameters.Obra_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' An aggregate on NumCapRH_RatRes.
			''' </summary>
			Public ReadOnly Property NumCapRH_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_RatRes, Parameters.NumCapRH_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' An aggregate on NumRes_RatRes.
			''' </summary>
			Public ReadOnly Property NumRes_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumRes_RatRes, Parameters.NumRes_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' An aggregate on TipoProcesso_RatRes.
			''' </summary>
			Public ReadOnly Property TipoProcesso_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoProcesso_RatRes, Parameters.TipoProcesso_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' An aggregate on NumProc_RatRes.
			''' </summary>
			Public ReadOnly Property NumProc_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_RatRes, Parameters.NumProc_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' An aggregate on ValorProcesso_RatRes.
			''' </summary>
			Public ReadOnly Property ValorProcesso_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorProcesso_RatRes, Parameters.ValorProcesso_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' An aggregate on Porcentual_RatRes.
			''' </summary>
			Public ReadOnly Property Porcentual_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porcentual_RatRes, Parameters.Porcentual_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' An aggregate on DataPrevistaPgto_RatRes.
			''' </summary>
			Public ReadOnly Property DataPrevistaPgto_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPrevistaPgto_RatRes, Parameters.DataPrevistaPgto_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' An aggregate on DataPgto_RatRes.
			''' </summary>
			Public ReadOnly Property DataPgto_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto_RatRes, Parameters.DataPgto_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' An aggregate on ChequeNominal_RatRes.
			''' </summary>
			Public ReadOnly Property ChequeNominal_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChequeNominal_RatRes, Parameters.ChequeNominal_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' An aggregate on CodTv_RatRes.
			''' </summary>
			Public ReadOnly Property CodTv_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTv_RatRes, Parameters.CodTv_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The amount aggregates from here on follow the same build-register-return steps.
			''' </summary>
			Public ReadOnly Property ValorTribInss_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribInss_RatRes, Parameters.ValorTribInss_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTribIrrf_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribIrrf_RatRes, Parameters.ValorTribIrrf_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTribFGTS_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribFGTS_RatRes, Parameters.ValorTribFGTS_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFGTS_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorFGTS_RatRes, Parameters.ValorFGTS_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorDepFPAS_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorDepFPAS_RatRes, Parameters.ValorDepFPAS_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTribFGTSD_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribFGTSD_RatRes, Parameters.ValorTribFGTSD_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFGTSD_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorFGTSD_RatRes, Parameters.ValorFGTSD_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFGTSExtrato_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorFGTSExtrato_RatRes, Parameters.ValorFGTSExtrato_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFGTSAnt_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorFGTSAnt_RatRes, Parameters.ValorFGTSAnt_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorFGTSMulta_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorFGTSMulta_RatRes, Parameters.ValorFGTSMulta_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' An aggregate on CodPesFav_RatRes.
			''' </summary>
			Public ReadOnly Property CodPesFav_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesFav_RatRes, Parameters.CodPesFav_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' An aggregate on DataRescisao_RatRes.
			''' </summary>
			Public ReadOnly Property DataRescisao_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataRescisao_RatRes, Parameters.DataRescisao_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTribInssF_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribInssF_RatRes, Parameters.ValorTribInssF_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The last aggregate property in the tear-off.
			''' </summary>
			Public ReadOnly Property ValorTribInssD_RatRes() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribInssD_RatRes, Parameters.ValorTribInssD_RatRes)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' The only state of the aggregate tear-off; it is set once in New.
			''' </summary>
			Private _clause as AggregateClause
		End Class

		''' <summary>
		''' The cached aggregate properties keep one aggregate per column until AggregateClauseReset
		''' clears them.
		''' </summary>
		Public ReadOnly Property Num_RatRes() As AggregateParameter
			Get
				' The same Nothing-test caching as on the WHERE side; the first read is the one
				' that registers.
				If Me._Num_RatRes_W Is Nothing Then
					Me._Num_RatRes_W = TearOff.Num_RatRes
				End If
				Return Me._Num_RatRes_W
			End Get
		End Property

		''' <summary>
		''' The cached aggregate on Tipo_RatRes.
		''' </summary>
		Public ReadOnly Property Tipo_RatRes() As AggregateParameter
			Get
				If Me._Tipo_RatRes_W Is Nothing Then
					Me._Tipo_RatRes_W = TearOff.Tipo_RatRes
				End If
				Return Me._Tipo_RatRes_W
			End Get
		End Property

		''' <summary>
		''' The cached aggregate on Empresa_RatRes.
		''' </summary>
		Public ReadOnly Property Empresa_RatRes() As AggregateParameter
			Get
				If Me._Empresa_RatRes_W Is Nothing Then
					Me._Empresa_RatRes_W = TearOff.Empresa_RatRes
				End If
				Return Me._Empresa_RatRes_W
			End Get
		End Property

		''' <summary>
		''' The cached aggregate on Obra_RatRes.
		''' </summary>
		Public ReadOnly Property Obra_RatRes() As AggregateParameter
			Get
				If Me._Obra_RatRes_W Is Nothing Then
					Me._Obra_RatRes_W = TearOff.Obra_RatRes
				End If
				Return Me._Obra_RatRes_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_RatRes() As AggregateParameter
			Get
				If Me._NumCapRH_RatRes_W Is Nothing Then
					Me._NumCapRH_RatRes_W = TearOff.NumCapRH_RatRes
				End If
				Return Me._NumCapRH_RatRes_W
			End Get
		End Property

		Public ReadOnly Property NumRes_RatRes() As AggregateParameter
			Get
				If Me._NumRes_RatRes_W Is Nothing Then
					Me._NumRes_RatRes_W = TearOff.NumRes_RatRes
				End If
				Return Me._NumRes_RatRes_W
			End Get
		End Property

		Public ReadOnly Property TipoProcesso_RatRes() As AggregateParameter
			Get
				If Me._TipoProcesso_RatRes_W Is Nothing Then
					Me._TipoProcesso_RatRes_W = TearOff.TipoProcesso_RatRes
				End If
				Return Me._TipoProcesso_RatRes_W
			End Get
		End Property

		''' <summary>
		''' The cached aggregate on NumProc_RatRes.
		''' </summary>
		Public ReadOnly Property NumProc_RatRes() As AggregateParameter
			Get
				If Me._NumProc_RatRes_W Is Nothing Then
					Me._NumProc_RatRes_W = TearOff.NumProc_RatRes
				End If
				Return Me._NumProc_RatRes_W
			End Get
		End Property

		''' <summary>
		''' The cached aggregate on ValorProcesso_RatRes.
		''' </summary>
		Public ReadOnly Property ValorProcesso_RatRes() As AggregateParameter
			Get
				If Me._ValorProcesso_RatRes_W Is Nothing Then
					Me._ValorProcesso_RatRes_W = TearOff.ValorProcesso_RatRes
				End If
				Return Me._ValorProcesso_RatRes_W
			End Get
		End Property

		Public ReadOnly Property Porcentual_RatRes() As AggregateParameter
			Get
				If Me._Porcentual_RatRes_W Is Nothing Then
					Me._Porcentual_RatRes_W = TearOff.Porcentual_RatRes
				End If
				Return Me._Porcentual_RatRes_W
			End Get
		End Property

		Public ReadOnly Property DataPrevistaPgto_RatRes() As AggregateParameter
			Get
				If Me._DataPrevistaPgto_RatRes_W Is Nothing Then
					Me._DataPrevistaPgto_RatRes_W = TearOff.DataPrevistaPgto_RatRes
				End If
				Return Me._DataPrevistaPgto_RatRes_W
			End Get
		End Property

		Public ReadOnly Property DataPgto_RatRes() As AggregateParameter
			Get
				If Me._DataPgto_RatRes_W Is Nothing Then
					Me._DataPgto_RatRes_W = TearOff.DataPgto_RatRes
				End If
				Return Me._DataPgto_RatRes_W
			End Get
		End Property

		Public ReadOnly Property ChequeNominal_RatRes() As AggregateParameter
			Get
				If Me._ChequeNominal_RatRes_W Is Nothing Then
					Me._ChequeNominal_RatRes_W = TearOff.ChequeNominal_RatRes
				End If
				Return Me._ChequeNominal_RatRes_W
			End Get
		End Property

		Public ReadOnly Property CodTv_RatRes() As AggregateParameter
			Get
				If Me._CodTv_RatRes_W Is Nothing Then
					Me._CodTv_RatRes_W = TearOff.CodTv_RatRes
				End If
				Return Me._CodTv_RatRes_W
			End Get
		End Property

		''' <summary>
		''' The cached amount aggregates from here on keep one AggregateParameter per column.
		''' </summary>
		Public ReadOnly Property ValorTribInss_RatRes() As AggregateParameter
			Get
				If Me._ValorTribInss_RatRes_W Is Nothing Then
					Me._ValorTribInss_RatRes_W = TearOff.ValorTribInss_RatRes
				End If
				Return Me._ValorTribInss_RatRes_W
			End Get
		End Property

		Public ReadOnly Property ValorTribIrrf_RatRes() As AggregateParameter
			Get
				If Me._ValorTribIrrf_RatRes_W Is Nothing Then
					Me._ValorTribIrrf_RatRes_W = TearOff.ValorTribIrrf_RatRes
				End If
				Return Me._ValorTribIrrf_RatRes_W
			End Get
		End Property

		Public ReadOnly Property ValorTribFGTS_RatRes() As AggregateParameter
			Get
				If Me._ValorTribFGTS_RatRes_W Is Nothing Then
					Me._ValorTribFGTS_RatRes_W = TearOff.ValorTribFGTS_RatRes
				End If
				Return Me._ValorTribFGTS_RatRes_W
			End Get
		End Property

		Public ReadOnly Property ValorFGTS_RatRes() As AggregateParameter
			Get
				If Me._ValorFGTS_RatRes_W Is Nothing Then
					Me._ValorFGTS_RatRes_W = TearOff.ValorFGTS_RatRes
				End If
				Return Me._ValorFGTS_RatRes_W
			End Get
		End Property

		Public ReadOnly Property ValorDepFPAS_RatRes() As AggregateParameter
			Get
				If Me._ValorDepFPAS_RatRes_W Is Nothing Then
					Me._ValorDepFPAS_RatRes_W = TearOff.ValorDepFPAS_RatRes
				End If
				Return Me._ValorDepFPAS_RatRes_W
			End Get
		End Property

		Public ReadOnly Property ValorTribFGTSD_RatRes() As AggregateParameter
			Get
				If Me._ValorTribFGTSD_RatRes_W Is Nothing Then
					Me._ValorTribFGTSD_RatRes_W = TearOff.ValorTribFGTSD_RatRes
				End If
				Return Me._ValorTribFGTSD_RatRes_W
			End Get
		End Property

		Public ReadOnly Property ValorFGTSD_RatRes() As AggregateParameter
			Get
				If Me._ValorFGTSD_RatRes_W Is Nothing Then
					Me._ValorFGTSD_RatRes_W = TearOff.ValorFGTSD_RatRes
				End If
				Return Me._ValorFGTSD_RatRes_W
			End Get
		End Property

		Public ReadOnly Property ValorFGTSExtrato_RatRes() As AggregateParameter
			Get
				If Me._ValorFGTSExtrato_RatRes_W Is Nothing Then
					Me._ValorFGTSExtrato_RatRes_W = TearOff.ValorFGTSExtrato_RatRes
				End If
				Return Me._ValorFGTSExtrato_RatRes_W
			End Get
		End Property

		Public ReadOnly Property ValorFGTSAnt_RatRes() As AggregateParameter
			Get
				If Me._ValorFGTSAnt_RatRes_W Is Nothing Then
					Me._ValorFGTSAnt_RatRes_W = TearOff.ValorFGTSAnt_RatRes
				End If
				Return Me._ValorFGTSAnt_RatRes_W
			End Get
		End Property

		Public ReadOnly Property ValorFGTSMulta_RatRes() As AggregateParameter
			Get
				If Me._ValorFGTSMulta_RatRes_W Is Nothing Then
					Me._ValorFGTSMulta_RatRes_W = TearOff.ValorFGTSMulta_RatRes
				End If
				Return Me._ValorFGTSMulta_RatRes_W
			End Get
		End Property

		''' <summary>
		''' The cached aggregate on CodPesFav_RatRes.
		''' </summary>
		Public ReadOnly Property CodPesFav_RatRes() As AggregateParameter
			Get
				If Me._CodPesFav_RatRes_W Is Nothing Then
					Me._CodPesFav_RatRes_W = TearOff.CodPesFav_RatRes
				End If
				Return Me._CodPesFav_RatRes_W
			End Get
		End Property

		Public ReadOnly Property DataRescisao_RatRes() As AggregateParameter
			Get
				If Me._DataRescisao_RatRes_W Is Nothing Then
					Me._DataRescisao_RatRes_W = TearOff.DataRescisao_RatRes
				End If
				Return Me._DataRescisao_RatRes_W
			End Get
		End Property

		Public ReadOnly Property ValorTribInssF_RatRes() As AggregateParameter
			Get
				If Me._ValorTribInssF_RatRes_W Is Nothing Then
					Me._ValorTribInssF_RatRes_W = TearOff.ValorTribInssF_RatRes
				End If
				Return Me._ValorTribInssF_RatRes_W
			End Get
		End Property

		''' <summary>
		''' The last cached aggregate.
		''' </summary>
		Public ReadOnly Property ValorTribInssD_RatRes() As AggregateParameter
			Get
				If Me._ValorTribInssD_RatRes_W Is Nothing Then
					Me._ValorTribInssD_RatRes_W = TearOff.ValorTribInssD_RatRes
				End If
				Return Me._ValorTribInssD_RatRes_W
			End Get
		End Property

		''' <summary>
		''' Clearing the cache and flushing the query go together, for the same reason as in
		''' WhereClauseReset. Either step alone leaves the cache and the query out of step.
		''' </summary>
		Public Sub AggregateClauseReset()

			' Clearing each cached field makes its property register again on the next read.
			Me._Num_RatRes_W = Nothing
			Me._Tipo_RatRes_W = Nothing
			Me._Empresa_RatRes_W = Nothing
			Me._Obra_RatRes_W = Nothing
			Me._NumCapRH_RatRes_W = Nothing
			Me._NumRes_RatRes_W = Nothing
			Me._TipoProcesso_RatRes_W = Nothing
			Me._NumProc_RatRes_W = Nothing
			Me._ValorProcesso_RatRes_W = Nothing
			Me._Porcentual_RatRes_W = Nothing
			Me._DataPrevistaPgto_RatRes_W = Nothing
			Me._DataPgto_RatRes_W = Nothing
			Me._ChequeNominal_RatRes_W = Nothing
			Me._CodTv_RatRes_W = Nothing
			Me._ValorTribInss_RatRes_W = Nothing
			Me._ValorTribIrrf_RatRes_W = Nothing
			Me._ValorTribFGTS_RatRes_W = Nothing
			Me._ValorFGTS_RatRes_W = Nothing
			Me._ValorDepFPAS_RatRes_W = Nothing
			Me._ValorTribFGTSD_RatRes_W = Nothing
			Me._ValorFGTSD_RatRes_W = Nothing
			Me._ValorFGTSExtrato_RatRes_W = Nothing
			Me._ValorFGTSAnt_RatRes_W = Nothing
			Me._ValorFGTSMulta_RatRes_W = Nothing
			Me._CodPesFav_RatRes_W = Nothing
			Me._DataRescisao_RatRes_W = Nothing
			Me._ValorTribInssF_RatRes_W = Nothing
			Me._ValorTribInssD_RatRes_W = Nothing

			' Flushes every aggregate on the query, including ones added only through TearOff.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Nothing until the cached Num_RatRes aggregate is first read, and again after a reset.
		''' </summary>
		Private _Num_RatRes_W As AggregateParameter = Nothing
		Private _Tipo_RatRes_W As AggregateParameter = Nothing
		Private _Empresa_RatRes_W As AggregateParameter = Nothing
		Private _Obra_RatRes_W As AggregateParameter = Nothing
		Private _NumCapRH_RatRes_W As AggregateParameter = Nothing
		Private _NumRes_RatRes_W As AggregateParameter = Nothing
		Private _TipoProcesso_RatRes_W As AggregateParameter = Nothing
		Private _NumProc_RatRes_W As AggregateParameter = Nothing
		Private _ValorProcesso_RatRes_W As AggregateParameter = Nothing
		Private _Porcentual_RatRes_W As AggregateParameter = Nothing
		Private _DataPrevistaPgto_RatRes_W As AggregateParameter = Nothing
		Private _DataPgto_RatRes_W As AggregateParameter = Nothing
		Private _ChequeNominal_RatRes_W As AggregateParameter = Nothing
		Private _CodTv_RatRes_W As AggregateParameter = Nothing
		Private _ValorTribInss_RatRes_W As AggregateParameter = Nothing
		Private _ValorTribIrrf_RatRes_W As AggregateParameter = Nothing
		Private _ValorTribFGTS_RatRes_W As AggregateParameter = Nothing
		Private _ValorFGTS_RatRes_W As AggregateParameter = Nothing
		Private _ValorDepFPAS_RatRes_W As AggregateParameter = Nothing
		Private _ValorTribFGTSD_RatRes_W As AggregateParameter = Nothing
		Private _ValorFGTSD_RatRes_W As AggregateParameter = Nothing
		Private _ValorFGTSExtrato_RatRes_W As AggregateParameter = Nothing
		Private _ValorFGTSAnt_RatRes_W As AggregateParameter = Nothing
		Private _ValorFGTSMulta_RatRes_W As AggregateParameter = Nothing
		Private _CodPesFav_RatRes_W As AggregateParameter = Nothing
		Private _DataRescisao_RatRes_W As AggregateParameter = Nothing
		Private _ValorTribInssF_RatRes_W As AggregateParameter = Nothing
		Private _ValorTribInssD_RatRes_W As AggregateParameter = Nothing

		''' <summary>
		''' The owning entity, whose Query receives every aggregate.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Created on first use and never replaced.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One AggregateClause is created per entity on first use and kept for the entity's lifetime.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created on first use, with this entity passed in as the owner.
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
	''' This builds an "INSERT ... VALUES ... SELECT ? = SCOPE_IDENTITY()" statement. Running it
	''' stores the row and writes the new Num_RatRes into the output parameter in a single command.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		' A new ADO command is built on each call; nothing is kept between inserts.
		Dim cmd As Command = new CommandClass()
		' Holds the bracketed column list, not a full statement; the statement is assembled by
		' string.Format below.
		Dim strSql As New StringBuilder()
		' Holds one "?" per column, in the same order as the column list.
		Dim strValues As New StringBuilder()
		' A text command, so the "?" markers are positional and are bound in collection order.
		cmd.CommandType = CommandTypeEnum.adCmdText
		' All 28 parameters are appended before the loop, so the column list follows the order
		' used in CreateParameters.
		CreateParameters(cmd)

		Dim param As Parameter
		' The loop walks the 28 parameters that CreateParameters appended, in the order they were
		' appended.
		For Each param in cmd.Parameters
			' The identity column is left out of both the column list and the VALUES list, so the
			' database generates the key. Every other parameter becomes a column named after the
			' parameter without its "@".
			If param.Name <> Parameters.Num_RatRes.Name Then
				' For "@Tipo_RatRes", these three appends give "[Tipo_RatRes],". After all 27
				' columns, the Format call drops the trailing comma by taking Length - 1
				' characters.
				strSql.Append("[")
				strSql.Append(param.Name.Replace("@",""))
				strSql.Append("],")
				' One marker per column, so after the loop strValues is "?," repeated 27 times,
				' which is 54 characters before trimming.
				strValues.Append("?,")
			End If
		Next

		Dim p As Parameter = new ParameterClass()
		' This replaces the ParameterClass created on the line above with the Num_RatRes parameter
		' already in the collection. Only that parameter is switched to output, so it can receive
		' the value SCOPE_IDENTITY returns after the INSERT.
		p = cmd.Parameters.Item(Parameters.Num_RatRes.Name)
		' Item returns the parameter held in the collection, so setting Direction here changes the
		' one the command binds.
		p.Direction = ParameterDirectionEnum.adParamOutput
		' The text uses positional "?" placeholders, and ADO binds them to cmd.Parameters strictly
		' in order. The VALUES list takes the first 27 parameters. The trailing "?" in SELECT
		' takes the 28th, which is Num_RatRes because CreateParameters appends it last. If the
		' append order changes, the identity is written into the wrong parameter.
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & _
		" SELECT {3} = SCOPE_IDENTITY() " & _
		" ", Me.QuerySource, strSql.ToString(0, strSql.Length - 1), strValues.ToString(0, strValues.Length - 1), "?")

		' The text has the shape INSERT INTO [RateioRescisao]
		' ([Tipo_RatRes],...,[ValorTribInssD_RatRes]) VALUES (?,...,?) SELECT ? =
		' SCOPE_IDENTITY(), with 27 markers in VALUES and one after SELECT. The command carries
		' parameter definitions only; this method gives them no values.
		Return cmd
	End Function

    ''' <summary>
    ''' The update uses the same parameter order as insert. Num_RatRes is last, and the base class
    ''' turns the collection into the UPDATE text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        ' A new command is built on each call, as in GetInsertCommand.
        Dim cmd As Command = new CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The same 28 parameters in the same order as for insert, with Num_RatRes last.
        CreateParameters(cmd)

        ' GetSQLUpdate receives the whole collection, key included. Nothing here changes any
        ' parameter's direction, unlike the insert path.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Delete needs only the key parameter. Any other parameters would not be used by the key
    ''' condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim strSql As New StringBuilder
        ' A new command is built on each call.
        Dim cmd As Command = new CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

		' A single parameter, so the command needs only the key value to run.
		cmd.Parameters.Append(Parameters.Num_RatRes)

        ' The generated parameter declaration comes first, and the DELETE text is appended after
        ' it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The result is the declaration text, then DELETE FROM [RateioRescisao] WHERE, then the
        ' base key condition.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "]" & _
		" WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' One order serves both insert and update. The 27 data columns come first and Num_RatRes
    ''' always comes last. GetInsertCommand relies on this, because its final "?" binds to the last
    ''' parameter.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' Each Parameters property builds a new object, so the commands from GetInsertCommand and
        ' GetUpdateCommand never share Parameter instances.
        cmd.Parameters.Append(Parameters.Tipo_RatRes)
        cmd.Parameters.Append(Parameters.Empresa_RatRes)
        cmd.Parameters.Append(Parameters.Obra_RatRes)
        cmd.Parameters.Append(Parameters.NumCapRH_RatRes)
        cmd.Parameters.Append(Parameters.NumRes_RatRes)
        cmd.Parameters.Append(Parameters.TipoProcesso_RatRes)
        cmd.Parameters.Append(Parameters.NumProc_RatRes)
        ' The amount parameters start here and use the adDouble overload, while the integer, text
        ' and date ones around them use SqlDbType.
        cmd.Parameters.Append(Parameters.ValorProcesso_RatRes)
        ' Porcentual_RatRes is ninth, between ValorProcesso_RatRes and the dates, with its own 8
        ' and 5 arguments.
        cmd.Parameters.Append(Parameters.Porcentual_RatRes)
        cmd.Parameters.Append(Parameters.DataPrevistaPgto_RatRes)
        cmd.Parameters.Append(Parameters.DataPgto_RatRes)
        ' ChequeNominal_RatRes is twelfth, so it is also twelfth in the insert column list.
        cmd.Parameters.Append(Parameters.ChequeNominal_RatRes)
        cmd.Parameters.Append(Parameters.CodTv_RatRes)
        cmd.Parameters.Append(Parameters.ValorTribInss_RatRes)
        cmd.Parameters.Append(Parameters.ValorTribIrrf_RatRes)
        ' The FGTS amounts run from the 16th to the 23rd position, in this order.
        cmd.Parameters.Append(Parameters.ValorTribFGTS_RatRes)
        cmd.Parameters.Append(Parameters.ValorFGTS_RatRes)
        cmd.Parameters.Append(Parameters.ValorDepFPAS_RatRes)
        cmd.Parameters.Append(Parameters.ValorTribFGTSD_RatRes)
        cmd.Parameters.Append(Parameters.ValorFGTSD_RatRes)
        cmd.Parameters.Append(Parameters.ValorFGTSExtrato_RatRes)
        cmd.Parameters.Append(Parameters.ValorFGTSAnt_RatRes)
        cmd.Parameters.Append(Parameters.ValorFGTSMulta_RatRes)
        ' CodPesFav_RatRes is 24th, the last Int before the final date and the two last amounts.
        cmd.Parameters.Append(Parameters.CodPesFav_RatRes)
        cmd.Parameters.Append(Parameters.DataRescisao_RatRes)
        cmd.Parameters.Append(Parameters.ValorTribInssF_RatRes)
        ' ValorTribInssD_RatRes is 27th: the last data column and the last "?" inside VALUES.
        cmd.Parameters.Append(Parameters.ValorTribInssD_RatRes)
        ' This must stay the last Append. The insert text maps its closing "?" to this parameter
        ' by position.
        cmd.Parameters.Append(Parameters.Num_RatRes)

    End Sub

    ''' <summary>
    ''' The key name must match ColumnNames.Num_RatRes and the parameter name without "@". The base
    ''' class builds its WHERE text from this name.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        ' A one-element array, so the key is the single column Num_RatRes. The key condition used
        ' by LoadByPrimaryKey and GetDeleteCommand comes from GetWherePrimaryKey in the base.
        Return New String() {"Num_RatRes"}

    End Function

	''' <summary>
	''' This is the same column as the primary key. It is generated by the database, and
	''' GetInsertCommand reads it back through SCOPE_IDENTITY.
	''' </summary>
	Protected Overrides Function GetIdentityField () as String
		' The same literal as the key name; if the column is renamed, both must change together.
		Return "Num_RatRes"
    End Function

	''' <summary>
	''' This positions the cursor by 0-based index, always walking forward from the first row, so
	''' the cost grows with Index. For example, Index 3 rewinds and moves three times, which lands
	''' on the fourth row.
	''' </summary>
	Public Sub Item(Index As Integer)

		' The loop counter shared by both walking branches.
		Dim i As Integer
        ' An Index at or past RowCount moves RowCount - 1 times from the start, leaving the
        ' cursor on the last row instead of raising an error.
        If Index >= MyBase.RowCount Then
			' Example with RowCount 5 and Index 7: Rewind, then i runs from 0 to 3, four MoveNext
			' calls, ending on the fifth row, the same place Index 4 would reach.
			MyBase.Rewind()
			' With RowCount 1 the upper bound is -1 and the body never runs, leaving the single
			' row current. With RowCount 0, every non-negative Index takes this branch and only
			' Rewind happens.
			For  i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			' Return ends the method here, so the general walk below does not run as well.
			Return
		End If
        ' Zero and negative indexes both land on the first row.
        If Index <= 0 Then
			' This branch is reached only when Index is below RowCount. With zero rows, a negative
			' Index ends here after Rewind.
			MyBase.Rewind()
			Return
		End If

		' The general case, where Index is above 0 and below RowCount.
		MyBase.Rewind()
		' For example, Index 1 runs the loop once, so one MoveNext lands on the second row.
		For  i = 0 To Index - 1
			MyBase.MoveNext()
		Next

	End Sub

    ''' <summary>
    ''' The proxy is registered with the query only when it is first created. Later reads return
    ''' that same proxy, so joins added through it stay attached to the query.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' The Nothing test keeps one proxy per entity, so SetJoins runs only once.
            If _joins Is Nothing Then
                _joins = New JoinsProxy
                ' The query receives the proxy when it is created. Joins added to the proxy later
                ' are added to the same object the query already holds.
                MyBase.Query.SetJoins(_joins)
            End If
            Return Me._joins
        End Get
    End Property
    ''' <summary>
    ''' Nothing until Joins is first read; this class never sets it back to Nothing.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

#Region "Data"
    ''' <summary>
    ''' This runs before AddNew, Insert and Alter. Validation failures therefore surface before any
    ''' row is touched or any command is built.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRateioRescisaoInfo As RateioRescisaoInfo)
        ' ValidaDados is the single entry point for checks, so AddNew(info), Insert and Alter all
        ' pick up any rule added to ValidaDadosNotNull.
        Try
            ValidaDadosNotNull(objRateioRescisaoInfo)
        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace. The Try
            ' block changes nothing about what the caller receives.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_RatRes As Integer)
    End Sub

    ''' <summary>
    ''' Only DataPrevistaPgto_RatRes is checked. The literal #12:00:00 AM# is midnight of the
    ''' minimum date, which is DateTime's default value, so an info whose date was never set fails
    ''' the check. Invalid field names collect in strCampos, each followed by a comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRateioRescisaoInfo As RateioRescisaoInfo)
        ' Collects field names, so a value of "" here means every check passed.
        Dim strCampos As String = ""
        Try
            ' The comparison is against the literal for midnight of the minimum date, so a value
            ' on that same day at a later time, such as 1:00 AM, passes.
            If objRateioRescisaoInfo.DataPrevistaPgto_RatRes = #12:00:00 AM# Then
                strCampos &= "DataPrevistaPgto_RatRes,"
            End If
            ' All checks run before anything is thrown, so one exception lists every invalid
            ' field, for example "DataPrevistaPgto_RatRes,".
            If strCampos <> "" Then
                ' The first argument is passed as "", and the second carries the field list with
                ' each name followed by a comma.
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            ' Rethrows unchanged, as ValidaDados does, so the caller receives the
            ' ExceptionValoresInvalidos itself.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This copies an info object into this entity's recordset without touching the database. When
    ''' rows are already loaded and one with the same key exists, that row is overwritten instead of
    ''' a new row being added. Num_RatRes is never copied, so a new row's key stays whatever the row
    ''' starts with until it is inserted.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRateioRescisaoInfo As RateioRescisaoInfo)
        Try
            ' Validation runs before any cursor movement, so a rejected info leaves the current
            ' row and the row count as they were.
            ValidaDados(objRateioRescisaoInfo)
            ' With no rows loaded there is nothing to search, so a new row is always added. The
            ' key lookup only runs against a populated recordset.
            If MyBase.RowCount <> 0 Then
                ' The search receives the whole info. Its Num_RatRes decides which loaded row, if
                ' any, becomes current.
                MyBase.FindByPrimaryKey(objRateioRescisaoInfo)
                ' EOF after FindByPrimaryKey means no loaded row has this key. Only then is a row
                ' added. Otherwise the found row becomes the current row and receives the values
                ' below.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' A new row is added only when the search ran past the end; its key is not set
                    ' here.
                    MyBase.AddNew()
                End If
            Else
                ' With an empty recordset, the method goes straight to a new row with no search.
                MyBase.AddNew()
            End If
            ' Tipo_RatRes, NumCapRH_RatRes, NumRes_RatRes, TipoProcesso_RatRes,
            ' ValorProcesso_RatRes, Porcentual_RatRes and DataPrevistaPgto_RatRes are copied
            ' without a null check. Every other column copies null through as null.
            Me.Tipo_RatRes = objRateioRescisaoInfo.Tipo_RatRes
            ' Nullness is read from the info object's own column state, not from the value. A zero
            ' or empty value on a non-null info column is stored as that value, not as null.
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().Empresa_RatRes) Then
                ' The column name comes from the info object's ColumnNames() but is used on this
                ' entity, so both must name the columns identically.
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().Empresa_RatRes)
            Else
                ' Assigned through the overridable typed property, like every non-null copy in
                ' this method.
                Me.Empresa_RatRes = objRateioRescisaoInfo.Empresa_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().Obra_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().Obra_RatRes)
            Else
                Me.Obra_RatRes = objRateioRescisaoInfo.Obra_RatRes
            End If
            ' NumCapRH_RatRes and the next two columns are written with no null test, so a null
            ' info column becomes whatever the info property returns.
            Me.NumCapRH_RatRes = objRateioRescisaoInfo.NumCapRH_RatRes
            Me.NumRes_RatRes = objRateioRescisaoInfo.NumRes_RatRes
            Me.TipoProcesso_RatRes = objRateioRescisaoInfo.TipoProcesso_RatRes
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().NumProc_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().NumProc_RatRes)
            Else
                ' NumProc_RatRes keeps null from the info, unlike NumCapRH_RatRes a few lines up.
                Me.NumProc_RatRes = objRateioRescisaoInfo.NumProc_RatRes
            End If
            ' ValorProcesso_RatRes and Porcentual_RatRes are written with no null test; they are
            ' the only two Double columns treated this way.
            Me.ValorProcesso_RatRes = objRateioRescisaoInfo.ValorProcesso_RatRes
            Me.Porcentual_RatRes = objRateioRescisaoInfo.Porcentual_RatRes
            ' Only this date is checked by ValidaDados. A default DateTime is rejected before it
            ' gets here.
            Me.DataPrevistaPgto_RatRes = objRateioRescisaoInfo.DataPrevistaPgto_RatRes
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().DataPgto_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().DataPgto_RatRes)
            Else
                ' DataPgto_RatRes copies its value only when the info column is not null.
                Me.DataPgto_RatRes = objRateioRescisaoInfo.DataPgto_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().ChequeNominal_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().ChequeNominal_RatRes)
            Else
                Me.ChequeNominal_RatRes = objRateioRescisaoInfo.ChequeNominal_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().CodTv_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().CodTv_RatRes)
            Else
                Me.CodTv_RatRes = objRateioRescisaoInfo.CodTv_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().ValorTribInss_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().ValorTribInss_RatRes)
            Else
                ' From here to ValorTribInssD_RatRes, every amount follows the same test-then-copy
                ' shape.
                Me.ValorTribInss_RatRes = objRateioRescisaoInfo.ValorTribInss_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().ValorTribIrrf_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().ValorTribIrrf_RatRes)
            Else
                Me.ValorTribIrrf_RatRes = objRateioRescisaoInfo.ValorTribIrrf_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().ValorTribFGTS_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().ValorTribFGTS_RatRes)
            Else
                Me.ValorTribFGTS_RatRes = objRateioRescisaoInfo.ValorTribFGTS_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().ValorFGTS_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().ValorFGTS_RatRes)
            Else
                Me.ValorFGTS_RatRes = objRateioRescisaoInfo.ValorFGTS_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().ValorDepFPAS_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().ValorDepFPAS_RatRes)
            Else
                Me.ValorDepFPAS_RatRes = objRateioRescisaoInfo.ValorDepFPAS_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().ValorTribFGTSD_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().ValorTribFGTSD_RatRes)
            Else
                Me.ValorTribFGTSD_RatRes = objRateioRescisaoInfo.ValorTribFGTSD_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().ValorFGTSD_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().ValorFGTSD_RatRes)
            Else
                Me.ValorFGTSD_RatRes = objRateioRescisaoInfo.ValorFGTSD_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().ValorFGTSExtrato_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().ValorFGTSExtrato_RatRes)
            Else
                Me.ValorFGTSExtrato_RatRes = objRateioRescisaoInfo.ValorFGTSExtrato_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().ValorFGTSAnt_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().ValorFGTSAnt_RatRes)
            Else
                Me.ValorFGTSAnt_RatRes = objRateioRescisaoInfo.ValorFGTSAnt_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().ValorFGTSMulta_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().ValorFGTSMulta_RatRes)
            Else
                Me.ValorFGTSMulta_RatRes = objRateioRescisaoInfo.ValorFGTSMulta_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().CodPesFav_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().CodPesFav_RatRes)
            Else
                ' CodPesFav_RatRes, an Int, follows the same shape.
                Me.CodPesFav_RatRes = objRateioRescisaoInfo.CodPesFav_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().DataRescisao_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().DataRescisao_RatRes)
            Else
                ' DataRescisao_RatRes is carried across even when it holds the DateTime default,
                ' because only DataPrevistaPgto_RatRes is validated.
                Me.DataRescisao_RatRes = objRateioRescisaoInfo.DataRescisao_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().ValorTribInssF_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().ValorTribInssF_RatRes)
            Else
                Me.ValorTribInssF_RatRes = objRateioRescisaoInfo.ValorTribInssF_RatRes
            End If
            If objRateioRescisaoInfo.IsColumnNull(objRateioRescisaoInfo.ColumnNames().ValorTribInssD_RatRes) Then
                MyBase.SetColumnNull(objRateioRescisaoInfo.ColumnNames().ValorTribInssD_RatRes)
            Else
                ' The last column copied; Num_RatRes is never written in this method.
                Me.ValorTribInssD_RatRes = objRateioRescisaoInfo.ValorTribInssD_RatRes
            End If
        Catch ex As Exception
            ' A bare rethrow. If a failure happens partway through, the columns already written to
            ' the current row keep their new values.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This validates first, then hands the info to the base insert. The return value is Num_RatRes
    ''' as it stands on the info after MyBase.Insert returns.
    ''' </summary>
    Public Overloads Function Insert(ByVal objRateioRescisaoInfo As RateioRescisaoInfo) As Integer
        Try
            ' A rejected info throws before MyBase.Insert runs, so no command is built or run.
            ValidaDados(objRateioRescisaoInfo)
            ' The base insert receives the info object, not this entity's current row.
            MyBase.Insert(objRateioRescisaoInfo)
            Return objRateioRescisaoInfo.Num_RatRes
        Catch ex As Exception
            ' Rethrown unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This updates from the info object after the same validation as Insert. The update text comes
    ''' from the base class through GetUpdateCommand.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objRateioRescisaoInfo As RateioRescisaoInfo)
        Try
            ' The same ValidaDados as Insert, so both refuse an info whose DataPrevistaPgto_RatRes
            ' is the DateTime default.
            ValidaDados(objRateioRescisaoInfo)
            ' The info is passed to the base, not this entity's current row.
            MyBase.Alter(objRateioRescisaoInfo)
        Catch ex As Exception
            ' Rethrown unchanged.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Only the key is needed to delete. A fresh info carrying just Num_RatRes is built and passed
    ''' to the overload that takes an info.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_RatRes As Integer)
        Try
            ValidaDELETE(Num_RatRes)
            ' Only the key is set on the new info; every other field stays as a new
            ' RateioRescisaoInfo leaves it.
            Dim objRateioRescisaoInfo As New RateioRescisaoInfo()
            objRateioRescisaoInfo.Num_RatRes = Num_RatRes
            ' Calling the info overload means the loaded row is also removed from memory when it
            ' is present.
            Delete(objRateioRescisaoInfo)
        Catch ex As Exception
            ' Rethrown unchanged.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This deletes the row from the database first. Then, if rows are loaded, it removes the
    ''' matching row from the in-memory recordset so the loaded data matches the table.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objRateioRescisaoInfo As RateioRescisaoInfo)
        Dim objRateioRescisao As New RateioRescisao()
        Try
            ValidaDELETE(objRateioRescisaoInfo.Num_RatRes)
            ' The database delete runs before any recordset change, so if it throws, the loaded
            ' rows stay as they were.
            MyBase.Delete(objRateioRescisaoInfo)
            ' With nothing loaded there is no local row to remove, so the search is skipped.
            If MyBase.RowCount <> 0 Then
                ' The search below moves the cursor. Storing the position and filter first, and
                ' restoring them at the end, keeps the caller's current row and filter unchanged.
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a new info carrying only the key, so the other values on the
                ' caller's object play no part in finding the row.
                Dim objChave As New RateioRescisaoInfo()
                ' Copying only the key makes the search independent of the rest of the caller's
                ' info.
                objChave.Num_RatRes = objRateioRescisaoInfo.Num_RatRes
                MyBase.FindByPrimaryKey(objChave)
                ' EOF means the deleted row was never loaded. In that case the recordset is left
                ' as it was.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' adAffectCurrent limits the delete to the row that the search made current.
                    CType(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
                    ' Accepting the change on the current row only keeps the local removal from
                    ' being sent to the database again. The database delete already happened
                    ' above.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' Restores the position and filter saved before the search, including when no
                ' matching row was found.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            ' Rethrown unchanged.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' This copies the current row into a new info object. With no current row, where EOF or BOF
    ''' is true, the returned info has no fields set.
    ''' </summary>
    Public Function GetInfoData() As RateioRescisaoInfo
        ' The info is created first, so a call with no current row still returns an object rather
        ' than Nothing.
        Dim objRateioRescisaoInfo As New RateioRescisaoInfo()
        ' Both EOF and BOF are tested, because either one means there is no current row to read.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            ' Key and non-nullable columns are copied directly. For nullable columns, a null in
            ' the row leaves the matching info field unassigned.
            objRateioRescisaoInfo.Num_RatRes = Me.Num_RatRes
            ' Tipo_RatRes is copied directly, so a null in the row reaches the info as GetByte's
            ' result.
            objRateioRescisaoInfo.Tipo_RatRes = Me.Tipo_RatRes
            If Not MyBase.IsColumnNull(ColumnNames.Empresa_RatRes) Then
                ' Empresa_RatRes is copied only when it has a value, so an unset info field
                ' signals null.
                objRateioRescisaoInfo.Empresa_RatRes = Me.Empresa_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Obra_RatRes) Then
                objRateioRescisaoInfo.Obra_RatRes = Me.Obra_RatRes
            End If
            ' NumCapRH_RatRes, NumRes_RatRes and TipoProcesso_RatRes are copied directly, matching
            ' how AddNew(info) writes them back without a null test.
            objRateioRescisaoInfo.NumCapRH_RatRes = Me.NumCapRH_RatRes
            objRateioRescisaoInfo.NumRes_RatRes = Me.NumRes_RatRes
            objRateioRescisaoInfo.TipoProcesso_RatRes = Me.TipoProcesso_RatRes
            If Not MyBase.IsColumnNull(ColumnNames.NumProc_RatRes) Then
                ' NumProc_RatRes is copied only when it has a value.
                objRateioRescisaoInfo.NumProc_RatRes = Me.NumProc_RatRes
            End If
            ' ValorProcesso_RatRes, Porcentual_RatRes and DataPrevistaPgto_RatRes are copied
            ' directly; they are the same three that AddNew(info) writes without a null test.
            objRateioRescisaoInfo.ValorProcesso_RatRes = Me.ValorProcesso_RatRes
            objRateioRescisaoInfo.Porcentual_RatRes = Me.Porcentual_RatRes
            objRateioRescisaoInfo.DataPrevistaPgto_RatRes = Me.DataPrevistaPgto_RatRes
            If Not MyBase.IsColumnNull(ColumnNames.DataPgto_RatRes) Then
                objRateioRescisaoInfo.DataPgto_RatRes = Me.DataPgto_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ChequeNominal_RatRes) Then
                objRateioRescisaoInfo.ChequeNominal_RatRes = Me.ChequeNominal_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.CodTv_RatRes) Then
                objRateioRescisaoInfo.CodTv_RatRes = Me.CodTv_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorTribInss_RatRes) Then
                ' The amounts from here on are copied only when the row holds a value.
                objRateioRescisaoInfo.ValorTribInss_RatRes = Me.ValorTribInss_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorTribIrrf_RatRes) Then
                objRateioRescisaoInfo.ValorTribIrrf_RatRes = Me.ValorTribIrrf_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorTribFGTS_RatRes) Then
                objRateioRescisaoInfo.ValorTribFGTS_RatRes = Me.ValorTribFGTS_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorFGTS_RatRes) Then
                objRateioRescisaoInfo.ValorFGTS_RatRes = Me.ValorFGTS_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorDepFPAS_RatRes) Then
                objRateioRescisaoInfo.ValorDepFPAS_RatRes = Me.ValorDepFPAS_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorTribFGTSD_RatRes) Then
                objRateioRescisaoInfo.ValorTribFGTSD_RatRes = Me.ValorTribFGTSD_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorFGTSD_RatRes) Then
                objRateioRescisaoInfo.ValorFGTSD_RatRes = Me.ValorFGTSD_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorFGTSExtrato_RatRes) Then
                objRateioRescisaoInfo.ValorFGTSExtrato_RatRes = Me.ValorFGTSExtrato_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorFGTSAnt_RatRes) Then
                objRateioRescisaoInfo.ValorFGTSAnt_RatRes = Me.ValorFGTSAnt_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorFGTSMulta_RatRes) Then
                objRateioRescisaoInfo.ValorFGTSMulta_RatRes = Me.ValorFGTSMulta_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.CodPesFav_RatRes) Then
                objRateioRescisaoInfo.CodPesFav_RatRes = Me.CodPesFav_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.DataRescisao_RatRes) Then
                ' DataRescisao_RatRes is copied only when it has a value.
                objRateioRescisaoInfo.DataRescisao_RatRes = Me.DataRescisao_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorTribInssF_RatRes) Then
                objRateioRescisaoInfo.ValorTribInssF_RatRes = Me.ValorTribInssF_RatRes
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorTribInssD_RatRes) Then
                objRateioRescisaoInfo.ValorTribInssD_RatRes = Me.ValorTribInssD_RatRes
            End If
        End If
        ' The info is returned whether or not a row was current; only its own field state shows
        ' which case happened.
        Return objRateioRescisaoInfo
    End Function
#End Region

#Region "Parameters"
	''' <summary>
	''' Each property calls the factory on every read instead of caching a parameter. The name given
	''' here, without its "@", doubles as the column name in insert statements and join conditions,
	''' so it must match ColumnNames.
	''' </summary>
	<ComVisible(False)>Public Class Parameters

		''' <summary>
		''' Read by LoadByPrimaryKey, GetDeleteCommand, the last Append in CreateParameters and the
		''' name comparison in GetInsertCommand's loop. Each read gives a separate object, so that
		''' comparison relies on Name, not on object identity.
		''' </summary>
		Public Shared ReadOnly Property Num_RatRes() As Parameter
			Get
				' This is the identity key. It is always appended last, and GetInsertCommand turns
				' it into the output parameter.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_RatRes", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' Among the SqlDbType calls, only the three VarChar parameters pass a nonzero size; this
		''' TinyInt passes 0.
		''' </summary>
		Public Shared ReadOnly Property Tipo_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tipo_RatRes", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' SmallInt, matching the Short property.
		''' </summary>
		Public Shared ReadOnly Property Empresa_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_RatRes", SqlDbType.SmallInt, 0)
			End Get
		End Property

		''' <summary>
		''' Used third by CreateParameters and by the WHERE, aggregate and join tear-offs.
		''' </summary>
		Public Shared ReadOnly Property Obra_RatRes() As Parameter
			Get
				' This is declared as VarChar with size 5, the same size as CodTv_RatRes.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_RatRes", SqlDbType.VarChar, 5)
			End Get
		End Property

		''' <summary>
		''' Int with size 0, like every Int parameter here.
		''' </summary>
		Public Shared ReadOnly Property NumCapRH_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_RatRes", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' TinyInt again, matching the Byte property.
		''' </summary>
		Public Shared ReadOnly Property NumRes_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumRes_RatRes", SqlDbType.TinyInt, 0)
			End Get
		End Property

		''' <summary>
		''' Sixth in CreateParameters.
		''' </summary>
		Public Shared ReadOnly Property TipoProcesso_RatRes() As Parameter
			Get
				' The Boolean TipoProcesso_RatRes is sent as Bit.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoProcesso_RatRes", SqlDbType.Bit, 0)
			End Get
		End Property

		''' <summary>
		''' Int with size 0; seventh in CreateParameters.
		''' </summary>
		Public Shared ReadOnly Property NumProc_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_RatRes", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' Eighth in CreateParameters, and the first amount.
		''' </summary>
		Public Shared ReadOnly Property ValorProcesso_RatRes() As Parameter
			Get
				' Amounts use DataTypeEnum.adDouble with the extra 18 and 6 arguments, while
				' integer, text and date columns use SqlDbType with a single size.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorProcesso_RatRes", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' Ninth in CreateParameters.
		''' </summary>
		Public Shared ReadOnly Property Porcentual_RatRes() As Parameter
			Get
				' This uses 8 and 5 instead of the 18 and 6 used for amounts.
				Return UAUADODBUtil.CriaADODBAParameter("@Porcentual_RatRes", DataTypeEnum.adDouble, 8, 5)
			End Get
		End Property

		''' <summary>
		''' DateTime with size 0. The value that ValidaDadosNotNull checks is sent through this
		''' parameter.
		''' </summary>
		Public Shared ReadOnly Property DataPrevistaPgto_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPrevistaPgto_RatRes", SqlDbType.DateTime, 0)
			End Get
		End Property

		''' <summary>
		''' DateTime with size 0; 11th in CreateParameters.
		''' </summary>
		Public Shared ReadOnly Property DataPgto_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_RatRes", SqlDbType.DateTime, 0)
			End Get
		End Property

		''' <summary>
		''' Twelfth in CreateParameters.
		''' </summary>
		Public Shared ReadOnly Property ChequeNominal_RatRes() As Parameter
			Get
				' This is the widest text column, declared as VarChar with size 150.
				Return UAUADODBUtil.CriaADODBAParameter("@ChequeNominal_RatRes", SqlDbType.VarChar, 150)
			End Get
		End Property

		''' <summary>
		''' Thirteenth in CreateParameters, with the same size as Obra_RatRes.
		''' </summary>
		Public Shared ReadOnly Property CodTv_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodTv_RatRes", SqlDbType.VarChar, 5)
			End Get
		End Property

		''' <summary>
		''' The first of the 18, 6 amount parameters after the dates.
		''' </summary>
		Public Shared ReadOnly Property ValorTribInss_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorTribInss_RatRes", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' An amount parameter with 18 and 6.
		''' </summary>
		Public Shared ReadOnly Property ValorTribIrrf_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorTribIrrf_RatRes", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' An amount parameter with 18 and 6.
		''' </summary>
		Public Shared ReadOnly Property ValorTribFGTS_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorTribFGTS_RatRes", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' An amount parameter with 18 and 6.
		''' </summary>
		Public Shared ReadOnly Property ValorFGTS_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorFGTS_RatRes", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' An amount parameter with 18 and 6.
		''' </summary>
		Public Shared ReadOnly Property ValorDepFPAS_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorDepFPAS_RatRes", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' An amount parameter with 18 and 6.
		''' </summary>
		Public Shared ReadOnly Property ValorTribFGTSD_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorTribFGTSD_RatRes", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' An amount parameter with 18 and 6.
		''' </summary>
		Public Shared ReadOnly Property ValorFGTSD_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorFGTSD_RatRes", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' An amount parameter with 18 and 6.
		''' </summary>
		Public Shared ReadOnly Property ValorFGTSExtrato_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorFGTSExtrato_RatRes", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' An amount parameter with 18 and 6.
		''' </summary>
		Public Shared ReadOnly Property ValorFGTSAnt_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorFGTSAnt_RatRes", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' The last FGTS amount parameter.
		''' </summary>
		Public Shared ReadOnly Property ValorFGTSMulta_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorFGTSMulta_RatRes", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' Int with size 0; 24th in CreateParameters.
		''' </summary>
		Public Shared ReadOnly Property CodPesFav_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPesFav_RatRes", SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' DateTime with size 0; 25th in CreateParameters.
		''' </summary>
		Public Shared ReadOnly Property DataRescisao_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataRescisao_RatRes", SqlDbType.DateTime, 0)
			End Get
		End Property

		''' <summary>
		''' An amount parameter with 18 and 6; 26th.
		''' </summary>
		Public Shared ReadOnly Property ValorTribInssF_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorTribInssF_RatRes", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		''' <summary>
		''' An amount parameter with 18 and 6; 27th, the one just before the key.
		''' </summary>
		Public Shared ReadOnly Property ValorTribInssD_RatRes() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValorTribInssD_RatRes", DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

	End Class

#End Region

#Region "ColumnNames"
''' <summary>
''' These constants are the recordset column names. Each must equal its parameter name without "@",
''' because insert and join code derive column names from the parameters. The class is hidden from
''' COM; COM clients use RateioRescisaoColumnNames instead.
''' </summary>
<ComVisible(False)> Public Class ColumnNames

		''' <summary>
		''' A Const, so its value is copied into each use at compile time; changing it means
		''' rebuilding anything that reads it.
		''' </summary>
		Public Const Num_RatRes As String = "Num_RatRes"
		''' <summary>
		''' Used by the typed and s_ accessors and the builders. Outside the s_ accessors, no null
		''' test uses it.
		''' </summary>
		Public Const Tipo_RatRes As String = "Tipo_RatRes"
		''' <summary>
		''' Also used in GetInfoData's null test.
		''' </summary>
		Public Const Empresa_RatRes As String = "Empresa_RatRes"
		Public Const Obra_RatRes As String = "Obra_RatRes"
		Public Const NumCapRH_RatRes As String = "NumCapRH_RatRes"
		Public Const NumRes_RatRes As String = "NumRes_RatRes"
		Public Const TipoProcesso_RatRes As String = "TipoProcesso_RatRes"
		''' <summary>
		''' Also used in GetInfoData's null test, unlike NumCapRH_RatRes.
		''' </summary>
		Public Const NumProc_RatRes As String = "NumProc_RatRes"
		''' <summary>
		''' Outside the s_ accessors, no null test uses it.
		''' </summary>
		Public Const ValorProcesso_RatRes As String = "ValorProcesso_RatRes"
		Public Const Porcentual_RatRes As String = "Porcentual_RatRes"
		''' <summary>
		''' Outside the s_ accessors, no null test uses it, because AddNew(info) and GetInfoData
		''' copy this date directly.
		''' </summary>
		Public Const DataPrevistaPgto_RatRes As String = "DataPrevistaPgto_RatRes"
		Public Const DataPgto_RatRes As String = "DataPgto_RatRes"
		Public Const ChequeNominal_RatRes As String = "ChequeNominal_RatRes"
		Public Const CodTv_RatRes As String = "CodTv_RatRes"
		Public Const ValorTribInss_RatRes As String = "ValorTribInss_RatRes"
		Public Const ValorTribIrrf_RatRes As String = "ValorTribIrrf_RatRes"
		Public Const ValorTribFGTS_RatRes As String = "ValorTribFGTS_RatRes"
		Public Const ValorFGTS_RatRes As String = "ValorFGTS_RatRes"
		Public Const ValorDepFPAS_RatRes As String = "ValorDepFPAS_RatRes"
		Public Const ValorTribFGTSD_RatRes As String = "ValorTribFGTSD_RatRes"
		Public Const ValorFGTSD_RatRes As String = "ValorFGTSD_RatRes"
		Public Const ValorFGTSExtrato_RatRes As String = "ValorFGTSExtrato_RatRes"
		Public Const ValorFGTSAnt_RatRes As String = "ValorFGTSAnt_RatRes"
		Public Const ValorFGTSMulta_RatRes As String = "ValorFGTSMulta_RatRes"
		Public Const CodPesFav_RatRes As String = "CodPesFav_RatRes"
		Public Const DataRescisao_RatRes As String = "DataRescisao_RatRes"
		Public Const ValorTribInssF_RatRes As String = "ValorTribInssF_RatRes"
		''' <summary>
		''' The last constant; MyFields and RateioRescisaoColumnNames each have a member for every
		''' constant here.
		''' </summary>
		Public Const ValorTribInssD_RatRes As String = "ValorTribInssD_RatRes"

	End Class

#End Region

#Region "ColumnNames - COM"
	''' <summary>
	''' This is a COM-visible copy of ColumnNames. Constants in a class marked ComVisible(False)
	''' cannot be reached from COM, so each one is repeated here as a read-only property. A new
	''' column must be added in both places.
	''' </summary>
	<ComClass()> _
	Public Class RateioRescisaoColumnNames

		''' <summary>
		''' COM creation needs a public constructor with no parameters.
		''' </summary>
		Public Sub New()
		End Sub

		''' <summary>
		''' Returns the Const directly; the COM copy has no state of its own.
		''' </summary>
		Public ReadOnly Property Num_RatRes() As String
			Get
				Return ColumnNames.Num_RatRes
			End Get
		End Property

		''' <summary>
		''' Returns ColumnNames.Tipo_RatRes.
		''' </summary>
		Public ReadOnly Property Tipo_RatRes() As String
			Get
				Return ColumnNames.Tipo_RatRes
			End Get
		End Property

		''' <summary>
		''' Returns ColumnNames.Empresa_RatRes.
		''' </summary>
		Public ReadOnly Property Empresa_RatRes() As String
			Get
				Return ColumnNames.Empresa_RatRes
			End Get
		End Property

		''' <summary>
		''' Returns ColumnNames.Obra_RatRes.
		''' </summary>
		Public ReadOnly Property Obra_RatRes() As String
			Get
				Return ColumnNames.Obra_RatRes
			End Get
		End Property

		Public ReadOnly Property NumCapRH_RatRes() As String
			Get
				Return ColumnNames.NumCapRH_RatRes
			End Get
		End Property

		Public ReadOnly Property NumRes_RatRes() As String
			Get
				Return ColumnNames.NumRes_RatRes
			End Get
		End Property

		Public ReadOnly Property TipoProcesso_RatRes() As String
			Get
				Return ColumnNames.TipoProcesso_RatRes
			End Get
		End Property

		Public ReadOnly Property NumProc_RatRes() As String
			Get
				Return ColumnNames.NumProc_RatRes
			End Get
		End Property

		Public ReadOnly Property ValorProcesso_RatRes() As String
			Get
				Return ColumnNames.ValorProcesso_RatRes
			End Get
		End Property

		Public ReadOnly Property Porcentual_RatRes() As String
			Get
				Return ColumnNames.Porcentual_RatRes
			End Get
		End Property

		''' <summary>
		''' Returns the name of the validated date column.
		''' </summary>
		Public ReadOnly Property DataPrevistaPgto_RatRes() As String
			Get
				Return ColumnNames.DataPrevistaPgto_RatRes
			End Get
		End Property

		Public ReadOnly Property DataPgto_RatRes() As String
			Get
				Return ColumnNames.DataPgto_RatRes
			End Get
		End Property

		Public ReadOnly Property ChequeNominal_RatRes() As String
			Get
				Return ColumnNames.ChequeNominal_RatRes
			End Get
		End Property

		Public ReadOnly Property CodTv_RatRes() As String
			Get
				Return ColumnNames.CodTv_RatRes
			End Get
		End Property

		Public ReadOnly Property ValorTribInss_RatRes() As String
			Get
				Return ColumnNames.ValorTribInss_RatRes
			End Get
		End Property

		Public ReadOnly Property ValorTribIrrf_RatRes() As String
			Get
				Return ColumnNames.ValorTribIrrf_RatRes
			End Get
		End Property

		Public ReadOnly Property ValorTribFGTS_RatRes() As String
			Get
				Return ColumnNames.ValorTribFGTS_RatRes
			End Get
		End Property

		Public ReadOnly Property ValorFGTS_RatRes() As String
			Get
				Return ColumnNames.ValorFGTS_RatRes
			End Get
		End Property

		Public ReadOnly Property ValorDepFPAS_RatRes() As String
			Get
				Return ColumnNames.ValorDepFPAS_RatRes
			End Get
		End Property

		Public ReadOnly Property ValorTribFGTSD_RatRes() As String
			Get
				Return ColumnNames.ValorTribFGTSD_RatRes
			End Get
		End Property

		Public ReadOnly Property ValorFGTSD_RatRes() As String
			Get
				Return ColumnNames.ValorFGTSD_RatRes
			End Get
		End Property

		Public ReadOnly Property ValorFGTSExtrato_RatRes() As String
			Get
				Return ColumnNames.ValorFGTSExtrato_RatRes
			End Get
		End Property

		Public ReadOnly Property ValorFGTSAnt_RatRes() As String
			Get
				Return ColumnNames.ValorFGTSAnt_RatRes
			End Get
		End Property

		Public ReadOnly Property ValorFGTSMulta_RatRes() As String
			Get
				Return ColumnNames.ValorFGTSMulta_RatRes
			End Get
		End Property

		Public ReadOnly Property CodPesFav_RatRes() As String
			Get
				Return ColumnNames.CodPesFav_RatRes
			End Get
		End Property

		Public ReadOnly Property DataRescisao_RatRes() As String
			Get
				Return ColumnNames.DataRescisao_RatRes
			End Get
		End Property

		Public ReadOnly Property ValorTribInssF_RatRes() As String
			Get
				Return ColumnNames.ValorTribInssF_RatRes
			End Get
		End Property

		''' <summary>
		''' The last COM property; its count matches the ColumnNames constants.
		''' </summary>
		Public ReadOnly Property ValorTribInssD_RatRes() As String
			Get
				Return ColumnNames.ValorTribInssD_RatRes
			End Get
		End Property

    End Class

#End Region

    ''' <summary>
    ''' These are the per-column Field slots handed to GetField. There is one property for each name
    ''' in ColumnNames.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' An auto-property, Nothing until assigned. The Num_RatRes getter, setter and s_ getter
        ''' all pass it to GetField.
        ''' </summary>
        Public Property Num_RatRes As Field
        Public Property Tipo_RatRes As Field
        Public Property Empresa_RatRes As Field
        Public Property Obra_RatRes As Field
        Public Property NumCapRH_RatRes As Field
        Public Property NumRes_RatRes As Field
        Public Property TipoProcesso_RatRes As Field
        Public Property NumProc_RatRes As Field
        Public Property ValorProcesso_RatRes As Field
        Public Property Porcentual_RatRes As Field
        ''' <summary>
        ''' The slot for the validated date, passed to GetField like the others.
        ''' </summary>
        Public Property DataPrevistaPgto_RatRes As Field
        Public Property DataPgto_RatRes As Field
        Public Property ChequeNominal_RatRes As Field
        Public Property CodTv_RatRes As Field
        Public Property ValorTribInss_RatRes As Field
        Public Property ValorTribIrrf_RatRes As Field
        Public Property ValorTribFGTS_RatRes As Field
        Public Property ValorFGTS_RatRes As Field
        Public Property ValorDepFPAS_RatRes As Field
        Public Property ValorTribFGTSD_RatRes As Field
        Public Property ValorFGTSD_RatRes As Field
        Public Property ValorFGTSExtrato_RatRes As Field
        Public Property ValorFGTSAnt_RatRes As Field
        Public Property ValorFGTSMulta_RatRes As Field
        Public Property CodPesFav_RatRes As Field
        Public Property DataRescisao_RatRes As Field
        Public Property ValorTribInssF_RatRes As Field
        ''' <summary>
        ''' The last slot, used by the ValorTribInssD_RatRes accessors.
        ''' </summary>
        Public Property ValorTribInssD_RatRes As Field
    End Class

#Region "Join Clause"
    ''' <summary>
    ''' This wraps one JoinParameter, which is where conditions and result columns actually live.
    ''' The wrapper's own caches last only as long as the wrapper itself.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The wrapper adds no conditions of its own; everything is stored on JParameter.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If Me._tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter itself, not this wrapper, so its
                    ' conditions go straight to the shared parameter.
                    Me._tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' The column is added to the joined table's result set, not to this entity's columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Delegates to the JoinParameter; nothing is cached in the wrapper.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Clears the joined table's result columns on the JoinParameter.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This clears all conditions on the underlying JoinParameter, not just the ones this
        ''' wrapper cached. The cached _J fields are set back to Nothing as well.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The dictionary on the JoinParameter is cleared first, then the caches, so no cached
            ' reference is left pointing at a removed condition. Being Protected, this can be
            ' called only from a class that inherits JoinClause.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_RatRes_J = Nothing
            Me._Tipo_RatRes_J = Nothing
            Me._Empresa_RatRes_J = Nothing
            Me._Obra_RatRes_J = Nothing
            Me._NumCapRH_RatRes_J = Nothing
            Me._NumRes_RatRes_J = Nothing
            Me._TipoProcesso_RatRes_J = Nothing
            Me._NumProc_RatRes_J = Nothing
            Me._ValorProcesso_RatRes_J = Nothing
            Me._Porcentual_RatRes_J = Nothing
            Me._DataPrevistaPgto_RatRes_J = Nothing
            Me._DataPgto_RatRes_J = Nothing
            Me._ChequeNominal_RatRes_J = Nothing
            Me._CodTv_RatRes_J = Nothing
            Me._ValorTribInss_RatRes_J = Nothing
            Me._ValorTribIrrf_RatRes_J = Nothing
            Me._ValorTribFGTS_RatRes_J = Nothing
            Me._ValorFGTS_RatRes_J = Nothing
            Me._ValorDepFPAS_RatRes_J = Nothing
            Me._ValorTribFGTSD_RatRes_J = Nothing
            Me._ValorFGTSD_RatRes_J = Nothing
            Me._ValorFGTSExtrato_RatRes_J = Nothing
            Me._ValorFGTSAnt_RatRes_J = Nothing
            Me._ValorFGTSMulta_RatRes_J = Nothing
            Me._CodPesFav_RatRes_J = Nothing
            Me._DataRescisao_RatRes_J = Nothing
            Me._ValorTribInssF_RatRes_J = Nothing
            Me._ValorTribInssD_RatRes_J = Nothing
        End Sub

        ''' <summary>
        ''' Conditions are keyed by column text. A repeated call with the same column returns the
        ''' existing condition instead of adding another one.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim condition As JoinCondition
            Dim columnName As String
            ' With no source clause, the key is the bare column name, for example
            ' "Empresa_RatRes". With a source clause whose alias is "E", the key is qualified as
            ' "[E].[Empresa_RatRes]". The two forms are different keys, so both can exist side by
            ' side.
            If FromJoinClause Is Nothing Then
                ' For example, the Obra_RatRes parameter gives the key "Obra_RatRes".
                columnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' The alias comes from the other clause's JoinParameter, so that join must already
                ' exist under that alias.
                columnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' An existing condition wins, and the Operand argument is then not applied, so a
            ' caller asking for a different operand on a repeated column gets the original
            ' condition.
            If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
                condition = Me._joinparameter.JoinConditions(columnName)
            Else
                ' New conditions start with the given operand and no table name.
                condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' The new condition is added through the JoinParameter, under the same column text
                ' that ContainsKey tested.
                Me._joinparameter.AddJoinCondition(condition)
            End If
            ' The caller gets the stored condition, so later changes to it affect the join.
            Return condition
        End Function

        ''' <summary>
        ''' Conditions here are keyed by bare column name and tagged with the "RateioRescisao"
        ''' table. Reading the same property again returns the existing condition, so it never adds
        ''' duplicates, unlike the WHERE tear-off.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                ' The only state of the join tear-off.
                Me._clause = clause
            End Sub

            ''' <summary>
            ''' The lookup and the add use the same key. A bare-name condition created earlier by
            ''' AddJoinCondition with no source clause is reused here, even though that one was
            ''' stored without a table.
            ''' </summary>
            Private Function GetCondition(ByVal columnName As String, ByVal param As Parameter) As JoinCondition
                Dim condition As JoinCondition
                ' Keyed by bare column name, for example "CodTv_RatRes".
                If Me._clause.JoinConditions.ContainsKey(columnName) Then
                    condition = Me._clause.JoinConditions(columnName)
                Else
                    ' New conditions carry "RateioRescisao" as their table and start with Equal.
                    condition = New JoinCondition(columnName, param, "", WhereParameter.Operand.Equal, False, Nothing, "RateioRescisao")
                    Me._clause.AddJoinCondition(condition)
                End If
                ' Returns the stored condition, whether new or found.
                Return condition
            End Function

            ''' <summary>
            ''' A join condition on the key column Num_RatRes.
            ''' </summary>
            Public ReadOnly Property Num_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.Num_RatRes, Parameters.Num_RatRes)
                End Get
            End Property

            ''' <summary>
            ''' A join condition on Tipo_RatRes.
            ''' </summary>
            Public ReadOnly Property Tipo_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.Tipo_RatRes, Parameters.Tipo_RatRes)
                End Get
            End Property

            ''' <summary>
            ''' A join condition on Empresa_RatRes.
            ''' </summary>
            Public ReadOnly Property Empresa_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.Empresa_RatRes, Parameters.Empresa_RatRes)
                End Get
            End Property

            ''' <summary>
            ''' A join condition on Obra_RatRes.
            ''' </summary>
            Public ReadOnly Property Obra_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.Obra_RatRes, Parameters.Obra_RatRes)
                End Get
            End Property

            Public ReadOnly Property NumCapRH_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.NumCapRH_RatRes, Parameters.NumCapRH_RatRes)
                End Get
            End Property

            Public ReadOnly Property NumRes_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.NumRes_RatRes, Parameters.NumRes_RatRes)
                End Get
            End Property

            Public ReadOnly Property TipoProcesso_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.TipoProcesso_RatRes, Parameters.TipoProcesso_RatRes)
                End Get
            End Property

            ''' <summary>
            ''' A join condition on NumProc_RatRes.
            ''' </summary>
            Public ReadOnly Property NumProc_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.NumProc_RatRes, Parameters.NumProc_RatRes)
                End Get
            End Property

            Public ReadOnly Property ValorProcesso_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.ValorProcesso_RatRes, Parameters.ValorProcesso_RatRes)
                End Get
            End Property

            Public ReadOnly Property Porcentual_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.Porcentual_RatRes, Parameters.Porcentual_RatRes)
                End Get
            End Property

            Public ReadOnly Property DataPrevistaPgto_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.DataPrevistaPgto_RatRes, Parameters.DataPrevistaPgto_RatRes)
                End Get
            End Property

            Public ReadOnly Property DataPgto_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.DataPgto_RatRes, Parameters.DataPgto_RatRes)
                End Get
            End Property

            Public ReadOnly Property ChequeNominal_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.ChequeNominal_RatRes, Parameters.ChequeNominal_RatRes)
                End Get
            End Property

            Public ReadOnly Property CodTv_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.CodTv_RatRes, Parameters.CodTv_RatRes)
                End Get
            End Property

            ''' <summary>
            ''' From here, the amount join conditions use their 18, 6 parameters.
            ''' </summary>
            Public ReadOnly Property ValorTribInss_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.ValorTribInss_RatRes, Parameters.ValorTribInss_RatRes)
                End Get
            End Property

            Public ReadOnly Property ValorTribIrrf_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.ValorTribIrrf_RatRes, Parameters.ValorTribIrrf_RatRes)
                End Get
            End Property

            Public ReadOnly Property ValorTribFGTS_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.ValorTribFGTS_RatRes, Parameters.ValorTribFGTS_RatRes)
                End Get
            End Property

            Public ReadOnly Property ValorFGTS_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.ValorFGTS_RatRes, Parameters.ValorFGTS_RatRes)
                End Get
            End Property

            Public ReadOnly Property ValorDepFPAS_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.ValorDepFPAS_RatRes, Parameters.ValorDepFPAS_RatRes)
                End Get
            End Property

            Public ReadOnly Property ValorTribFGTSD_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.ValorTribFGTSD_RatRes, Parameters.ValorTribFGTSD_RatRes)
                End Get
            End Property

            Public ReadOnly Property ValorFGTSD_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.ValorFGTSD_RatRes, Parameters.ValorFGTSD_RatRes)
                End Get
            End Property

            Public ReadOnly Property ValorFGTSExtrato_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.ValorFGTSExtrato_RatRes, Parameters.ValorFGTSExtrato_RatRes)
                End Get
            End Property

            Public ReadOnly Property ValorFGTSAnt_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.ValorFGTSAnt_RatRes, Parameters.ValorFGTSAnt_RatRes)
                End Get
            End Property

            Public ReadOnly Property ValorFGTSMulta_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.ValorFGTSMulta_RatRes, Parameters.ValorFGTSMulta_RatRes)
                End Get
            End Property

            ''' <summary>
            ''' A join condition on CodPesFav_RatRes.
            ''' </summary>
            Public ReadOnly Property CodPesFav_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.CodPesFav_RatRes, Parameters.CodPesFav_RatRes)
                End Get
            End Property

            Public ReadOnly Property DataRescisao_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.DataRescisao_RatRes, Parameters.DataRescisao_RatRes)
                End Get
            End Property

            Public ReadOnly Property ValorTribInssF_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.ValorTribInssF_RatRes, Parameters.ValorTribInssF_RatRes)
                End Get
            End Property

            ''' <summary>
            ''' The last join tear-off property.
            ''' </summary>
            Public ReadOnly Property ValorTribInssD_RatRes() As JoinCondition
                Get
                    Return GetCondition(ColumnNames.ValorTribInssD_RatRes, Parameters.ValorTribInssD_RatRes)
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter that every GetCondition call reads and writes.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' These cache on top of GetCondition, which already avoids duplicates. The cache only
        ''' saves the lookup, and it is lost whenever JoinsProxy builds a new wrapper.
        ''' </summary>
        Public ReadOnly Property Num_RatRes() As JoinCondition
            Get
                ' A cache on top of GetCondition, so a second read skips even the dictionary
                ' lookup.
                If Me._Num_RatRes_J Is Nothing Then
                    Me._Num_RatRes_J = TearOff.Num_RatRes
                End If
                Return Me._Num_RatRes_J
            End Get
        End Property

        ''' <summary>
        ''' The cached join condition on Tipo_RatRes.
        ''' </summary>
        Public ReadOnly Property Tipo_RatRes() As JoinCondition
            Get
                If Me._Tipo_RatRes_J Is Nothing Then
                    Me._Tipo_RatRes_J = TearOff.Tipo_RatRes
                End If
                Return Me._Tipo_RatRes_J
            End Get
        End Property

        ''' <summary>
        ''' The cached join condition on Empresa_RatRes.
        ''' </summary>
        Public ReadOnly Property Empresa_RatRes() As JoinCondition
            Get
                If Me._Empresa_RatRes_J Is Nothing Then
                    Me._Empresa_RatRes_J = TearOff.Empresa_RatRes
                End If
                Return Me._Empresa_RatRes_J
            End Get
        End Property

        ''' <summary>
        ''' The cached join condition on Obra_RatRes.
        ''' </summary>
        Public ReadOnly Property Obra_RatRes() As JoinCondition
            Get
                If Me._Obra_RatRes_J Is Nothing Then
                    Me._Obra_RatRes_J = TearOff.Obra_RatRes
                End If
                Return Me._Obra_RatRes_J
            End Get
        End Property

        Public ReadOnly Property NumCapRH_RatRes() As JoinCondition
            Get
                If Me._NumCapRH_RatRes_J Is Nothing Then
                    Me._NumCapRH_RatRes_J = TearOff.NumCapRH_RatRes
                End If
                Return Me._NumCapRH_RatRes_J
            End Get
        End Property

        Public ReadOnly Property NumRes_RatRes() As JoinCondition
            Get
                If Me._NumRes_RatRes_J Is Nothing Then
                    Me._NumRes_RatRes_J = TearOff.NumRes_RatRes
                End If
                Return Me._NumRes_RatRes_J
            End Get
        End Property

        Public ReadOnly Property TipoProcesso_RatRes() As JoinCondition
            Get
                If Me._TipoProcesso_RatRes_J Is Nothing Then
                    Me._TipoProcesso_RatRes_J = TearOff.TipoProcesso_RatRes
                End If
                Return Me._TipoProcesso_RatRes_J
            End Get
        End Property

        Public ReadOnly Property NumProc_RatRes() As JoinCondition
            Get
                If Me._NumProc_RatRes_J Is Nothing Then
                    Me._NumProc_RatRes_J = TearOff.NumProc_RatRes
                End If
                Return Me._NumProc_RatRes_J
            End Get
        End Property

        Public ReadOnly Property ValorProcesso_RatRes() As JoinCondition
            Get
                If Me._ValorProcesso_RatRes_J Is Nothing Then
                    Me._ValorProcesso_RatRes_J = TearOff.ValorProcesso_RatRes
                End If
                Return Me._ValorProcesso_RatRes_J
            End Get
        End Property

        Public ReadOnly Property Porcentual_RatRes() As JoinCondition
            Get
                If Me._Porcentual_RatRes_J Is Nothing Then
                    Me._Porcentual_RatRes_J = TearOff.Porcentual_RatRes
                End If
                Return Me._Porcentual_RatRes_J
            End Get
        End Property

        Public ReadOnly Property DataPrevistaPgto_RatRes() As JoinCondition
            Get
                If Me._DataPrevistaPgto_RatRes_J Is Nothing Then
                    Me._DataPrevistaPgto_RatRes_J = TearOff.DataPrevistaPgto_RatRes
                End If
                Return Me._DataPrevistaPgto_RatRes_J
            End Get
        End Property

        Public ReadOnly Property DataPgto_RatRes() As JoinCondition
            Get
                If Me._DataPgto_RatRes_J Is Nothing Then
                    Me._DataPgto_RatRes_J = TearOff.DataPgto_RatRes
                End If
                Return Me._DataPgto_RatRes_J
            End Get
        End Property

        Public ReadOnly Property ChequeNominal_RatRes() As JoinCondition
            Get
                If Me._ChequeNominal_RatRes_J Is Nothing Then
                    Me._ChequeNominal_RatRes_J = TearOff.ChequeNominal_RatRes
                End If
                Return Me._ChequeNominal_RatRes_J
            End Get
        End Property

        Public ReadOnly Property CodTv_RatRes() As JoinCondition
            Get
                If Me._CodTv_RatRes_J Is Nothing Then
                    Me._CodTv_RatRes_J = TearOff.CodTv_RatRes
                End If
                Return Me._CodTv_RatRes_J
            End Get
        End Property

        Public ReadOnly Property ValorTribInss_RatRes() As JoinCondition
            Get
                If Me._ValorTribInss_RatRes_J Is Nothing Then
                    Me._ValorTribInss_RatRes_J = TearOff.ValorTribInss_RatRes
                End If
                Return Me._ValorTribInss_RatRes_J
            End Get
        End Property

        Public ReadOnly Property ValorTribIrrf_RatRes() As JoinCondition
            Get
                If Me._ValorTribIrrf_RatRes_J Is Nothing Then
                    Me._ValorTribIrrf_RatRes_J = TearOff.ValorTribIrrf_RatRes
                End If
                Return Me._ValorTribIrrf_RatRes_J
            End Get
        End Property

        Public ReadOnly Property ValorTribFGTS_RatRes() As JoinCondition
            Get
                If Me._ValorTribFGTS_RatRes_J Is Nothing Then
                    Me._ValorTribFGTS_RatRes_J = TearOff.ValorTribFGTS_RatRes
                End If
                Return Me._ValorTribFGTS_RatRes_J
            End Get
        End Property

        Public ReadOnly Property ValorFGTS_RatRes() As JoinCondition
            Get
                If Me._ValorFGTS_RatRes_J Is Nothing Then
                    Me._ValorFGTS_RatRes_J = TearOff.ValorFGTS_RatRes
                End If
                Return Me._ValorFGTS_RatRes_J
            End Get
        End Property

        Public ReadOnly Property ValorDepFPAS_RatRes() As JoinCondition
            Get
                If Me._ValorDepFPAS_RatRes_J Is Nothing Then
                    Me._ValorDepFPAS_RatRes_J = TearOff.ValorDepFPAS_RatRes
                End If
                Return Me._ValorDepFPAS_RatRes_J
            End Get
        End Property

        Public ReadOnly Property ValorTribFGTSD_RatRes() As JoinCondition
            Get
                If Me._ValorTribFGTSD_RatRes_J Is Nothing Then
                    Me._ValorTribFGTSD_RatRes_J = TearOff.ValorTribFGTSD_RatRes
                End If
                Return Me._ValorTribFGTSD_RatRes_J
            End Get
        End Property

        Public ReadOnly Property ValorFGTSD_RatRes() As JoinCondition
            Get
                If Me._ValorFGTSD_RatRes_J Is Nothing Then
                    Me._ValorFGTSD_RatRes_J = TearOff.ValorFGTSD_RatRes
                End If
                Return Me._ValorFGTSD_RatRes_J
            End Get
        End Property

        Public ReadOnly Property ValorFGTSExtrato_RatRes() As JoinCondition
            Get
                If Me._ValorFGTSExtrato_RatRes_J Is Nothing Then
                    Me._ValorFGTSExtrato_RatRes_J = TearOff.ValorFGTSExtrato_RatRes
                End If
                Return Me._ValorFGTSExtrato_RatRes_J
            End Get
        End Property

        Public ReadOnly Property ValorFGTSAnt_RatRes() As JoinCondition
            Get
                If Me._ValorFGTSAnt_RatRes_J Is Nothing Then
                    Me._ValorFGTSAnt_RatRes_J = TearOff.ValorFGTSAnt_RatRes
                End If
                Return Me._ValorFGTSAnt_RatRes_J
            End Get
        End Property

        Public ReadOnly Property ValorFGTSMulta_RatRes() As JoinCondition
            Get
                If Me._ValorFGTSMulta_RatRes_J Is Nothing Then
                    Me._ValorFGTSMulta_RatRes_J = TearOff.ValorFGTSMulta_RatRes
                End If
                Return Me._ValorFGTSMulta_RatRes_J
            End Get
        End Property

        ''' <summary>
        ''' The cached join condition on CodPesFav_RatRes.
        ''' </summary>
        Public ReadOnly Property CodPesFav_RatRes() As JoinCondition
            Get
                If Me._CodPesFav_RatRes_J Is Nothing Then
                    Me._CodPesFav_RatRes_J = TearOff.CodPesFav_RatRes
                End If
                Return Me._CodPesFav_RatRes_J
            End Get
        End Property

        Public ReadOnly Property DataRescisao_RatRes() As JoinCondition
            Get
                If Me._DataRescisao_RatRes_J Is Nothing Then
                    Me._DataRescisao_RatRes_J = TearOff.DataRescisao_RatRes
                End If
                Return Me._DataRescisao_RatRes_J
            End Get
        End Property

        Public ReadOnly Property ValorTribInssF_RatRes() As JoinCondition
            Get
                If Me._ValorTribInssF_RatRes_J Is Nothing Then
                    Me._ValorTribInssF_RatRes_J = TearOff.ValorTribInssF_RatRes
                End If
                Return Me._ValorTribInssF_RatRes_J
            End Get
        End Property

        ''' <summary>
        ''' The last cached join condition.
        ''' </summary>
        Public ReadOnly Property ValorTribInssD_RatRes() As JoinCondition
            Get
                If Me._ValorTribInssD_RatRes_J Is Nothing Then
                    Me._ValorTribInssD_RatRes_J = TearOff.ValorTribInssD_RatRes
                End If
                Return Me._ValorTribInssD_RatRes_J
            End Get
        End Property

        ''' <summary>
        ''' Nothing until first read, and again after ClearJoinConditions.
        ''' </summary>
        Private _Num_RatRes_J As JoinCondition = Nothing
        Private _Tipo_RatRes_J As JoinCondition = Nothing
        Private _Empresa_RatRes_J As JoinCondition = Nothing
        Private _Obra_RatRes_J As JoinCondition = Nothing
        Private _NumCapRH_RatRes_J As JoinCondition = Nothing
        Private _NumRes_RatRes_J As JoinCondition = Nothing
        Private _TipoProcesso_RatRes_J As JoinCondition = Nothing
        Private _NumProc_RatRes_J As JoinCondition = Nothing
        Private _ValorProcesso_RatRes_J As JoinCondition = Nothing
        Private _Porcentual_RatRes_J As JoinCondition = Nothing
        Private _DataPrevistaPgto_RatRes_J As JoinCondition = Nothing
        Private _DataPgto_RatRes_J As JoinCondition = Nothing
        Private _ChequeNominal_RatRes_J As JoinCondition = Nothing
        Private _CodTv_RatRes_J As JoinCondition = Nothing
        Private _ValorTribInss_RatRes_J As JoinCondition = Nothing
        Private _ValorTribIrrf_RatRes_J As JoinCondition = Nothing
        Private _ValorTribFGTS_RatRes_J As JoinCondition = Nothing
        Private _ValorFGTS_RatRes_J As JoinCondition = Nothing
        Private _ValorDepFPAS_RatRes_J As JoinCondition = Nothing
        Private _ValorTribFGTSD_RatRes_J As JoinCondition = Nothing
        Private _ValorFGTSD_RatRes_J As JoinCondition = Nothing
        Private _ValorFGTSExtrato_RatRes_J As JoinCondition = Nothing
        Private _ValorFGTSAnt_RatRes_J As JoinCondition = Nothing
        Private _ValorFGTSMulta_RatRes_J As JoinCondition = Nothing
        Private _CodPesFav_RatRes_J As JoinCondition = Nothing
        Private _DataRescisao_RatRes_J As JoinCondition = Nothing
        Private _ValorTribInssF_RatRes_J As JoinCondition = Nothing
        Private _ValorTribInssD_RatRes_J As JoinCondition = Nothing

        ''' <summary>
        ''' The JoinParameter shared with the proxy's list; this is where conditions and result
        ''' columns are kept.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Created on first use of TearOff and never replaced.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class

    ''' <summary>
    ''' This exposes the registered joins by alias as JoinClause wrappers. The proxy itself is
    ''' created and attached to the query by the Joins property.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' An unknown alias returns Nothing instead of throwing, so callers must check the result.
        ''' Each read builds a new JoinClause around the same JoinParameter: conditions persist, but
        ''' the per-wrapper caches do not. Shadows hides the base indexer, so a reference typed as
        ''' ListJoinsParameter returns the base item instead.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                Dim clause As JoinClause
                ' Contains is checked first, so an unknown alias never reaches MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    ' MyBase.Item returns the JoinParameter registered under the alias, and a new
                    ' wrapper is built around it on every read.
                    clause = New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    clause = Nothing
                End If
                ' The caller receives a new wrapper or Nothing.
                Return clause
            End Get
        End Property
    End Class
#End Region

End Class
