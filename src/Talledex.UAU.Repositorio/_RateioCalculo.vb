' Maps the RateioCalculo table to a typed entity built on SqlClientEntity. Typed and string
' properties read and write the current row through GetField. LoadAll and LoadByPrimaryKey fill
' rows, and the insert, update and delete commands are built from one shared Parameters list.
' Nested WhereClause, AggregateClause and JoinClause classes register conditions with the entity's
' Query and cache one per column until a reset. AddNew, Insert and Alter take a RateioCalculoInfo
' and check its required dates in ValidaDadosNotNull before anything changes; Delete removes the
' database row before the loaded copy, and GetInfoData copies the current row back out. The order
' in CreateParameters, the ColumnNames constants and the "@" parameter names must agree, because
' the INSERT column list is derived from them.
#Region "Imports statements"
Imports System
Imports System.Text
Imports System.Data
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
#End Region ' Imports statements
''' <summary>
'''  Liga a tabela  RATEIOCALCULO com o objeto da camada da aplicação .
''' </summary>
Public MustInherit Class _RateioCalculo
    Inherits SqlClientEntity

    ''' <summary>
    ''' One Field slot per column. Every typed property passes its slot, together with the
    ''' column name, to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Created on the first use of Where and then kept. Filters built through it accumulate on
    ''' the same query until WhereClauseReset.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Same lifetime as the where clause, with AggregateClauseReset as its reset.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Created and handed to Query on the first use of Joins only.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Filled lazily by ColumnNamesCOM.
    ''' </summary>
    Private _columnNamesCOM As RateioCalculoColumnNames

    ''' <summary>
    ''' Only QuerySource is set here. The field slots, the where and aggregate caches, the join
    ''' proxy and the COM column-name object all start as Nothing and are created on first use.
    ''' </summary>
    Public Sub New()
        ' QuerySource names the table for every generated statement and for Where
        ' registration, so it must stay equal to the table name.
        Me.QuerySource = "RateioCalculo"
    End Sub

    ''' <summary>
    ''' Adds an empty row through the base class. The overload taking RateioCalculoInfo also
    ''' fills the row and may reuse an existing one.
    ''' </summary>
    Public Overrides Sub AddNew()
        ' The base method is called directly, so no required-date check runs on this path. The
        ' overload that takes a RateioCalculoInfo is the one that calls ValidaDados before it adds
        ' or reuses a row.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Every row of the table is loaded into this entity at once, with no filter and no
    ''' parameters.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Nothing is passed as the parameter list because the statement has no placeholders or
        ' filter. Any conditions registered through Where are not part of this text.
        Dim parametros As ListDictionary = Nothing
        ' The table name goes in without brackets here, unlike the key load, insert and
        ' delete, which wrap it in [ ].
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the rows matching one key value. The Boolean returned is whatever LoadFromSql
    ''' reports.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Num_RatCalc As Integer) As Boolean
        ' A new list is built on each call, so a key from an earlier load never carries over into
        ' this statement.
        Dim parametros As ListDictionary = New ListDictionary()
        ' Kept empty until GetWherePrimaryKey fills it further down; the order of the steps below
        ' depends on that.
        Dim sqlWhere As String = ""
        ' The key is stored under the Parameters.Num_RatCalc object, an Int parameter named
        ' "@Num_RatCalc", with the caller's value. For Num_RatCalc 42 the list holds exactly that
        ' one entry, and the same list is used for the declaration text and for LoadFromSql.
        parametros.Add(Parameters.Num_RatCalc, Num_RatCalc)
        ' The text from CriaDeclaracaoParametros is placed ahead of the SELECT. It is built
        ' from the same parameter list that goes to LoadFromSql.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' sqlWhere is still empty here, so the text ends at "WHERE ". The key filter is
        ' appended on the LoadFromSql line, once it has been built.
        sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWhere
        ' This must be assigned before the final concatenation below. Moving that
        ' concatenation above this line would leave a bare WHERE.
        sqlWhere = MyBase.GetWherePrimaryKey()
        ' The final text is the declaration text, then the SELECT up to "WHERE ", then the key
        ' filter. GetWherePrimaryKey is a base method; in this class GetPrimaryKeyFields names
        ' Num_RatCalc as the only key column, matching the single parameter added above.
        Return MyBase.LoadFromSql(sql & sqlWhere, parametros, CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Created on the first call and reused afterwards. It gives COM callers the column names
    ''' as properties, since ColumnNames is hidden from COM and holds only constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As RateioCalculoColumnNames
        ' The check means every caller of this entity shares one instance. Because that object
        ' only returns constants, sharing it carries no state between callers.
        If _columnNamesCOM Is Nothing Then
            _columnNamesCOM = New RateioCalculoColumnNames()
        End If
        ' The same instance is returned on every later call for as long as this entity lives.
        Return _columnNamesCOM
    End Function

#Region "Properties"
    ''' <summary>
    ''' Num_RatCalc (System.Int32): Mapeamento para a coluna Num_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property Num_RatCalc As Integer
        Get
            ' Every typed property reads and writes through GetField, using its own Field slot
            ' and the matching ColumnNames constant. The two must name the same column.
            Return Me.GetInteger(Me.GetField(Me.fields.Num_RatCalc, ColumnNames.Num_RatCalc))
        End Get
        Set(value As Integer)
            ' Setting the key on a loaded row changes only that row's value. AddNew with an info
            ' object writes this setter even on a row it found by the same key.
            Me.SetInteger(Me.GetField(Me.fields.Num_RatCalc, ColumnNames.Num_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' Empresa_RatCalc (System.Int16): Mapeamento para a coluna Empresa_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property Empresa_RatCalc As Short
        Get
            ' Empresa_RatCalc is a Short, matching the SmallInt parameter in Parameters.
            Return Me.GetShort(Me.GetField(Me.fields.Empresa_RatCalc, ColumnNames.Empresa_RatCalc))
        End Get
        Set(value As Short)
            ' The setter takes a Short. Converting a larger Integer such as 40000 to Short in VB
            ' throws OverflowException before this setter is ever reached.
            Me.SetShort(Me.GetField(Me.fields.Empresa_RatCalc, ColumnNames.Empresa_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' Obra_RatCalc (System.String): Mapeamento para a coluna Obra_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property Obra_RatCalc As String
        Get
            ' The parameter for Obra_RatCalc is declared VarChar with size 5.
            Return Me.GetString(Me.GetField(Me.fields.Obra_RatCalc, ColumnNames.Obra_RatCalc))
        End Get
        Set(value As String)
            ' The text is stored as given. The size 5 appears only on the parameter in Parameters,
            ' which the INSERT and UPDATE use.
            Me.SetString(Me.GetField(Me.fields.Obra_RatCalc, ColumnNames.Obra_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' NumCapRH_RatCalc (System.Int32): Mapeamento para a coluna NumCapRH_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property NumCapRH_RatCalc As Integer
        Get
            ' AddNew and GetInfoData copy NumCapRH_RatCalc with no null test, so GetInfoData reads
            ' this getter even when the column holds null. What GetInteger returns in that case is
            ' decided by the base class.
            Return Me.GetInteger(Me.GetField(Me.fields.NumCapRH_RatCalc, ColumnNames.NumCapRH_RatCalc))
        End Get
        Set(value As Integer)
            ' AddNew with an info object always writes NumCapRH_RatCalc through this setter; it
            ' has no SetColumnNull branch.
            Me.SetInteger(Me.GetField(Me.fields.NumCapRH_RatCalc, ColumnNames.NumCapRH_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' DataFolha_RatCalc (System.DateTime): Mapeamento para a coluna DataFolha_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property DataFolha_RatCalc As DateTime
        Get
            ' AddNew, Insert and Alter reject DataFolha_RatCalc while it still holds the unset
            ' midnight value that ValidaDadosNotNull checks for.
            Return Me.GetDateTime(Me.GetField(Me.fields.DataFolha_RatCalc, ColumnNames.DataFolha_RatCalc))
        End Get
        Set(value As DateTime)
            ' A direct set skips the required-date check. Only AddNew with an info object, Insert
            ' and Alter run ValidaDadosNotNull, and they check the info object, not this row.
            Me.SetDateTime(Me.GetField(Me.fields.DataFolha_RatCalc, ColumnNames.DataFolha_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' TipoProcesso_RatCalc (System.Boolean): Mapeamento para a coluna TipoProcesso_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property TipoProcesso_RatCalc As Boolean
        Get
            ' TipoProcesso_RatCalc maps to a Bit parameter.
            Return Me.GetBoolean(Me.GetField(Me.fields.TipoProcesso_RatCalc, ColumnNames.TipoProcesso_RatCalc))
        End Get
        Set(value As Boolean)
            ' Writes the flag directly. The s_TipoProcesso_RatCalc setter reaches this line only
            ' after SetBooleanAsString has parsed its text.
            Me.SetBoolean(Me.GetField(Me.fields.TipoProcesso_RatCalc, ColumnNames.TipoProcesso_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' NumProc_RatCalc (System.Int32): Mapeamento para a coluna NumProc_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property NumProc_RatCalc As Integer
        Get
            ' NumProc_RatCalc is the nullable Int32 column, unlike NumCapRH_RatCalc. GetInfoData
            ' reads this getter only after IsColumnNull reports that the row holds a value.
            Return Me.GetInteger(Me.GetField(Me.fields.NumProc_RatCalc, ColumnNames.NumProc_RatCalc))
        End Get
        Set(value As Integer)
            ' AddNew with an info object reaches this setter only when the info object has a value
            ' for NumProc_RatCalc; otherwise it calls SetColumnNull on the column instead.
            Me.SetInteger(Me.GetField(Me.fields.NumProc_RatCalc, ColumnNames.NumProc_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' ValorProcesso_RatCalc (System.Double): Mapeamento para a coluna ValorProcesso_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property ValorProcesso_RatCalc As Double
        Get
            ' Amount columns are Double here and reach the database through the adDouble
            ' parameters in Parameters.
            Return Me.GetDouble(Me.GetField(Me.fields.ValorProcesso_RatCalc, ColumnNames.ValorProcesso_RatCalc))
        End Get
        Set(value As Double)
            ' The value is a plain Double here. The 18 and 6 are given only when the parameter is
            ' created in Parameters.
            Me.SetDouble(Me.GetField(Me.fields.ValorProcesso_RatCalc, ColumnNames.ValorProcesso_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' Porcentual_RatCalc (System.Double): Mapeamento para a coluna Porcentual_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property Porcentual_RatCalc As Double
        Get
            ' The getter is the same as for the other amounts; only its parameter, with 8 and 5,
            ' differs.
            Return Me.GetDouble(Me.GetField(Me.fields.Porcentual_RatCalc, ColumnNames.Porcentual_RatCalc))
        End Get
        Set(value As Double)
            ' AddNew with an info object writes Porcentual_RatCalc with no null test, so the info
            ' object's value always lands here.
            Me.SetDouble(Me.GetField(Me.fields.Porcentual_RatCalc, ColumnNames.Porcentual_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' DataPrevistaPgto_RatCalc (System.DateTime): Mapeamento para a coluna DataPrevistaPgto_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property DataPrevistaPgto_RatCalc As DateTime
        Get
            ' DataPrevistaPgto_RatCalc follows the same required-date rule as
            ' DataFolha_RatCalc.
            Return Me.GetDateTime(Me.GetField(Me.fields.DataPrevistaPgto_RatCalc, ColumnNames.DataPrevistaPgto_RatCalc))
        End Get
        Set(value As DateTime)
            ' A direct set skips the required-date check that AddNew with an info object, Insert
            ' and Alter run on their info object.
            Me.SetDateTime(Me.GetField(Me.fields.DataPrevistaPgto_RatCalc, ColumnNames.DataPrevistaPgto_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' DataPgto_RatCalc (System.DateTime): Mapeamento para a coluna DataPgto_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property DataPgto_RatCalc As DateTime
        Get
            ' DataPgto_RatCalc has no date check and may be null.
            Return Me.GetDateTime(Me.GetField(Me.fields.DataPgto_RatCalc, ColumnNames.DataPgto_RatCalc))
        End Get
        Set(value As DateTime)
            ' Any DateTime is accepted, the midnight value included. ValidaDadosNotNull checks
            ' only DataFolha_RatCalc and DataPrevistaPgto_RatCalc for it.
            Me.SetDateTime(Me.GetField(Me.fields.DataPgto_RatCalc, ColumnNames.DataPgto_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' ChequeNominal_RatCalc (System.String): Mapeamento para a coluna ChequeNominal_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property ChequeNominal_RatCalc As String
        Get
            ' The parameter for ChequeNominal_RatCalc is declared VarChar with size 150.
            Return Me.GetString(Me.GetField(Me.fields.ChequeNominal_RatCalc, ColumnNames.ChequeNominal_RatCalc))
        End Get
        Set(value As String)
            ' The text goes in unchanged; its parameter size of 150 is set in Parameters.
            Me.SetString(Me.GetField(Me.fields.ChequeNominal_RatCalc, ColumnNames.ChequeNominal_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' CodTv_RatCalc (System.String): Mapeamento para a coluna CodTv_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property CodTv_RatCalc As String
        Get
            ' The parameter for CodTv_RatCalc is declared VarChar with size 5.
            Return Me.GetString(Me.GetField(Me.fields.CodTv_RatCalc, ColumnNames.CodTv_RatCalc))
        End Get
        Set(value As String)
            ' CodTv_RatCalc has the same VarChar size of 5 as Obra_RatCalc.
            Me.SetString(Me.GetField(Me.fields.CodTv_RatCalc, ColumnNames.CodTv_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' ValorTribInss_RatCalc (System.Double): Mapeamento para a coluna ValorTribInss_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property ValorTribInss_RatCalc As Double
        Get
            ' ValorTribInss_RatCalc and the other tax amounts below are all nullable in AddNew
            ' with an info object and in GetInfoData. Each has its own Field slot and column name.
            Return Me.GetDouble(Me.GetField(Me.fields.ValorTribInss_RatCalc, ColumnNames.ValorTribInss_RatCalc))
        End Get
        Set(value As Double)
            ' AddNew with an info object reaches this setter only when its ValorTribInss_RatCalc
            ' holds a value.
            Me.SetDouble(Me.GetField(Me.fields.ValorTribInss_RatCalc, ColumnNames.ValorTribInss_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' ValorTribIrrf_RatCalc (System.Double): Mapeamento para a coluna ValorTribIrrf_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property ValorTribIrrf_RatCalc As Double
        Get
            ' Same Double read as the amounts above, on the ValorTribIrrf_RatCalc column.
            Return Me.GetDouble(Me.GetField(Me.fields.ValorTribIrrf_RatCalc, ColumnNames.ValorTribIrrf_RatCalc))
        End Get
        Set(value As Double)
            ' Reached from AddNew with an info object only when the info object's
            ' ValorTribIrrf_RatCalc is not null.
            Me.SetDouble(Me.GetField(Me.fields.ValorTribIrrf_RatCalc, ColumnNames.ValorTribIrrf_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' ValorTribFGTS_RatCalc (System.Double): Mapeamento para a coluna ValorTribFGTS_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property ValorTribFGTS_RatCalc As Double
        Get
            ' ValorTribFGTS_RatCalc and ValorFGTS_RatCalc are separate columns with separate
            ' slots; mixing up the two ColumnNames constants would make one property read the
            ' other's value.
            Return Me.GetDouble(Me.GetField(Me.fields.ValorTribFGTS_RatCalc, ColumnNames.ValorTribFGTS_RatCalc))
        End Get
        Set(value As Double)
            ' Nullable through AddNew with an info object, like the other tax amounts.
            Me.SetDouble(Me.GetField(Me.fields.ValorTribFGTS_RatCalc, ColumnNames.ValorTribFGTS_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' ValorFGTS_RatCalc (System.Double): Mapeamento para a coluna ValorFGTS_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property ValorFGTS_RatCalc As Double
        Get
            ' ValorFGTS_RatCalc reads its own slot; see the note on ValorTribFGTS_RatCalc above.
            Return Me.GetDouble(Me.GetField(Me.fields.ValorFGTS_RatCalc, ColumnNames.ValorFGTS_RatCalc))
        End Get
        Set(value As Double)
            ' Reached from AddNew with an info object only when the value is not null.
            Me.SetDouble(Me.GetField(Me.fields.ValorFGTS_RatCalc, ColumnNames.ValorFGTS_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' ValorDepFPAS_RatCalc (System.Double): Mapeamento para a coluna ValorDepFPAS_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property ValorDepFPAS_RatCalc As Double
        Get
            ' Double read of ValorDepFPAS_RatCalc through its own slot.
            Return Me.GetDouble(Me.GetField(Me.fields.ValorDepFPAS_RatCalc, ColumnNames.ValorDepFPAS_RatCalc))
        End Get
        Set(value As Double)
            ' Nullable in AddNew with an info object; a null there calls SetColumnNull instead of
            ' this setter.
            Me.SetDouble(Me.GetField(Me.fields.ValorDepFPAS_RatCalc, ColumnNames.ValorDepFPAS_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' ValorFgtsD_RatCalc (System.Double): Mapeamento para a coluna ValorFgtsD_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property ValorFgtsD_RatCalc As Double
        Get
            ' ValorFgtsD_RatCalc is a distinct column from ValorFGTS_RatCalc, with its own slot
            ' and parameter.
            Return Me.GetDouble(Me.GetField(Me.fields.ValorFgtsD_RatCalc, ColumnNames.ValorFgtsD_RatCalc))
        End Get
        Set(value As Double)
            ' Nullable in AddNew with an info object, like the other D-suffixed amounts.
            Me.SetDouble(Me.GetField(Me.fields.ValorFgtsD_RatCalc, ColumnNames.ValorFgtsD_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' ValorTribFgtsD_RatCalc (System.Double): Mapeamento para a coluna ValorTribFgtsD_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property ValorTribFgtsD_RatCalc As Double
        Get
            ' ValorTribFgtsD_RatCalc pairs with ValorTribFGTS_RatCalc in name only; each maps to
            ' its own column.
            Return Me.GetDouble(Me.GetField(Me.fields.ValorTribFgtsD_RatCalc, ColumnNames.ValorTribFgtsD_RatCalc))
        End Get
        Set(value As Double)
            ' Reached from AddNew with an info object only when the info object holds a value.
            Me.SetDouble(Me.GetField(Me.fields.ValorTribFgtsD_RatCalc, ColumnNames.ValorTribFgtsD_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' ValorTribInssD_RatCalc (System.Double): Mapeamento para a coluna ValorTribInssD_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property ValorTribInssD_RatCalc As Double
        Get
            ' ValorTribInssD_RatCalc is distinct from ValorTribInss_RatCalc; each has its own
            ' slot.
            Return Me.GetDouble(Me.GetField(Me.fields.ValorTribInssD_RatCalc, ColumnNames.ValorTribInssD_RatCalc))
        End Get
        Set(value As Double)
            ' Nullable in AddNew with an info object.
            Me.SetDouble(Me.GetField(Me.fields.ValorTribInssD_RatCalc, ColumnNames.ValorTribInssD_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' ValorTribIrrfD_RatCalc (System.Double): Mapeamento para a coluna ValorTribIrrfD_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property ValorTribIrrfD_RatCalc As Double
        Get
            ' ValorTribIrrfD_RatCalc is distinct from ValorTribIrrf_RatCalc; each has its own
            ' slot.
            Return Me.GetDouble(Me.GetField(Me.fields.ValorTribIrrfD_RatCalc, ColumnNames.ValorTribIrrfD_RatCalc))
        End Get
        Set(value As Double)
            ' Nullable in AddNew with an info object.
            Me.SetDouble(Me.GetField(Me.fields.ValorTribIrrfD_RatCalc, ColumnNames.ValorTribIrrfD_RatCalc), value)
        End Set
    End Property

    ''' <summary>
    ''' CodPesFav_RatCalc (System.Int32): Mapeamento para a coluna CodPesFav_RatCalc da tabela RATEIOCALCULO
    ''' </summary>
    Public Overridable Property CodPesFav_RatCalc As Integer
        Get
            ' CodPesFav_RatCalc is an Int32 like the key, but it is nullable, so GetInfoData reads
            ' this getter only after IsColumnNull.
            Return Me.GetInteger(Me.GetField(Me.fields.CodPesFav_RatCalc, ColumnNames.CodPesFav_RatCalc))
        End Get
        Set(value As Integer)
            ' CodPesFav_RatCalc is last in CreateParameters, so this value fills the final "?" of
            ' the INSERT.
            Me.SetInteger(Me.GetField(Me.fields.CodPesFav_RatCalc, ColumnNames.CodPesFav_RatCalc), value)
        End Set
    End Property


    ''' <summary>
    ''' Each s_ property turns a null column into String.Empty and String.Empty back into null.
    ''' Any other text goes through the matching SetXAsString conversion. A null therefore reads
    ''' as "" and writes back as null.
    ''' </summary>
    Public Overridable Property s_Num_RatCalc As String
        Get
            ' IsColumnNull is given the same ColumnNames constant that the typed getter passes to
            ' GetField, so both look at the same column.
            If Me.IsColumnNull(ColumnNames.Num_RatCalc) Then
                ' A null key reads as "", which callers cannot tell apart from an explicitly
                ' emptied value.
                Return String.Empty
            Else
                ' A value is present, so it is converted to text by GetIntegerAsString, whose
                ' format is its own.
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.Num_RatCalc, ColumnNames.Num_RatCalc))
            End If
        End Get
        Set(value As String)
            ' Only the exact empty string means null. A string of spaces is passed to the
            ' conversion instead.
            If String.Empty = value Then
                ' In VB a Nothing string compares equal to String.Empty, so assigning Nothing here
                ' also takes this branch and stores null.
                Me.SetColumnNull(ColumnNames.Num_RatCalc)
            Else
                ' The value is assigned through the typed property, so each column keeps one
                ' write path.
                Me.Num_RatCalc = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of the Short Empresa_RatCalc. Reading null gives "", assigning "" or Nothing
    ''' stores null, and any other text is parsed by SetShortAsString and then written through the
    ''' typed setter.
    ''' </summary>
    Public Overridable Property s_Empresa_RatCalc As String
        Get
            ' Checked first so that a null is never handed to GetShortAsString.
            If Me.IsColumnNull(ColumnNames.Empresa_RatCalc) Then
                Return String.Empty
            Else
                ' Only reached for a non-null value, converted by GetShortAsString.
                Return Me.GetShortAsString(Me.GetField(Me.fields.Empresa_RatCalc, ColumnNames.Empresa_RatCalc))
            End If
        End Get
        Set(value As String)
            ' The same empty-string test as s_Num_RatCalc; Nothing also counts as empty here.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_RatCalc)
            Else
                ' Text too large for a Short, such as "40000", cannot fit the typed setter; how
                ' SetShortAsString reports it is up to the base.
                Me.Empresa_RatCalc = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of the VarChar Obra_RatCalc. Reading null gives "", and assigning "" stores null
    ''' rather than an empty string.
    ''' </summary>
    Public Overridable Property s_Obra_RatCalc As String
        Get
            ' A null Obra_RatCalc reads as "", the same as a column that was emptied through this
            ' property.
            If Me.IsColumnNull(ColumnNames.Obra_RatCalc) Then
                Return String.Empty
            Else
                ' Text columns still pass through GetStringAsString, so all s_ getters share one
                ' conversion path.
                Return Me.GetStringAsString(Me.GetField(Me.fields.Obra_RatCalc, ColumnNames.Obra_RatCalc))
            End If
        End Get
        Set(value As String)
            ' For text columns, an empty string cannot be stored as such through this
            ' property; it always becomes null.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obra_RatCalc)
            Else
                ' Non-empty text such as "A1" goes through SetStringAsString and then the
                ' Obra_RatCalc setter.
                Me.Obra_RatCalc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of the Int32 NumCapRH_RatCalc. Note that AddNew with an info object never sets
    ''' this column to null, although this property can.
    ''' </summary>
    Public Overridable Property s_NumCapRH_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.NumCapRH_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetIntegerAsString, as for the key.
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumCapRH_RatCalc, ColumnNames.NumCapRH_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                ' This is one of the few ways to null NumCapRH_RatCalc; AddNew with an info object
                ' always writes a value.
                Me.SetColumnNull(ColumnNames.NumCapRH_RatCalc)
            Else
                ' Parsed by SetIntegerAsString, then written through the typed setter, which keeps
                ' one write path.
                Me.NumCapRH_RatCalc = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of DataFolha_RatCalc. Assigning "" nulls the row's column, which
    ''' ValidaDadosNotNull does not see, because it checks info objects, not rows.
    ''' </summary>
    Public Overridable Property s_DataFolha_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.DataFolha_RatCalc) Then
                Return String.Empty
            Else
                ' Dates as text go through GetDateTimeAsString and SetDateTimeAsString, and
                ' the format is theirs.
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataFolha_RatCalc, ColumnNames.DataFolha_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataFolha_RatCalc)
            Else
                ' Parsed by SetDateTimeAsString and written through DataFolha_RatCalc, which does
                ' no required-date check.
                Me.DataFolha_RatCalc = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of the Bit column TipoProcesso_RatCalc; reading null gives "" instead of a True or
    ''' False text.
    ''' </summary>
    Public Overridable Property s_TipoProcesso_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.TipoProcesso_RatCalc) Then
                Return String.Empty
            Else
                ' The flag is turned into text by GetBooleanAsString.
                Return Me.GetBooleanAsString(Me.GetField(Me.fields.TipoProcesso_RatCalc, ColumnNames.TipoProcesso_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.TipoProcesso_RatCalc)
            Else
                ' Text is turned into the flag by SetBooleanAsString.
                Me.TipoProcesso_RatCalc = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of the nullable Int32 NumProc_RatCalc.
    ''' </summary>
    Public Overridable Property s_NumProc_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.NumProc_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetIntegerAsString.
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.NumProc_RatCalc, ColumnNames.NumProc_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumProc_RatCalc)
            Else
                ' Parsed by SetIntegerAsString, then written through the typed setter.
                Me.NumProc_RatCalc = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of the Double ValorProcesso_RatCalc. Reading null gives "", so a zero amount and a
    ''' null amount produce different text.
    ''' </summary>
    Public Overridable Property s_ValorProcesso_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorProcesso_RatCalc) Then
                Return String.Empty
            Else
                ' GetDoubleAsString decides the number format, decimal separator included.
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorProcesso_RatCalc, ColumnNames.ValorProcesso_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorProcesso_RatCalc)
            Else
                ' Parsed by SetDoubleAsString, so the accepted decimal format is the one that
                ' method uses.
                Me.ValorProcesso_RatCalc = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of Porcentual_RatCalc with the same empty-for-null rule as the other amounts.
    ''' </summary>
    Public Overridable Property s_Porcentual_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.Porcentual_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetDoubleAsString.
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.Porcentual_RatCalc, ColumnNames.Porcentual_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Porcentual_RatCalc)
            Else
                ' Parsed by SetDoubleAsString, then written through the typed setter.
                Me.Porcentual_RatCalc = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of the required date DataPrevistaPgto_RatCalc. Assigning "" nulls it in the row
    ''' without any date check.
    ''' </summary>
    Public Overridable Property s_DataPrevistaPgto_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.DataPrevistaPgto_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetDateTimeAsString.
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataPrevistaPgto_RatCalc, ColumnNames.DataPrevistaPgto_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataPrevistaPgto_RatCalc)
            Else
                ' Parsed by SetDateTimeAsString, then written through the typed setter.
                Me.DataPrevistaPgto_RatCalc = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of DataPgto_RatCalc, which may be null in both AddNew with an info object and
    ''' GetInfoData.
    ''' </summary>
    Public Overridable Property s_DataPgto_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.DataPgto_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetDateTimeAsString.
                Return Me.GetDateTimeAsString(Me.GetField(Me.fields.DataPgto_RatCalc, ColumnNames.DataPgto_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DataPgto_RatCalc)
            Else
                ' Parsed by SetDateTimeAsString, then written through the typed setter.
                Me.DataPgto_RatCalc = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of ChequeNominal_RatCalc. An empty string cannot be stored through it; "" always
    ''' becomes null.
    ''' </summary>
    Public Overridable Property s_ChequeNominal_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.ChequeNominal_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetStringAsString, as for the other text columns.
                Return Me.GetStringAsString(Me.GetField(Me.fields.ChequeNominal_RatCalc, ColumnNames.ChequeNominal_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ChequeNominal_RatCalc)
            Else
                ' Non-empty text goes through SetStringAsString and the typed setter; its size of
                ' 150 applies only when the parameter is sent.
                Me.ChequeNominal_RatCalc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of CodTv_RatCalc with the same null and "" rules as Obra_RatCalc.
    ''' </summary>
    Public Overridable Property s_CodTv_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.CodTv_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetStringAsString.
                Return Me.GetStringAsString(Me.GetField(Me.fields.CodTv_RatCalc, ColumnNames.CodTv_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodTv_RatCalc)
            Else
                ' Written through the CodTv_RatCalc setter after SetStringAsString.
                Me.CodTv_RatCalc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of ValorTribInss_RatCalc; null reads as "" and "" writes null.
    ''' </summary>
    Public Overridable Property s_ValorTribInss_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorTribInss_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetDoubleAsString.
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorTribInss_RatCalc, ColumnNames.ValorTribInss_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorTribInss_RatCalc)
            Else
                ' Parsed by SetDoubleAsString, then written through the typed setter.
                Me.ValorTribInss_RatCalc = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of ValorTribIrrf_RatCalc with the same null mapping.
    ''' </summary>
    Public Overridable Property s_ValorTribIrrf_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorTribIrrf_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetDoubleAsString.
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorTribIrrf_RatCalc, ColumnNames.ValorTribIrrf_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorTribIrrf_RatCalc)
            Else
                ' Parsed by SetDoubleAsString, then written through the typed setter.
                Me.ValorTribIrrf_RatCalc = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of ValorTribFGTS_RatCalc; it must keep its own column names, distinct from
    ''' ValorFGTS_RatCalc.
    ''' </summary>
    Public Overridable Property s_ValorTribFGTS_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorTribFGTS_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetDoubleAsString.
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorTribFGTS_RatCalc, ColumnNames.ValorTribFGTS_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorTribFGTS_RatCalc)
            Else
                ' Parsed by SetDoubleAsString, then written through the typed setter.
                Me.ValorTribFGTS_RatCalc = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of ValorFGTS_RatCalc.
    ''' </summary>
    Public Overridable Property s_ValorFGTS_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorFGTS_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetDoubleAsString.
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorFGTS_RatCalc, ColumnNames.ValorFGTS_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorFGTS_RatCalc)
            Else
                ' Parsed by SetDoubleAsString, then written through the typed setter.
                Me.ValorFGTS_RatCalc = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of ValorDepFPAS_RatCalc.
    ''' </summary>
    Public Overridable Property s_ValorDepFPAS_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorDepFPAS_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetDoubleAsString.
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorDepFPAS_RatCalc, ColumnNames.ValorDepFPAS_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorDepFPAS_RatCalc)
            Else
                ' Parsed by SetDoubleAsString, then written through the typed setter.
                Me.ValorDepFPAS_RatCalc = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of ValorFgtsD_RatCalc, kept distinct from ValorFGTS_RatCalc.
    ''' </summary>
    Public Overridable Property s_ValorFgtsD_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorFgtsD_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetDoubleAsString.
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorFgtsD_RatCalc, ColumnNames.ValorFgtsD_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorFgtsD_RatCalc)
            Else
                ' Parsed by SetDoubleAsString, then written through the typed setter.
                Me.ValorFgtsD_RatCalc = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of ValorTribFgtsD_RatCalc.
    ''' </summary>
    Public Overridable Property s_ValorTribFgtsD_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorTribFgtsD_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetDoubleAsString.
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorTribFgtsD_RatCalc, ColumnNames.ValorTribFgtsD_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorTribFgtsD_RatCalc)
            Else
                ' Parsed by SetDoubleAsString, then written through the typed setter.
                Me.ValorTribFgtsD_RatCalc = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of ValorTribInssD_RatCalc.
    ''' </summary>
    Public Overridable Property s_ValorTribInssD_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorTribInssD_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetDoubleAsString.
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorTribInssD_RatCalc, ColumnNames.ValorTribInssD_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorTribInssD_RatCalc)
            Else
                ' Parsed by SetDoubleAsString, then written through the typed setter.
                Me.ValorTribInssD_RatCalc = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of ValorTribIrrfD_RatCalc.
    ''' </summary>
    Public Overridable Property s_ValorTribIrrfD_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.ValorTribIrrfD_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetDoubleAsString.
                Return Me.GetDoubleAsString(Me.GetField(Me.fields.ValorTribIrrfD_RatCalc, ColumnNames.ValorTribIrrfD_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ValorTribIrrfD_RatCalc)
            Else
                ' Parsed by SetDoubleAsString, then written through the typed setter.
                Me.ValorTribIrrfD_RatCalc = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text view of the nullable Int32 CodPesFav_RatCalc, the last column.
    ''' </summary>
    Public Overridable Property s_CodPesFav_RatCalc As String
        Get
            If Me.IsColumnNull(ColumnNames.CodPesFav_RatCalc) Then
                Return String.Empty
            Else
                ' Converted by GetIntegerAsString.
                Return Me.GetIntegerAsString(Me.GetField(Me.fields.CodPesFav_RatCalc, ColumnNames.CodPesFav_RatCalc))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodPesFav_RatCalc)
            Else
                ' Parsed by SetIntegerAsString, then written through the typed setter.
                Me.CodPesFav_RatCalc = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

