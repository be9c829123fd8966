' Maps the RateioCalcMensal table onto a recordset-backed entity. Typed and string accessors read
' and write the current row, and GetInsertCommand, GetUpdateCommand and GetDeleteCommand build
' text commands from the Parameters factories. AddNew, Insert and Alter first pass the info object
' through ValidaDados, which requires the two dates, and only then copy it into the row or hand it
' to the base class. Delete removes the row through the base class and then from the loaded
' recordset. The nested WhereClause, AggregateClause and JoinClause builders register entries with
' the base Query as their properties are read, so the order of reads decides what the next query
' holds.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Base for the entity that maps the RateioCalcMensal table. It exposes one typed property and one
''' string property per column, builds INSERT, UPDATE and DELETE commands with ADO parameters, and
''' offers filter, aggregate and join builders. The class is MustInherit, so callers work through a
''' derived class.
''' </summary>
Public MustInherit Class _RateioCalcMensal
    Inherits SqlClientEntity

    ''' <summary>
    ''' One MyFields per entity instance, so field references are never shared between entities.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' The where, aggregate and join builders are created lazily by their properties, and each is
    ''' created at most once per entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Backs the Aggregate property and stays Nothing until that property is first read, so an
    ''' entity that never aggregates never builds the clause or its tear-off.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Assigned only inside the Joins getter, which is also the only place that hands it to
    ''' Query.SetJoins, so the field and the query always refer to the same proxy.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource names the table that every statement and condition built by this class targets.
    ''' </summary>
    Public Sub New()
        ' Set before anything else can run, because LoadAll, LoadByPrimaryKey, GetInsertCommand,
        ' GetDeleteCommand and every where tear-off read QuerySource to name the table.
        Me.QuerySource = "RateioCalcMensal"
    End Sub

    ''' <summary>
    ''' Overrides only to forward the call. It runs no validation and copies no values, unlike the
    ''' overload that takes a RateioCalcMensalInfo.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' The info-object overload below calls MyBase.AddNew directly, not this method, so code
        ' added here would not run on that path.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row of the table, with no parameters and no filter.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Nothing rather than an empty ListDictionary, so LoadFromSql receives no parameter
        ' collection at all for this unfiltered query.
        Dim paramList As ListDictionary = Nothing
        ' The table name is not bracketed here, unlike the other statements in this class.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_RatCalcM As Integer) As Boolean
        ' A new dictionary on each call, so a key from an earlier load never travels with this
        ' one.
        Dim paramList As ListDictionary = New ListDictionary()
        ' Starts empty and is only filled after the SELECT text has been joined to it, so its
        ' value at that join adds nothing.
        Dim whereSql As String = ""
        ' The dictionary key is a freshly created parameter object from the Parameters factory,
        ' and the entry's value is the Integer key passed in. For example, LoadByPrimaryKey(15)
        ' stores one entry whose value is 15.
        paramList.Add(Parameters.Num_RatCalcM, Num_RatCalcM)
        ' The parameter declaration block is prefixed to the SELECT text. paramList must already
        ' hold the key parameter before this call, which is why Add comes first.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
        ' whereSql is still empty at this point, so the statement ends in "WHERE ". The actual key
        ' predicate is appended to sql on the next return, so the full text is only complete after
        ' GetWherePrimaryKey has run.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereSql
        ' The final text is the declaration block, then SELECT * FROM [RateioCalcMensal] WHERE,
        ' then whatever predicate this call returns.
        whereSql = MyBase.GetWherePrimaryKey()
        ' The key value travels in paramList rather than inside the SQL text. The predicate
        ' returned by GetWherePrimaryKey has to refer to the same "@Num_RatCalcM" parameter.
        Return MyBase.LoadFromSql(sql & whereSql, paramList, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Returns a per-instance column-name object for COM callers. The Static local keeps the first
    ''' instance, so every call on the same entity returns the same object.
    ''' </summary>
    Public Function ColumnNamesCOM() As RateioCalcMensalColumnNames
        ' A Static local in an instance method lives once per object, so two entities each get
        ' their own column-name object, while repeated calls on one entity share it.
        Static ans As RateioCalcMensalColumnNames
        ' True only on the first call for this entity. Every later call skips the construction and
        ' returns the stored object.
        If ans Is Nothing Then
            ans = New RateioCalcMensalColumnNames()
        End If
        ' The same reference every time, so a COM caller holding it sees the same object as one
        ' that calls ColumnNamesCOM again.
        Return ans
    End Function

#Region "Properties"

    ''' <summary>
    ''' The typed accessors read and write the field for the current row only, so the cursor
    ''' position decides which record is affected.
    ''' </summary>
    Public Overridable Property [Num_RatCalcM]() As Integer
        Get
            ' GetField receives this entity's field slot from MyFields together with the column
            ' name, and GetInteger converts the result for the row under the cursor. The key
            ' column is read here without a null check, as it also is in GetInfoData.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_RatCalcM, "Num_RatCalcM"))
        End Get
        Set(ByVal Value As Integer)
            ' Writes to the row held in memory only. The setter itself issues no command, and
            ' whatever the base class later does with the row is decided outside this property.
            MyBase.SetInteger(MyBase.GetField(fields.Num_RatCalcM, "Num_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short matches the SmallInt parameter declared for this column, so the typed property and the
    ''' command parameter cover the same range.
    ''' </summary>
    Public Overridable Property [Empresa_RatCalcM]() As Short
        Get
            ' Read through GetShort. AddNew and GetInfoData test IsColumnNull before using this
            ' value, so a null here is kept apart from zero on those paths.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_RatCalcM, "Empresa_RatCalcM"))
        End Get
        Set(ByVal Value As Short)
            ' A caller holding an Integer must narrow it to Short before assigning, so a value
            ' above 32767 fails in the caller's conversion before SetShort is reached.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_RatCalcM, "Empresa_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The property does no length check. The five-character limit appears only in the VarChar
    ''' parameter of size 5 declared in Parameters.
    ''' </summary>
    Public Overridable Property [Obra_RatCalcM]() As String
        Get
            ' GetString returns the row's text. AddNew and GetInfoData keep this column's null
            ' state by testing IsColumnNull first.
            Return MyBase.GetString(MyBase.GetField(fields.Obra_RatCalcM, "Obra_RatCalcM"))
        End Get
        Set(ByVal Value As String)
            ' The value is assigned as given, and any trimming or truncation is left to SetString
            ' and the command parameter.
            MyBase.SetString(MyBase.GetField(fields.Obra_RatCalcM, "Obra_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Copied without a null test in AddNew and read without one in GetInfoData, so this Integer
    ''' column is treated as always present on those paths.
    ''' </summary>
    Public Overridable Property [NumCapRH_RatCalcM]() As Integer
        Get
            ' A null column here yields whatever GetInteger returns for null. Only the string form
            ' s_NumCapRH_RatCalcM reports null explicitly, as empty text.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_RatCalcM, "NumCapRH_RatCalcM"))
        End Get
        Set(ByVal Value As Integer)
            ' Whole-number column written through SetInteger, matching the Int parameter for this
            ' column.
            MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_RatCalcM, "NumCapRH_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of the two dates that ValidaDadosNotNull requires. That check reads the info object, not
    ''' this row, so assigning here is never validated.
    ''' </summary>
    Public Overridable Property [DataFolha_RatCalcM]() As DateTime
        Get
            ' Read without a null check in GetInfoData. A null date in the row reaches the info
            ' object as whatever GetDateTime returns for null.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataFolha_RatCalcM, "DataFolha_RatCalcM"))
        End Get
        Set(ByVal Value As DateTime)
            ' Holds both date and time. The Bit, Int and DateTime parameters in Parameters decide
            ' how the value is sent.
            MyBase.SetDateTime(MyBase.GetField(fields.DataFolha_RatCalcM, "DataFolha_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Boolean in memory and Bit in the command parameter. AddNew and GetInfoData copy it without a
    ''' null check.
    ''' </summary>
    Public Overridable Property [TipoProcesso_RatCalcM]() As Boolean
        Get
            ' A null bit reads as whatever GetBoolean returns for null, which the typed property
            ' cannot tell apart from a real value.
            Return MyBase.GetBoolean(MyBase.GetField(fields.TipoProcesso_RatCalcM, "TipoProcesso_RatCalcM"))
        End Get
        Set(ByVal Value As Boolean)
            ' The setter takes only True or False. Null is reachable only through
            ' s_TipoProcesso_RatCalcM with empty text, or through SetColumnNull.
            MyBase.SetBoolean(MyBase.GetField(fields.TipoProcesso_RatCalcM, "TipoProcesso_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable on the copy paths: AddNew and GetInfoData both test IsColumnNull for this column
    ''' before touching the typed value.
    ''' </summary>
    Public Overridable Property [NumProc_RatCalcM]() As Integer
        Get
            ' Read through GetInteger like the key and NumCapRH, but unlike those two its null
            ' state is carried across by AddNew and GetInfoData.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_RatCalcM, "NumProc_RatCalcM"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_RatCalcM, "NumProc_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double in memory, while the parameter declares precision 18 and scale 6. A Double holds
    ''' roughly 15 to 17 significant digits, so values using all 18 declared digits may not
    ''' round-trip exactly.
    ''' </summary>
    Public Overridable Property [ValorProcesso_RatCalcM]() As Double
        Get
            ' Copied in AddNew and GetInfoData without a null test, so a null value arrives as
            ' whatever GetDouble returns for null.
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorProcesso_RatCalcM, "ValorProcesso_RatCalcM"))
        End Get
        Set(ByVal Value As Double)
            ' SetDouble receives the already-typed value. A Decimal source needs an explicit
            ' conversion at the caller.
            MyBase.SetDouble(MyBase.GetField(fields.ValorProcesso_RatCalcM, "ValorProcesso_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Declared with precision 8 and scale 5. Like ValorProcesso, it is copied without a null
    ''' check, unlike the Double columns that follow it.
    ''' </summary>
    Public Overridable Property [Porcentual_RatCalcM]() As Double
        Get
            ' Read through GetDouble like the money columns. The narrower 8,5 shape exists only in
            ' the parameter, not in this property.
            Return MyBase.GetDouble(MyBase.GetField(fields.Porcentual_RatCalcM, "Porcentual_RatCalcM"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Porcentual_RatCalcM, "Porcentual_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The second required date, checked against the same midnight-only literal as DataFolha when
    ''' an info object is validated.
    ''' </summary>
    Public Overridable Property [DataPrevistaPgto_RatCalcM]() As DateTime
        Get
            ' Read without IsColumnNull in GetInfoData, matching the unchecked copy in AddNew.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataPrevistaPgto_RatCalcM, "DataPrevistaPgto_RatCalcM"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataPrevistaPgto_RatCalcM, "DataPrevistaPgto_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' An optional date, unlike the two validated ones. Both AddNew and GetInfoData carry its null
    ''' state across instead of copying a default.
    ''' </summary>
    Public Overridable Property [DataPgto_RatCalcM]() As DateTime
        Get
            ' On a null column, callers must test IsColumnNull themselves, since this getter
            ' returns only a DateTime.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto_RatCalcM, "DataPgto_RatCalcM"))
        End Get
        Set(ByVal Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataPgto_RatCalcM, "DataPgto_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The parameter for this column is VarChar of size 150. The property applies no limit of its
    ''' own.
    ''' </summary>
    Public Overridable Property [ChequeNominal_RatCalcM]() As String
        Get
            ' AddNew and GetInfoData test this column for null before copying, so a null here is
            ' not turned into empty text on those paths.
            Return MyBase.GetString(MyBase.GetField(fields.ChequeNominal_RatCalcM, "ChequeNominal_RatCalcM"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.ChequeNominal_RatCalcM, "ChequeNominal_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Five-character text, the same parameter size as Obra_RatCalcM, and nullable on the AddNew
    ''' and GetInfoData paths.
    ''' </summary>
    Public Overridable Property [CodTv_RatCalcM]() As String
        Get
            ' Read through GetString. A stored empty string and a null column come back
            ' differently here, but the same through s_CodTv_RatCalcM.
            Return MyBase.GetString(MyBase.GetField(fields.CodTv_RatCalcM, "CodTv_RatCalcM"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.CodTv_RatCalcM, "CodTv_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' From here down to ValorTribIrrfD_RatCalcM, every column is a Double declared with precision
    ''' 18 and scale 6, and every one is null-checked in AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property [ValorTribInss_RatCalcM]() As Double
        Get
            ' Uses the same GetDouble path as ValorProcesso, but this column's null state survives
            ' the copy paths because they test it first.
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribInss_RatCalcM, "ValorTribInss_RatCalcM"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTribInss_RatCalcM, "ValorTribInss_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Same shape and null handling as ValorTribInss_RatCalcM. Only the column name passed to
    ''' GetField differs.
    ''' </summary>
    Public Overridable Property [ValorTribIrrf_RatCalcM]() As Double
        Get
            ' The column name here must equal ColumnNames.ValorTribIrrf_RatCalcM, because
            ' IsColumnNull in GetInfoData uses that literal.
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribIrrf_RatCalcM, "ValorTribIrrf_RatCalcM"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTribIrrf_RatCalcM, "ValorTribIrrf_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double with the 18,6 parameter. Its string form goes through GetDoubleAsString and
    ''' SetDoubleAsString like the other money columns.
    ''' </summary>
    Public Overridable Property [ValorTribFGTS_RatCalcM]() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribFGTS_RatCalcM, "ValorTribFGTS_RatCalcM"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTribFGTS_RatCalcM, "ValorTribFGTS_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Separate from ValorTribFGTS_RatCalcM in every layer: property, parameter, column name and
    ''' cache slot in each builder.
    ''' </summary>
    Public Overridable Property [ValorFGTS_RatCalcM]() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorFGTS_RatCalcM, "ValorFGTS_RatCalcM"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorFGTS_RatCalcM, "ValorFGTS_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Another nullable Double, handled by the same IsColumnNull test in AddNew and GetInfoData as
    ''' its neighbours.
    ''' </summary>
    Public Overridable Property [ValorDepFPAS_RatCalcM]() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorDepFPAS_RatCalcM, "ValorDepFPAS_RatCalcM"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorDepFPAS_RatCalcM, "ValorDepFPAS_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The columns ending in D mirror the earlier INSS, IRRF and FGTS columns column for column,
    ''' with their own names, parameters and cache slots.
    ''' </summary>
    Public Overridable Property [ValorFgtsD_RatCalcM]() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorFgtsD_RatCalcM, "ValorFgtsD_RatCalcM"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorFgtsD_RatCalcM, "ValorFgtsD_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable Double. Renaming it requires the same change in ColumnNames,
    ''' RateioCalcMensalColumnNames, Parameters, MyFields and every builder cache.
    ''' </summary>
    Public Overridable Property [ValorTribFgtsD_RatCalcM]() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribFgtsD_RatCalcM, "ValorTribFgtsD_RatCalcM"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTribFgtsD_RatCalcM, "ValorTribFgtsD_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same GetDouble and SetDouble pair as the other 18,6 columns. Only the field slot
    ''' and the name differ.
    ''' </summary>
    Public Overridable Property [ValorTribInssD_RatCalcM]() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribInssD_RatCalcM, "ValorTribInssD_RatCalcM"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTribInssD_RatCalcM, "ValorTribInssD_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The last Double column. Everything after it in the table order is the Integer
    ''' CodPesFav_RatCalcM.
    ''' </summary>
    Public Overridable Property [ValorTribIrrfD_RatCalcM]() As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribIrrfD_RatCalcM, "ValorTribIrrfD_RatCalcM"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.ValorTribIrrfD_RatCalcM, "ValorTribIrrfD_RatCalcM"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column that, unlike NumCapRH, is null-checked in AddNew and GetInfoData.
    ''' </summary>
    Public Overridable Property [CodPesFav_RatCalcM]() As Integer
        Get
            ' Last column in table order, and the 23rd parameter appended by CreateParameters.
            Return MyBase.GetInteger(MyBase.GetField(fields.CodPesFav_RatCalcM, "CodPesFav_RatCalcM"))
        End Get
        Set(ByVal Value As Integer)
            ' Written through SetInteger. It sits last in the insert column list because
            ' CreateParameters appends it last.
            MyBase.SetInteger(MyBase.GetField(fields.CodPesFav_RatCalcM, "CodPesFav_RatCalcM"), Value)
        End Set
    End Property

#End Region

#Region "String Properties"

    ''' <summary>
    ''' Text form of the column. A null column reads as an empty string and an empty string writes
    ''' null, so null round-trips through this property. The side effect is that an empty string
    ''' cannot be stored as a non-null value through it.
    ''' </summary>
    Public Overridable Property [s_Num_RatCalcM]() As String
        Get
            ' IsColumnNull is checked by name before GetField, so a null column never reaches the
            ' string conversion helper.
            If MyBase.IsColumnNull("Num_RatCalcM") Then
                ' The same empty text a caller would pass to clear the column, which is what makes
                ' null round-trip through this property.
                Return String.Empty
            Else
                ' Formatting is decided by GetIntegerAsString. For example, a stored 42 comes back
                ' as that helper's text for 42.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_RatCalcM, "Num_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            ' Only the exact empty string maps to null. Whitespace or any other text is handed to
            ' the conversion helper and assigned through the typed property.
            If String.Empty = Value Then
                ' On this path the typed setter is not called, so an override of Num_RatCalcM sees
                ' non-empty assignments but never this null assignment.
                MyBase.SetColumnNull("Num_RatCalcM")
            Else
                ' The converted value is assigned through the typed property, not directly to the
                ' field, so any override of Num_RatCalcM also applies here.
                Me.Num_RatCalcM = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-to-empty round trip as s_Num_RatCalcM, using the Short conversion helpers.
    ''' </summary>
    Public Overridable Property [s_Empresa_RatCalcM]() As String
        Get
            ' Tested by the literal column name, which must match the name GetField uses below.
            If MyBase.IsColumnNull("Empresa_RatCalcM") Then
                Return String.Empty
            Else
                ' A stored SmallInt value comes back as the text GetShortAsString produces.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_RatCalcM, "Empresa_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Empresa_RatCalcM")
            Else
                ' The helper's result is assigned to the Short property, so any text it accepts
                ' must end up within -32768 to 32767.
                Me.Empresa_RatCalcM = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text column whose string form is the value itself, except that empty text stands for null.
    ''' </summary>
    Public Overridable Property [s_Obra_RatCalcM]() As String
        Get
            ' For a text column, a stored empty string and a null both read back as empty text
            ' here, so this getter cannot tell them apart.
            If MyBase.IsColumnNull("Obra_RatCalcM") Then
                Return String.Empty
            Else
                ' GetStringAsString is used for symmetry with the other columns, even though the
                ' column is already text.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_RatCalcM, "Obra_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            ' A single space is not String.Empty, so " " is stored as a space rather than as null.
            If String.Empty = Value Then
                MyBase.SetColumnNull("Obra_RatCalcM")
            Else
                ' For string columns the empty-string rule still applies, so a blank value given
                ' in text form is stored as null.
                Me.Obra_RatCalcM = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Although AddNew and GetInfoData ignore this column's null state, the text form still reports
    ''' null as empty text.
    ''' </summary>
    Public Overridable Property [s_NumCapRH_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("NumCapRH_RatCalcM") Then
                Return String.Empty
            Else
                ' A non-null zero comes back as the helper's text for zero, not as empty text, so
                ' zero and null stay distinct here.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_RatCalcM, "NumCapRH_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumCapRH_RatCalcM")
            Else
                ' Parsed text is assigned through the typed property, which has no null path of
                ' its own.
                Me.NumCapRH_RatCalcM = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of a required date. Setting empty text makes the row's value null, which
    ''' ValidaDadosNotNull never sees because it checks info objects only.
    ''' </summary>
    Public Overridable Property [s_DataFolha_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("DataFolha_RatCalcM") Then
                Return String.Empty
            Else
                ' Formatting is left to GetDateTimeAsString, and SetDateTimeAsString must be able
                ' to parse that text back for a round trip.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFolha_RatCalcM, "DataFolha_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataFolha_RatCalcM")
            Else
                ' A parsed date is stored through the typed DataFolha_RatCalcM property, so date
                ' and time both come from the helper's result.
                Me.DataFolha_RatCalcM = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean in text form. Only empty text has a fixed meaning here, which is null. Every other
    ''' text is read by SetBooleanAsString.
    ''' </summary>
    Public Overridable Property [s_TipoProcesso_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("TipoProcesso_RatCalcM") Then
                Return String.Empty
            Else
                ' The text produced for True or False is decided by GetBooleanAsString.
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoProcesso_RatCalcM, "TipoProcesso_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("TipoProcesso_RatCalcM")
            Else
                ' The helper's Boolean result is assigned through the typed property, and from
                ' there reaches the Bit parameter.
                Me.TipoProcesso_RatCalcM = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Null-capable column whose null state AddNew and GetInfoData also keep, so the text form and
    ''' the info copy agree.
    ''' </summary>
    Public Overridable Property [s_NumProc_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("NumProc_RatCalcM") Then
                Return String.Empty
            Else
                ' Integer conversion, shared with s_Num_RatCalcM, s_NumCapRH_RatCalcM and
                ' s_CodPesFav_RatCalcM.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_RatCalcM, "NumProc_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumProc_RatCalcM")
            Else
                ' Parsed through SetIntegerAsString, so the text must fit an Integer.
                Me.NumProc_RatCalcM = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' How decimal separators in the text are read is decided by SetDoubleAsString, not by this
    ''' property.
    ''' </summary>
    Public Overridable Property [s_ValorProcesso_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("ValorProcesso_RatCalcM") Then
                Return String.Empty
            Else
                ' Null is tested before GetDoubleAsString, so only real values are formatted.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorProcesso_RatCalcM, "ValorProcesso_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorProcesso_RatCalcM")
            Else
                ' The Double produced from the text keeps only the precision a Double holds,
                ' whatever the parameter's 18,6 shape allows.
                Me.ValorProcesso_RatCalcM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A value such as 12.5 entered as text goes through the same Double helpers as the money
    ''' columns.
    ''' </summary>
    Public Overridable Property [s_Porcentual_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("Porcentual_RatCalcM") Then
                Return String.Empty
            Else
                ' The 8,5 shape of this column's parameter does not affect the text formatting
                ' here.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Porcentual_RatCalcM, "Porcentual_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("Porcentual_RatCalcM")
            Else
                ' Through the typed property, so the value set from text is the same one
                ' GetInfoData copies without a null check.
                Me.Porcentual_RatCalcM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of the second required date. As with DataFolha, a null written here through empty
    ''' text is not what ValidaDadosNotNull checks.
    ''' </summary>
    Public Overridable Property [s_DataPrevistaPgto_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("DataPrevistaPgto_RatCalcM") Then
                Return String.Empty
            Else
                ' Null is tested before formatting, so a null date reads as empty text rather than
                ' as the helper's text for a default date.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPrevistaPgto_RatCalcM, "DataPrevistaPgto_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataPrevistaPgto_RatCalcM")
            Else
                ' Parsed date goes through the typed setter, the same route AddNew uses for this
                ' column.
                Me.DataPrevistaPgto_RatCalcM = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional date. Empty text here and a null column in an info object both end up as a null
    ''' column in the row.
    ''' </summary>
    Public Overridable Property [s_DataPgto_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("DataPgto_RatCalcM") Then
                Return String.Empty
            Else
                ' Formatted only when the column holds a value.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto_RatCalcM, "DataPgto_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("DataPgto_RatCalcM")
            Else
                ' Non-empty text must parse as a date in SetDateTimeAsString before it is stored.
                Me.DataPgto_RatCalcM = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Values longer than 150 characters reach SetStringAsString without a check in this property,
    ''' since the limit lives only in the parameter declaration.
    ''' </summary>
    Public Overridable Property [s_ChequeNominal_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("ChequeNominal_RatCalcM") Then
                Return String.Empty
            Else
                ' A null column is reported as empty text, the same as a stored empty string.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ChequeNominal_RatCalcM, "ChequeNominal_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ChequeNominal_RatCalcM")
            Else
                ' The helper's result passes through the typed ChequeNominal_RatCalcM setter.
                Me.ChequeNominal_RatCalcM = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Five-character text column with the same null round trip as s_Obra_RatCalcM.
    ''' </summary>
    Public Overridable Property [s_CodTv_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("CodTv_RatCalcM") Then
                Return String.Empty
            Else
                ' Read through GetStringAsString only after the null test.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTv_RatCalcM, "CodTv_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodTv_RatCalcM")
            Else
                ' Same rule as the other text columns: empty text becomes null, and anything else
                ' is stored as the helper returns it.
                Me.CodTv_RatCalcM = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The first of the nullable 18,6 Double columns in text form. The pattern repeats unchanged
    ''' down to s_ValorTribIrrfD_RatCalcM.
    ''' </summary>
    Public Overridable Property [s_ValorTribInss_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("ValorTribInss_RatCalcM") Then
                Return String.Empty
            Else
                ' Formatting comes from GetDoubleAsString, shared by all eleven Double columns.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribInss_RatCalcM, "ValorTribInss_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorTribInss_RatCalcM")
            Else
                ' The typed setter receives the helper's Double.
                Me.ValorTribInss_RatCalcM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of ValorTribIrrf_RatCalcM. Empty text clears it to null.
    ''' </summary>
    Public Overridable Property [s_ValorTribIrrf_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("ValorTribIrrf_RatCalcM") Then
                Return String.Empty
            Else
                ' Null is tested by the literal column name before the helper runs.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribIrrf_RatCalcM, "ValorTribIrrf_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorTribIrrf_RatCalcM")
            Else
                Me.ValorTribIrrf_RatCalcM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of ValorTribFGTS_RatCalcM, kept separate from s_ValorFGTS_RatCalcM below.
    ''' </summary>
    Public Overridable Property [s_ValorTribFGTS_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("ValorTribFGTS_RatCalcM") Then
                Return String.Empty
            Else
                ' Only non-null values are formatted.
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribFGTS_RatCalcM, "ValorTribFGTS_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorTribFGTS_RatCalcM")
            Else
                Me.ValorTribFGTS_RatCalcM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of ValorFGTS_RatCalcM, with the same null handling as its neighbours.
    ''' </summary>
    Public Overridable Property [s_ValorFGTS_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("ValorFGTS_RatCalcM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorFGTS_RatCalcM, "ValorFGTS_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorFGTS_RatCalcM")
            Else
                Me.ValorFGTS_RatCalcM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of ValorDepFPAS_RatCalcM.
    ''' </summary>
    Public Overridable Property [s_ValorDepFPAS_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("ValorDepFPAS_RatCalcM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorDepFPAS_RatCalcM, "ValorDepFPAS_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorDepFPAS_RatCalcM")
            Else
                ' Any text other than String.Empty must parse as a Double in SetDoubleAsString.
                Me.ValorDepFPAS_RatCalcM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The D-suffixed text properties mirror the earlier INSS, IRRF and FGTS ones, each with its
    ''' own column name.
    ''' </summary>
    Public Overridable Property [s_ValorFgtsD_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("ValorFgtsD_RatCalcM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorFgtsD_RatCalcM, "ValorFgtsD_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorFgtsD_RatCalcM")
            Else
                Me.ValorFgtsD_RatCalcM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of ValorTribFgtsD_RatCalcM.
    ''' </summary>
    Public Overridable Property [s_ValorTribFgtsD_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("ValorTribFgtsD_RatCalcM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribFgtsD_RatCalcM, "ValorTribFgtsD_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorTribFgtsD_RatCalcM")
            Else
                Me.ValorTribFgtsD_RatCalcM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of ValorTribInssD_RatCalcM.
    ''' </summary>
    Public Overridable Property [s_ValorTribInssD_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("ValorTribInssD_RatCalcM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribInssD_RatCalcM, "ValorTribInssD_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorTribInssD_RatCalcM")
            Else
                Me.ValorTribInssD_RatCalcM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of ValorTribIrrfD_RatCalcM, the last Double column.
    ''' </summary>
    Public Overridable Property [s_ValorTribIrrfD_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("ValorTribIrrfD_RatCalcM") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribIrrfD_RatCalcM, "ValorTribIrrfD_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValorTribIrrfD_RatCalcM")
            Else
                Me.ValorTribIrrfD_RatCalcM = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text form of the last column, using the Integer helpers.
    ''' </summary>
    Public Overridable Property [s_CodPesFav_RatCalcM]() As String
        Get
            If MyBase.IsColumnNull("CodPesFav_RatCalcM") Then
                Return String.Empty
            Else
                ' A null column never reaches GetIntegerAsString, because the test above returns
                ' first.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesFav_RatCalcM, "CodPesFav_RatCalcM"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("CodPesFav_RatCalcM")
            Else
                ' Parsed through SetIntegerAsString and stored through the typed property.
                Me.CodPesFav_RatCalcM = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Each entity has its own WhereClause built on Me, so conditions read from it always land in
    ''' this entity's Query.
    ''' </summary>
    Public ReadOnly Property [Where]() As WhereClause
        Get
            ' True only on the first read, so later reads keep the per-column cache and the
            ' tear-off of the first clause.
            If _whereClause Is Nothing Then
                ' The clause keeps Me as its entity, which is how its reset method reaches this
                ' entity's Query.
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Built lazily on Me like Where, so aggregates always go to this entity's Query.
    ''' </summary>
    Public ReadOnly Property [Aggregate]() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                ' Created once. Aggregate entries cached in it persist until AggregateClauseReset.
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds a text command that inserts every column listed by CreateParameters. The values are
    ''' supplied through the appended parameters.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' A new command on each call, so parameters appended for one insert are never reused by
        ' the next.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' Builds "[name]," for each column in parameter order.
        Dim columnList As StringBuilder = New StringBuilder()
        ' Builds one "?," per column, so its count always equals the column count.
        Dim valueList As StringBuilder = New StringBuilder()
        ' Text type because the statement is built here rather than naming a stored procedure.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Appends all 23 column parameters, which the loop below reads back in the same order.
        CreateParameters(cmd)
        ' Column names and "?" markers are written in the same loop and in the same order as the
        ' parameters. The "?" markers are positional, so each value is bound to the column at the
        ' same position. Reordering either list independently would put values into the wrong
        ' columns.
        For Each param As UAUADODB.Parameter In cmd.Parameters
            columnList.Append("[")
            ' The column name is the parameter name with "@" removed. Every parameter name in the
            ' Parameters class must therefore be exactly "@" followed by the real column name, or
            ' the INSERT names a column that does not exist.
            columnList.Append(param.Name.Replace("@", ""))
            ' The closing bracket and the separating comma are written together, so the last
            ' column also leaves a trailing comma.
            columnList.Append("],")
            ' One marker per parameter, written in the same iteration as its column name, which
            ' keeps the two lists the same length.
            valueList.Append("?,")
        Next
        ' Both lists end with a trailing comma, so ToString(0, Length - 1) drops the last
        ' character. For example, "[Num_RatCalcM],[Empresa_RatCalcM]," becomes
        ' "[Num_RatCalcM],[Empresa_RatCalcM]" and "?,?," becomes "?,?". CreateParameters always
        ' appends 23 parameters, so neither builder is ever empty here. An empty builder would
        ' make Length - 1 equal -1 and throw.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columnList.ToString(0, columnList.Length - 1), valueList.ToString(0, valueList.Length - 1))
        ' Unlike GetDeleteCommand, no parameter declaration block is prefixed to this text.
        Return cmd
    End Function

    ''' <summary>
    ''' Update text is built by the base class from the same full parameter list used for inserts,
    ''' so the set of columns updated matches CreateParameters.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        ' A new command on each call, as in GetInsertCommand.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' The same 23 parameters as the insert, key included, so the update column set follows
        ' CreateParameters.
        CreateParameters(cmd)
        ' GetSQLUpdate receives the full collection, key included. No declaration block is
        ' prefixed here, unlike LoadByPrimaryKey and GetDeleteCommand.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        ' Returned with its text and parameters set.
        Return cmd
    End Function

    ''' <summary>
    ''' Delete needs only the key, so only the key parameter is appended.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        ' A new command for each delete.
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        ' Text type, because the DELETE is assembled in this method.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' A fresh key parameter from the factory, so this command shares no parameter object with
        ' an insert or update command.
        cmd.Parameters.Append(Parameters.Num_RatCalcM)
        ' The declaration block must come first, and the DELETE is appended after it in the same
        ' command text.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' GetWherePrimaryKey is expected to use the key from GetPrimaryKeyFields, which must match
        ' the single parameter appended above.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        ' Example text: the declaration block for @Num_RatCalcM, then DELETE FROM
        ' [RateioCalcMensal] WHERE and the key predicate from GetWherePrimaryKey.
        Return cmd
    End Function

    ''' <summary>
    ''' Appends one parameter for every column, in table order. Both GetInsertCommand and
    ''' GetUpdateCommand depend on this list. Adding a column means adding it here, in Parameters
    ''' and in ColumnNames, or the generated SQL will omit it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' The key is included even for INSERT, so the statement always supplies Num_RatCalcM
        ' explicitly instead of leaving it for the database to generate.
        cmd.Parameters.Append(Parameters.Num_RatCalcM)
        ' Order here is the insert column order. It only needs to agree with itself, because
        ' GetInsertCommand writes names and markers from this one list.
        cmd.Parameters.Append(Parameters.Empresa_RatCalcM)
        ' Each call to a Parameters property builds a new parameter, so this command owns every
        ' object it appends.
        cmd.Parameters.Append(Parameters.Obra_RatCalcM)
        cmd.Parameters.Append(Parameters.NumCapRH_RatCalcM)
        cmd.Parameters.Append(Parameters.DataFolha_RatCalcM)
        cmd.Parameters.Append(Parameters.TipoProcesso_RatCalcM)
        cmd.Parameters.Append(Parameters.NumProc_RatCalcM)
        cmd.Parameters.Append(Parameters.ValorProcesso_RatCalcM)
        cmd.Parameters.Append(Parameters.Porcentual_RatCalcM)
        cmd.Parameters.Append(Parameters.DataPrevistaPgto_RatCalcM)
        cmd.Parameters.Append(Parameters.DataPgto_RatCalcM)
        ' Whatever the table's physical column order, the insert names each column explicitly, so
        ' only the name has to match.
        cmd.Parameters.Append(Parameters.ChequeNominal_RatCalcM)
        cmd.Parameters.Append(Parameters.CodTv_RatCalcM)
        cmd.Parameters.Append(Parameters.ValorTribInss_RatCalcM)
        cmd.Parameters.Append(Parameters.ValorTribIrrf_RatCalcM)
        cmd.Parameters.Append(Parameters.ValorTribFGTS_RatCalcM)
        cmd.Parameters.Append(Parameters.ValorFGTS_RatCalcM)
        cmd.Parameters.Append(Parameters.ValorDepFPAS_RatCalcM)
        cmd.Parameters.Append(Parameters.ValorFgtsD_RatCalcM)
        cmd.Parameters.Append(Parameters.ValorTribFgtsD_RatCalcM)
        cmd.Parameters.Append(Parameters.ValorTribInssD_RatCalcM)
        cmd.Parameters.Append(Parameters.ValorTribIrrfD_RatCalcM)
        ' Last of the 23 appends. A new column appended after it leaves every existing position
        ' unchanged.
        cmd.Parameters.Append(Parameters.CodPesFav_RatCalcM)
    End Sub

    ''' <summary>
    ''' A single-column key. The key loads, finds and deletes in this class all rely on Num_RatCalcM
    ''' alone identifying a row.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' A new array on each call, so a caller that changes the returned array does not affect
        ' later calls.
        Return New String() {"Num_RatCalcM"}
    End Function

    ''' <summary>
    ''' Positions the cursor by zero-based index by rewinding and stepping forward, so the cost
    ''' grows with Index. For example, with 3 rows, Item(2) moves twice and lands on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Loop counter shared by both forward loops below.
        Dim i As Integer
        ' An index at or past RowCount moves RowCount - 1 times from the start, which leaves
        ' the cursor on the last row. For example, with 3 rows, Item(5) makes 2 moves.
        If Index >= MyBase.RowCount Then
            ' Starts from the first row before stepping, so the result does not depend on where
            ' the cursor was.
            MyBase.Rewind()
            ' Runs RowCount - 1 times. With one row it runs zero times, and with zero rows any
            ' Index of 0 or more lands here and the loop (0 To -2) also runs zero times.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
            ' Returns early so the general loop below does not run for an index at or past the
            ' end.
            Exit Sub
        End If
        ' Zero and negative indexes both leave the cursor on the first row.
        If Index <= 0 Then
            ' A negative index is treated like zero. For example, Item(-3) leaves the cursor on
            ' the first row.
            MyBase.Rewind()
            Exit Sub
        End If
        ' Rewinding first makes each call independent of the previous cursor position.
        MyBase.Rewind()
        ' Index - 1 as the upper bound gives exactly Index moves. For example, Item(1) moves once,
        ' to the second row.
        For i = 0 To Index - 1
            MyBase.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' The proxy is created on first access and registered with the query once. Later reads return
    ''' the same instance, so joins added through it all reach the same query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' Nothing only on the first read. The branch both creates and registers the proxy.
            If _joins Is Nothing Then
                ' An empty proxy. Joins are added to it later through the base list it inherits.
                _joins = New JoinsProxy()
                ' Registration happens only when the proxy is created. Replacing _joins elsewhere
                ' would leave the query pointing at the old list.
                MyBase.Query.SetJoins(_joins)
            End If
            ' The same instance on every read, the one the query was given.
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Entry point for insert and update validation. The catch only rethrows, so any exception from
    ''' the not-null check reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRateioCalcMensalInfo As RateioCalcMensalInfo)
        ' ValidaDados is the one entry shared by AddNew, Insert and Alter, so a check added here
        ' applies to all three.
        Try
            ' The only check performed. Its exception, if any, propagates through the catch below.
            ValidaDadosNotNull(objRateioCalcMensalInfo)
        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace, unlike Throw ex.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Called before every Delete with the key being removed. It currently accepts any key.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Num_RatCalcM As Integer)
    End Sub

    ''' <summary>
    ''' Required-field check shared by AddNew, Insert and Alter. Only the two dates are tested here.
    ''' Other columns that AddNew copies without a null check are not validated.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRateioCalcMensalInfo As RateioCalcMensalInfo)
        ' Empty means every required date is set. Each missing date appends its name followed by a
        ' comma.
        Dim campos As String = ""
        ' The try block only rethrows, so any error raised inside reaches the caller unchanged.
        Try
            ' A date equal to the midnight-only literal, which has no day part, is taken to mean
            ' the field was never filled in. DataFolha and DataPrevistaPgto are both checked so
            ' that a single exception can list every missing field.
            If objRateioCalcMensalInfo.DataFolha_RatCalcM = CDate("#12:00:00 AM#") Then
                ' Appended first, so when both dates are missing DataFolha_RatCalcM leads the
                ' list.
                campos &= "DataFolha_RatCalcM,"
            End If
            ' Checked even when DataFolha already failed, so one exception can name both fields.
            If objRateioCalcMensalInfo.DataPrevistaPgto_RatCalcM = CDate("#12:00:00 AM#") Then
                ' With only this date missing, campos is "DataPrevistaPgto_RatCalcM,".
                campos &= "DataPrevistaPgto_RatCalcM,"
            End If
            ' campos collects names with a trailing comma, for example
            ' "DataFolha_RatCalcM,DataPrevistaPgto_RatCalcM,". It is only non-empty when at least
            ' one required date is unset, and it is passed to the exception as-is.
            If campos <> "" Then
                ' The first argument is empty text. The field list travels in the second, trailing
                ' comma included.
                Throw New ExceptionValoresInvalidos("", campos)
            End If
        Catch ex As Exception
            ' Rethrows ExceptionValoresInvalidos and any error from reading the info object, such
            ' as a NullReferenceException when objRateioCalcMensalInfo is Nothing.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the info object into the in-memory recordset. When a row with the same key is already
    ''' loaded, that row is overwritten in place. Otherwise a new row is added. Validation runs
    ''' first, so an invalid object leaves the recordset untouched.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRateioCalcMensalInfo As RateioCalcMensalInfo)
        ' Any error in validation, the key search or a setter leaves the method through the
        ' rethrow at the end.
        Try
            ' An info object of Nothing fails here, before any row is added or searched.
            ValidaDados(objRateioCalcMensalInfo)
            ' With no rows loaded there is nothing to search, so a new row is always added. This
            ' skips FindByPrimaryKey on an empty set.
            If MyBase.RowCount <> 0 Then
                ' Moves the cursor. Unlike Delete, no position or filter is saved first, so after
                ' AddNew the cursor stays on the matched or new row.
                MyBase.FindByPrimaryKey(objRateioCalcMensalInfo)
                ' EOF after the key search means no loaded row matched, so a new row is created.
                ' When a row is found, the cursor stays on it and the assignments below replace
                ' its values.
                If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' MyBase.AddNew is called, not Me.AddNew, so an override of the parameterless
                    ' AddNew in a derived class is skipped on this path.
                    MyBase.AddNew()
                End If
            Else
                ' With an empty recordset, the new row becomes the only row, and the assignments
                ' below fill it.
                MyBase.AddNew()
            End If
            ' The key is copied unconditionally, including when an existing row was found, where
            ' it rewrites the same value.
            Me.Num_RatCalcM = objRateioCalcMensalInfo.Num_RatCalcM
            ' For nullable columns, a null in the source becomes a null in the row rather than a
            ' default value. The source's null flag is checked first because reading the typed
            ' property of a null column would not tell null apart from zero or empty.
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().Empresa_RatCalcM) Then
                ' The name comes from the info object's ColumnNames(), which must equal this
                ' entity's column name or a different column would be cleared.
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().Empresa_RatCalcM)
            Else
                ' Assigned through the overridable typed property, so a derived override sees
                ' values that arrive through AddNew as well.
                Me.Empresa_RatCalcM = objRateioCalcMensalInfo.Empresa_RatCalcM
            End If
            ' Text column with the same null test. A null in the source stays null in the row
            ' instead of becoming empty text.
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().Obra_RatCalcM) Then
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().Obra_RatCalcM)
            Else
                ' Copied as given. The five-character limit is not checked here.
                Me.Obra_RatCalcM = objRateioCalcMensalInfo.Obra_RatCalcM
            End If
            ' NumCapRH, DataFolha, TipoProcesso, ValorProcesso, Porcentual and DataPrevistaPgto
            ' are copied without a null check. These columns always receive the typed value from
            ' the info object.
            Me.NumCapRH_RatCalcM = objRateioCalcMensalInfo.NumCapRH_RatCalcM
            ' Already known not to equal the midnight-only literal, because validation ran before
            ' any copying.
            Me.DataFolha_RatCalcM = objRateioCalcMensalInfo.DataFolha_RatCalcM
            ' A null TipoProcesso in the source arrives as whatever the info object's typed
            ' property returns, not as null.
            Me.TipoProcesso_RatCalcM = objRateioCalcMensalInfo.TipoProcesso_RatCalcM
            ' First of the later nullable columns. The same test-then-copy pattern covers every
            ' column down to CodPesFav_RatCalcM.
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().NumProc_RatCalcM) Then
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().NumProc_RatCalcM)
            Else
                Me.NumProc_RatCalcM = objRateioCalcMensalInfo.NumProc_RatCalcM
            End If
            ' ValorProcesso and Porcentual are written as typed values even when the source column
            ' is null.
            Me.ValorProcesso_RatCalcM = objRateioCalcMensalInfo.ValorProcesso_RatCalcM
            Me.Porcentual_RatCalcM = objRateioCalcMensalInfo.Porcentual_RatCalcM
            ' Validated like DataFolha, so the stored date is never the midnight-only literal.
            Me.DataPrevistaPgto_RatCalcM = objRateioCalcMensalInfo.DataPrevistaPgto_RatCalcM
            ' An optional date, so a null source date is kept as null in the row.
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().DataPgto_RatCalcM) Then
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().DataPgto_RatCalcM)
            Else
                Me.DataPgto_RatCalcM = objRateioCalcMensalInfo.DataPgto_RatCalcM
            End If
            ' A null name in the source stays null, so GetInfoData later skips it instead of
            ' copying empty text.
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().ChequeNominal_RatCalcM) Then
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().ChequeNominal_RatCalcM)
            Else
                Me.ChequeNominal_RatCalcM = objRateioCalcMensalInfo.ChequeNominal_RatCalcM
            End If
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().CodTv_RatCalcM) Then
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().CodTv_RatCalcM)
            Else
                Me.CodTv_RatCalcM = objRateioCalcMensalInfo.CodTv_RatCalcM
            End If
            ' From here on, every Double column follows the same rule: null in the source becomes
            ' null in the row, and anything else is copied as a Double.
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorTribInss_RatCalcM) Then
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorTribInss_RatCalcM)
            Else
                Me.ValorTribInss_RatCalcM = objRateioCalcMensalInfo.ValorTribInss_RatCalcM
            End If
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorTribIrrf_RatCalcM) Then
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorTribIrrf_RatCalcM)
            Else
                Me.ValorTribIrrf_RatCalcM = objRateioCalcMensalInfo.ValorTribIrrf_RatCalcM
            End If
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorTribFGTS_RatCalcM) Then
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorTribFGTS_RatCalcM)
            Else
                Me.ValorTribFGTS_RatCalcM = objRateioCalcMensalInfo.ValorTribFGTS_RatCalcM
            End If
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorFGTS_RatCalcM) Then
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorFGTS_RatCalcM)
            Else
                Me.ValorFGTS_RatCalcM = objRateioCalcMensalInfo.ValorFGTS_RatCalcM
            End If
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorDepFPAS_RatCalcM) Then
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorDepFPAS_RatCalcM)
            Else
                Me.ValorDepFPAS_RatCalcM = objRateioCalcMensalInfo.ValorDepFPAS_RatCalcM
            End If
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorFgtsD_RatCalcM) Then
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorFgtsD_RatCalcM)
            Else
                Me.ValorFgtsD_RatCalcM = objRateioCalcMensalInfo.ValorFgtsD_RatCalcM
            End If
            ' The D-suffixed columns are handled exactly like their counterparts above, each with
            ' its own name.
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorTribFgtsD_RatCalcM) Then
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorTribFgtsD_RatCalcM)
            Else
                Me.ValorTribFgtsD_RatCalcM = objRateioCalcMensalInfo.ValorTribFgtsD_RatCalcM
            End If
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorTribInssD_RatCalcM) Then
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorTribInssD_RatCalcM)
            Else
                Me.ValorTribInssD_RatCalcM = objRateioCalcMensalInfo.ValorTribInssD_RatCalcM
            End If
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorTribIrrfD_RatCalcM) Then
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().ValorTribIrrfD_RatCalcM)
            Else
                Me.ValorTribIrrfD_RatCalcM = objRateioCalcMensalInfo.ValorTribIrrfD_RatCalcM
            End If
            ' Last of the 16 null-checked columns. Together with the 7 copied unconditionally,
            ' this covers all 23 columns.
            If objRateioCalcMensalInfo.IsColumnNull(objRateioCalcMensalInfo.ColumnNames().CodPesFav_RatCalcM) Then
                MyBase.SetColumnNull(objRateioCalcMensalInfo.ColumnNames().CodPesFav_RatCalcM)
            Else
                ' The cursor is not moved after this, so GetInfoData called next returns the
                ' values just written.
                Me.CodPesFav_RatCalcM = objRateioCalcMensalInfo.CodPesFav_RatCalcM
            End If
        Catch ex As Exception
            ' Rows already changed before a failing setter keep those changes, because nothing
            ' here undoes them.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates before handing the object to the base Insert. A missing required date raises
    ''' ExceptionValoresInvalidos and nothing is sent.
    ''' </summary>
    Public Overloads Sub Insert(ByVal objRateioCalcMensalInfo As RateioCalcMensalInfo)
        ' Validation and the base call share one try block, so a failure in either reaches the
        ' caller through the same rethrow.
        Try
            ' A missing date stops the method here, before the base Insert sees the object.
            ValidaDados(objRateioCalcMensalInfo)
            ' Receives the same object that was validated, with all 23 values as the caller set
            ' them.
            MyBase.Insert(objRateioCalcMensalInfo)
        Catch ex As Exception
            ' Throw keeps the original exception type, such as ExceptionValoresInvalidos from
            ' validation.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same validation as Insert, applied before the base Alter.
    ''' </summary>
    Public Overloads Sub Alter(ByVal objRateioCalcMensalInfo As RateioCalcMensalInfo)
        ' Same structure as Insert, so both paths reject the same objects.
        Try
            ' The same two required dates apply to updates as to inserts.
            ValidaDados(objRateioCalcMensalInfo)
            ' Reached only when both required dates are set on the info object.
            MyBase.Alter(objRateioCalcMensalInfo)
        Catch ex As Exception
            ' Any base failure is passed on unchanged.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Convenience overload: builds an info object carrying only the key and delegates to the other
    ''' Delete. No other field is needed to delete.
    ''' </summary>
    Public Overloads Sub Delete(ByVal Num_RatCalcM As Integer)
        ' Both the check and the delegation are inside one try block.
        Try
            ' ValidaDELETE runs again inside Delete(info) below, so it is called twice for one key
            ' on this path.
            ValidaDELETE(Num_RatCalcM)
            ' Every member other than the key keeps the default of a new RateioCalcMensalInfo.
            Dim info As RateioCalcMensalInfo = New RateioCalcMensalInfo()
            ' The only value the delete path below reads from this object directly is this key.
            info.Num_RatCalcM = Num_RatCalcM
            ' Calls the overload below, so the table delete and the local recordset cleanup both
            ' happen for this key.
            Delete(info)
        Catch ex As Exception
            ' Rethrows whatever the other overload raised.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the same row from the loaded recordset so the
    ''' in-memory data matches the table. If the base Delete throws, the local recordset is left
    ''' unchanged.
    ''' </summary>
    Public Overloads Sub Delete(ByVal objRateioCalcMensalInfo As RateioCalcMensalInfo)
        ' Covers the base delete and the local cleanup, so a failure in either reaches the caller.
        Try
            ' Passes only the key, which is all ValidaDELETE receives.
            ValidaDELETE(objRateioCalcMensalInfo.Num_RatCalcM)
            ' The caller's object is passed unchanged to the base, unlike the local search below,
            ' which uses a key-only copy.
            MyBase.Delete(objRateioCalcMensalInfo)
            ' The local cleanup only runs when rows are loaded. On an empty set there is nothing
            ' to find.
            If MyBase.RowCount <> 0 Then
                ' The current position and filter are saved before FindByPrimaryKey moves the
                ' cursor, and restored afterwards. Without this, a caller iterating the recordset
                ' would lose its place after a delete.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh info object holding only the key is used for the search, so the other
                ' values in the caller's object do not affect which row is found.
                Dim info As RateioCalcMensalInfo = New RateioCalcMensalInfo()
                ' Copies only the key from the caller's object.
                info.Num_RatCalcM = objRateioCalcMensalInfo.Num_RatCalcM
                ' The search moves the cursor, which is why the position was stored just before.
                MyBase.FindByPrimaryKey(info)
                ' When the key is not among the loaded rows, the search leaves the recordset at
                ' EOF and nothing local is removed.
                If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
                    ' Removes only the current record, then accepts that change for the same
                    ' record so it is not later sent again as a pending delete.
                    CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Applies to the record just deleted locally, with the same adAffectCurrent
                    ' scope as the Delete call above.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs after the local delete so the saved filter and position are reapplied to
                ' the reduced set.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            ' A failure after ArmazenarPosicaoEFiltro skips RestaurarPosicaoFiltro, so the saved
            ' position is not restored on that path.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new info object. Nullable columns that are null in the row are
    ''' not assigned, so those fields keep whatever a new RateioCalcMensalInfo holds.
    ''' </summary>
    Public Function GetInfoData() As RateioCalcMensalInfo
        ' A new object on every call, so the caller can change it without touching the row.
        Dim info As RateioCalcMensalInfo = New RateioCalcMensalInfo()
        ' The copy is skipped when the recordset is at BOF or at EOF, that is, when there is no
        ' current row. In that case an info object with no fields set is returned.
        If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
            ' The key is copied without a null check, so a null key on the current row arrives as
            ' whatever GetInteger returns for null.
            info.Num_RatCalcM = Me.Num_RatCalcM
            ' The same 16 columns that AddNew null-checks are tested here, so a row copied out and
            ' back in through AddNew keeps its nulls.
            If Not MyBase.IsColumnNull("Empresa_RatCalcM") Then
                info.Empresa_RatCalcM = Me.Empresa_RatCalcM
            End If
            If Not MyBase.IsColumnNull("Obra_RatCalcM") Then
                info.Obra_RatCalcM = Me.Obra_RatCalcM
            End If
            ' NumCapRH, DataFolha and TipoProcesso are read without IsColumnNull, matching the
            ' unchecked copies in AddNew.
            info.NumCapRH_RatCalcM = Me.NumCapRH_RatCalcM
            info.DataFolha_RatCalcM = Me.DataFolha_RatCalcM
            info.TipoProcesso_RatCalcM = Me.TipoProcesso_RatCalcM
            ' Skipped when null, so the info object's own default stands in for it.
            If Not MyBase.IsColumnNull("NumProc_RatCalcM") Then
                info.NumProc_RatCalcM = Me.NumProc_RatCalcM
            End If
            ' ValorProcesso and Porcentual are copied unconditionally, as in AddNew.
            info.ValorProcesso_RatCalcM = Me.ValorProcesso_RatCalcM
            info.Porcentual_RatCalcM = Me.Porcentual_RatCalcM
            ' A required date, copied without a null test. A null in the row arrives as
            ' GetDateTime's result for null.
            info.DataPrevistaPgto_RatCalcM = Me.DataPrevistaPgto_RatCalcM
            ' Optional date. Left unset on the info object when the row holds null.
            If Not MyBase.IsColumnNull("DataPgto_RatCalcM") Then
                info.DataPgto_RatCalcM = Me.DataPgto_RatCalcM
            End If
            If Not MyBase.IsColumnNull("ChequeNominal_RatCalcM") Then
                info.ChequeNominal_RatCalcM = Me.ChequeNominal_RatCalcM
            End If
            If Not MyBase.IsColumnNull("CodTv_RatCalcM") Then
                info.CodTv_RatCalcM = Me.CodTv_RatCalcM
            End If
            ' From here every Double column is copied only when it holds a value.
            If Not MyBase.IsColumnNull("ValorTribInss_RatCalcM") Then
                info.ValorTribInss_RatCalcM = Me.ValorTribInss_RatCalcM
            End If
            If Not MyBase.IsColumnNull("ValorTribIrrf_RatCalcM") Then
                info.ValorTribIrrf_RatCalcM = Me.ValorTribIrrf_RatCalcM
            End If
            If Not MyBase.IsColumnNull("ValorTribFGTS_RatCalcM") Then
                info.ValorTribFGTS_RatCalcM = Me.ValorTribFGTS_RatCalcM
            End If
            If Not MyBase.IsColumnNull("ValorFGTS_RatCalcM") Then
                info.ValorFGTS_RatCalcM = Me.ValorFGTS_RatCalcM
            End If
            If Not MyBase.IsColumnNull("ValorDepFPAS_RatCalcM") Then
                info.ValorDepFPAS_RatCalcM = Me.ValorDepFPAS_RatCalcM
            End If
            If Not MyBase.IsColumnNull("ValorFgtsD_RatCalcM") Then
                info.ValorFgtsD_RatCalcM = Me.ValorFgtsD_RatCalcM
            End If
            If Not MyBase.IsColumnNull("ValorTribFgtsD_RatCalcM") Then
                info.ValorTribFgtsD_RatCalcM = Me.ValorTribFgtsD_RatCalcM
            End If
            If Not MyBase.IsColumnNull("ValorTribInssD_RatCalcM") Then
                info.ValorTribInssD_RatCalcM = Me.ValorTribInssD_RatCalcM
            End If
            If Not MyBase.IsColumnNull("ValorTribIrrfD_RatCalcM") Then
                info.ValorTribIrrfD_RatCalcM = Me.ValorTribIrrfD_RatCalcM
            End If
            ' Last column, using the same guard as the other nullable columns.
            If Not MyBase.IsColumnNull("CodPesFav_RatCalcM") Then
                info.CodPesFav_RatCalcM = Me.CodPesFav_RatCalcM
            End If
        End If
        ' Without a current row the result holds only defaults. Callers that must know whether a
        ' row was copied have to check EOF and BOF themselves.
        Return info
    End Function

#Region "Parameters"
    ''' <summary>
    ''' Parameter factories. Each property calls CriaADODBAParameter on every read rather than
    ''' caching, so commands do not share a stored parameter instance. Names carry "@" plus the
    ''' exact column name, which GetInsertCommand relies on.
    ''' </summary>
    <ComVisible(False)> _
    Public Class Parameters

        ''' <summary>
        ''' All parameter names follow the pattern "@" plus the column name. GetInsertCommand and
        ''' AddJoinCondition both strip the "@" to recover the column.
        ''' </summary>
        Public Shared ReadOnly Property [Num_RatCalcM]() As UAUADODB.Parameter
            Get
                ' Int matches the Integer property and the single-column primary key.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_RatCalcM", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Only the column that uses SmallInt, matching the one Short property.
        ''' </summary>
        Public Shared ReadOnly Property [Empresa_RatCalcM]() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short property. Values outside -32768 to 32767 cannot be
                ' held by either.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_RatCalcM", SqlDbType.SmallInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar with size 5. The same factory call shape as the other text columns, with a
        ''' different size.
        ''' </summary>
        Public Shared ReadOnly Property [Obra_RatCalcM]() As UAUADODB.Parameter
            Get
                ' Size 5 limits the text to five characters, for example "AB123".
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_RatCalcM", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' Whole-number column. The trailing 0 is the size argument, which fixed-size types do not
        ''' use.
        ''' </summary>
        Public Shared ReadOnly Property [NumCapRH_RatCalcM]() As UAUADODB.Parameter
            Get
                ' Int, as for the key, NumProc_RatCalcM and CodPesFav_RatCalcM.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_RatCalcM", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' DataFolha's parameter. All three date columns use the same SqlDbType.DateTime shape.
        ''' </summary>
        Public Shared ReadOnly Property [DataFolha_RatCalcM]() As UAUADODB.Parameter
            Get
                ' A new DateTime parameter on every read, so where conditions and commands never
                ' share one instance.
                Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_RatCalcM", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Bit matches the Boolean TipoProcesso_RatCalcM property.
        ''' </summary>
        Public Shared ReadOnly Property [TipoProcesso_RatCalcM]() As UAUADODB.Parameter
            Get
                ' Bit holds the Boolean property as 0 or 1.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoProcesso_RatCalcM", SqlDbType.Bit, 0)
            End Get
        End Property

        ''' <summary>
        ''' NumProc_RatCalcM's parameter, an Int like NumCapRH.
        ''' </summary>
        Public Shared ReadOnly Property [NumProc_RatCalcM]() As UAUADODB.Parameter
            Get
                ' Size 0, as for every fixed-size type in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_RatCalcM", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Double columns use a different factory overload, taking an ADO data type with precision
        ''' and scale instead of a SqlDbType and size.
        ''' </summary>
        Public Shared ReadOnly Property [ValorProcesso_RatCalcM]() As UAUADODB.Parameter
            Get
                ' Declared as a double with precision 18 and scale 6, which leaves 12 digits
                ' before the decimal point. For example, 123456789012.123456 fits those limits.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorProcesso_RatCalcM", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' The only Double column declared with 8,5 instead of 18,6.
        ''' </summary>
        Public Shared ReadOnly Property [Porcentual_RatCalcM]() As UAUADODB.Parameter
            Get
                ' Precision 8 and scale 5 leave three digits before the decimal point, so
                ' 100.00000 fits the declared shape and 1000.00000 does not.
                Return UAUADODBUtil.CriaADODBAParameter("@Porcentual_RatCalcM", UAUADODB.DataTypeEnum.adDouble, 8, 5)
            End Get
        End Property

        ''' <summary>
        ''' The second validated date's parameter, shaped like DataFolha_RatCalcM's.
        ''' </summary>
        Public Shared ReadOnly Property [DataPrevistaPgto_RatCalcM]() As UAUADODB.Parameter
            Get
                ' DateTime with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@DataPrevistaPgto_RatCalcM", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Optional date, with the same parameter shape as the two required ones.
        ''' </summary>
        Public Shared ReadOnly Property [DataPgto_RatCalcM]() As UAUADODB.Parameter
            Get
                ' The parameter does not know about nulls. Whether null is sent depends on the
                ' value bound later.
                Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_RatCalcM", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' Text parameter with the largest size in this class.
        ''' </summary>
        Public Shared ReadOnly Property [ChequeNominal_RatCalcM]() As UAUADODB.Parameter
            Get
                ' Up to 150 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@ChequeNominal_RatCalcM", SqlDbType.VarChar, 150)
            End Get
        End Property

        ''' <summary>
        ''' Shares the size-5 VarChar shape with Obra_RatCalcM.
        ''' </summary>
        Public Shared ReadOnly Property [CodTv_RatCalcM]() As UAUADODB.Parameter
            Get
                ' Up to five characters, the same limit as Obra_RatCalcM.
                Return UAUADODBUtil.CriaADODBAParameter("@CodTv_RatCalcM", SqlDbType.VarChar, 5)
            End Get
        End Property

        ''' <summary>
        ''' The 18,6 Double shape from here down is identical for every money column. Only the name
        ''' changes.
        ''' </summary>
        Public Shared ReadOnly Property [ValorTribInss_RatCalcM]() As UAUADODB.Parameter
            Get
                ' adDouble with precision 18 and scale 6, as for ValorProcesso_RatCalcM.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTribInss_RatCalcM", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Same 18,6 Double shape. The name must match ColumnNames.ValorTribIrrf_RatCalcM once the
        ''' "@" is removed.
        ''' </summary>
        Public Shared ReadOnly Property [ValorTribIrrf_RatCalcM]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTribIrrf_RatCalcM", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' 18,6 Double for ValorTribFGTS_RatCalcM.
        ''' </summary>
        Public Shared ReadOnly Property [ValorTribFGTS_RatCalcM]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTribFGTS_RatCalcM", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' 18,6 Double for ValorFGTS_RatCalcM, distinct from ValorTribFGTS_RatCalcM above.
        ''' </summary>
        Public Shared ReadOnly Property [ValorFGTS_RatCalcM]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorFGTS_RatCalcM", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' 18,6 Double for ValorDepFPAS_RatCalcM.
        ''' </summary>
        Public Shared ReadOnly Property [ValorDepFPAS_RatCalcM]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDepFPAS_RatCalcM", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' The D-suffixed parameters repeat the same 18,6 shape.
        ''' </summary>
        Public Shared ReadOnly Property [ValorFgtsD_RatCalcM]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorFgtsD_RatCalcM", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' 18,6 Double for ValorTribFgtsD_RatCalcM.
        ''' </summary>
        Public Shared ReadOnly Property [ValorTribFgtsD_RatCalcM]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTribFgtsD_RatCalcM", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' 18,6 Double for ValorTribInssD_RatCalcM.
        ''' </summary>
        Public Shared ReadOnly Property [ValorTribInssD_RatCalcM]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTribInssD_RatCalcM", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' The last Double parameter, and the last 18,6 one.
        ''' </summary>
        Public Shared ReadOnly Property [ValorTribIrrfD_RatCalcM]() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTribIrrfD_RatCalcM", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        ''' <summary>
        ''' Int for the last column. CreateParameters appends it last.
        ''' </summary>
        Public Shared ReadOnly Property [CodPesFav_RatCalcM]() As UAUADODB.Parameter
            Get
                ' A new parameter on each read, like every factory in this class.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesFav_RatCalcM", SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "Column Names"
    ''' <summary>
    ''' COM-visible column names exposed as instance properties. It is returned by ColumnNamesCOM
    ''' for callers that cannot read shared constants.
    ''' </summary>
    <ComClass()> _
    Public Class RateioCalcMensalColumnNames

        ''' <summary>
        ''' Each property returns a literal, so every instance yields the same names. The object
        ''' exists so that COM can reach them as properties.
        ''' </summary>
        Public ReadOnly Property [Num_RatCalcM]() As String
            Get
                ' Must equal ColumnNames.Num_RatCalcM and the key name returned by
                ' GetPrimaryKeyFields.
                Return "Num_RatCalcM"
            End Get
        End Property

        ''' <summary>
        ''' Must stay equal to the matching constant in ColumnNames and to the parameter name
        ''' without "@".
        ''' </summary>
        Public ReadOnly Property [Empresa_RatCalcM]() As String
            Get
                Return "Empresa_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [Obra_RatCalcM]() As String
            Get
                Return "Obra_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [NumCapRH_RatCalcM]() As String
            Get
                Return "NumCapRH_RatCalcM"
            End Get
        End Property

        ''' <summary>
        ''' The same spelling is used as a literal in IsColumnNull calls and in GetField calls, so a
        ''' rename must touch all of them.
        ''' </summary>
        Public ReadOnly Property [DataFolha_RatCalcM]() As String
            Get
                Return "DataFolha_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [TipoProcesso_RatCalcM]() As String
            Get
                Return "TipoProcesso_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [NumProc_RatCalcM]() As String
            Get
                Return "NumProc_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [ValorProcesso_RatCalcM]() As String
            Get
                Return "ValorProcesso_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [Porcentual_RatCalcM]() As String
            Get
                Return "Porcentual_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [DataPrevistaPgto_RatCalcM]() As String
            Get
                Return "DataPrevistaPgto_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [DataPgto_RatCalcM]() As String
            Get
                Return "DataPgto_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [ChequeNominal_RatCalcM]() As String
            Get
                Return "ChequeNominal_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [CodTv_RatCalcM]() As String
            Get
                Return "CodTv_RatCalcM"
            End Get
        End Property

        ''' <summary>
        ''' Instance properties rather than constants, because COM clients can read properties but
        ''' not .NET constants.
        ''' </summary>
        Public ReadOnly Property [ValorTribInss_RatCalcM]() As String
            Get
                Return "ValorTribInss_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [ValorTribIrrf_RatCalcM]() As String
            Get
                Return "ValorTribIrrf_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [ValorTribFGTS_RatCalcM]() As String
            Get
                Return "ValorTribFGTS_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [ValorFGTS_RatCalcM]() As String
            Get
                Return "ValorFGTS_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [ValorDepFPAS_RatCalcM]() As String
            Get
                Return "ValorDepFPAS_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [ValorFgtsD_RatCalcM]() As String
            Get
                Return "ValorFgtsD_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [ValorTribFgtsD_RatCalcM]() As String
            Get
                Return "ValorTribFgtsD_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [ValorTribInssD_RatCalcM]() As String
            Get
                Return "ValorTribInssD_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [ValorTribIrrfD_RatCalcM]() As String
            Get
                Return "ValorTribIrrfD_RatCalcM"
            End Get
        End Property

        Public ReadOnly Property [CodPesFav_RatCalcM]() As String
            Get
                ' Last of the 23 COM-visible names, in the same order as ColumnNames.
                Return "CodPesFav_RatCalcM"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Compile-time column names for .NET callers. They are used for where, aggregate and join keys
    ''' and must stay identical to the COM names and to the parameter names without "@".
    ''' </summary>
    <ComVisible(False)> _
    Public Class ColumnNames
        ''' <summary>
        ''' Const values are compiled into the code that uses them, so renaming a column here
        ''' requires rebuilding every assembly that reads the constant.
        ''' </summary>
        Public Const Num_RatCalcM As String = "Num_RatCalcM"
        Public Const Empresa_RatCalcM As String = "Empresa_RatCalcM"
        Public Const Obra_RatCalcM As String = "Obra_RatCalcM"
        Public Const NumCapRH_RatCalcM As String = "NumCapRH_RatCalcM"
        Public Const DataFolha_RatCalcM As String = "DataFolha_RatCalcM"
        Public Const TipoProcesso_RatCalcM As String = "TipoProcesso_RatCalcM"
        Public Const NumProc_RatCalcM As String = "NumProc_RatCalcM"
        ''' <summary>
        ''' Used by the where, aggregate and join tear-offs as the column name of each entry they
        ''' build.
        ''' </summary>
        Public Const ValorProcesso_RatCalcM As String = "ValorProcesso_RatCalcM"
        Public Const Porcentual_RatCalcM As String = "Porcentual_RatCalcM"
        ''' <summary>
        ''' One of the two columns named in the ExceptionValoresInvalidos list, where the literal is
        ''' written out again in ValidaDadosNotNull.
        ''' </summary>
        Public Const DataPrevistaPgto_RatCalcM As String = "DataPrevistaPgto_RatCalcM"
        Public Const DataPgto_RatCalcM As String = "DataPgto_RatCalcM"
        Public Const ChequeNominal_RatCalcM As String = "ChequeNominal_RatCalcM"
        Public Const CodTv_RatCalcM As String = "CodTv_RatCalcM"
        Public Const ValorTribInss_RatCalcM As String = "ValorTribInss_RatCalcM"
        Public Const ValorTribIrrf_RatCalcM As String = "ValorTribIrrf_RatCalcM"
        Public Const ValorTribFGTS_RatCalcM As String = "ValorTribFGTS_RatCalcM"
        Public Const ValorFGTS_RatCalcM As String = "ValorFGTS_RatCalcM"
        Public Const ValorDepFPAS_RatCalcM As String = "ValorDepFPAS_RatCalcM"
        Public Const ValorFgtsD_RatCalcM As String = "ValorFgtsD_RatCalcM"
        Public Const ValorTribFgtsD_RatCalcM As String = "ValorTribFgtsD_RatCalcM"
        Public Const ValorTribInssD_RatCalcM As String = "ValorTribInssD_RatCalcM"
        Public Const ValorTribIrrfD_RatCalcM As String = "ValorTribIrrfD_RatCalcM"
        ''' <summary>
        ''' The last of 23 constants, matching the 23 parameters in CreateParameters.
        ''' </summary>
        Public Const CodPesFav_RatCalcM As String = "CodPesFav_RatCalcM"
    End Class
#End Region

#Region "Fields"
    ''' <summary>
    ''' Holds one ADO field reference per column. Each slot is handed to GetField together with the
    ''' column name and starts as Nothing.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Each slot starts as Nothing. The typed and string properties pass it to GetField with
        ''' the column name on every access.
        ''' </summary>
        Private _Num_RatCalcM As UAUADODB.Field
        ''' <summary>
        ''' A private type, so these slots are reachable only from the entity that owns this
        ''' MyFields.
        ''' </summary>
        Private _Empresa_RatCalcM As UAUADODB.Field
        Private _Obra_RatCalcM As UAUADODB.Field
        Private _NumCapRH_RatCalcM As UAUADODB.Field
        Private _DataFolha_RatCalcM As UAUADODB.Field
        Private _TipoProcesso_RatCalcM As UAUADODB.Field
        Private _NumProc_RatCalcM As UAUADODB.Field
        Private _ValorProcesso_RatCalcM As UAUADODB.Field
        Private _Porcentual_RatCalcM As UAUADODB.Field
        Private _DataPrevistaPgto_RatCalcM As UAUADODB.Field
        Private _DataPgto_RatCalcM As UAUADODB.Field
        Private _ChequeNominal_RatCalcM As UAUADODB.Field
        Private _CodTv_RatCalcM As UAUADODB.Field
        Private _ValorTribInss_RatCalcM As UAUADODB.Field
        Private _ValorTribIrrf_RatCalcM As UAUADODB.Field
        Private _ValorTribFGTS_RatCalcM As UAUADODB.Field
        Private _ValorFGTS_RatCalcM As UAUADODB.Field
        Private _ValorDepFPAS_RatCalcM As UAUADODB.Field
        Private _ValorFgtsD_RatCalcM As UAUADODB.Field
        Private _ValorTribFgtsD_RatCalcM As UAUADODB.Field
        Private _ValorTribInssD_RatCalcM As UAUADODB.Field
        Private _ValorTribIrrfD_RatCalcM As UAUADODB.Field
        ''' <summary>
        ''' Last slot. One slot per column, 23 in all, matching the column lists elsewhere.
        ''' </summary>
        Private _CodPesFav_RatCalcM As UAUADODB.Field

        ''' <summary>
        ''' Plain storage with no logic. The getter returns exactly what the setter last stored.
        ''' </summary>
        Public Property [Num_RatCalcM]() As UAUADODB.Field
            Get
                Return _Num_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Num_RatCalcM = Value
            End Set
        End Property

        ''' <summary>
        ''' Same plain get and set as every other slot. A new column needs a backing field and a
        ''' property here.
        ''' </summary>
        Public Property [Empresa_RatCalcM]() As UAUADODB.Field
            Get
                Return _Empresa_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Empresa_RatCalcM = Value
            End Set
        End Property

        Public Property [Obra_RatCalcM]() As UAUADODB.Field
            Get
                Return _Obra_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Obra_RatCalcM = Value
            End Set
        End Property

        Public Property [NumCapRH_RatCalcM]() As UAUADODB.Field
            Get
                Return _NumCapRH_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumCapRH_RatCalcM = Value
            End Set
        End Property

        Public Property [DataFolha_RatCalcM]() As UAUADODB.Field
            Get
                Return _DataFolha_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataFolha_RatCalcM = Value
            End Set
        End Property

        Public Property [TipoProcesso_RatCalcM]() As UAUADODB.Field
            Get
                Return _TipoProcesso_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _TipoProcesso_RatCalcM = Value
            End Set
        End Property

        Public Property [NumProc_RatCalcM]() As UAUADODB.Field
            Get
                Return _NumProc_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _NumProc_RatCalcM = Value
            End Set
        End Property

        Public Property [ValorProcesso_RatCalcM]() As UAUADODB.Field
            Get
                Return _ValorProcesso_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorProcesso_RatCalcM = Value
            End Set
        End Property

        Public Property [Porcentual_RatCalcM]() As UAUADODB.Field
            Get
                Return _Porcentual_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _Porcentual_RatCalcM = Value
            End Set
        End Property

        Public Property [DataPrevistaPgto_RatCalcM]() As UAUADODB.Field
            Get
                Return _DataPrevistaPgto_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataPrevistaPgto_RatCalcM = Value
            End Set
        End Property

        Public Property [DataPgto_RatCalcM]() As UAUADODB.Field
            Get
                Return _DataPgto_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _DataPgto_RatCalcM = Value
            End Set
        End Property

        Public Property [ChequeNominal_RatCalcM]() As UAUADODB.Field
            Get
                Return _ChequeNominal_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ChequeNominal_RatCalcM = Value
            End Set
        End Property

        Public Property [CodTv_RatCalcM]() As UAUADODB.Field
            Get
                Return _CodTv_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodTv_RatCalcM = Value
            End Set
        End Property

        Public Property [ValorTribInss_RatCalcM]() As UAUADODB.Field
            Get
                Return _ValorTribInss_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorTribInss_RatCalcM = Value
            End Set
        End Property

        Public Property [ValorTribIrrf_RatCalcM]() As UAUADODB.Field
            Get
                Return _ValorTribIrrf_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorTribIrrf_RatCalcM = Value
            End Set
        End Property

        Public Property [ValorTribFGTS_RatCalcM]() As UAUADODB.Field
            Get
                Return _ValorTribFGTS_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorTribFGTS_RatCalcM = Value
            End Set
        End Property

        Public Property [ValorFGTS_RatCalcM]() As UAUADODB.Field
            Get
                Return _ValorFGTS_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorFGTS_RatCalcM = Value
            End Set
        End Property

        Public Property [ValorDepFPAS_RatCalcM]() As UAUADODB.Field
            Get
                Return _ValorDepFPAS_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorDepFPAS_RatCalcM = Value
            End Set
        End Property

        Public Property [ValorFgtsD_RatCalcM]() As UAUADODB.Field
            Get
                Return _ValorFgtsD_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorFgtsD_RatCalcM = Value
            End Set
        End Property

        Public Property [ValorTribFgtsD_RatCalcM]() As UAUADODB.Field
            Get
                Return _ValorTribFgtsD_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorTribFgtsD_RatCalcM = Value
            End Set
        End Property

        Public Property [ValorTribInssD_RatCalcM]() As UAUADODB.Field
            Get
                Return _ValorTribInssD_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorTribInssD_RatCalcM = Value
            End Set
        End Property

        Public Property [ValorTribIrrfD_RatCalcM]() As UAUADODB.Field
            Get
                Return _ValorTribIrrfD_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _ValorTribIrrfD_RatCalcM = Value
            End Set
        End Property

        ''' <summary>
        ''' Last property. A column added to the table also needs a slot here, or the typed
        ''' accessors have nothing to pass to GetField.
        ''' </summary>
        Public Property [CodPesFav_RatCalcM]() As UAUADODB.Field
            Get
                Return _CodPesFav_RatCalcM
            End Get
            Set(ByVal Value As UAUADODB.Field)
                _CodPesFav_RatCalcM = Value
            End Set
        End Property
    End Class