#End Region

#Region "Where Clause"
    ''' <summary>
    ''' Created once per entity. Repeated Where.X calls return the same parameter, so setting a
    ''' value twice changes one condition instead of adding two.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause is built lazily, so an entity that never filters never creates one.
            If _whereClause Is Nothing Then
                ' The entity itself is handed over, so the clause reaches both Query and
                ' QuerySource through it.
                _whereClause = New WhereClause(Me)
            End If

            ' The same clause is returned until the entity is discarded; WhereClauseReset empties
            ' its caches but keeps the object.
            Return _whereClause
        End Get
    End Property

#End Region

#Region "Aggregate Clause"
    ''' <summary>
    ''' Created once per entity. Repeated Aggregate.X calls return the same parameter instead of
    ''' adding another.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Built lazily, like the where clause, and independent of it.
            If _aggregateClause Is Nothing Then
                ' The entity is passed so that the aggregate parameters reach its Query.
                _aggregateClause = New AggregateClause(Me)
            End If

            ' The same clause is returned on every access; AggregateClauseReset empties it without
            ' replacing it.
            Return _aggregateClause
        End Get
    End Property
#End Region

#Region "Helper Methods"
    ''' <summary>
    ''' The INSERT is built from the same parameter list as the UPDATE, so column names,
    ''' parameter order and placeholder order always line up.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        ' A new Command is built on every call, so parameters appended by CreateParameters never
        ' pile up across inserts.
        Dim cmd As Command = New CommandClass()
        ' Collects the bracketed column list, one entry per parameter.
        Dim sqlInsert As StringBuilder = New StringBuilder()
        ' Collects one "?" per parameter, in the same loop order as the column list.
        Dim sqlValues As StringBuilder = New StringBuilder()

        ' adCmdText means the command text is a plain SQL statement with positional "?"
        ' placeholders.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Parameter order here fixes both the column list and which value fills which "?". The
        ' placeholders are positional.
        CreateParameters(cmd)

        ' The loop variable is declared outside the For Each, so it keeps the last parameter after
        ' the loop ends.
        Dim p As Parameter
        ' Each parameter yields one bracketed column, named without its "@", and one "?".
        For Each p In cmd.Parameters
            ' Brackets let each column name pass as an identifier even when it is a reserved word.
            sqlInsert.Append("[")
            ' Column names are taken from parameter names, so each name in Parameters must
            ' equal its column. "@Obra_RatCalc" becomes "[Obra_RatCalc]".
            sqlInsert.Append(p.Name.Replace("@", ""))
            ' The closing bracket and the separator are appended together, so every entry, the
            ' last included, ends with "],".
            sqlInsert.Append("],")

            ' Every entry ends with a comma, the last one included. The trailing comma is cut
            ' when the text is assembled.
            sqlValues.Append("?,")
        Next

        ' Create the insert command text using a StringBuilder

        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
                        Me.QuerySource, _
                        sqlInsert.ToString(0, sqlInsert.Length - 1), _
                        sqlValues.ToString(0, sqlValues.Length - 1))

        ' Worked for two parameters: "[Num_RatCalc],[Empresa_RatCalc]," is cut to its length
        ' minus one. That gives INSERT INTO [RateioCalculo] ([Num_RatCalc],[Empresa_RatCalc])
        ' VALUES (?,?). CreateParameters always appends 23 parameters, so neither text is
        ' empty when cut.
        Return cmd
    End Function

    ''' <summary>
    ''' The update receives all 23 parameters, key included, in CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        ' Built fresh per call, for the same reason as the insert command.
        Dim cmd As Command = New CommandClass()

        ' The update is plain SQL text, like the insert.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' The full list of 23 is appended, so the update text and its parameters share one order.
        CreateParameters(cmd)

        ' GetSQLUpdate is a base method and gets the collection in CreateParameters order; how it
        ' places the key in its text is its own.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        ' The caller receives a command whose parameters have no values set here; values are bound
        ' elsewhere.
        Return cmd
    End Function

    ''' <summary>
    ''' Only the key parameter is bound, so a delete needs nothing but Num_RatCalc.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sqlFilter As StringBuilder = New StringBuilder()
        ' A fresh command per delete, as with the insert and update.
        Dim cmd As Command = New CommandClass()

        ' The delete is plain SQL text.
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Only the key parameter is appended, so both the parameter collection and the key filter
        ' refer to Num_RatCalc alone.
        cmd.Parameters.Append(Parameters.Num_RatCalc)

        ' The text from CriaDeclaracaoParametros goes ahead of the DELETE, the same ordering
        ' LoadByPrimaryKey uses ahead of its SELECT.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The final text is the declaration text, then the DELETE with the bracketed table name
        ' and the key filter.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' All 23 columns are appended in one fixed order, and the INSERT placeholders and the
    ''' UPDATE both depend on it. A new column must be added here and in Parameters,
    ''' ColumnNames, MyFields and the typed properties together.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        ' The key is in the list, so every insert sends Num_RatCalc along with the other
        ' columns.
        cmd.Parameters.Append(Parameters.Num_RatCalc)
        ' Second position, so Empresa_RatCalc fills the second "?" of the INSERT.
        cmd.Parameters.Append(Parameters.Empresa_RatCalc)
        ' Third position; Obra_RatCalc fills the third "?".
        cmd.Parameters.Append(Parameters.Obra_RatCalc)
        ' Fourth position; NumCapRH_RatCalc fills the fourth "?".
        cmd.Parameters.Append(Parameters.NumCapRH_RatCalc)
        ' Fifth position; DataFolha_RatCalc fills the fifth "?".
        cmd.Parameters.Append(Parameters.DataFolha_RatCalc)
        ' Sixth position; TipoProcesso_RatCalc fills the sixth "?".
        cmd.Parameters.Append(Parameters.TipoProcesso_RatCalc)
        ' Seventh position; NumProc_RatCalc fills the seventh "?".
        cmd.Parameters.Append(Parameters.NumProc_RatCalc)
        ' Eighth position; ValorProcesso_RatCalc fills the eighth "?".
        cmd.Parameters.Append(Parameters.ValorProcesso_RatCalc)
        ' Ninth position; Porcentual_RatCalc fills the ninth "?".
        cmd.Parameters.Append(Parameters.Porcentual_RatCalc)
        ' Tenth position; DataPrevistaPgto_RatCalc fills the tenth "?".
        cmd.Parameters.Append(Parameters.DataPrevistaPgto_RatCalc)
        ' Eleventh position; DataPgto_RatCalc fills the eleventh "?".
        cmd.Parameters.Append(Parameters.DataPgto_RatCalc)
        ' Twelfth position; ChequeNominal_RatCalc fills the twelfth "?".
        cmd.Parameters.Append(Parameters.ChequeNominal_RatCalc)
        ' Thirteenth position; CodTv_RatCalc fills the thirteenth "?".
        cmd.Parameters.Append(Parameters.CodTv_RatCalc)
        ' Fourteenth position, the first of the tax amounts.
        cmd.Parameters.Append(Parameters.ValorTribInss_RatCalc)
        ' Fifteenth position.
        cmd.Parameters.Append(Parameters.ValorTribIrrf_RatCalc)
        ' Sixteenth position; ValorTribFGTS_RatCalc precedes ValorFGTS_RatCalc here.
        cmd.Parameters.Append(Parameters.ValorTribFGTS_RatCalc)
        ' Seventeenth position.
        cmd.Parameters.Append(Parameters.ValorFGTS_RatCalc)
        ' Eighteenth position.
        cmd.Parameters.Append(Parameters.ValorDepFPAS_RatCalc)
        ' Nineteenth position, the first of the D-suffixed amounts.
        cmd.Parameters.Append(Parameters.ValorFgtsD_RatCalc)
        ' Twentieth position.
        cmd.Parameters.Append(Parameters.ValorTribFgtsD_RatCalc)
        ' Twenty-first position.
        cmd.Parameters.Append(Parameters.ValorTribInssD_RatCalc)
        ' Twenty-second position.
        cmd.Parameters.Append(Parameters.ValorTribIrrfD_RatCalc)
        ' Twenty-third and last; the INSERT's trailing comma is cut right after this entry.
        cmd.Parameters.Append(Parameters.CodPesFav_RatCalc)
    End Sub

    ''' <summary>
    ''' Num_RatCalc is the only key column. This matches the single value LoadByPrimaryKey takes
    ''' and the single parameter GetDeleteCommand binds.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The array has one element. A second key column would also need a second parameter in
        ' LoadByPrimaryKey and GetDeleteCommand, which bind only Num_RatCalc.
        Return New System.String() {"Num_RatCalc"}
    End Function

    ''' <summary>
    ''' Moves to a zero-based row by rewinding and stepping forward, so the cost grows with
    ''' Index. With RowCount 3, Item(2) makes two MoveNext calls and lands on the third row.
    ''' </summary>
    Public Overloads Sub Item(ByVal Index As Integer)
        ' An index at or past RowCount steps RowCount - 1 times from the start, which leaves
        ' the position on the last row. With RowCount 3, Item(5) makes two MoveNext calls and
        ' ends on the last row.
        If Index >= (MyBase.RowCount) Then
            ' Rewinding first makes the result independent of where the cursor was before the
            ' call.
            MyBase.Rewind()
            ' With RowCount 0 and Index 0, this branch is taken and the loop runs from 0 to -2, so
            ' it does not execute and only the Rewind happens.
            For i As Integer = 0 To MyBase.RowCount - 2
                ' Each step advances one row; RowCount - 1 steps from the first row end on the
                ' last.
                MyBase.MoveNext()
            Next
        Else
            ' Zero or any negative index lands on the first row.
            If Index <= 0 Then
                ' No stepping is needed, so the first row stays current.
                MyBase.Rewind()
            Else
                ' Rewound again here, so positive indexes also count from the first row.
                MyBase.Rewind()
                ' For Index 1 the loop runs once and ends on the second row; the outer test
                ' already keeps Index below RowCount.
                For i As Integer = 0 To Index - 1
                    ' One step per index unit, so Item(k) costs k MoveNext calls.
                    MyBase.MoveNext()
                Next
            End If
        End If
    End Sub
#End Region ' Helper Methods

#Region "Table Joins"
    ''' <summary>
    ''' The proxy is registered with Query only when it is first created. Joins added through it
    ''' later are seen by that same query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created at most once per entity.
            If _joins Is Nothing Then
                ' The new proxy starts with no joins.
                _joins = New JoinsProxy()
                ' SetJoins runs only inside this branch, so Query keeps the first proxy for as
                ' long as _joins is not replaced.
                MyBase.Query.SetJoins(_joins)
            End If
            ' Every access returns the same proxy, so joins added through one call are seen by the
            ' next.
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' The indexer wraps the named JoinParameter. An alias that was never added returns
    ''' Nothing, so callers must check before use.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Lookup is by the alias string, through the Contains and Item members of the base list.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Checked first so that an unknown alias never reaches MyBase.Item.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new JoinClause is built on each call, so its cached conditions are not
                    ' shared between calls. The conditions themselves live in the
                    ' JoinParameter and are found again by key.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    ' An unknown alias gives Nothing rather than an exception; a member access on
                    ' it fails at the caller.
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter and adds conditions and result columns to it.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter handed in is kept for the life of this clause; all methods below act
        ''' on it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            ' No conditions are added on construction; they appear only when a property or
            ' AddJoinCondition is used.
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Created on first use and kept with this JoinClause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                ' Built once per JoinClause; because JoinsProxy builds a new JoinClause per
                ' lookup, each lookup also gets its own TearOff.
                If _tearOff Is Nothing Then
                    ' The TearOff is given the same JoinParameter, so it adds to and searches the
                    ' same condition list.
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If

                ' Returns the cached TearOff on later calls.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result set, by the name given.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' The column name is passed as given, with no brackets or alias added here.
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Removes every result column taken from the joined table; join conditions are left as
            ' they are.
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' The shared condition list is cleared first and then every cached slot, so no property
        ''' can return a condition the list no longer holds.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Cleared on the JoinParameter, so other JoinClause objects over it also lose these
            ' conditions, while their own cached slots stay set.
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_RatCalc_J = Nothing
            Me._Empresa_RatCalc_J = Nothing
            Me._Obra_RatCalc_J = Nothing
            Me._NumCapRH_RatCalc_J = Nothing
            Me._DataFolha_RatCalc_J = Nothing
            Me._TipoProcesso_RatCalc_J = Nothing
            Me._NumProc_RatCalc_J = Nothing
            Me._ValorProcesso_RatCalc_J = Nothing
            Me._Porcentual_RatCalc_J = Nothing
            Me._DataPrevistaPgto_RatCalc_J = Nothing
            Me._DataPgto_RatCalc_J = Nothing
            Me._ChequeNominal_RatCalc_J = Nothing
            Me._CodTv_RatCalc_J = Nothing
            Me._ValorTribInss_RatCalc_J = Nothing
            Me._ValorTribIrrf_RatCalc_J = Nothing
            Me._ValorTribFGTS_RatCalc_J = Nothing
            Me._ValorFGTS_RatCalc_J = Nothing
            Me._ValorDepFPAS_RatCalc_J = Nothing
            Me._ValorFgtsD_RatCalc_J = Nothing
            Me._ValorTribFgtsD_RatCalc_J = Nothing
            Me._ValorTribInssD_RatCalc_J = Nothing
            Me._ValorTribIrrfD_RatCalc_J = Nothing
            ' The last of the 23 slots; a new column needs its slot reset here as well.
            Me._CodPesFav_RatCalc_J = Nothing
        End Sub

        ''' <summary>
        ''' ColumnParameter gives the column through its name minus "@". FromJoinClause, when given,
        ''' adds that clause's alias as a qualifier, and Operand defaults to Equal.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim where As JoinCondition
            Dim nomeColuna As String
            ' With no FromJoinClause the key is the bare column name; "@Obra_RatCalc" gives
            ' Obra_RatCalc, the same key the TearOff properties use, so each side finds the
            ' other's condition.
            If FromJoinClause Is Nothing Then
                nomeColuna = ColumnParameter.Name.Replace("@", "")
            Else
                ' With FromJoinClause alias R2, "@Obra_RatCalc" gives [R2].[Obra_RatCalc]. Such a
                ' qualified key never matches the bare names the TearOff properties look up.
                nomeColuna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If
            ' A key that is already present returns the existing condition unchanged, so the
            ' Operand passed on this call is ignored.
            If Me._joinparameter.JoinConditions.ContainsKey(nomeColuna) Then
                ' The stored condition is returned as it is, with its original parameter and
                ' operand.
                where = Me._joinparameter.JoinConditions(nomeColuna)
            Else
                ' Nothing is passed as the last argument here, while the TearOff conditions
                ' pass "RateioCalculo".
                where = New JoinCondition(nomeColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Registered on the JoinParameter, so it is stored under nomeColuna and found by
                ' the next lookup of the same key.
                Me._joinparameter.AddJoinCondition(where)
            End If
            ' The returned condition is the stored one in both branches, so changes made to it by
            ' the caller affect the join.
            Return where
        End Function

        ''' <summary>
        ''' Cached on this JoinClause after the first access. That first access itself reuses
        ''' any condition already stored under the column name.
        ''' </summary>
        Public ReadOnly Property Num_RatCalc() As JoinCondition
            Get
                ' Nothing means never read on this clause or cleared by ClearJoinConditions.
                If _Num_RatCalc_J Is Nothing Then
                    ' TearOff reuses an existing condition for the column, so a clause built later
                    ' over the same JoinParameter gets the same condition.
                    _Num_RatCalc_J = TearOff.Num_RatCalc
                End If
                ' The cached condition is returned until ClearJoinConditions resets the slot.
                Return _Num_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Empresa_RatCalc join condition, found or created through TearOff on first access.
        ''' </summary>
        Public ReadOnly Property Empresa_RatCalc() As JoinCondition
            Get
                ' Empty until first access or after ClearJoinConditions.
                If _Empresa_RatCalc_J Is Nothing Then
                    _Empresa_RatCalc_J = TearOff.Empresa_RatCalc
                End If
                Return _Empresa_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Obra_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property Obra_RatCalc() As JoinCondition
            Get
                ' Empty until first access or after ClearJoinConditions.
                If _Obra_RatCalc_J Is Nothing Then
                    _Obra_RatCalc_J = TearOff.Obra_RatCalc
                End If
                Return _Obra_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached NumCapRH_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property NumCapRH_RatCalc() As JoinCondition
            Get
                If _NumCapRH_RatCalc_J Is Nothing Then
                    _NumCapRH_RatCalc_J = TearOff.NumCapRH_RatCalc
                End If
                Return _NumCapRH_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached DataFolha_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property DataFolha_RatCalc() As JoinCondition
            Get
                If _DataFolha_RatCalc_J Is Nothing Then
                    _DataFolha_RatCalc_J = TearOff.DataFolha_RatCalc
                End If
                Return _DataFolha_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached TipoProcesso_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property TipoProcesso_RatCalc() As JoinCondition
            Get
                If _TipoProcesso_RatCalc_J Is Nothing Then
                    _TipoProcesso_RatCalc_J = TearOff.TipoProcesso_RatCalc
                End If
                Return _TipoProcesso_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached NumProc_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property NumProc_RatCalc() As JoinCondition
            Get
                If _NumProc_RatCalc_J Is Nothing Then
                    _NumProc_RatCalc_J = TearOff.NumProc_RatCalc
                End If
                Return _NumProc_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorProcesso_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property ValorProcesso_RatCalc() As JoinCondition
            Get
                If _ValorProcesso_RatCalc_J Is Nothing Then
                    _ValorProcesso_RatCalc_J = TearOff.ValorProcesso_RatCalc
                End If
                Return _ValorProcesso_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached Porcentual_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property Porcentual_RatCalc() As JoinCondition
            Get
                If _Porcentual_RatCalc_J Is Nothing Then
                    _Porcentual_RatCalc_J = TearOff.Porcentual_RatCalc
                End If
                Return _Porcentual_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached DataPrevistaPgto_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property DataPrevistaPgto_RatCalc() As JoinCondition
            Get
                If _DataPrevistaPgto_RatCalc_J Is Nothing Then
                    _DataPrevistaPgto_RatCalc_J = TearOff.DataPrevistaPgto_RatCalc
                End If
                Return _DataPrevistaPgto_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached DataPgto_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property DataPgto_RatCalc() As JoinCondition
            Get
                If _DataPgto_RatCalc_J Is Nothing Then
                    _DataPgto_RatCalc_J = TearOff.DataPgto_RatCalc
                End If
                Return _DataPgto_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached ChequeNominal_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property ChequeNominal_RatCalc() As JoinCondition
            Get
                If _ChequeNominal_RatCalc_J Is Nothing Then
                    _ChequeNominal_RatCalc_J = TearOff.ChequeNominal_RatCalc
                End If
                Return _ChequeNominal_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached CodTv_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property CodTv_RatCalc() As JoinCondition
            Get
                If _CodTv_RatCalc_J Is Nothing Then
                    _CodTv_RatCalc_J = TearOff.CodTv_RatCalc
                End If
                Return _CodTv_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribInss_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property ValorTribInss_RatCalc() As JoinCondition
            Get
                If _ValorTribInss_RatCalc_J Is Nothing Then
                    _ValorTribInss_RatCalc_J = TearOff.ValorTribInss_RatCalc
                End If
                Return _ValorTribInss_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribIrrf_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property ValorTribIrrf_RatCalc() As JoinCondition
            Get
                If _ValorTribIrrf_RatCalc_J Is Nothing Then
                    _ValorTribIrrf_RatCalc_J = TearOff.ValorTribIrrf_RatCalc
                End If
                Return _ValorTribIrrf_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribFGTS_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property ValorTribFGTS_RatCalc() As JoinCondition
            Get
                If _ValorTribFGTS_RatCalc_J Is Nothing Then
                    _ValorTribFGTS_RatCalc_J = TearOff.ValorTribFGTS_RatCalc
                End If
                Return _ValorTribFGTS_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorFGTS_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property ValorFGTS_RatCalc() As JoinCondition
            Get
                If _ValorFGTS_RatCalc_J Is Nothing Then
                    _ValorFGTS_RatCalc_J = TearOff.ValorFGTS_RatCalc
                End If
                Return _ValorFGTS_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorDepFPAS_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property ValorDepFPAS_RatCalc() As JoinCondition
            Get
                If _ValorDepFPAS_RatCalc_J Is Nothing Then
                    _ValorDepFPAS_RatCalc_J = TearOff.ValorDepFPAS_RatCalc
                End If
                Return _ValorDepFPAS_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorFgtsD_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property ValorFgtsD_RatCalc() As JoinCondition
            Get
                If _ValorFgtsD_RatCalc_J Is Nothing Then
                    _ValorFgtsD_RatCalc_J = TearOff.ValorFgtsD_RatCalc
                End If
                Return _ValorFgtsD_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribFgtsD_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property ValorTribFgtsD_RatCalc() As JoinCondition
            Get
                If _ValorTribFgtsD_RatCalc_J Is Nothing Then
                    _ValorTribFgtsD_RatCalc_J = TearOff.ValorTribFgtsD_RatCalc
                End If
                Return _ValorTribFgtsD_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribInssD_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property ValorTribInssD_RatCalc() As JoinCondition
            Get
                If _ValorTribInssD_RatCalc_J Is Nothing Then
                    _ValorTribInssD_RatCalc_J = TearOff.ValorTribInssD_RatCalc
                End If
                Return _ValorTribInssD_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribIrrfD_RatCalc join condition.
        ''' </summary>
        Public ReadOnly Property ValorTribIrrfD_RatCalc() As JoinCondition
            Get
                If _ValorTribIrrfD_RatCalc_J Is Nothing Then
                    _ValorTribIrrfD_RatCalc_J = TearOff.ValorTribIrrfD_RatCalc
                End If
                Return _ValorTribIrrfD_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Cached CodPesFav_RatCalc join condition, the last of the 23.
        ''' </summary>
        Public ReadOnly Property CodPesFav_RatCalc() As JoinCondition
            Get
                If _CodPesFav_RatCalc_J Is Nothing Then
                    _CodPesFav_RatCalc_J = TearOff.CodPesFav_RatCalc
                End If
                Return _CodPesFav_RatCalc_J
            End Get
        End Property

        ''' <summary>
        ''' Unlike TearOffWhereParameter, these getters look up the column name first. Repeated
        ''' reads return the same JoinCondition instead of adding another.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffJoinParameter

            ''' <summary>
            ''' The JoinParameter passed here is the one the owning JoinClause wraps, so both work
            ''' on one condition list.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                ' Kept for every property below; none of them replaces it.
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' The key is the bare ColumnNames constant, so a condition added by
                    ' AddJoinCondition with no FromJoinClause is found here too.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_RatCalc) Then
                        ' An existing condition is returned with whatever operand it already has.
                        where = Me._clause.JoinConditions(ColumnNames.Num_RatCalc)
                    Else
                        ' New conditions use Equal and carry "RateioCalculo" as the table
                        ' name.
                        where = New JoinCondition(ColumnNames.Num_RatCalc, Parameters.Num_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        ' Once added, the next lookup of this key takes the branch above, so
                        ' repeated reads never add a second condition.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Same lookup-then-add pattern, keyed on Empresa_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.Empresa_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_RatCalc, Parameters.Empresa_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        ' Registered once; later reads return it from the list.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on Obra_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.Obra_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.Obra_RatCalc, Parameters.Obra_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on NumCapRH_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumCapRH_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.NumCapRH_RatCalc, Parameters.NumCapRH_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFolha_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on DataFolha_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataFolha_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataFolha_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.DataFolha_RatCalc, Parameters.DataFolha_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProcesso_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on TipoProcesso_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoProcesso_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.TipoProcesso_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.TipoProcesso_RatCalc, Parameters.TipoProcesso_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on NumProc_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.NumProc_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.NumProc_RatCalc, Parameters.NumProc_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorProcesso_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on ValorProcesso_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorProcesso_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValorProcesso_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.ValorProcesso_RatCalc, Parameters.ValorProcesso_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porcentual_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on Porcentual_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Porcentual_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.Porcentual_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.Porcentual_RatCalc, Parameters.Porcentual_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPrevistaPgto_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on DataPrevistaPgto_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataPrevistaPgto_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataPrevistaPgto_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.DataPrevistaPgto_RatCalc, Parameters.DataPrevistaPgto_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on DataPgto_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataPgto_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.DataPgto_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.DataPgto_RatCalc, Parameters.DataPgto_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChequeNominal_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on ChequeNominal_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ChequeNominal_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.ChequeNominal_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.ChequeNominal_RatCalc, Parameters.ChequeNominal_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTv_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on CodTv_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodTv_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodTv_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.CodTv_RatCalc, Parameters.CodTv_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribInss_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on ValorTribInss_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorTribInss_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValorTribInss_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.ValorTribInss_RatCalc, Parameters.ValorTribInss_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribIrrf_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on ValorTribIrrf_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorTribIrrf_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValorTribIrrf_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.ValorTribIrrf_RatCalc, Parameters.ValorTribIrrf_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribFGTS_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on ValorTribFGTS_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorTribFGTS_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValorTribFGTS_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.ValorTribFGTS_RatCalc, Parameters.ValorTribFGTS_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorFGTS_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on ValorFGTS_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorFGTS_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValorFGTS_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.ValorFGTS_RatCalc, Parameters.ValorFGTS_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDepFPAS_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on ValorDepFPAS_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorDepFPAS_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValorDepFPAS_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.ValorDepFPAS_RatCalc, Parameters.ValorDepFPAS_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorFgtsD_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on ValorFgtsD_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorFgtsD_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValorFgtsD_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.ValorFgtsD_RatCalc, Parameters.ValorFgtsD_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribFgtsD_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on ValorTribFgtsD_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorTribFgtsD_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValorTribFgtsD_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.ValorTribFgtsD_RatCalc, Parameters.ValorTribFgtsD_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribInssD_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on ValorTribInssD_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorTribInssD_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValorTribInssD_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.ValorTribInssD_RatCalc, Parameters.ValorTribInssD_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribIrrfD_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on ValorTribIrrfD_RatCalc.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.ValorTribIrrfD_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.ValorTribIrrfD_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.ValorTribIrrfD_RatCalc, Parameters.ValorTribIrrfD_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesFav_RatCalc() As JoinCondition
                Get
                    Dim where As JoinCondition
                    ' Keyed on CodPesFav_RatCalc, the last column.
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPesFav_RatCalc) Then
                        where = Me._clause.JoinConditions(ColumnNames.CodPesFav_RatCalc)
                    Else
                        where = New JoinCondition(ColumnNames.CodPesFav_RatCalc, Parameters.CodPesFav_RatCalc, "", WhereParameter.Operand.Equal, False, Nothing, "RateioCalculo")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The condition list every property searches and adds to.
            ''' </summary>
            Private _clause As JoinParameter
        End Class

        ''' <summary>
        ''' Nothing until first access, for each JoinClause instance.
        ''' </summary>
        Private _Num_RatCalc_J As JoinCondition = Nothing
        ''' <summary>
        ''' Cache slot for the Empresa_RatCalc property; ClearJoinConditions resets it together with
        ''' the other 22.
        ''' </summary>
        Private _Empresa_RatCalc_J As JoinCondition = Nothing
        Private _Obra_RatCalc_J As JoinCondition = Nothing
        Private _NumCapRH_RatCalc_J As JoinCondition = Nothing
        Private _DataFolha_RatCalc_J As JoinCondition = Nothing
        Private _TipoProcesso_RatCalc_J As JoinCondition = Nothing
        Private _NumProc_RatCalc_J As JoinCondition = Nothing
        Private _ValorProcesso_RatCalc_J As JoinCondition = Nothing
        Private _Porcentual_RatCalc_J As JoinCondition = Nothing
        Private _DataPrevistaPgto_RatCalc_J As JoinCondition = Nothing
        Private _DataPgto_RatCalc_J As JoinCondition = Nothing
        Private _ChequeNominal_RatCalc_J As JoinCondition = Nothing
        Private _CodTv_RatCalc_J As JoinCondition = Nothing
        Private _ValorTribInss_RatCalc_J As JoinCondition = Nothing
        Private _ValorTribIrrf_RatCalc_J As JoinCondition = Nothing
        Private _ValorTribFGTS_RatCalc_J As JoinCondition = Nothing
        Private _ValorFGTS_RatCalc_J As JoinCondition = Nothing
        Private _ValorDepFPAS_RatCalc_J As JoinCondition = Nothing
        Private _ValorFgtsD_RatCalc_J As JoinCondition = Nothing
        Private _ValorTribFgtsD_RatCalc_J As JoinCondition = Nothing
        Private _ValorTribInssD_RatCalc_J As JoinCondition = Nothing
        Private _ValorTribIrrfD_RatCalc_J As JoinCondition = Nothing
        ''' <summary>
        ''' The last slot; a new column needs its own slot here, a property above and a reset line
        ''' in ClearJoinConditions.
        ''' </summary>
        Private _CodPesFav_RatCalc_J As JoinCondition = Nothing
        ''' <summary>
        ''' Every JoinClause built over the same JoinParameter shares its conditions.
        ''' </summary>
        Private _joinparameter As JoinParameter
        ''' <summary>
        ''' Created lazily by TearOff and never reset, since it holds no conditions of its own.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter
    End Class

#End Region

#Region "Where Clause Class"
    ''' <summary>
    ''' Filter builder for this table. TearOff creates and registers a new condition on every
    ''' access, while the properties below cache the first one for each column.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

        ''' <summary>
        ''' The entity supplies Query and QuerySource for every condition this clause registers.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Kept for the clause's lifetime; TearOffWhereParameter reads it through the clause.
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                ' One TearOff per clause; it holds no conditions, only the path to the entity.
                If _tearOff Is Nothing Then
                    ' The clause itself is passed so the TearOff can reach _entity.
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                ' Returns the shared TearOff.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each getter here adds a fresh WhereParameter to the query, so reading the same one
        ''' twice adds two conditions on that column. Use it directly only when that is wanted,
        ''' for example two conditions on one column.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffWhereParameter

            ''' <summary>
            ''' Stores the owning clause; every property below goes through its _entity.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_RatCalc() As WhereParameter
                Get
                    ' The condition is registered under the entity's QuerySource and starts
                    ' with the Equal operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_RatCalc, Parameters.Num_RatCalc, WhereParameter.Operand.Equal)
                    ' The table name given is QuerySource, which the entity's constructor set to
                    ' "RateioCalculo".
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    ' The caller changes this returned object, for example its value or operand,
                    ' to shape the condition already registered.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_RatCalc, Parameters.Empresa_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new Empresa_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_RatCalc, Parameters.Obra_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new Obra_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_RatCalc, Parameters.NumCapRH_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new NumCapRH_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFolha_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFolha_RatCalc, Parameters.DataFolha_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new DataFolha_RatCalc condition on every read; reading it twice
                    ' gives two date conditions, for example a lower and an upper bound.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProcesso_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoProcesso_RatCalc, Parameters.TipoProcesso_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new TipoProcesso_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_RatCalc, Parameters.NumProc_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new NumProc_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorProcesso_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorProcesso_RatCalc, Parameters.ValorProcesso_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new ValorProcesso_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porcentual_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Porcentual_RatCalc, Parameters.Porcentual_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new Porcentual_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPrevistaPgto_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPrevistaPgto_RatCalc, Parameters.DataPrevistaPgto_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new DataPrevistaPgto_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto_RatCalc, Parameters.DataPgto_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new DataPgto_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChequeNominal_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ChequeNominal_RatCalc, Parameters.ChequeNominal_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new ChequeNominal_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTv_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTv_RatCalc, Parameters.CodTv_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new CodTv_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribInss_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribInss_RatCalc, Parameters.ValorTribInss_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new ValorTribInss_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribIrrf_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribIrrf_RatCalc, Parameters.ValorTribIrrf_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new ValorTribIrrf_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribFGTS_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribFGTS_RatCalc, Parameters.ValorTribFGTS_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new ValorTribFGTS_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorFGTS_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorFGTS_RatCalc, Parameters.ValorFGTS_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new ValorFGTS_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDepFPAS_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorDepFPAS_RatCalc, Parameters.ValorDepFPAS_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new ValorDepFPAS_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorFgtsD_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorFgtsD_RatCalc, Parameters.ValorFgtsD_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new ValorFgtsD_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribFgtsD_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribFgtsD_RatCalc, Parameters.ValorTribFgtsD_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new ValorTribFgtsD_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribInssD_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribInssD_RatCalc, Parameters.ValorTribInssD_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new ValorTribInssD_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribIrrfD_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribIrrfD_RatCalc, Parameters.ValorTribIrrfD_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new ValorTribIrrfD_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesFav_RatCalc() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesFav_RatCalc, Parameters.CodPesFav_RatCalc, WhereParameter.Operand.Equal)
                    ' Registers a new CodPesFav_RatCalc condition on every read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The owning clause, kept so the properties above can reach its entity.
            ''' </summary>
            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' Clears the cached conditions and the query's where list together. Clearing only one
        ''' side would leave cached parameters that are gone from the query, or query conditions
        ''' that no property can reach.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Clearing a slot makes the next Where.Num_RatCalc read register a fresh condition
            ' through TearOff.
            _Num_RatCalc_W = Nothing
            _Empresa_RatCalc_W = Nothing
            _Obra_RatCalc_W = Nothing
            _NumCapRH_RatCalc_W = Nothing
            _DataFolha_RatCalc_W = Nothing
            _TipoProcesso_RatCalc_W = Nothing
            _NumProc_RatCalc_W = Nothing
            _ValorProcesso_RatCalc_W = Nothing
            _Porcentual_RatCalc_W = Nothing
            _DataPrevistaPgto_RatCalc_W = Nothing
            _DataPgto_RatCalc_W = Nothing
            _ChequeNominal_RatCalc_W = Nothing
            _CodTv_RatCalc_W = Nothing
            _ValorTribInss_RatCalc_W = Nothing
            _ValorTribIrrf_RatCalc_W = Nothing
            _ValorTribFGTS_RatCalc_W = Nothing
            _ValorFGTS_RatCalc_W = Nothing
            _ValorDepFPAS_RatCalc_W = Nothing
            _ValorFgtsD_RatCalc_W = Nothing
            _ValorTribFgtsD_RatCalc_W = Nothing
            _ValorTribInssD_RatCalc_W = Nothing
            _ValorTribIrrfD_RatCalc_W = Nothing
            ' The last of the 23 slots; a new column needs its reset line here.
            _CodPesFav_RatCalc_W = Nothing
            ' The query is flushed last, after every cache slot is empty.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The first access registers through TearOff. Later accesses return the cached
        ''' condition until WhereClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_RatCalc() As WhereParameter
            Get
                ' Nothing means never read since construction or since the last WhereClauseReset.
                If _Num_RatCalc_W Is Nothing Then
                    ' TearOff registers the condition with the query; only this first read does
                    ' so.
                    _Num_RatCalc_W = TearOff.Num_RatCalc
                End If
                ' Later reads return the same condition, so setting its value again replaces the
                ' first value instead of adding a filter.
                Return _Num_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Empresa_RatCalc condition, registered on first read.
        ''' </summary>
        Public ReadOnly Property Empresa_RatCalc() As WhereParameter
            Get
                If _Empresa_RatCalc_W Is Nothing Then
                    _Empresa_RatCalc_W = TearOff.Empresa_RatCalc
                End If
                Return _Empresa_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Obra_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property Obra_RatCalc() As WhereParameter
            Get
                If _Obra_RatCalc_W Is Nothing Then
                    _Obra_RatCalc_W = TearOff.Obra_RatCalc
                End If
                Return _Obra_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumCapRH_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property NumCapRH_RatCalc() As WhereParameter
            Get
                If _NumCapRH_RatCalc_W Is Nothing Then
                    _NumCapRH_RatCalc_W = TearOff.NumCapRH_RatCalc
                End If
                Return _NumCapRH_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataFolha_RatCalc condition; for two bounds on this date use TearOff instead,
        ''' since this property yields only one.
        ''' </summary>
        Public ReadOnly Property DataFolha_RatCalc() As WhereParameter
            Get
                If _DataFolha_RatCalc_W Is Nothing Then
                    _DataFolha_RatCalc_W = TearOff.DataFolha_RatCalc
                End If
                Return _DataFolha_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached TipoProcesso_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property TipoProcesso_RatCalc() As WhereParameter
            Get
                If _TipoProcesso_RatCalc_W Is Nothing Then
                    _TipoProcesso_RatCalc_W = TearOff.TipoProcesso_RatCalc
                End If
                Return _TipoProcesso_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumProc_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property NumProc_RatCalc() As WhereParameter
            Get
                If _NumProc_RatCalc_W Is Nothing Then
                    _NumProc_RatCalc_W = TearOff.NumProc_RatCalc
                End If
                Return _NumProc_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorProcesso_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property ValorProcesso_RatCalc() As WhereParameter
            Get
                If _ValorProcesso_RatCalc_W Is Nothing Then
                    _ValorProcesso_RatCalc_W = TearOff.ValorProcesso_RatCalc
                End If
                Return _ValorProcesso_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Porcentual_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property Porcentual_RatCalc() As WhereParameter
            Get
                If _Porcentual_RatCalc_W Is Nothing Then
                    _Porcentual_RatCalc_W = TearOff.Porcentual_RatCalc
                End If
                Return _Porcentual_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataPrevistaPgto_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property DataPrevistaPgto_RatCalc() As WhereParameter
            Get
                If _DataPrevistaPgto_RatCalc_W Is Nothing Then
                    _DataPrevistaPgto_RatCalc_W = TearOff.DataPrevistaPgto_RatCalc
                End If
                Return _DataPrevistaPgto_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataPgto_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property DataPgto_RatCalc() As WhereParameter
            Get
                If _DataPgto_RatCalc_W Is Nothing Then
                    _DataPgto_RatCalc_W = TearOff.DataPgto_RatCalc
                End If
                Return _DataPgto_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ChequeNominal_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property ChequeNominal_RatCalc() As WhereParameter
            Get
                If _ChequeNominal_RatCalc_W Is Nothing Then
                    _ChequeNominal_RatCalc_W = TearOff.ChequeNominal_RatCalc
                End If
                Return _ChequeNominal_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached CodTv_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property CodTv_RatCalc() As WhereParameter
            Get
                If _CodTv_RatCalc_W Is Nothing Then
                    _CodTv_RatCalc_W = TearOff.CodTv_RatCalc
                End If
                Return _CodTv_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribInss_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property ValorTribInss_RatCalc() As WhereParameter
            Get
                If _ValorTribInss_RatCalc_W Is Nothing Then
                    _ValorTribInss_RatCalc_W = TearOff.ValorTribInss_RatCalc
                End If
                Return _ValorTribInss_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribIrrf_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property ValorTribIrrf_RatCalc() As WhereParameter
            Get
                If _ValorTribIrrf_RatCalc_W Is Nothing Then
                    _ValorTribIrrf_RatCalc_W = TearOff.ValorTribIrrf_RatCalc
                End If
                Return _ValorTribIrrf_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribFGTS_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property ValorTribFGTS_RatCalc() As WhereParameter
            Get
                If _ValorTribFGTS_RatCalc_W Is Nothing Then
                    _ValorTribFGTS_RatCalc_W = TearOff.ValorTribFGTS_RatCalc
                End If
                Return _ValorTribFGTS_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorFGTS_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property ValorFGTS_RatCalc() As WhereParameter
            Get
                If _ValorFGTS_RatCalc_W Is Nothing Then
                    _ValorFGTS_RatCalc_W = TearOff.ValorFGTS_RatCalc
                End If
                Return _ValorFGTS_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorDepFPAS_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property ValorDepFPAS_RatCalc() As WhereParameter
            Get
                If _ValorDepFPAS_RatCalc_W Is Nothing Then
                    _ValorDepFPAS_RatCalc_W = TearOff.ValorDepFPAS_RatCalc
                End If
                Return _ValorDepFPAS_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorFgtsD_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property ValorFgtsD_RatCalc() As WhereParameter
            Get
                If _ValorFgtsD_RatCalc_W Is Nothing Then
                    _ValorFgtsD_RatCalc_W = TearOff.ValorFgtsD_RatCalc
                End If
                Return _ValorFgtsD_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribFgtsD_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property ValorTribFgtsD_RatCalc() As WhereParameter
            Get
                If _ValorTribFgtsD_RatCalc_W Is Nothing Then
                    _ValorTribFgtsD_RatCalc_W = TearOff.ValorTribFgtsD_RatCalc
                End If
                Return _ValorTribFgtsD_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribInssD_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property ValorTribInssD_RatCalc() As WhereParameter
            Get
                If _ValorTribInssD_RatCalc_W Is Nothing Then
                    _ValorTribInssD_RatCalc_W = TearOff.ValorTribInssD_RatCalc
                End If
                Return _ValorTribInssD_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribIrrfD_RatCalc condition.
        ''' </summary>
        Public ReadOnly Property ValorTribIrrfD_RatCalc() As WhereParameter
            Get
                If _ValorTribIrrfD_RatCalc_W Is Nothing Then
                    _ValorTribIrrfD_RatCalc_W = TearOff.ValorTribIrrfD_RatCalc
                End If
                Return _ValorTribIrrfD_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached CodPesFav_RatCalc condition, the last column.
        ''' </summary>
        Public ReadOnly Property CodPesFav_RatCalc() As WhereParameter
            Get
                If _CodPesFav_RatCalc_W Is Nothing Then
                    _CodPesFav_RatCalc_W = TearOff.CodPesFav_RatCalc
                End If
                Return _CodPesFav_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' One slot per column, Nothing until first access.
        ''' </summary>
        Private _Num_RatCalc_W As WhereParameter = Nothing
        ''' <summary>
        ''' Cache for Where.Empresa_RatCalc, cleared by WhereClauseReset.
        ''' </summary>
        Private _Empresa_RatCalc_W As WhereParameter = Nothing
        Private _Obra_RatCalc_W As WhereParameter = Nothing
        Private _NumCapRH_RatCalc_W As WhereParameter = Nothing
        Private _DataFolha_RatCalc_W As WhereParameter = Nothing
        Private _TipoProcesso_RatCalc_W As WhereParameter = Nothing
        Private _NumProc_RatCalc_W As WhereParameter = Nothing
        Private _ValorProcesso_RatCalc_W As WhereParameter = Nothing
        Private _Porcentual_RatCalc_W As WhereParameter = Nothing
        Private _DataPrevistaPgto_RatCalc_W As WhereParameter = Nothing
        Private _DataPgto_RatCalc_W As WhereParameter = Nothing
        Private _ChequeNominal_RatCalc_W As WhereParameter = Nothing
        Private _CodTv_RatCalc_W As WhereParameter = Nothing
        Private _ValorTribInss_RatCalc_W As WhereParameter = Nothing
        Private _ValorTribIrrf_RatCalc_W As WhereParameter = Nothing
        Private _ValorTribFGTS_RatCalc_W As WhereParameter = Nothing
        Private _ValorFGTS_RatCalc_W As WhereParameter = Nothing
        Private _ValorDepFPAS_RatCalc_W As WhereParameter = Nothing
        Private _ValorFgtsD_RatCalc_W As WhereParameter = Nothing
        Private _ValorTribFgtsD_RatCalc_W As WhereParameter = Nothing
        Private _ValorTribInssD_RatCalc_W As WhereParameter = Nothing
        Private _ValorTribIrrfD_RatCalc_W As WhereParameter = Nothing
        ''' <summary>
        ''' The last cache slot; each slot here has a matching reset line in WhereClauseReset.
        ''' </summary>
        Private _CodPesFav_RatCalc_W As WhereParameter = Nothing

        ''' <summary>
        ''' The entity whose Query receives the conditions. TearOffWhereParameter reaches it
        ''' through the clause.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Lazily created by TearOff and not cleared by WhereClauseReset, since it caches nothing.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter
    End Class
#End Region ' Where Clause Class

#Region "Aggregate Clause Class"
    ''' <summary>
    ''' Aggregate builder with the same caching as WhereClause. Here the parameters go to
    ''' Query.AddAggregateParameter.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause

        ''' <summary>
        ''' Aggregates go to the Query of this entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Kept for the clause's lifetime; the TearOff reaches it through the clause.
            Me._entity = entity
        End Sub

        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                ' One TearOff per aggregate clause.
                If _tearOff Is Nothing Then
                    ' The clause is passed so the TearOff reaches _entity.
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                ' Returns the shared TearOff.
                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each getter adds a new AggregateParameter, so reading one twice adds it twice.
        ''' </summary>
        <ComVisible(False)> Public Class TearOffAggregateParameter

            ''' <summary>
            ''' Stores the owning clause for the properties below.
            ''' </summary>
            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_RatCalc() As AggregateParameter
                Get
                    ' No table name is passed here, unlike the where conditions.
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_RatCalc, Parameters.Num_RatCalc)
                    ' Registered straight on Query; reading it again registers a second aggregate
                    ' on the same column.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    ' The caller sets the aggregate details on this returned object after it is
                    ' already registered.
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_RatCalc, Parameters.Empresa_RatCalc)
                    ' Adds a new Empresa_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_RatCalc, Parameters.Obra_RatCalc)
                    ' Adds a new Obra_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_RatCalc, Parameters.NumCapRH_RatCalc)
                    ' Adds a new NumCapRH_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataFolha_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFolha_RatCalc, Parameters.DataFolha_RatCalc)
                    ' Adds a new DataFolha_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProcesso_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoProcesso_RatCalc, Parameters.TipoProcesso_RatCalc)
                    ' Adds a new TipoProcesso_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_RatCalc, Parameters.NumProc_RatCalc)
                    ' Adds a new NumProc_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorProcesso_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorProcesso_RatCalc, Parameters.ValorProcesso_RatCalc)
                    ' Adds a new ValorProcesso_RatCalc aggregate on every read; reading it twice
                    ' can give two aggregates over one amount.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porcentual_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porcentual_RatCalc, Parameters.Porcentual_RatCalc)
                    ' Adds a new Porcentual_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPrevistaPgto_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPrevistaPgto_RatCalc, Parameters.DataPrevistaPgto_RatCalc)
                    ' Adds a new DataPrevistaPgto_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto_RatCalc, Parameters.DataPgto_RatCalc)
                    ' Adds a new DataPgto_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChequeNominal_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChequeNominal_RatCalc, Parameters.ChequeNominal_RatCalc)
                    ' Adds a new ChequeNominal_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTv_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTv_RatCalc, Parameters.CodTv_RatCalc)
                    ' Adds a new CodTv_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribInss_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribInss_RatCalc, Parameters.ValorTribInss_RatCalc)
                    ' Adds a new ValorTribInss_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribIrrf_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribIrrf_RatCalc, Parameters.ValorTribIrrf_RatCalc)
                    ' Adds a new ValorTribIrrf_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribFGTS_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribFGTS_RatCalc, Parameters.ValorTribFGTS_RatCalc)
                    ' Adds a new ValorTribFGTS_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorFGTS_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorFGTS_RatCalc, Parameters.ValorFGTS_RatCalc)
                    ' Adds a new ValorFGTS_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorDepFPAS_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorDepFPAS_RatCalc, Parameters.ValorDepFPAS_RatCalc)
                    ' Adds a new ValorDepFPAS_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorFgtsD_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorFgtsD_RatCalc, Parameters.ValorFgtsD_RatCalc)
                    ' Adds a new ValorFgtsD_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribFgtsD_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribFgtsD_RatCalc, Parameters.ValorTribFgtsD_RatCalc)
                    ' Adds a new ValorTribFgtsD_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribInssD_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribInssD_RatCalc, Parameters.ValorTribInssD_RatCalc)
                    ' Adds a new ValorTribInssD_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribIrrfD_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribIrrfD_RatCalc, Parameters.ValorTribIrrfD_RatCalc)
                    ' Adds a new ValorTribIrrfD_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesFav_RatCalc() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesFav_RatCalc, Parameters.CodPesFav_RatCalc)
                    ' Adds a new CodPesFav_RatCalc aggregate on every read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The owning clause, the route to the entity's Query.
            ''' </summary>
            Private _clause As AggregateClause
        End Class

        ''' <summary>
        ''' Clears the cached aggregates and flushes the query's list together, the same pairing
        ''' as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' These fields keep the _W suffix but hold AggregateParameter values.
            Me._Num_RatCalc_W = Nothing
            ' Each cleared slot makes the next Aggregate read register a fresh parameter.
            Me._Empresa_RatCalc_W = Nothing
            Me._Obra_RatCalc_W = Nothing
            Me._NumCapRH_RatCalc_W = Nothing
            Me._DataFolha_RatCalc_W = Nothing
            Me._TipoProcesso_RatCalc_W = Nothing
            Me._NumProc_RatCalc_W = Nothing
            Me._ValorProcesso_RatCalc_W = Nothing
            Me._Porcentual_RatCalc_W = Nothing
            Me._DataPrevistaPgto_RatCalc_W = Nothing
            Me._DataPgto_RatCalc_W = Nothing
            Me._ChequeNominal_RatCalc_W = Nothing
            Me._CodTv_RatCalc_W = Nothing
            Me._ValorTribInss_RatCalc_W = Nothing
            Me._ValorTribIrrf_RatCalc_W = Nothing
            Me._ValorTribFGTS_RatCalc_W = Nothing
            Me._ValorFGTS_RatCalc_W = Nothing
            Me._ValorDepFPAS_RatCalc_W = Nothing
            Me._ValorFgtsD_RatCalc_W = Nothing
            Me._ValorTribFgtsD_RatCalc_W = Nothing
            Me._ValorTribInssD_RatCalc_W = Nothing
            Me._ValorTribIrrfD_RatCalc_W = Nothing
            ' The last slot; a new column needs its reset line here.
            Me._CodPesFav_RatCalc_W = Nothing
            ' Flushed after the slots are cleared, so the cache and the query's list end up empty
            ' together.
            Me._entity.Query.FlushAggregateParameters()

        End Sub