#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality filters column by column. Conditions are registered with the owning entity's
    ''' query as soon as a property is read, not when the query runs.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The entity is given as BusinessEntity, so the clause only uses what that type exposes:
        ''' Query and QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Every condition this clause or its tear-off registers goes to this entity's Query.
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The tear-off object is created once per WhereClause and reused. Each property read on it
        ''' registers a new condition.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Built only when a per-column property or a caller first needs it.
                If _tearOff Is Nothing Then
                    ' The tear-off holds this clause, and reaches the entity through it.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                ' The same tear-off every time, so all uncached reads go through one object.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cached per clause. The first read registers one equality condition with the query, and
        ''' later reads return that same condition until WhereClauseReset. Reading
        ''' TearOff.Num_RatCalcM directly instead adds a further condition on every read.
        ''' </summary>
        Public ReadOnly Property [Num_RatCalcM]() As WhereParameter
            Get
                If _Num_RatCalcM_W Is Nothing Then
                    ' Caches the parameter the tear-off just registered, so one first read equals
                    ' one registration.
                    _Num_RatCalcM_W = TearOff.Num_RatCalcM
                End If
                ' The cached WhereParameter is returned, so values set on it by the caller apply
                ' to the one registered condition.
                Return _Num_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [Empresa_RatCalcM]() As WhereParameter
            Get
                If _Empresa_RatCalcM_W Is Nothing Then
                    ' Example: Where.Empresa_RatCalcM read three times registers one condition,
                    ' while Where.TearOff.Empresa_RatCalcM read three times registers three.
                    _Empresa_RatCalcM_W = TearOff.Empresa_RatCalcM
                End If
                Return _Empresa_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [Obra_RatCalcM]() As WhereParameter
            Get
                If _Obra_RatCalcM_W Is Nothing Then
                    ' The cache slot per column is what separates this clause from its tear-off.
                    ' Otherwise both build the same equality condition.
                    _Obra_RatCalcM_W = TearOff.Obra_RatCalcM
                End If
                Return _Obra_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [NumCapRH_RatCalcM]() As WhereParameter
            Get
                If _NumCapRH_RatCalcM_W Is Nothing Then
                    _NumCapRH_RatCalcM_W = TearOff.NumCapRH_RatCalcM
                End If
                Return _NumCapRH_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [DataFolha_RatCalcM]() As WhereParameter
            Get
                If _DataFolha_RatCalcM_W Is Nothing Then
                    ' Equality on a date compares date and time together, as the DateTime
                    ' parameter holds both.
                    _DataFolha_RatCalcM_W = TearOff.DataFolha_RatCalcM
                End If
                Return _DataFolha_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [TipoProcesso_RatCalcM]() As WhereParameter
            Get
                If _TipoProcesso_RatCalcM_W Is Nothing Then
                    ' A condition on the Bit column, built from the Bit parameter factory.
                    _TipoProcesso_RatCalcM_W = TearOff.TipoProcesso_RatCalcM
                End If
                Return _TipoProcesso_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [NumProc_RatCalcM]() As WhereParameter
            Get
                If _NumProc_RatCalcM_W Is Nothing Then
                    _NumProc_RatCalcM_W = TearOff.NumProc_RatCalcM
                End If
                Return _NumProc_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorProcesso_RatCalcM]() As WhereParameter
            Get
                If _ValorProcesso_RatCalcM_W Is Nothing Then
                    ' Equality against an 18,6 Double parameter. Exact equality on Double values
                    ' depends on both sides holding the same binary value.
                    _ValorProcesso_RatCalcM_W = TearOff.ValorProcesso_RatCalcM
                End If
                Return _ValorProcesso_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [Porcentual_RatCalcM]() As WhereParameter
            Get
                If _Porcentual_RatCalcM_W Is Nothing Then
                    _Porcentual_RatCalcM_W = TearOff.Porcentual_RatCalcM
                End If
                Return _Porcentual_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [DataPrevistaPgto_RatCalcM]() As WhereParameter
            Get
                If _DataPrevistaPgto_RatCalcM_W Is Nothing Then
                    _DataPrevistaPgto_RatCalcM_W = TearOff.DataPrevistaPgto_RatCalcM
                End If
                Return _DataPrevistaPgto_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [DataPgto_RatCalcM]() As WhereParameter
            Get
                If _DataPgto_RatCalcM_W Is Nothing Then
                    _DataPgto_RatCalcM_W = TearOff.DataPgto_RatCalcM
                End If
                Return _DataPgto_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ChequeNominal_RatCalcM]() As WhereParameter
            Get
                If _ChequeNominal_RatCalcM_W Is Nothing Then
                    ' Uses the 150-character VarChar parameter for the comparison value.
                    _ChequeNominal_RatCalcM_W = TearOff.ChequeNominal_RatCalcM
                End If
                Return _ChequeNominal_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [CodTv_RatCalcM]() As WhereParameter
            Get
                If _CodTv_RatCalcM_W Is Nothing Then
                    _CodTv_RatCalcM_W = TearOff.CodTv_RatCalcM
                End If
                Return _CodTv_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorTribInss_RatCalcM]() As WhereParameter
            Get
                If _ValorTribInss_RatCalcM_W Is Nothing Then
                    _ValorTribInss_RatCalcM_W = TearOff.ValorTribInss_RatCalcM
                End If
                Return _ValorTribInss_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorTribIrrf_RatCalcM]() As WhereParameter
            Get
                If _ValorTribIrrf_RatCalcM_W Is Nothing Then
                    _ValorTribIrrf_RatCalcM_W = TearOff.ValorTribIrrf_RatCalcM
                End If
                Return _ValorTribIrrf_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorTribFGTS_RatCalcM]() As WhereParameter
            Get
                If _ValorTribFGTS_RatCalcM_W Is Nothing Then
                    _ValorTribFGTS_RatCalcM_W = TearOff.ValorTribFGTS_RatCalcM
                End If
                Return _ValorTribFGTS_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorFGTS_RatCalcM]() As WhereParameter
            Get
                If _ValorFGTS_RatCalcM_W Is Nothing Then
                    _ValorFGTS_RatCalcM_W = TearOff.ValorFGTS_RatCalcM
                End If
                Return _ValorFGTS_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorDepFPAS_RatCalcM]() As WhereParameter
            Get
                If _ValorDepFPAS_RatCalcM_W Is Nothing Then
                    _ValorDepFPAS_RatCalcM_W = TearOff.ValorDepFPAS_RatCalcM
                End If
                Return _ValorDepFPAS_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorFgtsD_RatCalcM]() As WhereParameter
            Get
                If _ValorFgtsD_RatCalcM_W Is Nothing Then
                    _ValorFgtsD_RatCalcM_W = TearOff.ValorFgtsD_RatCalcM
                End If
                Return _ValorFgtsD_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorTribFgtsD_RatCalcM]() As WhereParameter
            Get
                If _ValorTribFgtsD_RatCalcM_W Is Nothing Then
                    _ValorTribFgtsD_RatCalcM_W = TearOff.ValorTribFgtsD_RatCalcM
                End If
                Return _ValorTribFgtsD_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorTribInssD_RatCalcM]() As WhereParameter
            Get
                If _ValorTribInssD_RatCalcM_W Is Nothing Then
                    _ValorTribInssD_RatCalcM_W = TearOff.ValorTribInssD_RatCalcM
                End If
                Return _ValorTribInssD_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorTribIrrfD_RatCalcM]() As WhereParameter
            Get
                If _ValorTribIrrfD_RatCalcM_W Is Nothing Then
                    _ValorTribIrrfD_RatCalcM_W = TearOff.ValorTribIrrfD_RatCalcM
                End If
                Return _ValorTribIrrfD_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [CodPesFav_RatCalcM]() As WhereParameter
            Get
                If _CodPesFav_RatCalcM_W Is Nothing Then
                    ' The last cached column. The pattern is identical for all 23 columns.
                    _CodPesFav_RatCalcM_W = TearOff.CodPesFav_RatCalcM
                End If
                Return _CodPesFav_RatCalcM_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached conditions and flushes every where parameter from the query. Without
        ''' the flush, the next property read would add a second condition on top of the old one.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Only the caches are cleared on these lines. The flush below is what removes the
            ' registered conditions from the query.
            _Num_RatCalcM_W = Nothing
            _Empresa_RatCalcM_W = Nothing
            _Obra_RatCalcM_W = Nothing
            _NumCapRH_RatCalcM_W = Nothing
            _DataFolha_RatCalcM_W = Nothing
            _TipoProcesso_RatCalcM_W = Nothing
            _NumProc_RatCalcM_W = Nothing
            _ValorProcesso_RatCalcM_W = Nothing
            _Porcentual_RatCalcM_W = Nothing
            _DataPrevistaPgto_RatCalcM_W = Nothing
            _DataPgto_RatCalcM_W = Nothing
            _ChequeNominal_RatCalcM_W = Nothing
            _CodTv_RatCalcM_W = Nothing
            _ValorTribInss_RatCalcM_W = Nothing
            _ValorTribIrrf_RatCalcM_W = Nothing
            _ValorTribFGTS_RatCalcM_W = Nothing
            _ValorFGTS_RatCalcM_W = Nothing
            _ValorDepFPAS_RatCalcM_W = Nothing
            _ValorFgtsD_RatCalcM_W = Nothing
            _ValorTribFgtsD_RatCalcM_W = Nothing
            _ValorTribInssD_RatCalcM_W = Nothing
            _ValorTribIrrfD_RatCalcM_W = Nothing
            ' After this line the next read of any column property goes back to the tear-off and
            ' registers afresh.
            _CodPesFav_RatCalcM_W = Nothing
            ' Flushes on the query of the entity that created this clause. A clause passed around
            ' still clears that entity's query.
            _entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' One cache slot per column, each starting as Nothing. WhereClauseReset sets all 23 back
        ''' to Nothing.
        ''' </summary>
        Private _Num_RatCalcM_W As WhereParameter = Nothing
        Private _Empresa_RatCalcM_W As WhereParameter = Nothing
        Private _Obra_RatCalcM_W As WhereParameter = Nothing
        Private _NumCapRH_RatCalcM_W As WhereParameter = Nothing
        Private _DataFolha_RatCalcM_W As WhereParameter = Nothing
        Private _TipoProcesso_RatCalcM_W As WhereParameter = Nothing
        Private _NumProc_RatCalcM_W As WhereParameter = Nothing
        Private _ValorProcesso_RatCalcM_W As WhereParameter = Nothing
        Private _Porcentual_RatCalcM_W As WhereParameter = Nothing
        Private _DataPrevistaPgto_RatCalcM_W As WhereParameter = Nothing
        Private _DataPgto_RatCalcM_W As WhereParameter = Nothing
        Private _ChequeNominal_RatCalcM_W As WhereParameter = Nothing
        Private _CodTv_RatCalcM_W As WhereParameter = Nothing
        Private _ValorTribInss_RatCalcM_W As WhereParameter = Nothing
        Private _ValorTribIrrf_RatCalcM_W As WhereParameter = Nothing
        Private _ValorTribFGTS_RatCalcM_W As WhereParameter = Nothing
        Private _ValorFGTS_RatCalcM_W As WhereParameter = Nothing
        Private _ValorDepFPAS_RatCalcM_W As WhereParameter = Nothing
        Private _ValorFgtsD_RatCalcM_W As WhereParameter = Nothing
        Private _ValorTribFgtsD_RatCalcM_W As WhereParameter = Nothing
        Private _ValorTribInssD_RatCalcM_W As WhereParameter = Nothing
        Private _ValorTribIrrfD_RatCalcM_W As WhereParameter = Nothing
        ''' <summary>
        ''' Last of the 23 slots, paired with the CodPesFav_RatCalcM property above.
        ''' </summary>
        Private _CodPesFav_RatCalcM_W As WhereParameter = Nothing

        ''' <summary>
        ''' Set once by the constructor. WhereClauseReset and every tear-off property reach the
        ''' query through it.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Stays Nothing until TearOff is first read. WhereClauseReset does not clear it, since the
        ''' tear-off holds no per-column state.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' The uncached counterpart of WhereClause. Every property read creates and registers a new
        ''' condition.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffWhereParameter

            ''' <summary>
            ''' Receives the outer clause so it can reach _entity, a private member that a nested
            ''' class is allowed to read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                ' The only state the tear-off keeps.
                Me._clause = clause
            End Sub

        
            ''' <summary>
            ''' Every read builds a new equality condition on this column and adds it to the query
            ''' under this entity's QuerySource. Two reads produce two conditions that are both
            ''' applied.
            ''' </summary>
            Public ReadOnly Property [Num_RatCalcM]() As WhereParameter
                Get
                    ' ColumnNames and Parameters resolve to the outer entity's nested classes, so
                    ' the condition's name and type come from the same tables as the insert
                    ' command.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Num_RatCalcM, Parameters.Num_RatCalcM, WhereParameter.Operand.Equal)
                    ' The table name passed here is QuerySource, so conditions are always
                    ' qualified by the table set in the constructor.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    ' The caller gets the same object that was registered, so setting its value
                    ' afterwards changes the registered condition.
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [Empresa_RatCalcM]() As WhereParameter
                Get
                    ' Same shape as Num_RatCalcM: build, register under QuerySource, return.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_RatCalcM, Parameters.Empresa_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [Obra_RatCalcM]() As WhereParameter
                Get
                    ' Uses the VarChar size-5 factory, so the comparison value is typed like this
                    ' column's commands.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obra_RatCalcM, Parameters.Obra_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [NumCapRH_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_RatCalcM, Parameters.NumCapRH_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [DataFolha_RatCalcM]() As WhereParameter
                Get
                    ' Each read creates a new DateTime parameter as well as a new condition.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataFolha_RatCalcM, Parameters.DataFolha_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [TipoProcesso_RatCalcM]() As WhereParameter
                Get
                    ' Equality on the Bit column. Only one operand is ever used by these tear-off
                    ' properties.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoProcesso_RatCalcM, Parameters.TipoProcesso_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [NumProc_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumProc_RatCalcM, Parameters.NumProc_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [ValorProcesso_RatCalcM]() As WhereParameter
                Get
                    ' Each read adds another equality condition on ValorProcesso_RatCalcM to the
                    ' query.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorProcesso_RatCalcM, Parameters.ValorProcesso_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [Porcentual_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Porcentual_RatCalcM, Parameters.Porcentual_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [DataPrevistaPgto_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataPrevistaPgto_RatCalcM, Parameters.DataPrevistaPgto_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [DataPgto_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataPgto_RatCalcM, Parameters.DataPgto_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [ChequeNominal_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ChequeNominal_RatCalcM, Parameters.ChequeNominal_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [CodTv_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodTv_RatCalcM, Parameters.CodTv_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [ValorTribInss_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorTribInss_RatCalcM, Parameters.ValorTribInss_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [ValorTribIrrf_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorTribIrrf_RatCalcM, Parameters.ValorTribIrrf_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [ValorTribFGTS_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorTribFGTS_RatCalcM, Parameters.ValorTribFGTS_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [ValorFGTS_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorFGTS_RatCalcM, Parameters.ValorFGTS_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [ValorDepFPAS_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorDepFPAS_RatCalcM, Parameters.ValorDepFPAS_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [ValorFgtsD_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorFgtsD_RatCalcM, Parameters.ValorFgtsD_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [ValorTribFgtsD_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorTribFgtsD_RatCalcM, Parameters.ValorTribFgtsD_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [ValorTribInssD_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorTribInssD_RatCalcM, Parameters.ValorTribInssD_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [ValorTribIrrfD_RatCalcM]() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.ValorTribIrrfD_RatCalcM, Parameters.ValorTribIrrfD_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property [CodPesFav_RatCalcM]() As WhereParameter
                Get
                    ' Last column. All 23 tear-off properties differ only in the column name and
                    ' parameter factory they pass.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodPesFav_RatCalcM, Parameters.CodPesFav_RatCalcM, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            ''' <summary>
            ''' The only field. The tear-off reaches the entity and query through it alone.
            ''' </summary>
            Private _clause as WhereClause
        End Class

    End Class