#Region "Aggregate Parameters"

        ''' <summary>
        ''' Cached after the first access, as with the where properties.
        ''' </summary>
        Public ReadOnly Property Num_RatCalc() As AggregateParameter
            Get
                ' Nothing means never read since construction or since AggregateClauseReset.
                If _Num_RatCalc_W Is Nothing Then
                    ' Only this first read registers the aggregate with the query.
                    _Num_RatCalc_W = TearOff.Num_RatCalc
                End If
                ' Later reads return the same parameter, so the aggregate is not added twice.
                Return _Num_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Empresa_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property Empresa_RatCalc() As AggregateParameter
            Get
                If _Empresa_RatCalc_W Is Nothing Then
                    _Empresa_RatCalc_W = TearOff.Empresa_RatCalc
                End If
                Return _Empresa_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Obra_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property Obra_RatCalc() As AggregateParameter
            Get
                If _Obra_RatCalc_W Is Nothing Then
                    _Obra_RatCalc_W = TearOff.Obra_RatCalc
                End If
                Return _Obra_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumCapRH_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property NumCapRH_RatCalc() As AggregateParameter
            Get
                If _NumCapRH_RatCalc_W Is Nothing Then
                    _NumCapRH_RatCalc_W = TearOff.NumCapRH_RatCalc
                End If
                Return _NumCapRH_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataFolha_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property DataFolha_RatCalc() As AggregateParameter
            Get
                If _DataFolha_RatCalc_W Is Nothing Then
                    _DataFolha_RatCalc_W = TearOff.DataFolha_RatCalc
                End If
                Return _DataFolha_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached TipoProcesso_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property TipoProcesso_RatCalc() As AggregateParameter
            Get
                If _TipoProcesso_RatCalc_W Is Nothing Then
                    _TipoProcesso_RatCalc_W = TearOff.TipoProcesso_RatCalc
                End If
                Return _TipoProcesso_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached NumProc_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property NumProc_RatCalc() As AggregateParameter
            Get
                If _NumProc_RatCalc_W Is Nothing Then
                    _NumProc_RatCalc_W = TearOff.NumProc_RatCalc
                End If
                Return _NumProc_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorProcesso_RatCalc aggregate; two different aggregates on this column need
        ''' TearOff.
        ''' </summary>
        Public ReadOnly Property ValorProcesso_RatCalc() As AggregateParameter
            Get
                If _ValorProcesso_RatCalc_W Is Nothing Then
                    _ValorProcesso_RatCalc_W = TearOff.ValorProcesso_RatCalc
                End If
                Return _ValorProcesso_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached Porcentual_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property Porcentual_RatCalc() As AggregateParameter
            Get
                If _Porcentual_RatCalc_W Is Nothing Then
                    _Porcentual_RatCalc_W = TearOff.Porcentual_RatCalc
                End If
                Return _Porcentual_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataPrevistaPgto_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property DataPrevistaPgto_RatCalc() As AggregateParameter
            Get
                If _DataPrevistaPgto_RatCalc_W Is Nothing Then
                    _DataPrevistaPgto_RatCalc_W = TearOff.DataPrevistaPgto_RatCalc
                End If
                Return _DataPrevistaPgto_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached DataPgto_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property DataPgto_RatCalc() As AggregateParameter
            Get
                If _DataPgto_RatCalc_W Is Nothing Then
                    _DataPgto_RatCalc_W = TearOff.DataPgto_RatCalc
                End If
                Return _DataPgto_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ChequeNominal_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property ChequeNominal_RatCalc() As AggregateParameter
            Get
                If _ChequeNominal_RatCalc_W Is Nothing Then
                    _ChequeNominal_RatCalc_W = TearOff.ChequeNominal_RatCalc
                End If
                Return _ChequeNominal_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached CodTv_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property CodTv_RatCalc() As AggregateParameter
            Get
                If _CodTv_RatCalc_W Is Nothing Then
                    _CodTv_RatCalc_W = TearOff.CodTv_RatCalc
                End If
                Return _CodTv_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribInss_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property ValorTribInss_RatCalc() As AggregateParameter
            Get
                If _ValorTribInss_RatCalc_W Is Nothing Then
                    _ValorTribInss_RatCalc_W = TearOff.ValorTribInss_RatCalc
                End If
                Return _ValorTribInss_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribIrrf_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property ValorTribIrrf_RatCalc() As AggregateParameter
            Get
                If _ValorTribIrrf_RatCalc_W Is Nothing Then
                    _ValorTribIrrf_RatCalc_W = TearOff.ValorTribIrrf_RatCalc
                End If
                Return _ValorTribIrrf_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribFGTS_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property ValorTribFGTS_RatCalc() As AggregateParameter
            Get
                If _ValorTribFGTS_RatCalc_W Is Nothing Then
                    _ValorTribFGTS_RatCalc_W = TearOff.ValorTribFGTS_RatCalc
                End If
                Return _ValorTribFGTS_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorFGTS_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property ValorFGTS_RatCalc() As AggregateParameter
            Get
                If _ValorFGTS_RatCalc_W Is Nothing Then
                    _ValorFGTS_RatCalc_W = TearOff.ValorFGTS_RatCalc
                End If
                Return _ValorFGTS_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorDepFPAS_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property ValorDepFPAS_RatCalc() As AggregateParameter
            Get
                If _ValorDepFPAS_RatCalc_W Is Nothing Then
                    _ValorDepFPAS_RatCalc_W = TearOff.ValorDepFPAS_RatCalc
                End If
                Return _ValorDepFPAS_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorFgtsD_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property ValorFgtsD_RatCalc() As AggregateParameter
            Get
                If _ValorFgtsD_RatCalc_W Is Nothing Then
                    _ValorFgtsD_RatCalc_W = TearOff.ValorFgtsD_RatCalc
                End If
                Return _ValorFgtsD_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribFgtsD_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property ValorTribFgtsD_RatCalc() As AggregateParameter
            Get
                If _ValorTribFgtsD_RatCalc_W Is Nothing Then
                    _ValorTribFgtsD_RatCalc_W = TearOff.ValorTribFgtsD_RatCalc
                End If
                Return _ValorTribFgtsD_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribInssD_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property ValorTribInssD_RatCalc() As AggregateParameter
            Get
                If _ValorTribInssD_RatCalc_W Is Nothing Then
                    _ValorTribInssD_RatCalc_W = TearOff.ValorTribInssD_RatCalc
                End If
                Return _ValorTribInssD_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached ValorTribIrrfD_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property ValorTribIrrfD_RatCalc() As AggregateParameter
            Get
                If _ValorTribIrrfD_RatCalc_W Is Nothing Then
                    _ValorTribIrrfD_RatCalc_W = TearOff.ValorTribIrrfD_RatCalc
                End If
                Return _ValorTribIrrfD_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' Cached CodPesFav_RatCalc aggregate.
        ''' </summary>
        Public ReadOnly Property CodPesFav_RatCalc() As AggregateParameter
            Get
                If _CodPesFav_RatCalc_W Is Nothing Then
                    _CodPesFav_RatCalc_W = TearOff.CodPesFav_RatCalc
                End If
                Return _CodPesFav_RatCalc_W
            End Get
        End Property

        ''' <summary>
        ''' These slots share names with the WhereClause slots but are separate fields of
        ''' AggregateClause, so resetting one clause never touches the other's cache.
        ''' </summary>
        Private _Num_RatCalc_W As AggregateParameter = Nothing
        Private _Empresa_RatCalc_W As AggregateParameter = Nothing
        Private _Obra_RatCalc_W As AggregateParameter = Nothing
        Private _NumCapRH_RatCalc_W As AggregateParameter = Nothing
        Private _DataFolha_RatCalc_W As AggregateParameter = Nothing
        Private _TipoProcesso_RatCalc_W As AggregateParameter = Nothing
        Private _NumProc_RatCalc_W As AggregateParameter = Nothing
        Private _ValorProcesso_RatCalc_W As AggregateParameter = Nothing
        Private _Porcentual_RatCalc_W As AggregateParameter = Nothing
        Private _DataPrevistaPgto_RatCalc_W As AggregateParameter = Nothing
        Private _DataPgto_RatCalc_W As AggregateParameter = Nothing
        Private _ChequeNominal_RatCalc_W As AggregateParameter = Nothing
        Private _CodTv_RatCalc_W As AggregateParameter = Nothing
        Private _ValorTribInss_RatCalc_W As AggregateParameter = Nothing
        Private _ValorTribIrrf_RatCalc_W As AggregateParameter = Nothing
        Private _ValorTribFGTS_RatCalc_W As AggregateParameter = Nothing
        Private _ValorFGTS_RatCalc_W As AggregateParameter = Nothing
        Private _ValorDepFPAS_RatCalc_W As AggregateParameter = Nothing
        Private _ValorFgtsD_RatCalc_W As AggregateParameter = Nothing
        Private _ValorTribFgtsD_RatCalc_W As AggregateParameter = Nothing
        Private _ValorTribInssD_RatCalc_W As AggregateParameter = Nothing
        Private _ValorTribIrrfD_RatCalc_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The last aggregate slot, matched by the last reset line in AggregateClauseReset.
        ''' </summary>
        Private _CodPesFav_RatCalc_W As AggregateParameter = Nothing
#End Region

        ''' <summary>
        ''' The entity whose Query receives every aggregate this clause registers.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Lazily created by TearOff and not cleared on reset.
        ''' </summary>
        Private _tearOff As TearOffAggregateParameter
    End Class