#End Region    

#Region "Aggregate Clause"
    ''' <summary>
    ''' Column-by-column aggregate builder. Like WhereClause, it registers entries with the query on
    ''' first property read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Same construction as WhereClause: the entity given here owns the query that receives
        ''' every aggregate.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Stored for AggregateClauseReset and for the tear-off's AddAggregateParameter calls.
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created once per AggregateClause. Each read of a column property on the tear-off
        ''' registers a new aggregate parameter.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' Built on first use and kept for the clause's lifetime.
                If _tearOff Is Nothing Then
                    ' The tear-off is given this clause, and reaches the entity through its
                    ' _entity field.
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Cached per clause: the aggregate is registered with the query only on first read, until
        ''' AggregateClauseReset clears it.
        ''' </summary>
        Public ReadOnly Property [Num_RatCalcM]() As AggregateParameter
            Get
                If _Num_RatCalcM_W Is Nothing Then
                    ' The first read caches the aggregate the tear-off registered. Later reads
                    ' return it without registering again.
                    _Num_RatCalcM_W = TearOff.Num_RatCalcM
                End If
                Return _Num_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [Empresa_RatCalcM]() As AggregateParameter
            Get
                If _Empresa_RatCalcM_W Is Nothing Then
                    ' Example: Aggregate.Empresa_RatCalcM read twice adds one aggregate, while
                    ' Aggregate.TearOff.Empresa_RatCalcM read twice adds two.
                    _Empresa_RatCalcM_W = TearOff.Empresa_RatCalcM
                End If
                Return _Empresa_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [Obra_RatCalcM]() As AggregateParameter
            Get
                If _Obra_RatCalcM_W Is Nothing Then
                    _Obra_RatCalcM_W = TearOff.Obra_RatCalcM
                End If
                Return _Obra_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [NumCapRH_RatCalcM]() As AggregateParameter
            Get
                If _NumCapRH_RatCalcM_W Is Nothing Then
                    _NumCapRH_RatCalcM_W = TearOff.NumCapRH_RatCalcM
                End If
                Return _NumCapRH_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [DataFolha_RatCalcM]() As AggregateParameter
            Get
                If _DataFolha_RatCalcM_W Is Nothing Then
                    _DataFolha_RatCalcM_W = TearOff.DataFolha_RatCalcM
                End If
                Return _DataFolha_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [TipoProcesso_RatCalcM]() As AggregateParameter
            Get
                If _TipoProcesso_RatCalcM_W Is Nothing Then
                    _TipoProcesso_RatCalcM_W = TearOff.TipoProcesso_RatCalcM
                End If
                Return _TipoProcesso_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [NumProc_RatCalcM]() As AggregateParameter
            Get
                If _NumProc_RatCalcM_W Is Nothing Then
                    _NumProc_RatCalcM_W = TearOff.NumProc_RatCalcM
                End If
                Return _NumProc_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorProcesso_RatCalcM]() As AggregateParameter
            Get
                If _ValorProcesso_RatCalcM_W Is Nothing Then
                    ' Caches the aggregate for ValorProcesso_RatCalcM. What kind of aggregate is
                    ' applied is left to the returned AggregateParameter.
                    _ValorProcesso_RatCalcM_W = TearOff.ValorProcesso_RatCalcM
                End If
                Return _ValorProcesso_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [Porcentual_RatCalcM]() As AggregateParameter
            Get
                If _Porcentual_RatCalcM_W Is Nothing Then
                    _Porcentual_RatCalcM_W = TearOff.Porcentual_RatCalcM
                End If
                Return _Porcentual_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [DataPrevistaPgto_RatCalcM]() As AggregateParameter
            Get
                If _DataPrevistaPgto_RatCalcM_W Is Nothing Then
                    _DataPrevistaPgto_RatCalcM_W = TearOff.DataPrevistaPgto_RatCalcM
                End If
                Return _DataPrevistaPgto_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [DataPgto_RatCalcM]() As AggregateParameter
            Get
                If _DataPgto_RatCalcM_W Is Nothing Then
                    _DataPgto_RatCalcM_W = TearOff.DataPgto_RatCalcM
                End If
                Return _DataPgto_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ChequeNominal_RatCalcM]() As AggregateParameter
            Get
                If _ChequeNominal_RatCalcM_W Is Nothing Then
                    _ChequeNominal_RatCalcM_W = TearOff.ChequeNominal_RatCalcM
                End If
                Return _ChequeNominal_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [CodTv_RatCalcM]() As AggregateParameter
            Get
                If _CodTv_RatCalcM_W Is Nothing Then
                    _CodTv_RatCalcM_W = TearOff.CodTv_RatCalcM
                End If
                Return _CodTv_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorTribInss_RatCalcM]() As AggregateParameter
            Get
                If _ValorTribInss_RatCalcM_W Is Nothing Then
                    _ValorTribInss_RatCalcM_W = TearOff.ValorTribInss_RatCalcM
                End If
                Return _ValorTribInss_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorTribIrrf_RatCalcM]() As AggregateParameter
            Get
                If _ValorTribIrrf_RatCalcM_W Is Nothing Then
                    _ValorTribIrrf_RatCalcM_W = TearOff.ValorTribIrrf_RatCalcM
                End If
                Return _ValorTribIrrf_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorTribFGTS_RatCalcM]() As AggregateParameter
            Get
                If _ValorTribFGTS_RatCalcM_W Is Nothing Then
                    _ValorTribFGTS_RatCalcM_W = TearOff.ValorTribFGTS_RatCalcM
                End If
                Return _ValorTribFGTS_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorFGTS_RatCalcM]() As AggregateParameter
            Get
                If _ValorFGTS_RatCalcM_W Is Nothing Then
                    _ValorFGTS_RatCalcM_W = TearOff.ValorFGTS_RatCalcM
                End If
                Return _ValorFGTS_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorDepFPAS_RatCalcM]() As AggregateParameter
            Get
                If _ValorDepFPAS_RatCalcM_W Is Nothing Then
                    _ValorDepFPAS_RatCalcM_W = TearOff.ValorDepFPAS_RatCalcM
                End If
                Return _ValorDepFPAS_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorFgtsD_RatCalcM]() As AggregateParameter
            Get
                If _ValorFgtsD_RatCalcM_W Is Nothing Then
                    _ValorFgtsD_RatCalcM_W = TearOff.ValorFgtsD_RatCalcM
                End If
                Return _ValorFgtsD_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorTribFgtsD_RatCalcM]() As AggregateParameter
            Get
                If _ValorTribFgtsD_RatCalcM_W Is Nothing Then
                    _ValorTribFgtsD_RatCalcM_W = TearOff.ValorTribFgtsD_RatCalcM
                End If
                Return _ValorTribFgtsD_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorTribInssD_RatCalcM]() As AggregateParameter
            Get
                If _ValorTribInssD_RatCalcM_W Is Nothing Then
                    _ValorTribInssD_RatCalcM_W = TearOff.ValorTribInssD_RatCalcM
                End If
                Return _ValorTribInssD_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [ValorTribIrrfD_RatCalcM]() As AggregateParameter
            Get
                If _ValorTribIrrfD_RatCalcM_W Is Nothing Then
                    _ValorTribIrrfD_RatCalcM_W = TearOff.ValorTribIrrfD_RatCalcM
                End If
                Return _ValorTribIrrfD_RatCalcM_W
            End Get
        End Property

        Public ReadOnly Property [CodPesFav_RatCalcM]() As AggregateParameter
            Get
                If _CodPesFav_RatCalcM_W Is Nothing Then
                    ' Last cached aggregate column, following the same pattern as the 22 above it.
                    _CodPesFav_RatCalcM_W = TearOff.CodPesFav_RatCalcM
                End If
                Return _CodPesFav_RatCalcM_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregates and flushes them from the query, so the next property read
        ''' starts a fresh aggregate list.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Only the aggregate caches are cleared in this method. The WhereClause caches and its
            ' conditions are not touched here.
            _Num_RatCalcM_W = Nothing
            _Empresa_RatCalcM_W = Nothing
            _Obra_RatCalcM_W = Nothing
            _NumCapRH_RatCalcM_W = Nothing
            _DataFolha_RatCalcM_W = Nothing
            _TipoProcesso_RatCalcM_W = Nothing
            _NumProc_RatCalcM_W = Nothing
            _ValorProcesso_RatCalcM_W = Nothing
            _Porcentual_RatCalcM_W = Nothing
            _DataPrevistaPgto_RatCalcM_W = Nothing
            _DataPgto_RatCalcM_W = Nothing
            _ChequeNominal_RatCalcM_W = Nothing
            _CodTv_RatCalcM_W = Nothing
            _ValorTribInss_RatCalcM_W = Nothing
            _ValorTribIrrf_RatCalcM_W = Nothing
            _ValorTribFGTS_RatCalcM_W = Nothing
            _ValorFGTS_RatCalcM_W = Nothing
            _ValorDepFPAS_RatCalcM_W = Nothing
            _ValorFgtsD_RatCalcM_W = Nothing
            _ValorTribFgtsD_RatCalcM_W = Nothing
            _ValorTribInssD_RatCalcM_W = Nothing
            _ValorTribIrrfD_RatCalcM_W = Nothing
            _CodPesFav_RatCalcM_W = Nothing
            ' Runs after the caches are cleared, so no slot is left pointing at an aggregate the
            ' query no longer holds.
            _entity.Query.FlushAggregateParameters()

        End Sub

        ''' <summary>
        ''' One slot per column for the cached aggregates, all starting as Nothing.
        ''' </summary>
        Private _Num_RatCalcM_W As AggregateParameter = Nothing
        Private _Empresa_RatCalcM_W As AggregateParameter = Nothing
        Private _Obra_RatCalcM_W As AggregateParameter = Nothing
        Private _NumCapRH_RatCalcM_W As AggregateParameter = Nothing
        Private _DataFolha_RatCalcM_W As AggregateParameter = Nothing
        Private _TipoProcesso_RatCalcM_W As AggregateParameter = Nothing
        Private _NumProc_RatCalcM_W As AggregateParameter = Nothing
        Private _ValorProcesso_RatCalcM_W As AggregateParameter = Nothing
        Private _Porcentual_RatCalcM_W As AggregateParameter = Nothing
        Private _DataPrevistaPgto_RatCalcM_W As AggregateParameter = Nothing
        Private _DataPgto_RatCalcM_W As AggregateParameter = Nothing
        Private _ChequeNominal_RatCalcM_W As AggregateParameter = Nothing
        Private _CodTv_RatCalcM_W As AggregateParameter = Nothing
        Private _ValorTribInss_RatCalcM_W As AggregateParameter = Nothing
        Private _ValorTribIrrf_RatCalcM_W As AggregateParameter = Nothing
        Private _ValorTribFGTS_RatCalcM_W As AggregateParameter = Nothing
        Private _ValorFGTS_RatCalcM_W As AggregateParameter = Nothing
        Private _ValorDepFPAS_RatCalcM_W As AggregateParameter = Nothing
        Private _ValorFgtsD_RatCalcM_W As AggregateParameter = Nothing
        Private _ValorTribFgtsD_RatCalcM_W As AggregateParameter = Nothing
        Private _ValorTribInssD_RatCalcM_W As AggregateParameter = Nothing
        Private _ValorTribIrrfD_RatCalcM_W As AggregateParameter = Nothing
        Private _CodPesFav_RatCalcM_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Set once by the constructor and used for both the reset and the tear-off registrations.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Lazily created by TearOff and never reset.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' The uncached counterpart of AggregateClause. Each read adds another aggregate parameter.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Holds the clause only, and reaches the entity's query through it.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            ''' <summary>
            ''' Each read adds a new aggregate parameter for the column. Reading it twice adds two
            ''' entries to the query.
            ''' </summary>
            Public ReadOnly Property [Num_RatCalcM]() As AggregateParameter
                Get
                    ' Unlike the where tear-off, no QuerySource and no operand are passed.
                    ' AddAggregateParameter receives only the new parameter.
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Num_RatCalcM, Parameters.Num_RatCalcM)
                    ' Registered at once, so merely reading this property changes the next query.
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [Empresa_RatCalcM]() As AggregateParameter
                Get
                    ' A new parameter object from the Parameters factory is paired with the column
                    ' name, as in every property here.
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_RatCalcM, Parameters.Empresa_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [Obra_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Obra_RatCalcM, Parameters.Obra_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [NumCapRH_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_RatCalcM, Parameters.NumCapRH_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [DataFolha_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha_RatCalcM, Parameters.DataFolha_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [TipoProcesso_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoProcesso_RatCalcM, Parameters.TipoProcesso_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [NumProc_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_RatCalcM, Parameters.NumProc_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [ValorProcesso_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorProcesso_RatCalcM, Parameters.ValorProcesso_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [Porcentual_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.Porcentual_RatCalcM, Parameters.Porcentual_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [DataPrevistaPgto_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataPrevistaPgto_RatCalcM, Parameters.DataPrevistaPgto_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [DataPgto_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto_RatCalcM, Parameters.DataPgto_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [ChequeNominal_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ChequeNominal_RatCalcM, Parameters.ChequeNominal_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [CodTv_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodTv_RatCalcM, Parameters.CodTv_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [ValorTribInss_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribInss_RatCalcM, Parameters.ValorTribInss_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [ValorTribIrrf_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribIrrf_RatCalcM, Parameters.ValorTribIrrf_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [ValorTribFGTS_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribFGTS_RatCalcM, Parameters.ValorTribFGTS_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [ValorFGTS_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorFGTS_RatCalcM, Parameters.ValorFGTS_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [ValorDepFPAS_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorDepFPAS_RatCalcM, Parameters.ValorDepFPAS_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [ValorFgtsD_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorFgtsD_RatCalcM, Parameters.ValorFgtsD_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [ValorTribFgtsD_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribFgtsD_RatCalcM, Parameters.ValorTribFgtsD_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [ValorTribInssD_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribInssD_RatCalcM, Parameters.ValorTribInssD_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [ValorTribIrrfD_RatCalcM]() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribIrrfD_RatCalcM, Parameters.ValorTribIrrfD_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property [CodPesFav_RatCalcM]() As AggregateParameter
                Get
                    ' Last column. All 23 properties build, register and return in the same way.
                    Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodPesFav_RatCalcM, Parameters.CodPesFav_RatCalcM)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property
        
            ''' <summary>
            ''' The only state. The entity is reached through _clause._entity.
            ''' </summary>
            Private _clause as AggregateClause
        End Class

    End Class
#End Region

#Region "Join Clause"

    ''' <summary>
    ''' Wraps one JoinParameter and exposes its conditions per column. Per-column properties cache
    ''' the condition in this wrapper, while the JoinParameter keeps the lasting copy.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause
        ''' <summary>
        ''' Takes an existing JoinParameter rather than building one, so several wrappers can front
        ''' the same join.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' All conditions and result columns go through this object. The wrapper's own fields
            ' only cache.
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' The tear-off shares this clause's JoinParameter, so conditions it adds are seen by the
        ''' clause and by AddJoinCondition.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Built once per wrapper, and reused by every per-column property.
                If _tearOff Is Nothing Then
                    ' The tear-off is given the JoinParameter itself, not this clause, so it
                    ' cannot see or fill this clause's per-column caches.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                ' The same tear-off for the wrapper's lifetime.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns go to the joined table's column list, not to this entity's columns.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Forwards the name unchanged. No check is made here that the column exists in the
            ' joined table.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Counterpart of AddResultColumn, and equally a plain forward.
        ''' </summary>
        Public Sub ClearResultColumn()
            ' Clears the joined table's result columns only. Join conditions are left in place.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clearing the dictionary also empties the source that the tear-off reads, and the
        ''' wrapper's cached per-column conditions are set back to Nothing by this call too.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clearing the dictionary first means a tear-off read right after this call creates a
            ' new condition instead of finding the old one.
            _joinparameter.JoinConditions.Clear()
            _Num_RatCalcM_J = Nothing
            _Empresa_RatCalcM_J = Nothing
            _Obra_RatCalcM_J = Nothing
            _NumCapRH_RatCalcM_J = Nothing
            _DataFolha_RatCalcM_J = Nothing
            _TipoProcesso_RatCalcM_J = Nothing
            _NumProc_RatCalcM_J = Nothing
            _ValorProcesso_RatCalcM_J = Nothing
            _Porcentual_RatCalcM_J = Nothing
            _DataPrevistaPgto_RatCalcM_J = Nothing
            _DataPgto_RatCalcM_J = Nothing
            _ChequeNominal_RatCalcM_J = Nothing
            _CodTv_RatCalcM_J = Nothing
            _ValorTribInss_RatCalcM_J = Nothing
            _ValorTribIrrf_RatCalcM_J = Nothing
            _ValorTribFGTS_RatCalcM_J = Nothing
            _ValorFGTS_RatCalcM_J = Nothing
            _ValorDepFPAS_RatCalcM_J = Nothing
            _ValorFgtsD_RatCalcM_J = Nothing
            _ValorTribFgtsD_RatCalcM_J = Nothing
            _ValorTribInssD_RatCalcM_J = Nothing
            _ValorTribIrrfD_RatCalcM_J = Nothing
            _CodPesFav_RatCalcM_J = Nothing
        End Sub

        ''' <summary>
        ''' Adds or reuses a join condition for this joined table. When FromJoinClause is given, the
        ''' column is qualified with that clause's alias, for example "[A].[Obra_RatCalcM]".
        ''' Otherwise the bare column name is used.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal _
                Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            
            ' Holds the dictionary key and the condition's column text, which are the same string.
            Dim ColumnName As String
            ' Nothing means the condition refers to a column by bare name, with no alias
            ' qualifier.
            If FromJoinClause Is Nothing Then
                ' The column name is derived from the parameter name by removing "@". For example,
                ' "@Empresa_RatCalcM" becomes "Empresa_RatCalcM".
                ColumnName = ColumnParameter.Name.Replace("@", "")
            Else
                ' For example, an alias B with @CodTv_RatCalcM gives [B].[CodTv_RatCalcM]. A
                ' different alias for the same column gives a different key.
                ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' Conditions are keyed by the final column string, so asking twice for the same column
            ' and alias returns the first condition instead of adding a duplicate.
            If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
                ' When the key already exists, the Operand argument is not applied. The stored
                ' condition keeps the operand it was created with.
                Return _joinparameter.JoinConditions(ColumnName)
            Else

                ' The new condition is created with the given operand and no table name.
                Dim _joinCondition As JoinCondition = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)

                ' Added through the JoinParameter, so the dictionary gains the new key and later
                ' calls for the same column find it.
                _joinparameter.AddJoinCondition(_joinCondition)

                ' Returned so the caller can go on configuring the condition it just added.
                Return _joinCondition
            End If
        End Function

        ''' <summary>
        ''' The first read caches the condition from the tear-off. Because the tear-off deduplicates
        ''' by column name, later reads through either route return the same condition.
        ''' </summary>
        Public ReadOnly Property [Num_RatCalcM]() As JoinCondition
            Get
                If _Num_RatCalcM_J Is Nothing Then
                    ' ClearJoinConditions resets this cache together with the dictionary, so a
                    ' cached condition cannot outlive its removal from the JoinParameter.
                    _Num_RatCalcM_J = TearOff.Num_RatCalcM
                End If
                ' The cached condition, which is also the one stored in the JoinParameter under
                ' the bare column name.
                Return _Num_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [Empresa_RatCalcM]() As JoinCondition
            Get
                If _Empresa_RatCalcM_J Is Nothing Then
                    ' When AddJoinCondition already added Empresa_RatCalcM without a
                    ' FromJoinClause, this returns that same condition, because the key is
                    ' identical.
                    _Empresa_RatCalcM_J = TearOff.Empresa_RatCalcM
                End If
                Return _Empresa_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [Obra_RatCalcM]() As JoinCondition
            Get
                If _Obra_RatCalcM_J Is Nothing Then
                    ' The cache lives only as long as this wrapper, and JoinsProxy.Item builds a
                    ' new wrapper on each lookup.
                    _Obra_RatCalcM_J = TearOff.Obra_RatCalcM
                End If
                Return _Obra_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [NumCapRH_RatCalcM]() As JoinCondition
            Get
                If _NumCapRH_RatCalcM_J Is Nothing Then
                    _NumCapRH_RatCalcM_J = TearOff.NumCapRH_RatCalcM
                End If
                Return _NumCapRH_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [DataFolha_RatCalcM]() As JoinCondition
            Get
                If _DataFolha_RatCalcM_J Is Nothing Then
                    ' Same caching as the other columns. Each column has its own slot.
                    _DataFolha_RatCalcM_J = TearOff.DataFolha_RatCalcM
                End If
                Return _DataFolha_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [TipoProcesso_RatCalcM]() As JoinCondition
            Get
                If _TipoProcesso_RatCalcM_J Is Nothing Then
                    _TipoProcesso_RatCalcM_J = TearOff.TipoProcesso_RatCalcM
                End If
                Return _TipoProcesso_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [NumProc_RatCalcM]() As JoinCondition
            Get
                If _NumProc_RatCalcM_J Is Nothing Then
                    _NumProc_RatCalcM_J = TearOff.NumProc_RatCalcM
                End If
                Return _NumProc_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [ValorProcesso_RatCalcM]() As JoinCondition
            Get
                If _ValorProcesso_RatCalcM_J Is Nothing Then
                    _ValorProcesso_RatCalcM_J = TearOff.ValorProcesso_RatCalcM
                End If
                Return _ValorProcesso_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [Porcentual_RatCalcM]() As JoinCondition
            Get
                If _Porcentual_RatCalcM_J Is Nothing Then
                    _Porcentual_RatCalcM_J = TearOff.Porcentual_RatCalcM
                End If
                Return _Porcentual_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [DataPrevistaPgto_RatCalcM]() As JoinCondition
            Get
                If _DataPrevistaPgto_RatCalcM_J Is Nothing Then
                    _DataPrevistaPgto_RatCalcM_J = TearOff.DataPrevistaPgto_RatCalcM
                End If
                Return _DataPrevistaPgto_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [DataPgto_RatCalcM]() As JoinCondition
            Get
                If _DataPgto_RatCalcM_J Is Nothing Then
                    _DataPgto_RatCalcM_J = TearOff.DataPgto_RatCalcM
                End If
                Return _DataPgto_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [ChequeNominal_RatCalcM]() As JoinCondition
            Get
                If _ChequeNominal_RatCalcM_J Is Nothing Then
                    _ChequeNominal_RatCalcM_J = TearOff.ChequeNominal_RatCalcM
                End If
                Return _ChequeNominal_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [CodTv_RatCalcM]() As JoinCondition
            Get
                If _CodTv_RatCalcM_J Is Nothing Then
                    _CodTv_RatCalcM_J = TearOff.CodTv_RatCalcM
                End If
                Return _CodTv_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [ValorTribInss_RatCalcM]() As JoinCondition
            Get
                If _ValorTribInss_RatCalcM_J Is Nothing Then
                    _ValorTribInss_RatCalcM_J = TearOff.ValorTribInss_RatCalcM
                End If
                Return _ValorTribInss_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [ValorTribIrrf_RatCalcM]() As JoinCondition
            Get
                If _ValorTribIrrf_RatCalcM_J Is Nothing Then
                    _ValorTribIrrf_RatCalcM_J = TearOff.ValorTribIrrf_RatCalcM
                End If
                Return _ValorTribIrrf_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [ValorTribFGTS_RatCalcM]() As JoinCondition
            Get
                If _ValorTribFGTS_RatCalcM_J Is Nothing Then
                    _ValorTribFGTS_RatCalcM_J = TearOff.ValorTribFGTS_RatCalcM
                End If
                Return _ValorTribFGTS_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [ValorFGTS_RatCalcM]() As JoinCondition
            Get
                If _ValorFGTS_RatCalcM_J Is Nothing Then
                    _ValorFGTS_RatCalcM_J = TearOff.ValorFGTS_RatCalcM
                End If
                Return _ValorFGTS_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [ValorDepFPAS_RatCalcM]() As JoinCondition
            Get
                If _ValorDepFPAS_RatCalcM_J Is Nothing Then
                    _ValorDepFPAS_RatCalcM_J = TearOff.ValorDepFPAS_RatCalcM
                End If
                Return _ValorDepFPAS_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [ValorFgtsD_RatCalcM]() As JoinCondition
            Get
                If _ValorFgtsD_RatCalcM_J Is Nothing Then
                    _ValorFgtsD_RatCalcM_J = TearOff.ValorFgtsD_RatCalcM
                End If
                Return _ValorFgtsD_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [ValorTribFgtsD_RatCalcM]() As JoinCondition
            Get
                If _ValorTribFgtsD_RatCalcM_J Is Nothing Then
                    _ValorTribFgtsD_RatCalcM_J = TearOff.ValorTribFgtsD_RatCalcM
                End If
                Return _ValorTribFgtsD_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [ValorTribInssD_RatCalcM]() As JoinCondition
            Get
                If _ValorTribInssD_RatCalcM_J Is Nothing Then
                    _ValorTribInssD_RatCalcM_J = TearOff.ValorTribInssD_RatCalcM
                End If
                Return _ValorTribInssD_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [ValorTribIrrfD_RatCalcM]() As JoinCondition
            Get
                If _ValorTribIrrfD_RatCalcM_J Is Nothing Then
                    _ValorTribIrrfD_RatCalcM_J = TearOff.ValorTribIrrfD_RatCalcM
                End If
                Return _ValorTribIrrfD_RatCalcM_J
            End Get
        End Property

        Public ReadOnly Property [CodPesFav_RatCalcM]() As JoinCondition
            Get
                If _CodPesFav_RatCalcM_J Is Nothing Then
                    ' Last cached join column, paired with the CodPesFav_RatCalcM slot below.
                    _CodPesFav_RatCalcM_J = TearOff.CodPesFav_RatCalcM
                End If
                Return _CodPesFav_RatCalcM_J
            End Get
        End Property

        ''' <summary>
        ''' Cache slots for the per-column properties. ClearJoinConditions resets all 23.
        ''' </summary>
        Private _Num_RatCalcM_J As JoinCondition = Nothing
        Private _Empresa_RatCalcM_J As JoinCondition = Nothing
        Private _Obra_RatCalcM_J As JoinCondition = Nothing
        Private _NumCapRH_RatCalcM_J As JoinCondition = Nothing
        Private _DataFolha_RatCalcM_J As JoinCondition = Nothing
        Private _TipoProcesso_RatCalcM_J As JoinCondition = Nothing
        Private _NumProc_RatCalcM_J As JoinCondition = Nothing
        Private _ValorProcesso_RatCalcM_J As JoinCondition = Nothing
        Private _Porcentual_RatCalcM_J As JoinCondition = Nothing
        Private _DataPrevistaPgto_RatCalcM_J As JoinCondition = Nothing
        Private _DataPgto_RatCalcM_J As JoinCondition = Nothing
        Private _ChequeNominal_RatCalcM_J As JoinCondition = Nothing
        Private _CodTv_RatCalcM_J As JoinCondition = Nothing
        Private _ValorTribInss_RatCalcM_J As JoinCondition = Nothing
        Private _ValorTribIrrf_RatCalcM_J As JoinCondition = Nothing
        Private _ValorTribFGTS_RatCalcM_J As JoinCondition = Nothing
        Private _ValorFGTS_RatCalcM_J As JoinCondition = Nothing
        Private _ValorDepFPAS_RatCalcM_J As JoinCondition = Nothing
        Private _ValorFgtsD_RatCalcM_J As JoinCondition = Nothing
        Private _ValorTribFgtsD_RatCalcM_J As JoinCondition = Nothing
        Private _ValorTribInssD_RatCalcM_J As JoinCondition = Nothing
        Private _ValorTribIrrfD_RatCalcM_J As JoinCondition = Nothing
        ''' <summary>
        ''' Last of the 23 join cache slots.
        ''' </summary>
        Private _CodPesFav_RatCalcM_J As JoinCondition = Nothing

        ''' <summary>
        ''' Also passed to the tear-off, so both read and write one set of conditions.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Lazily created and not cleared by ClearJoinConditions, since the tear-off holds no
        ''' per-column state.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' The uncached join counterpart. It looks up or adds conditions directly in the
        ''' JoinParameter dictionary, keyed by the bare column name.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Holds the JoinParameter directly, unlike the where and aggregate tear-offs, which
            ''' hold their clause.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' Every lookup and addition in this tear-off goes through this reference.
                Me._clause = clause
            End Sub

            Public ReadOnly Property [Num_RatCalcM]() As JoinCondition
                Get
            
                    ' Conditions are keyed by the bare column name. A condition added through
                    ' AddJoinCondition without a FromJoinClause uses the same key, so the two
                    ' routes share one entry.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Num_RatCalcM) Then
                        ' Returns the stored condition, whatever operand or table name it was
                        ' created with.
                        Return _clause.JoinConditions.Item(ColumnNames.Num_RatCalcM)
                    Else
                        ' Unlike AddJoinCondition, conditions created here carry
                        ' "RateioCalcMensal" as their table name.
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.Num_RatCalcM, Parameters.Num_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        ' The ContainsKey test above guards this add, so a second read for the
                        ' same column returns the stored condition instead of adding another.
                        _clause.AddJoinCondition(_joinCondition)
                        ' The new condition is returned, and it is also the one a later read finds
                        ' in the dictionary.
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [Empresa_RatCalcM]() As JoinCondition
                Get
            
                    ' Same lookup-or-add as Num_RatCalcM, keyed by the bare Empresa_RatCalcM name.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Empresa_RatCalcM)
                    Else
                        ' Built with the Equal operand, the SmallInt parameter and the literal
                        ' table name.
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.Empresa_RatCalcM, Parameters.Empresa_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [Obra_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Obra_RatCalcM)
                    Else
                        ' A condition on the five-character text column, keyed by its bare name.
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.Obra_RatCalcM, Parameters.Obra_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [NumCapRH_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.NumCapRH_RatCalcM)
                    Else
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.NumCapRH_RatCalcM, Parameters.NumCapRH_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [DataFolha_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataFolha_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.DataFolha_RatCalcM)
                    Else
                        ' DataFolha's condition uses the DateTime parameter factory, like the
                        ' where tear-off.
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.DataFolha_RatCalcM, Parameters.DataFolha_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [TipoProcesso_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.TipoProcesso_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.TipoProcesso_RatCalcM)
                    Else
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.TipoProcesso_RatCalcM, Parameters.TipoProcesso_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [NumProc_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.NumProc_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.NumProc_RatCalcM)
                    Else
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.NumProc_RatCalcM, Parameters.NumProc_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [ValorProcesso_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorProcesso_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.ValorProcesso_RatCalcM)
                    Else
                        ' Uses the 18,6 Double parameter for ValorProcesso_RatCalcM.
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.ValorProcesso_RatCalcM, Parameters.ValorProcesso_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [Porcentual_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.Porcentual_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.Porcentual_RatCalcM)
                    Else
                        ' The only join condition built on the 8,5 Double parameter.
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.Porcentual_RatCalcM, Parameters.Porcentual_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [DataPrevistaPgto_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataPrevistaPgto_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.DataPrevistaPgto_RatCalcM)
                    Else
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.DataPrevistaPgto_RatCalcM, Parameters.DataPrevistaPgto_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [DataPgto_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.DataPgto_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.DataPgto_RatCalcM)
                    Else
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.DataPgto_RatCalcM, Parameters.DataPgto_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [ChequeNominal_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ChequeNominal_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.ChequeNominal_RatCalcM)
                    Else
                        ' Uses the 150-character VarChar parameter.
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.ChequeNominal_RatCalcM, Parameters.ChequeNominal_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [CodTv_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodTv_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.CodTv_RatCalcM)
                    Else
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.CodTv_RatCalcM, Parameters.CodTv_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [ValorTribInss_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorTribInss_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.ValorTribInss_RatCalcM)
                    Else
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.ValorTribInss_RatCalcM, Parameters.ValorTribInss_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [ValorTribIrrf_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorTribIrrf_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.ValorTribIrrf_RatCalcM)
                    Else
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.ValorTribIrrf_RatCalcM, Parameters.ValorTribIrrf_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [ValorTribFGTS_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorTribFGTS_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.ValorTribFGTS_RatCalcM)
                    Else
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.ValorTribFGTS_RatCalcM, Parameters.ValorTribFGTS_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [ValorFGTS_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorFGTS_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.ValorFGTS_RatCalcM)
                    Else
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.ValorFGTS_RatCalcM, Parameters.ValorFGTS_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [ValorDepFPAS_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorDepFPAS_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.ValorDepFPAS_RatCalcM)
                    Else
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.ValorDepFPAS_RatCalcM, Parameters.ValorDepFPAS_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [ValorFgtsD_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorFgtsD_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.ValorFgtsD_RatCalcM)
                    Else
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.ValorFgtsD_RatCalcM, Parameters.ValorFgtsD_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [ValorTribFgtsD_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorTribFgtsD_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.ValorTribFgtsD_RatCalcM)
                    Else
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.ValorTribFgtsD_RatCalcM, Parameters.ValorTribFgtsD_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [ValorTribInssD_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorTribInssD_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.ValorTribInssD_RatCalcM)
                    Else
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.ValorTribInssD_RatCalcM, Parameters.ValorTribInssD_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [ValorTribIrrfD_RatCalcM]() As JoinCondition
                Get
            
                    If _clause.JoinConditions.ContainsKey(ColumnNames.ValorTribIrrfD_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.ValorTribIrrfD_RatCalcM)
                    Else
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.ValorTribIrrfD_RatCalcM, Parameters.ValorTribIrrfD_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property

            Public ReadOnly Property [CodPesFav_RatCalcM]() As JoinCondition
                Get
            
                    ' Same keyed lookup as every column above. The dictionary keys are the
                    ' ColumnNames constants.
                    If _clause.JoinConditions.ContainsKey(ColumnNames.CodPesFav_RatCalcM) Then
                        Return _clause.JoinConditions.Item(ColumnNames.CodPesFav_RatCalcM)
                    Else
                        ' Last column. Every one of the 23 properties passes the same literal
                        ' table name and the Equal operand.
                        Dim _joinCondition As JoinCondition = new JoinCondition(ColumnNames.CodPesFav_RatCalcM, Parameters.CodPesFav_RatCalcM, "", WhereParameter.Operand.Equal,false,Nothing,"RateioCalcMensal")
                        _clause.AddJoinCondition(_joinCondition)
                        Return _joinCondition
                    End If
                End Get
            End Property
            
            ''' <summary>
            ''' The only field, set by the constructor.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Alias-indexed list of joins that the query is given through SetJoins. Lookups return
    ''' wrappers rather than stored JoinClause objects.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Looks up a join by alias and wraps it in a new JoinClause on each call. Per-column
        ''' caching in the wrapper is therefore not kept between lookups, but the conditions
        ''' themselves live in the shared JoinParameter and are still deduplicated there.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Contains is checked first, so an unknown alias reaches the Else branch instead
                ' of the base indexer.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper per call, so two lookups of alias A give two JoinClause
                    ' objects, each wrapping what MyBase.Item returns for A.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias returns Nothing, so callers must check the result before
                    ' using it.
                    Return Nothing
                End If
            End Get
        End Property
    End Class
#End Region    

End Class