#End Region ' Aggregate Clause Class

#Region "Fields Struct"
    ''' <summary>
    ''' One Field per column, each Nothing at the start. The typed properties hand each one to
    ''' GetField together with its column name.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Auto-properties start as Nothing; the slot and the ColumnNames constant are always
        ''' passed to GetField together by the typed property.
        ''' </summary>
        Public Property Num_RatCalc As Field
        Public Property Empresa_RatCalc As Field
        Public Property Obra_RatCalc As Field
        Public Property NumCapRH_RatCalc As Field
        Public Property DataFolha_RatCalc As Field
        Public Property TipoProcesso_RatCalc As Field
        Public Property NumProc_RatCalc As Field
        Public Property ValorProcesso_RatCalc As Field
        Public Property Porcentual_RatCalc As Field
        Public Property DataPrevistaPgto_RatCalc As Field
        Public Property DataPgto_RatCalc As Field
        Public Property ChequeNominal_RatCalc As Field
        Public Property CodTv_RatCalc As Field
        Public Property ValorTribInss_RatCalc As Field
        Public Property ValorTribIrrf_RatCalc As Field
        Public Property ValorTribFGTS_RatCalc As Field
        Public Property ValorFGTS_RatCalc As Field
        Public Property ValorDepFPAS_RatCalc As Field
        Public Property ValorFgtsD_RatCalc As Field
        Public Property ValorTribFgtsD_RatCalc As Field
        Public Property ValorTribInssD_RatCalc As Field
        Public Property ValorTribIrrfD_RatCalc As Field
        ''' <summary>
        ''' The last slot; a new column needs a slot here as well as a constant, a parameter and
        ''' typed properties.
        ''' </summary>
        Public Property CodPesFav_RatCalc As Field
    End Class
#End Region

#Region "ColumnNames"
    ''' <summary>
    ''' ComClass lets COM callers read the column names as properties. Each property returns the
    ''' matching ColumnNames constant.
    ''' </summary>
    <ComClass()> Public Class RateioCalculoColumnNames

        ''' <summary>
        ''' Returns the constant, so COM and .NET callers see the same string for each column.
        ''' </summary>
        Public ReadOnly Property Num_RatCalc() As String
            Get
                Return ColumnNames.Num_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.Empresa_RatCalc.
        ''' </summary>
        Public ReadOnly Property Empresa_RatCalc() As String
            Get
                Return ColumnNames.Empresa_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.Obra_RatCalc.
        ''' </summary>
        Public ReadOnly Property Obra_RatCalc() As String
            Get
                Return ColumnNames.Obra_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.NumCapRH_RatCalc.
        ''' </summary>
        Public ReadOnly Property NumCapRH_RatCalc() As String
            Get
                Return ColumnNames.NumCapRH_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.DataFolha_RatCalc.
        ''' </summary>
        Public ReadOnly Property DataFolha_RatCalc() As String
            Get
                Return ColumnNames.DataFolha_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.TipoProcesso_RatCalc.
        ''' </summary>
        Public ReadOnly Property TipoProcesso_RatCalc() As String
            Get
                Return ColumnNames.TipoProcesso_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.NumProc_RatCalc.
        ''' </summary>
        Public ReadOnly Property NumProc_RatCalc() As String
            Get
                Return ColumnNames.NumProc_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.ValorProcesso_RatCalc.
        ''' </summary>
        Public ReadOnly Property ValorProcesso_RatCalc() As String
            Get
                Return ColumnNames.ValorProcesso_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.Porcentual_RatCalc.
        ''' </summary>
        Public ReadOnly Property Porcentual_RatCalc() As String
            Get
                Return ColumnNames.Porcentual_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.DataPrevistaPgto_RatCalc.
        ''' </summary>
        Public ReadOnly Property DataPrevistaPgto_RatCalc() As String
            Get
                Return ColumnNames.DataPrevistaPgto_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.DataPgto_RatCalc.
        ''' </summary>
        Public ReadOnly Property DataPgto_RatCalc() As String
            Get
                Return ColumnNames.DataPgto_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.ChequeNominal_RatCalc.
        ''' </summary>
        Public ReadOnly Property ChequeNominal_RatCalc() As String
            Get
                Return ColumnNames.ChequeNominal_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.CodTv_RatCalc.
        ''' </summary>
        Public ReadOnly Property CodTv_RatCalc() As String
            Get
                Return ColumnNames.CodTv_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.ValorTribInss_RatCalc.
        ''' </summary>
        Public ReadOnly Property ValorTribInss_RatCalc() As String
            Get
                Return ColumnNames.ValorTribInss_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.ValorTribIrrf_RatCalc.
        ''' </summary>
        Public ReadOnly Property ValorTribIrrf_RatCalc() As String
            Get
                Return ColumnNames.ValorTribIrrf_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.ValorTribFGTS_RatCalc.
        ''' </summary>
        Public ReadOnly Property ValorTribFGTS_RatCalc() As String
            Get
                Return ColumnNames.ValorTribFGTS_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.ValorFGTS_RatCalc.
        ''' </summary>
        Public ReadOnly Property ValorFGTS_RatCalc() As String
            Get
                Return ColumnNames.ValorFGTS_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.ValorDepFPAS_RatCalc.
        ''' </summary>
        Public ReadOnly Property ValorDepFPAS_RatCalc() As String
            Get
                Return ColumnNames.ValorDepFPAS_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.ValorFgtsD_RatCalc.
        ''' </summary>
        Public ReadOnly Property ValorFgtsD_RatCalc() As String
            Get
                Return ColumnNames.ValorFgtsD_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.ValorTribFgtsD_RatCalc.
        ''' </summary>
        Public ReadOnly Property ValorTribFgtsD_RatCalc() As String
            Get
                Return ColumnNames.ValorTribFgtsD_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.ValorTribInssD_RatCalc.
        ''' </summary>
        Public ReadOnly Property ValorTribInssD_RatCalc() As String
            Get
                Return ColumnNames.ValorTribInssD_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.ValorTribIrrfD_RatCalc.
        ''' </summary>
        Public ReadOnly Property ValorTribIrrfD_RatCalc() As String
            Get
                Return ColumnNames.ValorTribIrrfD_RatCalc
            End Get
        End Property

        ''' <summary>
        ''' Same constant as ColumnNames.CodPesFav_RatCalc, the last column.
        ''' </summary>
        Public ReadOnly Property CodPesFav_RatCalc() As String
            Get
                Return ColumnNames.CodPesFav_RatCalc
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Column names as compile-time constants. These strings are also the keys for where,
    ''' aggregate and join conditions and for IsColumnNull.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        ''' <summary>
        ''' Each value equals its constant's name. GetPrimaryKeyFields repeats "Num_RatCalc" as a
        ''' literal, so renaming this constant alone would not rename the key.
        ''' </summary>
        Public Const Num_RatCalc As String = "Num_RatCalc"
        ''' <summary>
        ''' Also the key under which TearOffJoinParameter stores the Empresa_RatCalc join condition.
        ''' </summary>
        Public Const Empresa_RatCalc As String = "Empresa_RatCalc"
        Public Const Obra_RatCalc As String = "Obra_RatCalc"
        ''' <summary>
        ''' Used by both the typed property and IsColumnNull for NumCapRH_RatCalc.
        ''' </summary>
        Public Const NumCapRH_RatCalc As String = "NumCapRH_RatCalc"
        ''' <summary>
        ''' Also checked by name in ValidaDadosNotNull's error text, which lists
        ''' "DataFolha_RatCalc," when the date is unset.
        ''' </summary>
        Public Const DataFolha_RatCalc As String = "DataFolha_RatCalc"
        Public Const TipoProcesso_RatCalc As String = "TipoProcesso_RatCalc"
        Public Const NumProc_RatCalc As String = "NumProc_RatCalc"
        Public Const ValorProcesso_RatCalc As String = "ValorProcesso_RatCalc"
        Public Const Porcentual_RatCalc As String = "Porcentual_RatCalc"
        ''' <summary>
        ''' Also appears as "DataPrevistaPgto_RatCalc," in ValidaDadosNotNull's error text.
        ''' </summary>
        Public Const DataPrevistaPgto_RatCalc As String = "DataPrevistaPgto_RatCalc"
        Public Const DataPgto_RatCalc As String = "DataPgto_RatCalc"
        Public Const ChequeNominal_RatCalc As String = "ChequeNominal_RatCalc"
        Public Const CodTv_RatCalc As String = "CodTv_RatCalc"
        Public Const ValorTribInss_RatCalc As String = "ValorTribInss_RatCalc"
        Public Const ValorTribIrrf_RatCalc As String = "ValorTribIrrf_RatCalc"
        Public Const ValorTribFGTS_RatCalc As String = "ValorTribFGTS_RatCalc"
        Public Const ValorFGTS_RatCalc As String = "ValorFGTS_RatCalc"
        Public Const ValorDepFPAS_RatCalc As String = "ValorDepFPAS_RatCalc"
        Public Const ValorFgtsD_RatCalc As String = "ValorFgtsD_RatCalc"
        Public Const ValorTribFgtsD_RatCalc As String = "ValorTribFgtsD_RatCalc"
        Public Const ValorTribInssD_RatCalc As String = "ValorTribInssD_RatCalc"
        Public Const ValorTribIrrfD_RatCalc As String = "ValorTribIrrfD_RatCalc"
        ''' <summary>
        ''' The last constant; the 23 constants, 23 parameters and 23 Field slots must stay in step.
        ''' </summary>
        Public Const CodPesFav_RatCalc As String = "CodPesFav_RatCalc"

    End Class
#End Region

#Region "Parameters"
    ''' <summary>
    ''' Each member is a property, not a stored field, so every access calls CriaADODBAParameter
    ''' again. CreateParameters and the tear-offs each make their own call.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        ''' <summary>
        ''' Shared and read-only, yet each read calls CriaADODBAParameter again, so two reads never
        ''' give the same Parameter object.
        ''' </summary>
        Public Shared ReadOnly Property Num_RatCalc() As UAUADODB.Parameter
            Get
                ' Each parameter name is the column name with "@" added. GetInsertCommand and
                ' AddJoinCondition strip the "@" to get the column back.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_RatCalc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        ''' <summary>
        ''' SmallInt with size 0, like the other fixed-size types here.
        ''' </summary>
        Public Shared ReadOnly Property Empresa_RatCalc() As UAUADODB.Parameter
            Get
                ' SmallInt matches the Short type of Empresa_RatCalc.
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_RatCalc", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_RatCalc() As UAUADODB.Parameter
            Get
                ' VarChar with size 5 for Obra_RatCalc.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_RatCalc", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property NumCapRH_RatCalc() As UAUADODB.Parameter
            Get
                ' Int with size 0, like the key.
                Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_RatCalc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataFolha_RatCalc() As UAUADODB.Parameter
            Get
                ' DateTime with size 0; the required-date rule lives in ValidaDadosNotNull, not in
                ' this parameter.
                Return UAUADODBUtil.CriaADODBAParameter("@DataFolha_RatCalc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property TipoProcesso_RatCalc() As UAUADODB.Parameter
            Get
                ' Bit with size 0 for the Boolean TipoProcesso_RatCalc.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoProcesso_RatCalc", System.Data.SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NumProc_RatCalc() As UAUADODB.Parameter
            Get
                ' Int with size 0 for the nullable NumProc_RatCalc.
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_RatCalc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ValorProcesso_RatCalc() As UAUADODB.Parameter
            Get
                ' The amount columns pass adDouble with 18 and 6 as the trailing arguments.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorProcesso_RatCalc", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property Porcentual_RatCalc() As UAUADODB.Parameter
            Get
                ' Porcentual_RatCalc is the only double that passes 8 and 5 instead of 18 and
                ' 6.
                Return UAUADODBUtil.CriaADODBAParameter("@Porcentual_RatCalc", DataTypeEnum.adDouble, 8, 5S)
            End Get
        End Property
        Public Shared ReadOnly Property DataPrevistaPgto_RatCalc() As UAUADODB.Parameter
            Get
                ' DateTime with size 0, like DataFolha_RatCalc.
                Return UAUADODBUtil.CriaADODBAParameter("@DataPrevistaPgto_RatCalc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataPgto_RatCalc() As UAUADODB.Parameter
            Get
                ' DateTime with size 0; DataPgto_RatCalc is not part of the required-date check.
                Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_RatCalc", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property ChequeNominal_RatCalc() As UAUADODB.Parameter
            Get
                ' ChequeNominal_RatCalc has size 150, the widest text column here; the other
                ' two text columns have 5.
                Return UAUADODBUtil.CriaADODBAParameter("@ChequeNominal_RatCalc", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property
        Public Shared ReadOnly Property CodTv_RatCalc() As UAUADODB.Parameter
            Get
                ' VarChar with size 5, like Obra_RatCalc.
                Return UAUADODBUtil.CriaADODBAParameter("@CodTv_RatCalc", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTribInss_RatCalc() As UAUADODB.Parameter
            Get
                ' The tax amounts from here on all use adDouble with 18 and 6, like
                ' ValorProcesso_RatCalc.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTribInss_RatCalc", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTribIrrf_RatCalc() As UAUADODB.Parameter
            Get
                ' adDouble, 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTribIrrf_RatCalc", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTribFGTS_RatCalc() As UAUADODB.Parameter
            Get
                ' adDouble, 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTribFGTS_RatCalc", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property ValorFGTS_RatCalc() As UAUADODB.Parameter
            Get
                ' adDouble, 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorFGTS_RatCalc", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property ValorDepFPAS_RatCalc() As UAUADODB.Parameter
            Get
                ' adDouble, 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorDepFPAS_RatCalc", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property ValorFgtsD_RatCalc() As UAUADODB.Parameter
            Get
                ' adDouble, 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorFgtsD_RatCalc", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTribFgtsD_RatCalc() As UAUADODB.Parameter
            Get
                ' adDouble, 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTribFgtsD_RatCalc", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTribInssD_RatCalc() As UAUADODB.Parameter
            Get
                ' adDouble, 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTribInssD_RatCalc", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property ValorTribIrrfD_RatCalc() As UAUADODB.Parameter
            Get
                ' adDouble, 18 and 6.
                Return UAUADODBUtil.CriaADODBAParameter("@ValorTribIrrfD_RatCalc", DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property
        Public Shared ReadOnly Property CodPesFav_RatCalc() As UAUADODB.Parameter
            Get
                ' Int with size 0, the last parameter of the 23.
                Return UAUADODBUtil.CriaADODBAParameter("@CodPesFav_RatCalc", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

    End Class
#End Region

#Region "Validar dados"

    ''' <summary>
    ''' Single validation step used by AddNew, Insert and Alter before any change is made.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRateioCalculoInfo As RateioCalculoInfo)
        ' The Try only rethrows, so any exception from ValidaDadosNotNull reaches the caller
        ' unchanged.
        Try

            ' The only check run; whatever it throws stops AddNew, Insert or Alter before they
            ' change anything.
            ValidaDadosNotNull(objRateioCalculoInfo)

        Catch ex As Exception
            ' A bare Throw keeps the original exception type and stack trace.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_RatCalc As Int32)

    End Sub

    ''' <summary>
    ''' Only DataFolha_RatCalc and DataPrevistaPgto_RatCalc are checked here. AddNew, Insert and
    ''' Alter all rely on this check running before they change anything.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRateioCalculoInfo As RateioCalculoInfo)

        ' Each missing required date adds its column name and a comma; an empty result means both
        ' dates are set.
        Dim strExc As String = ""
        Try
            ' A date still equal to the midnight value built here counts as never filled in.
            ' Both required dates are checked and collected before anything is thrown.
            If objRateioCalculoInfo.DataFolha_RatCalc = CDate("#12:00:00 AM#") Then
                ' "+=" on strings concatenates, so the names are collected in check order.
                strExc += "DataFolha_RatCalc,"
            End If
            ' This is checked even when DataFolha_RatCalc has already failed, so one exception
            ' names every missing date. With both unset the list is
            ' "DataFolha_RatCalc,DataPrevistaPgto_RatCalc,", trailing comma included.
            If objRateioCalculoInfo.DataPrevistaPgto_RatCalc = CDate("#12:00:00 AM#") Then
                strExc += "DataPrevistaPgto_RatCalc,"
            End If

            ' An empty list means both required dates were set. Any content stops the caller
            ' before a row is touched or a command is built.
            If strExc <> "" Then
                ' The collected names go in the second argument, with an empty first argument; the
                ' trailing comma stays in the list.
                Throw New ExceptionValoresInvalidos("", strExc)
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the same exception with its original stack trace. Callers
            ' therefore still catch ExceptionValoresInvalidos by its own type.
            Throw
        End Try
    End Sub

#End Region

#Region "DAL"
#Region "Partial Methods"

    ''' <summary>
    '''  Adiciona uma linha no banco de dados a partir das propriedades do objeto de informação.
    ''' </summary>
    ''' <param name="objRateioCalculoInfo"> Objeto de informação. </param>
    Public Overloads Sub AddNew(ByVal objRateioCalculoInfo As RateioCalculoInfo)

        ' Validation comes before any row is added or located. An info object with a missing
        ' date leaves the loaded rows exactly as they were.
        Try
            ' A failed check throws before any row is searched or added, so the loaded rows stay
            ' as they were.
            ValidaDados(objRateioCalculoInfo)

            ' With rows loaded, the key is looked up first. A row that already has this
            ' Num_RatCalc is then overwritten in place instead of being appended a second
            ' time. With no rows there is nothing to search, so a new row is appended at once.
            If MyBase.RowCount <> 0 Then
                ' The whole info object is passed to the search; Num_RatCalc is the only key
                ' column declared in this class.
                MyBase.FindByPrimaryKey(objRateioCalculoInfo)
                ' EOF after the search means no loaded row has this key. Otherwise the found
                ' row stays current and the assignments below overwrite it.
                If Me.DefaultView.EOF Then
                    ' Reached only when the search ended at EOF, so an unloaded key gets a new row
                    ' instead of overwriting another.
                    MyBase.AddNew()
                End If
            Else
                ' No rows are loaded, so no search runs; a key that already exists in the database
                ' is not detected here.
                MyBase.AddNew()
            End If

            ' The key is always copied, even onto a row that was found by that same key, so
            ' the new-row and overwrite cases share one path.
            Me.Num_RatCalc = objRateioCalculoInfo.Num_RatCalc
            ' Columns tested with IsColumnNull carry a null from the info object into the row.
            ' Writing the typed value instead would store a plain value such as 0 or an empty
            ' string.
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().Empresa_RatCalc) Then
                ' The column name comes from the info object's ColumnNames(), while the typed
                ' setters use this class's constants; both must spell Empresa_RatCalc the same.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().Empresa_RatCalc)
            Else
                ' Only reached when the info object holds a value, written through the typed
                ' setter.
                Me.Empresa_RatCalc = objRateioCalculoInfo.Empresa_RatCalc
            End If
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().Obra_RatCalc) Then
                ' Null Obra_RatCalc in the info object stays null in the row instead of becoming
                ' an empty string.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().Obra_RatCalc)
            Else
                ' A value present in the info object is copied through the typed setter.
                Me.Obra_RatCalc = objRateioCalculoInfo.Obra_RatCalc
            End If

            ' NumCapRH_RatCalc, DataFolha_RatCalc and TipoProcesso_RatCalc are copied with no
            ' null test. GetInfoData keeps the same split between tested and untested columns.
            Me.NumCapRH_RatCalc = objRateioCalculoInfo.NumCapRH_RatCalc
            ' DataFolha_RatCalc has already passed ValidaDados, so it is never the unset
            ' midnight value here.
            Me.DataFolha_RatCalc = objRateioCalculoInfo.DataFolha_RatCalc
            ' TipoProcesso_RatCalc is copied with no null test, so a null flag on the info object
            ' is not carried over as null.
            Me.TipoProcesso_RatCalc = objRateioCalculoInfo.TipoProcesso_RatCalc
            ' NumProc_RatCalc is nullable, while NumCapRH_RatCalc above is not.
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().NumProc_RatCalc) Then
                ' A null NumProc_RatCalc is carried over as null.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().NumProc_RatCalc)
            Else
                ' Copied only when the info object holds a value.
                Me.NumProc_RatCalc = objRateioCalculoInfo.NumProc_RatCalc
            End If

            ' ValorProcesso_RatCalc, Porcentual_RatCalc and DataPrevistaPgto_RatCalc are also
            ' copied unconditionally. DataPrevistaPgto_RatCalc has already passed the date
            ' check.
            Me.ValorProcesso_RatCalc = objRateioCalculoInfo.ValorProcesso_RatCalc
            ' Copied with no null test, like ValorProcesso_RatCalc just above.
            Me.Porcentual_RatCalc = objRateioCalculoInfo.Porcentual_RatCalc
            ' Already checked against the midnight value by ValidaDados at the top.
            Me.DataPrevistaPgto_RatCalc = objRateioCalculoInfo.DataPrevistaPgto_RatCalc
            ' DataPgto_RatCalc may be null, unlike DataPrevistaPgto_RatCalc just above, which
            ' is required.
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().DataPgto_RatCalc) Then
                ' A null payment date is carried over as null.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().DataPgto_RatCalc)
            Else
                ' Copied only when present.
                Me.DataPgto_RatCalc = objRateioCalculoInfo.DataPgto_RatCalc
            End If
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().ChequeNominal_RatCalc) Then
                ' A null ChequeNominal_RatCalc stays null.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().ChequeNominal_RatCalc)
            Else
                ' Copied only when present.
                Me.ChequeNominal_RatCalc = objRateioCalculoInfo.ChequeNominal_RatCalc
            End If
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().CodTv_RatCalc) Then
                ' A null CodTv_RatCalc stays null.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().CodTv_RatCalc)
            Else
                ' Copied only when present.
                Me.CodTv_RatCalc = objRateioCalculoInfo.CodTv_RatCalc
            End If
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().ValorTribInss_RatCalc) Then
                ' From here to the end, every amount follows the same null-or-copy rule.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().ValorTribInss_RatCalc)
            Else
                ' Copied only when present.
                Me.ValorTribInss_RatCalc = objRateioCalculoInfo.ValorTribInss_RatCalc
            End If
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().ValorTribIrrf_RatCalc) Then
                ' A null ValorTribIrrf_RatCalc stays null.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().ValorTribIrrf_RatCalc)
            Else
                ' Copied only when present.
                Me.ValorTribIrrf_RatCalc = objRateioCalculoInfo.ValorTribIrrf_RatCalc
            End If
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().ValorTribFGTS_RatCalc) Then
                ' A null ValorTribFGTS_RatCalc stays null.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().ValorTribFGTS_RatCalc)
            Else
                ' Copied only when present.
                Me.ValorTribFGTS_RatCalc = objRateioCalculoInfo.ValorTribFGTS_RatCalc
            End If
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().ValorFGTS_RatCalc) Then
                ' A null ValorFGTS_RatCalc stays null.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().ValorFGTS_RatCalc)
            Else
                ' Copied only when present.
                Me.ValorFGTS_RatCalc = objRateioCalculoInfo.ValorFGTS_RatCalc
            End If
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().ValorDepFPAS_RatCalc) Then
                ' A null ValorDepFPAS_RatCalc stays null.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().ValorDepFPAS_RatCalc)
            Else
                ' Copied only when present.
                Me.ValorDepFPAS_RatCalc = objRateioCalculoInfo.ValorDepFPAS_RatCalc
            End If
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().ValorFgtsD_RatCalc) Then
                ' A null ValorFgtsD_RatCalc stays null.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().ValorFgtsD_RatCalc)
            Else
                ' Copied only when present.
                Me.ValorFgtsD_RatCalc = objRateioCalculoInfo.ValorFgtsD_RatCalc
            End If
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().ValorTribFgtsD_RatCalc) Then
                ' A null ValorTribFgtsD_RatCalc stays null.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().ValorTribFgtsD_RatCalc)
            Else
                ' Copied only when present.
                Me.ValorTribFgtsD_RatCalc = objRateioCalculoInfo.ValorTribFgtsD_RatCalc
            End If
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().ValorTribInssD_RatCalc) Then
                ' A null ValorTribInssD_RatCalc stays null.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().ValorTribInssD_RatCalc)
            Else
                ' Copied only when present.
                Me.ValorTribInssD_RatCalc = objRateioCalculoInfo.ValorTribInssD_RatCalc
            End If
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().ValorTribIrrfD_RatCalc) Then
                ' A null ValorTribIrrfD_RatCalc stays null.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().ValorTribIrrfD_RatCalc)
            Else
                ' Copied only when present.
                Me.ValorTribIrrfD_RatCalc = objRateioCalculoInfo.ValorTribIrrfD_RatCalc
            End If
            If objRateioCalculoInfo.IsColumnNull(objRateioCalculoInfo.ColumnNames().CodPesFav_RatCalc) Then
                ' A null CodPesFav_RatCalc stays null.
                MyBase.SetColumnNull(objRateioCalculoInfo.ColumnNames().CodPesFav_RatCalc)
            Else
                ' The last column copied; the row now holds every column of the info object, and
                ' nothing is saved by this method.
                Me.CodPesFav_RatCalc = objRateioCalculoInfo.CodPesFav_RatCalc
            End If

        Catch ex As Exception
            ' Any failure after ValidaDados leaves the row partly filled, since the columns
            ' already copied are not undone here.
            Throw
        End Try
    End Sub

    ''' <summary>
    '''  Insere uma linha no banco de dados a partir das propriedades do objeto de informação.
    ''' </summary>
    ''' <param name="objRateioCalculoInfo"> Objeto de informação. </param>
    Public Sub Insert(ByVal objRateioCalculoInfo As RateioCalculoInfo)

        ' Validation runs first, so MyBase.Insert is never reached with a missing required
        ' date.
        Try
            ' A failed check throws before the base Insert is called.
            ValidaDados(objRateioCalculoInfo)

            ' The base Insert receives the validated info object; the command it runs comes from
            ' GetInsertCommand in this class.
            MyBase.Insert(objRateioCalculoInfo)

        Catch ex As Exception
            ' Rethrown unchanged, with the original type and stack trace.
            Throw
        End Try
    End Sub

    ''' <summary>
    '''  Altera uma  linha no banco de dados a partir das propriedades do objeto de informação.
    ''' </summary>
    ''' <param name="objRateioCalculoInfo"> Objeto de informação. </param>
    Public Sub Alter(ByVal objRateioCalculoInfo As RateioCalculoInfo)

        ' Same order as Insert: the date check runs before MyBase.Alter.
        Try
            ' A failed check throws before the base Alter is called.
            ValidaDados(objRateioCalculoInfo)

            ' The base Alter receives the validated info object; its command comes from
            ' GetUpdateCommand.
            MyBase.Alter(objRateioCalculoInfo)

        Catch ex As Exception
            ' Rethrown unchanged.
            Throw
        End Try
    End Sub

    ''' <summary>
    '''  Apaga uma linha no banco de dados a partir da chave primária.
    ''' </summary>
    ''' <param name="Num_RatCalc"> Chave primária. </param>
    Public Sub Delete(ByVal Num_RatCalc As Int32)

        ' Errors from the overload below reach the caller through this rethrow unchanged.
        Try
            ValidaDELETE(Num_RatCalc)

            ' Only Num_RatCalc is set. That is enough, because the delete command binds just
            ' the key parameter.
            Dim objRateioCalculoInfo As RateioCalculoInfo = New RateioCalculoInfo()

            ' The key is the only property set; every other property keeps the info object's own
            ' defaults.
            objRateioCalculoInfo.Num_RatCalc = Num_RatCalc
            ' This delegates to the overload below, so the database delete and the removal
            ' from the loaded rows follow one path.
            Delete(objRateioCalculoInfo)
        Catch ex As Exception
            ' Rethrown unchanged, whether it came from the database delete or from the local row
            ' removal.
            Throw
        End Try
    End Sub

    ''' <summary>
    '''  Apaga uma linha no banco de dados a partir das propriedades do objeto de informação.
    ''' </summary>
    ''' <param name="objRateioCalculoInfo"> Objeto de informação. </param>
    Public Sub Delete(ByVal objRateioCalculoInfo As RateioCalculoInfo)
        Dim objRateioCalculo As RateioCalculo = New RateioCalculo()

        Try
            ValidaDELETE(objRateioCalculoInfo.Num_RatCalc)

            ' The database row is deleted first, and the loaded copy is removed only
            ' afterwards. If this call throws, the local rows stay untouched.
            MyBase.Delete(objRateioCalculoInfo)
            ' With no rows loaded there is no local copy to drop, so the position and filter
            ' handling is skipped.
            If MyBase.RowCount <> 0 Then
                ' The position and filter are saved before the key search moves the current
                ' row, and RestaurarPosicaoFiltro puts them back at the end. These two calls
                ' must stay paired.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate info object carries only Num_RatCalc into the search.
                Dim objRateioCalculoInfoPK As RateioCalculoInfo = New RateioCalculoInfo()

                ' Only the key is copied, so nothing else from the caller's info object can affect
                ' the search.
                objRateioCalculoInfoPK.Num_RatCalc = objRateioCalculoInfo.Num_RatCalc
                ' The search moves the current row, which is why the position and filter were
                ' stored just before.
                MyBase.FindByPrimaryKey(objRateioCalculoInfoPK)
                ' EOF means the row was not among the loaded ones. That is not treated as an
                ' error; only a found row is removed.
                If Not Me.DefaultView.EOF Then
                    ' The local delete is settled at once with AcceptChanges, because the
                    ' database delete has already run above.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' AffectEnum.adAffectCurrent limits both the delete and the accept to the
                    ' current row.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                ' This runs whether or not the key was found, so the position and filter are
                ' restored in both cases.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            ' A failure between storing and restoring the position skips RestaurarPosicaoFiltro,
            ' since no Finally block runs it.
            Throw
        End Try
    End Sub

    ''' <summary>
    '''  Enumera as propriedades do objeto de informação a partir dos dados do banco de dados.
    ''' </summary>
    Public Function GetInfoData() As RateioCalculoInfo
        ' Built before the row test, so there is always an object to return.
        Dim objRateioCalculoInfo As RateioCalculoInfo = New RateioCalculoInfo()

        ' The test fails when EOF or BOF is set, which means there is no current row. In that
        ' case a fresh info object with its own defaults is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Only the current row is read, so the caller positions it first, for example with
            ' Item or a key search.
            objRateioCalculoInfo.Num_RatCalc = Me.Num_RatCalc
            ' For nullable columns, the info property is assigned only when the row holds a
            ' value. A null stays unassigned on the info object instead of arriving as 0 or an
            ' empty string.
            If Not MyBase.IsColumnNull(ColumnNames.Empresa_RatCalc) Then
                ' Copied only when the row holds a value; otherwise the info object keeps its own
                ' default for Empresa_RatCalc.
                objRateioCalculoInfo.Empresa_RatCalc = Me.Empresa_RatCalc
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Obra_RatCalc) Then
                ' Null Obra_RatCalc is left unassigned on the info object.
                objRateioCalculoInfo.Obra_RatCalc = Me.Obra_RatCalc
            End If
            ' These columns are read without a null test, matching the unconditional copies in
            ' AddNew.
            objRateioCalculoInfo.NumCapRH_RatCalc = Me.NumCapRH_RatCalc
            ' A row loaded from the table may hold any stored date here; the required-date rule is
            ' checked only on the way in.
            objRateioCalculoInfo.DataFolha_RatCalc = Me.DataFolha_RatCalc
            ' The flag is copied with no null test, matching AddNew.
            objRateioCalculoInfo.TipoProcesso_RatCalc = Me.TipoProcesso_RatCalc
            If Not MyBase.IsColumnNull(ColumnNames.NumProc_RatCalc) Then
                ' Assigned only when the row holds a value.
                objRateioCalculoInfo.NumProc_RatCalc = Me.NumProc_RatCalc
            End If
            ' Copied with no null test, like Porcentual_RatCalc and DataPrevistaPgto_RatCalc just
            ' below.
            objRateioCalculoInfo.ValorProcesso_RatCalc = Me.ValorProcesso_RatCalc
            ' Copied with no null test.
            objRateioCalculoInfo.Porcentual_RatCalc = Me.Porcentual_RatCalc
            ' Copied with no null test, matching AddNew.
            objRateioCalculoInfo.DataPrevistaPgto_RatCalc = Me.DataPrevistaPgto_RatCalc
            If Not MyBase.IsColumnNull(ColumnNames.DataPgto_RatCalc) Then
                ' Assigned only when present; a null payment date stays unassigned.
                objRateioCalculoInfo.DataPgto_RatCalc = Me.DataPgto_RatCalc
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ChequeNominal_RatCalc) Then
                ' Assigned only when present.
                objRateioCalculoInfo.ChequeNominal_RatCalc = Me.ChequeNominal_RatCalc
            End If
            If Not MyBase.IsColumnNull(ColumnNames.CodTv_RatCalc) Then
                ' Assigned only when present.
                objRateioCalculoInfo.CodTv_RatCalc = Me.CodTv_RatCalc
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorTribInss_RatCalc) Then
                ' From here on, each amount is assigned only when the row holds a value.
                objRateioCalculoInfo.ValorTribInss_RatCalc = Me.ValorTribInss_RatCalc
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorTribIrrf_RatCalc) Then
                ' Assigned only when present.
                objRateioCalculoInfo.ValorTribIrrf_RatCalc = Me.ValorTribIrrf_RatCalc
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorTribFGTS_RatCalc) Then
                ' Assigned only when present.
                objRateioCalculoInfo.ValorTribFGTS_RatCalc = Me.ValorTribFGTS_RatCalc
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorFGTS_RatCalc) Then
                ' Assigned only when present.
                objRateioCalculoInfo.ValorFGTS_RatCalc = Me.ValorFGTS_RatCalc
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorDepFPAS_RatCalc) Then
                ' Assigned only when present.
                objRateioCalculoInfo.ValorDepFPAS_RatCalc = Me.ValorDepFPAS_RatCalc
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorFgtsD_RatCalc) Then
                ' Assigned only when present.
                objRateioCalculoInfo.ValorFgtsD_RatCalc = Me.ValorFgtsD_RatCalc
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorTribFgtsD_RatCalc) Then
                ' Assigned only when present.
                objRateioCalculoInfo.ValorTribFgtsD_RatCalc = Me.ValorTribFgtsD_RatCalc
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorTribInssD_RatCalc) Then
                ' Assigned only when present.
                objRateioCalculoInfo.ValorTribInssD_RatCalc = Me.ValorTribInssD_RatCalc
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ValorTribIrrfD_RatCalc) Then
                ' Assigned only when present.
                objRateioCalculoInfo.ValorTribIrrfD_RatCalc = Me.ValorTribIrrfD_RatCalc
            End If
            If Not MyBase.IsColumnNull(ColumnNames.CodPesFav_RatCalc) Then
                ' The last column; passing the result to AddNew carries the same nulls back, since
                ' AddNew tests the same columns.
                objRateioCalculoInfo.CodPesFav_RatCalc = Me.CodPesFav_RatCalc
            End If
        End If

        ' An object is always returned, never Nothing, even when there is no current row.
        Return objRateioCalculoInfo
    End Function

#End Region
#End Region

End Class
