' Maps the SolicitarTreinamento table onto an ADO-backed base entity, giving each column a typed
' property and a text s_ property that both reach the data through a slot in MyFields. Insert and
' update commands bind the one ordered list built by CreateParameters, while the key load and the
' delete bind only Emp_SolTre and Num_SolTre. Where and Aggregate are created on first read and
' keep registered conditions until their reset methods run, and Joins hands one proxy list to the
' base Query. AddNew, Insert, Alter and Delete take a SolicitarTreinamentoInfo and run the
' validation hooks first; GetInfoData copies the current row back into a new info object.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Entity over the SolicitarTreinamento table. It reads rows through ADO, builds insert, update and
''' delete commands from one shared parameter list, and exposes typed filter, aggregate and join
''' builders per column. It is MustInherit, so callers work through a subclass that can override the
''' Overridable members.
''' </summary>
Public MustInherit Class _SolicitarTreinamento
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its slot to GetField together
    ''' with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' Stays Nothing until Where is first read. WhereClauseReset later empties the clause's caches
    ''' but keeps this same object, so the field is assigned once per entity and every caller of
    ''' Where shares the one clause and its registered conditions.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Filled by the Aggregate property on first read and never reassigned here.
    ''' AggregateClauseReset clears what the object holds rather than replacing it, so references
    ''' taken earlier stay valid after a reset.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Holds the proxy that Joins creates and passes to Query.SetJoins, so this field and the query
    ''' refer to one list. No member here assigns it a second time, which keeps the two from
    ''' drifting apart.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' QuerySource names the table in every statement built here: LoadAll, LoadByPrimaryKey,
    ''' insert, delete, and every where condition. Changing it redirects all of them together.
    ''' </summary>
    Public Sub New()
        ' Runs before any builder exists, so the first condition registered by a where tear-off
        ' already sees this table name. The join tear-off does not read this value; it passes its
        ' own literal table name, so changing QuerySource does not change what join conditions
        ' carry.
        Me.QuerySource = "SolicitarTreinamento"
    End Sub

#Region "Método público AutoAddNew/AutoLoadAll/AutoFind"
    ''' <summary>
    ''' Adds no behaviour of its own. The AddNew overload that takes an info object calls
    ''' MyBase.AddNew directly, so a subclass override of this method is not run on that path; logic
    ''' meant for every new row would have to go in both places.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

#End Region
#Region "Método público LoadAll/LoadByPrimaryKey/RunQuery/RunQueryByKeys"

    ''' <summary>
    ''' Loads every row with no filter. The text carries no parameters, so Nothing is passed for the
    ''' dictionary.
    ''' </summary>
    Public Function LoadAll() As Boolean
        ' Kept as an explicitly typed Nothing so the LoadFromSql call has the same argument shape
        ' as in LoadByPrimaryKey, where a real dictionary is passed.
        Dim parameters As ListDictionary = Nothing

        ' QuerySource is used here without brackets, unlike the other statements in this class.
        Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Overridable, so a subclass can change how a single row is loaded. Emp_SolTre is Int16 and
    ''' Num_SolTre is Int32, matching the SmallInt and Int parameters.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Emp_SolTre As Int16, ByVal Num_SolTre As Int32) As Boolean

        ' Declared before the SELECT text is built, which is why its empty value ends up
        ' concatenated first and the real key condition has to be appended again at the Return.
        Dim where As String = ""
        ' ListDictionary enumerates entries in the order they were added, so code that walks it
        ' meets Emp_SolTre before Num_SolTre, the same order GetPrimaryKeyFields gives.
        Dim parameters As ListDictionary = New ListDictionary()
        ' The key is a new Parameter object from the shared getter and the value is the Int16
        ' argument. Each getter call yields a distinct object, so Add does not meet a duplicate
        ' key here.
        parameters.Add(_SolicitarTreinamento.Parameters.Emp_SolTre, Emp_SolTre)
        ' Boxes the Int32 argument. Together with the entry above, this dictionary is the only
        ' carrier of the key values into LoadFromSql; the SQL text itself holds no literal key
        ' values.
        parameters.Add(_SolicitarTreinamento.Parameters.Num_SolTre, Num_SolTre)
        ' CriaDeclaracaoParametros returns text built from the two key entries, and that text goes
        ' before the SELECT. The same dictionary is then passed to LoadFromSql, so the
        ' declarations and the bound values both use the names @Emp_SolTre and @Num_SolTre.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' At this point `where` is still empty, so the text ends in "WHERE " with nothing after
        ' it. The key condition is joined on only at the Return below. Assigning `where`
        ' afterwards does not change `sql` by itself; both pieces have to be concatenated in the
        ' final call.
        sql = sql + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & where

        where = Me.GetWherePrimaryKey()

        ' The final text is the declaration prefix, then SELECT * FROM [SolicitarTreinamento]
        ' WHERE, then whatever GetWherePrimaryKey returns. Removing either concatenation leaves a
        ' statement that ends in a bare WHERE.
        Return Me.LoadFromSql(sql + where, parameters, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Created on first call and then reused, so COM clients always get the same
    ''' SolicitarTreinamentoColumnNames instance.
    ''' </summary>
    Private _ColumnNamesCOM As SolicitarTreinamentoColumnNames
    ''' <summary>
    ''' Instance method rather than a property, returning a cached object whose properties give the
    ''' column names to COM callers that cannot reach the constants in ColumnNames.
    ''' </summary>
    Public Function ColumnNamesCOM() As SolicitarTreinamentoColumnNames
        ' Only the first call finds Nothing; later calls skip the construction and return the
        ' cached instance, so identity comparisons by COM clients see one object per entity.
        If _ColumnNamesCOM Is Nothing Then
            ' SolicitarTreinamentoColumnNames holds no state, so building it costs only the
            ' allocation; caching keeps the returned reference stable.
            _ColumnNamesCOM = New SolicitarTreinamentoColumnNames()
        End If
        Return _ColumnNamesCOM
    End Function

#End Region
#Region "Métodos públicos Column Properties"
    ''' <summary>
    ''' First key column. Int16 holds -32768 to 32767.
    ''' </summary>
    Public Overridable Property Emp_SolTre As Int16
        Get
            ' GetField receives the MyFields slot together with the column constant, and GetShort
            ' converts its result to Int16. Every typed getter in this region has this shape,
            ' differing only in the Get helper and the .NET type.
            Return MyBase.GetShort(MyBase.GetField(fields.Emp_SolTre, ColumnNames.Emp_SolTre))
        End Get

        Set(value As Int16)
            ' SetShort writes into the same field the getter reads. A typed setter has no way to
            ' store null; SetColumnNull, or an empty string assigned to s_Emp_SolTre, does that
            ' instead.
            MyBase.SetShort(MyBase.GetField(fields.Emp_SolTre, ColumnNames.Emp_SolTre), value)
        End Set
    End Property

    ''' <summary>
    ''' Second key column. Together with Emp_SolTre it is what LoadByPrimaryKey, the delete command
    ''' and FindByPrimaryKey look rows up by.
    ''' </summary>
    Public Overridable Property Num_SolTre As Int32
        Get
            ' GetInteger is the Int32 reader, also used by NumTipTre_SolTre and CodSol_SolTre; its
            ' result fits the Int parameter declared for this column.
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_SolTre, ColumnNames.Num_SolTre))
        End Get

        Set(value As Int32)
            ' As a key column, Num_SolTre is copied without a null test by AddNew(info) and
            ' GetInfoData, unlike the non-key columns, which both methods guard with IsColumnNull.
            MyBase.SetInteger(MyBase.GetField(fields.Num_SolTre, ColumnNames.Num_SolTre), value)
        End Set
    End Property

    Public Overridable Property Solicitante_SolTre As String
        Get
            ' GetString reads a text column whose parameter is declared VarChar of 150.
            Return MyBase.GetString(MyBase.GetField(fields.Solicitante_SolTre, ColumnNames.Solicitante_SolTre))
        End Get

        Set(value As String)
            ' No length check happens in this class; a value longer than the 150 declared on
            ' @Solicitante_SolTre reaches SetString unchanged, and what then happens depends on
            ' the base and the database.
            MyBase.SetString(MyBase.GetField(fields.Solicitante_SolTre, ColumnNames.Solicitante_SolTre), value)
        End Set
    End Property

    Public Overridable Property NumTipTre_SolTre As Int32
        Get
            ' Same Int32 path as Num_SolTre, but this column is not part of the key, so
            ' AddNew(info) tests it for null before copying and GetInfoData skips it when null.
            Return MyBase.GetInteger(MyBase.GetField(fields.NumTipTre_SolTre, ColumnNames.NumTipTre_SolTre))
        End Get

        Set(value As Int32)
            ' Accepts any Int32 from -2147483648 to 2147483647, the range of the Int parameter,
            ' with no further validation here.
            MyBase.SetInteger(MyBase.GetField(fields.NumTipTre_SolTre, ColumnNames.NumTipTre_SolTre), value)
        End Set
    End Property

    Public Overridable Property Local_SolTre As String
        Get
            ' Text column declared VarChar of 255 on its parameter, the same size as
            ' RespAprovar_SolTre and ObsAprovar_SolTre.
            Return MyBase.GetString(MyBase.GetField(fields.Local_SolTre, ColumnNames.Local_SolTre))
        End Get

        Set(value As String)
            ' Written through SetString with no trimming or length check in this class.
            MyBase.SetString(MyBase.GetField(fields.Local_SolTre, ColumnNames.Local_SolTre), value)
        End Set
    End Property

    ''' <summary>
    ''' When this column may be null, test IsColumnNull first or read s_DtInicio_SolTre, which
    ''' returns an empty string for null.
    ''' </summary>
    Public Overridable Property DtInicio_SolTre As DateTime
        Get
            ' DateTime is a structure with no Nothing state, so this getter alone cannot report a
            ' null column; a caller has to test IsColumnNull or read the s_ form, as the summary
            ' says.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtInicio_SolTre, ColumnNames.DtInicio_SolTre))
        End Get

        Set(value As DateTime)
            ' SetDateTime stores the value; clearing the column needs SetColumnNull, because no
            ' DateTime value stands for null in this class.
            MyBase.SetDateTime(MyBase.GetField(fields.DtInicio_SolTre, ColumnNames.DtInicio_SolTre), value)
        End Set
    End Property

    Public Overridable Property DtFim_SolTre As DateTime
        Get
            ' Same reader as DtInicio_SolTre; on its own it gives no signal that the column is
            ' null.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtFim_SolTre, ColumnNames.DtFim_SolTre))
        End Get

        Set(value As DateTime)
            ' Setting DtFim_SolTre does not compare it with DtInicio_SolTre; no ordering between
            ' the two dates is enforced anywhere in this class.
            MyBase.SetDateTime(MyBase.GetField(fields.DtFim_SolTre, ColumnNames.DtFim_SolTre), value)
        End Set
    End Property

    Public Overridable Property CargaHor_SolTre As String
        Get
            ' Read with GetString because the column is text, declared VarChar of 50 on its
            ' parameter.
            Return MyBase.GetString(MyBase.GetField(fields.CargaHor_SolTre, ColumnNames.CargaHor_SolTre))
        End Get

        Set(value As String)
            ' Any string is passed to SetString as given; nothing here parses it as a number or
            ' checks it against the 50-character size.
            MyBase.SetString(MyBase.GetField(fields.CargaHor_SolTre, ColumnNames.CargaHor_SolTre), value)
        End Set
    End Property

    Public Overridable Property Assunto_SolTre As String
        Get
            ' One of the two widest columns, bound as VarChar of 1500 in insert and update
            ' commands.
            Return MyBase.GetString(MyBase.GetField(fields.Assunto_SolTre, ColumnNames.Assunto_SolTre))
        End Get

        Set(value As String)
            ' The whole string goes to SetString; its length is not checked against 1500 here.
            MyBase.SetString(MyBase.GetField(fields.Assunto_SolTre, ColumnNames.Assunto_SolTre), value)
        End Set
    End Property

    Public Overridable Property Justificativa_SolTre As String
        Get
            ' Read the same way as Assunto_SolTre, with the same 1500 declared length.
            Return MyBase.GetString(MyBase.GetField(fields.Justificativa_SolTre, ColumnNames.Justificativa_SolTre))
        End Get

        Set(value As String)
            ' To store null in this column, use SetColumnNull or assign an empty string to
            ' s_Justificativa_SolTre; this setter has no null branch.
            MyBase.SetString(MyBase.GetField(fields.Justificativa_SolTre, ColumnNames.Justificativa_SolTre), value)
        End Set
    End Property

    Public Overridable Property UsrCad_SolTre As String
        Get
            ' Narrow text column, VarChar of 8 on its parameter, the same size as UsrAlt_SolTre
            ' and UsrRespAprovar_SolTre.
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_SolTre, ColumnNames.UsrCad_SolTre))
        End Get

        Set(value As String)
            ' Nothing in this class fills this column automatically; AddNew(info) copies it from
            ' the info object like any other non-key column.
            MyBase.SetString(MyBase.GetField(fields.UsrCad_SolTre, ColumnNames.UsrCad_SolTre), value)
        End Set
    End Property

    Public Overridable Property DtCad_SolTre As DateTime
        Get
            ' DateTime reader for DtCad_SolTre; like every date getter here, it needs IsColumnNull
            ' beside it to tell a null column apart.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtCad_SolTre, ColumnNames.DtCad_SolTre))
        End Get

        Set(value As DateTime)
            ' No value is set automatically on insert in this class; the caller, s_DtCad_SolTre or
            ' AddNew(info) supplies it.
            MyBase.SetDateTime(MyBase.GetField(fields.DtCad_SolTre, ColumnNames.DtCad_SolTre), value)
        End Set
    End Property

    Public Overridable Property UsrAlt_SolTre As String
        Get
            ' Same 8-character VarChar declaration as UsrCad_SolTre.
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_SolTre, ColumnNames.UsrAlt_SolTre))
        End Get

        Set(value As String)
            ' Written only by the caller, by s_UsrAlt_SolTre or by AddNew(info); no member here
            ' updates it on its own when a row changes.
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_SolTre, ColumnNames.UsrAlt_SolTre), value)
        End Set
    End Property

    Public Overridable Property DtAlt_SolTre As DateTime
        Get
            ' DateTime reader; DtAlt_SolTre is bound as DateTime with size 0 in the insert and
            ' update commands.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtAlt_SolTre, ColumnNames.DtAlt_SolTre))
        End Get

        Set(value As DateTime)
            ' As with DtCad_SolTre, nothing here sets this date automatically.
            MyBase.SetDateTime(MyBase.GetField(fields.DtAlt_SolTre, ColumnNames.DtAlt_SolTre), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte holds 0 to 255, matching the TinyInt parameter; Status_SolTre, ProcedeAprovar_SolTre
    ''' and Anexos_SolTre follow the same range.
    ''' </summary>
    Public Overridable Property Eficacia_SolTre As Byte
        Get
            ' GetByte is the reader for all four TinyInt columns: Eficacia_SolTre, Status_SolTre,
            ' ProcedeAprovar_SolTre and Anexos_SolTre.
            Return MyBase.GetByte(MyBase.GetField(fields.Eficacia_SolTre, ColumnNames.Eficacia_SolTre))
        End Get

        Set(value As Byte)
            ' The setter takes a Byte, so a wider integer must be converted by the caller first;
            ' VB raises an OverflowException when converting a value such as 300 to Byte, before
            ' this setter is reached.
            MyBase.SetByte(MyBase.GetField(fields.Eficacia_SolTre, ColumnNames.Eficacia_SolTre), value)
        End Set
    End Property

    Public Overridable Property Status_SolTre As Byte
        Get
            ' Read with GetByte; any meaning of particular values is not defined in this class.
            Return MyBase.GetByte(MyBase.GetField(fields.Status_SolTre, ColumnNames.Status_SolTre))
        End Get

        Set(value As Byte)
            ' SetByte stores the value as given; nothing beyond the Byte range itself limits which
            ' values are accepted here.
            MyBase.SetByte(MyBase.GetField(fields.Status_SolTre, ColumnNames.Status_SolTre), value)
        End Set
    End Property

    Public Overridable Property Aprovacao_SolTre As String
        Get
            ' Text column, VarChar of 50, the same size as CargaHor_SolTre.
            Return MyBase.GetString(MyBase.GetField(fields.Aprovacao_SolTre, ColumnNames.Aprovacao_SolTre))
        End Get

        Set(value As String)
            ' Stored through SetString; AddNew(info) reaches this setter only when the info object
            ' reports the column as not null.
            MyBase.SetString(MyBase.GetField(fields.Aprovacao_SolTre, ColumnNames.Aprovacao_SolTre), value)
        End Set
    End Property

    Public Overridable Property RespAprovar_SolTre As String
        Get
            ' Text column, VarChar of 255 on its parameter.
            Return MyBase.GetString(MyBase.GetField(fields.RespAprovar_SolTre, ColumnNames.RespAprovar_SolTre))
        End Get

        Set(value As String)
            ' Same write path as Local_SolTre and ObsAprovar_SolTre, which share the 255 size.
            MyBase.SetString(MyBase.GetField(fields.RespAprovar_SolTre, ColumnNames.RespAprovar_SolTre), value)
        End Set
    End Property

    Public Overridable Property DtAprovar_SolTre As DateTime
        Get
            ' DateTime reader; a null column must be detected through IsColumnNull or
            ' s_DtAprovar_SolTre, since this getter always yields a DateTime.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DtAprovar_SolTre, ColumnNames.DtAprovar_SolTre))
        End Get

        Set(value As DateTime)
            ' Stores through SetDateTime. Because s_DtAprovar_SolTre and AddNew(info) both assign
            ' through this property, a subclass override of it affects all three routes.
            MyBase.SetDateTime(MyBase.GetField(fields.DtAprovar_SolTre, ColumnNames.DtAprovar_SolTre), value)
        End Set
    End Property

    Public Overridable Property ProcedeAprovar_SolTre As Byte
        Get
            ' Byte column read with GetByte and bound as TinyInt.
            Return MyBase.GetByte(MyBase.GetField(fields.ProcedeAprovar_SolTre, ColumnNames.ProcedeAprovar_SolTre))
        End Get

        Set(value As Byte)
            ' SetByte takes the value unchanged, with no check on which byte values are
            ' meaningful.
            MyBase.SetByte(MyBase.GetField(fields.ProcedeAprovar_SolTre, ColumnNames.ProcedeAprovar_SolTre), value)
        End Set
    End Property

    Public Overridable Property ObsAprovar_SolTre As String
        Get
            ' Text column, VarChar of 255 on its parameter.
            Return MyBase.GetString(MyBase.GetField(fields.ObsAprovar_SolTre, ColumnNames.ObsAprovar_SolTre))
        End Get

        Set(value As String)
            ' Write path identical to RespAprovar_SolTre.
            MyBase.SetString(MyBase.GetField(fields.ObsAprovar_SolTre, ColumnNames.ObsAprovar_SolTre), value)
        End Set
    End Property

    Public Overridable Property UsrRespAprovar_SolTre As String
        Get
            ' VarChar of 8, the third column with that size.
            Return MyBase.GetString(MyBase.GetField(fields.UsrRespAprovar_SolTre, ColumnNames.UsrRespAprovar_SolTre))
        End Get

        Set(value As String)
            ' Stored through SetString with no length check here.
            MyBase.SetString(MyBase.GetField(fields.UsrRespAprovar_SolTre, ColumnNames.UsrRespAprovar_SolTre), value)
        End Set
    End Property

    Public Overridable Property CodSol_SolTre As Int32
        Get
            ' Int32 column read with GetInteger and bound as Int, but not part of the key, so it
            ' gets the null tests that the key columns skip.
            Return MyBase.GetInteger(MyBase.GetField(fields.CodSol_SolTre, ColumnNames.CodSol_SolTre))
        End Get

        Set(value As Int32)
            ' Any Int32 is accepted; no lookup against other data happens in this setter.
            MyBase.SetInteger(MyBase.GetField(fields.CodSol_SolTre, ColumnNames.CodSol_SolTre), value)
        End Set
    End Property

    Public Overridable Property Anexos_SolTre As Byte
        Get
            ' The last of the four Byte columns read with GetByte.
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_SolTre, ColumnNames.Anexos_SolTre))
        End Get

        Set(value As Byte)
            ' Value from 0 to 255, stored by SetByte.
            MyBase.SetByte(MyBase.GetField(fields.Anexos_SolTre, ColumnNames.Anexos_SolTre), value)
        End Set
    End Property

    Public Overridable Property Obra_SolTre As String
        Get
            ' Narrowest text column: its parameter is VarChar of 5.
            Return MyBase.GetString(MyBase.GetField(fields.Obra_SolTre, ColumnNames.Obra_SolTre))
        End Get

        Set(value As String)
            ' A string longer than 5 characters still reaches SetString; no check against that
            ' size is made in this class.
            MyBase.SetString(MyBase.GetField(fields.Obra_SolTre, ColumnNames.Obra_SolTre), value)
        End Set
    End Property


#End Region
#Region "Métodos públicos String Properties"

    ''' <summary>
    ''' Text view of the column. Every s_ property below follows the same rules for null and empty
    ''' values.
    ''' </summary>
    Public Overridable Property s_Emp_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.Emp_SolTre) Then
                ' Null reads back as an empty string, which is also what an empty assignment
                ' stores. Through s_ properties, null and "" cannot be told apart.
                Return String.Empty
            Else
                ' Reached only when the column holds a value, so GetShortAsString never receives a
                ' null field from this getter.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Emp_SolTre, ColumnNames.Emp_SolTre))
            End If

        End Get

        Set(value As String)
            ' In VB, comparing with = treats Nothing as equal to String.Empty, so assigning
            ' Nothing also stores null. A string of spaces is not empty and goes on to
            ' SetShortAsString.
            If String.Empty = value Then
                ' SetColumnNull is given the column name, while the typed setters are given the
                ' MyFields slot together with the name.
                Me.SetColumnNull(ColumnNames.Emp_SolTre)
            Else
                ' The text is converted by SetShortAsString and then assigned through the typed
                ' Emp_SolTre property. Because that property is Overridable, a subclass override
                ' also sees string assignments.
                Me.Emp_SolTre = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_Emp_SolTre, using the Int32 conversion helpers.
    ''' </summary>
    Public Overridable Property s_Num_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.Num_SolTre) Then
                Return String.Empty
            Else
                ' GetIntegerAsString renders the Int32 key value as text, the form this property
                ' hands back.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_SolTre, ColumnNames.Num_SolTre))
            End If

        End Get

        Set(value As String)
            ' Nothing or an exactly empty string both lead to SetColumnNull, even for this key
            ' column; text made of spaces does not.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Num_SolTre)
            Else
                ' Conversion happens in SetIntegerAsString before the typed setter runs, so any
                ' failure to convert arises there and no assignment follows.
                Me.Num_SolTre = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Solicitante_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.Solicitante_SolTre) Then
                Return String.Empty
            Else
                ' For a text column the AsString reader still goes through GetField with the slot,
                ' like the typed getter does.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Solicitante_SolTre, ColumnNames.Solicitante_SolTre))
            End If

        End Get

        Set(value As String)
            ' For text columns, this means s_Solicitante_SolTre = "" stores null, never an empty
            ' string.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Solicitante_SolTre)
            Else
                ' Even text passes through SetStringAsString and then the typed setter, so text
                ' columns take the same two steps as the numeric ones.
                Me.Solicitante_SolTre = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumTipTre_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.NumTipTre_SolTre) Then
                Return String.Empty
            Else
                ' Int32 rendered as text by the same helper as s_Num_SolTre.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumTipTre_SolTre, ColumnNames.NumTipTre_SolTre))
            End If

        End Get

        Set(value As String)
            ' A string of digits goes on to conversion; only an exactly empty or Nothing value
            ' stores null.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.NumTipTre_SolTre)
            Else
                ' SetIntegerAsString yields the Int32 that the typed NumTipTre_SolTre setter then
                ' stores.
                Me.NumTipTre_SolTre = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Local_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.Local_SolTre) Then
                Return String.Empty
            Else
                ' The text column is returned through GetStringAsString, the reader shared by
                ' every text s_ property.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Local_SolTre, ColumnNames.Local_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Local_SolTre)
            Else
                ' Passes the text through SetStringAsString to the typed Local_SolTre setter.
                Me.Local_SolTre = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtInicio_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.DtInicio_SolTre) Then
                Return String.Empty
            Else
                ' GetDateTimeAsString produces the text form of the date; its format is decided by
                ' that helper, not in this class.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtInicio_SolTre, ColumnNames.DtInicio_SolTre))
            End If

        End Get

        Set(value As String)
            ' Empty text clears the date to null, the only way s_DtInicio_SolTre can express a
            ' missing date.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DtInicio_SolTre)
            Else
                ' SetDateTimeAsString turns the text into a DateTime; any parse failure arises in
                ' that call, before DtInicio_SolTre is assigned.
                Me.DtInicio_SolTre = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtFim_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.DtFim_SolTre) Then
                Return String.Empty
            Else
                ' Same date-to-text path as s_DtInicio_SolTre.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtFim_SolTre, ColumnNames.DtFim_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DtFim_SolTre)
            Else
                ' Parsed by SetDateTimeAsString and stored through the typed DtFim_SolTre setter.
                Me.DtFim_SolTre = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CargaHor_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.CargaHor_SolTre) Then
                Return String.Empty
            Else
                ' CargaHor_SolTre is already text, so this reader returns its stored string
                ' through GetStringAsString.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.CargaHor_SolTre, ColumnNames.CargaHor_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CargaHor_SolTre)
            Else
                ' Stored as text; no numeric conversion occurs even if the text holds only digits.
                Me.CargaHor_SolTre = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Assunto_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.Assunto_SolTre) Then
                Return String.Empty
            Else
                ' Returns the stored text of one of the two 1500-character columns.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Assunto_SolTre, ColumnNames.Assunto_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Assunto_SolTre)
            Else
                Me.Assunto_SolTre = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Justificativa_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.Justificativa_SolTre) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Justificativa_SolTre, ColumnNames.Justificativa_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Justificativa_SolTre)
            Else
                Me.Justificativa_SolTre = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrCad_SolTre) Then
                Return String.Empty
            Else
                ' Returns the 8-character text column through the shared text reader.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_SolTre, ColumnNames.UsrCad_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrCad_SolTre)
            Else
                Me.UsrCad_SolTre = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtCad_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.DtCad_SolTre) Then
                Return String.Empty
            Else
                ' Date rendered to text by GetDateTimeAsString, as for the other date columns.
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtCad_SolTre, ColumnNames.DtCad_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DtCad_SolTre)
            Else
                ' The parsed date is stored by the typed DtCad_SolTre setter, so an override of
                ' that property also sees this assignment.
                Me.DtCad_SolTre = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_SolTre) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_SolTre, ColumnNames.UsrAlt_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrAlt_SolTre)
            Else
                Me.UsrAlt_SolTre = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtAlt_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.DtAlt_SolTre) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAlt_SolTre, ColumnNames.DtAlt_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DtAlt_SolTre)
            Else
                Me.DtAlt_SolTre = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Eficacia_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.Eficacia_SolTre) Then
                Return String.Empty
            Else
                ' GetByteAsString renders the stored byte, a value from 0 to 255, as text.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Eficacia_SolTre, ColumnNames.Eficacia_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Eficacia_SolTre)
            Else
                ' SetByteAsString returns the Byte that the typed setter stores; how it treats
                ' text for numbers outside 0 to 255 is decided by that helper.
                Me.Eficacia_SolTre = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Status_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.Status_SolTre) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_SolTre, ColumnNames.Status_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Status_SolTre)
            Else
                Me.Status_SolTre = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Aprovacao_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.Aprovacao_SolTre) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Aprovacao_SolTre, ColumnNames.Aprovacao_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Aprovacao_SolTre)
            Else
                Me.Aprovacao_SolTre = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_RespAprovar_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.RespAprovar_SolTre) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.RespAprovar_SolTre, ColumnNames.RespAprovar_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.RespAprovar_SolTre)
            Else
                Me.RespAprovar_SolTre = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtAprovar_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.DtAprovar_SolTre) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtAprovar_SolTre, ColumnNames.DtAprovar_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.DtAprovar_SolTre)
            Else
                Me.DtAprovar_SolTre = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ProcedeAprovar_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.ProcedeAprovar_SolTre) Then
                Return String.Empty
            Else
                ' Byte rendered as text, as for s_Eficacia_SolTre.
                Return MyBase.GetByteAsString(MyBase.GetField(fields.ProcedeAprovar_SolTre, ColumnNames.ProcedeAprovar_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ProcedeAprovar_SolTre)
            Else
                Me.ProcedeAprovar_SolTre = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObsAprovar_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.ObsAprovar_SolTre) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.ObsAprovar_SolTre, ColumnNames.ObsAprovar_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.ObsAprovar_SolTre)
            Else
                Me.ObsAprovar_SolTre = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrRespAprovar_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.UsrRespAprovar_SolTre) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrRespAprovar_SolTre, ColumnNames.UsrRespAprovar_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.UsrRespAprovar_SolTre)
            Else
                Me.UsrRespAprovar_SolTre = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodSol_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.CodSol_SolTre) Then
                Return String.Empty
            Else
                ' Int32 to text for a non-key integer column.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodSol_SolTre, ColumnNames.CodSol_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.CodSol_SolTre)
            Else
                Me.CodSol_SolTre = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Anexos_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.Anexos_SolTre) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_SolTre, ColumnNames.Anexos_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Anexos_SolTre)
            Else
                Me.Anexos_SolTre = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_SolTre As String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_SolTre) Then
                Return String.Empty
            Else
                ' Returns the stored text of the narrowest column through GetStringAsString.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_SolTre, ColumnNames.Obra_SolTre))
            End If

        End Get

        Set(value As String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obra_SolTre)
            Else
                ' Last s_ setter; like all the others, it reaches the typed property only for text
                ' that is not empty.
                Me.Obra_SolTre = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Created on first read and kept for the entity's lifetime. Conditions added through it
    ''' accumulate across queries until WhereClauseReset is called.
    ''' </summary>
    Public ReadOnly Property Where As WhereClause
        Get
            ' Nothing only before the first read; the check keeps a single WhereClause per entity
            ' for its whole lifetime.
            If _whereClause Is Nothing Then
                ' Passing Me gives the clause access to this entity's Query and QuerySource for
                ' every later registration made through it.
                _whereClause = New WhereClause(Me)
            End If

            Return _whereClause
        End Get
    End Property

    ''' <summary>
    ''' Follows the same lifetime rule as Where. AggregateClauseReset clears what it holds.
    ''' </summary>
    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' Same single-instance check as Where, so every read returns the same AggregateClause.
            If _aggregateClause Is Nothing Then
                ' The aggregate clause keeps Me so its tear-off can call
                ' Query.AddAggregateParameter later.
                _aggregateClause = New AggregateClause(Me)
            End If

            Return _aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Overrides a base hook and returns a new Command on every call, with new Parameter objects
    ''' from CreateParameters, so no parameter state is shared between two inserts.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        ' CommandClass is the creatable COM class; the variable is typed through the Command
        ' interface it implements.
        Dim cmd as Command = New CommandClass()
        ' Collects the bracketed column list, one entry per parameter, filled in step with
        ' sbParameter.
        Dim sbField as StringBuilder  = new StringBuilder()
        ' Collects one '?' per parameter, so its count always equals the number of names in
        ' sbField.
        Dim sbParameter as StringBuilder = New StringBuilder()

        ' adCmdText tells ADO the CommandText is a SQL statement rather than a table or procedure
        ' name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Must come before the loop, which reads cmd.Parameters to build both lists; on an empty
        ' collection the loop would add nothing.
        Me.CreateParameters(cmd)

        Dim p as Parameter
        ' Column names come from the parameter names with "@" removed, so "@Emp_SolTre" becomes
        ' "[Emp_SolTre],". The "?" markers are positional, so the n-th marker takes the n-th
        ' parameter. The column list and the value list line up only because both are written by
        ' this one loop over the same collection.
        For Each p In cmd.Parameters
            ' Worked example: for the first parameter, @Emp_SolTre, these three appends add
            ' [Emp_SolTre], to sbField while the line below adds ?, to sbParameter.
            sbField.Append("[")
            ' Replace removes every '@' in the name; for these parameter names that is only the
            ' leading one.
            sbField.Append(p.Name.Replace("@",""))
            sbField.Append("],")

            sbParameter.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. With the 25 parameters
        ' added by CreateParameters, the text reads INSERT INTO [SolicitarTreinamento]
        ' ([Emp_SolTre],...,[Obra_SolTre]) VALUES (?,...,?) with 25 markers. An empty parameter
        ' collection would make the length -1 and throw, so CreateParameters must always add at
        ' least one parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sbField.ToString(0, sbField.Length - 1), sbParameter.ToString(0, sbParameter.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' Like the insert, a new Command with a fresh parameter set is built on each call, so updates
    ''' share no parameter objects either.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd as Command = New CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Appends the same 25 parameters in the same order as the insert, since both go through
        ' CreateParameters.
        Me.CreateParameters(cmd)

        ' GetSQLUpdate receives all 25 parameters built just above, the two key columns included.
        ' This call must stay after CreateParameters, or it would see an empty collection.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Builds a new Command whose only parameters are the two key columns, so the delete binds
    ''' nothing from the non-key columns.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim cmd As Command = New CommandClass()
        ' Text command, like the insert and update commands.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the two key columns are bound for a delete. They are appended in the same order
        ' GetPrimaryKeyFields lists them, Emp_SolTre first and then Num_SolTre.
        cmd.Parameters.Append(Parameters.Emp_SolTre)
        cmd.Parameters.Append(Parameters.Num_SolTre)
        ' The declaration text from CriaDeclaracaoParametros is placed in CommandText first, and
        ' the DELETE is appended with +=. Assigning CommandText again after this line would drop
        ' the declarations.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The full text reads as the declaration prefix, then DELETE FROM [SolicitarTreinamento]
        ' WHERE, then the key condition returned by GetWherePrimaryKey.
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Adds one parameter per column in a fixed order that the insert and update commands share.
    ''' Because the insert uses positional "?" markers, reordering this list changes which value
    ''' lands in which column for both commands at once. A new column needs an entry here, a
    ''' property in Parameters, a constant in ColumnNames, and matching typed and s_ properties.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        ' Position 1: in the insert, [Emp_SolTre] is the first column and takes the first '?'.
        cmd.Parameters.Append(Parameters.Emp_SolTre)
        ' Position 2, the second key column; the two key columns come before every other column.
        cmd.Parameters.Append(Parameters.Num_SolTre)
        ' Position 3, the first non-key column.
        cmd.Parameters.Append(Parameters.Solicitante_SolTre)
        cmd.Parameters.Append(Parameters.NumTipTre_SolTre)
        cmd.Parameters.Append(Parameters.Local_SolTre)
        ' Position 6; the date columns sit at positions 6, 7, 12, 14 and 19 of this list.
        cmd.Parameters.Append(Parameters.DtInicio_SolTre)
        cmd.Parameters.Append(Parameters.DtFim_SolTre)
        cmd.Parameters.Append(Parameters.CargaHor_SolTre)
        cmd.Parameters.Append(Parameters.Assunto_SolTre)
        cmd.Parameters.Append(Parameters.Justificativa_SolTre)
        cmd.Parameters.Append(Parameters.UsrCad_SolTre)
        cmd.Parameters.Append(Parameters.DtCad_SolTre)
        cmd.Parameters.Append(Parameters.UsrAlt_SolTre)
        cmd.Parameters.Append(Parameters.DtAlt_SolTre)
        ' Position 15; the Byte columns sit at positions 15, 16, 20 and 24.
        cmd.Parameters.Append(Parameters.Eficacia_SolTre)
        cmd.Parameters.Append(Parameters.Status_SolTre)
        cmd.Parameters.Append(Parameters.Aprovacao_SolTre)
        cmd.Parameters.Append(Parameters.RespAprovar_SolTre)
        cmd.Parameters.Append(Parameters.DtAprovar_SolTre)
        cmd.Parameters.Append(Parameters.ProcedeAprovar_SolTre)
        cmd.Parameters.Append(Parameters.ObsAprovar_SolTre)
        cmd.Parameters.Append(Parameters.UsrRespAprovar_SolTre)
        cmd.Parameters.Append(Parameters.CodSol_SolTre)
        cmd.Parameters.Append(Parameters.Anexos_SolTre)
        ' Position 25, the last, so the insert's column list ends with [Obra_SolTre] and its value
        ' list with the matching '?'.
        cmd.Parameters.Append(Parameters.Obra_SolTre)
    End Sub

    ''' <summary>
    ''' The key order is Emp_SolTre then Num_SolTre. LoadByPrimaryKey and GetDeleteCommand add their
    ''' key parameters in this same order, so a change here must be made there as well.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        ' Builds a new array on each call, holding the two key column names in the order described
        ' above.
        Return New String() {ColumnNames.Emp_SolTre, ColumnNames.Num_SolTre}
    End Function

    ''' <summary>
    ''' Moves the cursor to the zero-based row Index by rewinding and then stepping forward, so the
    ''' cost grows with Index. For example, Item(2) rewinds and calls MoveNext twice, stopping on
    ''' the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' An Index at or beyond RowCount steps forward RowCount - 1 times from the first row.
        ' With 3 rows, Item(7) calls MoveNext twice.
        If Index >= MyBase.RowCount Then
            ' Rewind comes first in every branch, so the final position never depends on where the
            ' cursor was before the call.
            MyBase.Rewind()
            ' The bound RowCount - 2 gives RowCount - 1 steps; with one row the range 0 To -1 is
            ' empty, and with no rows every Index ends up calling only Rewind, whether through
            ' this branch or the next.
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Zero and negative indexes both land on the first row.
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            ' The bound Index - 1 gives exactly Index steps, so Item(1) moves once, to the second
            ' row.
            For i = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' The proxy is created once, and SetJoins is called only on the first read. The query
    ''' therefore keeps the same proxy object that later reads return, and joins added through any
    ''' read reach it.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            ' Checked on every read; only the first read creates the proxy and registers it with
            ' the query.
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registration happens once, at creation, and no later read calls SetJoins again,
                ' so the query keeps this exact proxy.
                MyBase.Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property

#Region "Parameters"

    ''' <summary>
    ''' Each property calls CriaADODBAParameter on every read instead of holding one object. The
    ''' name is "@" plus the column name; VarChar columns pass their length and fixed-size types
    ''' pass 0.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class Parameters

        ''' <summary>
        ''' Read by CreateParameters, GetDeleteCommand, LoadByPrimaryKey and the where, aggregate
        ''' and join tear-offs, and each of those reads receives its own new Parameter object.
        ''' </summary>
        Public Shared ReadOnly Property Emp_SolTre As UAUADODB.Parameter
            Get
                ' SmallInt pairs with the Int16 property, Int with Int32, TinyInt with Byte, and
                ' DateTime with DateTime. A type change has to be made on both sides.
                Return UAUADODBUtil.CriaADODBAParameter("@Emp_SolTre", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Num_SolTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_SolTre", SqlDbType.Int, 0)
            End Get
        End Property

        ''' <summary>
        ''' Used by CreateParameters and the three tear-offs, but not by the delete or the key load,
        ''' which bind only the two key columns.
        ''' </summary>
        Public Shared ReadOnly Property Solicitante_SolTre As UAUADODB.Parameter
            Get
                ' VarChar of 150 for Solicitante_SolTre.
                Return UAUADODBUtil.CriaADODBAParameter("@Solicitante_SolTre", SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property NumTipTre_SolTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@NumTipTre_SolTre", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Local_SolTre As UAUADODB.Parameter
            Get
                ' VarChar of 255, the same length as RespAprovar_SolTre and ObsAprovar_SolTre.
                Return UAUADODBUtil.CriaADODBAParameter("@Local_SolTre", SqlDbType.VarChar, 255)
            End Get
        End Property

        ''' <summary>
        ''' DateTime with size 0, the same declaration used for DtFim, DtCad, DtAlt and DtAprovar.
        ''' </summary>
        Public Shared ReadOnly Property DtInicio_SolTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtInicio_SolTre", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DtFim_SolTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtFim_SolTre", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CargaHor_SolTre As UAUADODB.Parameter
            Get
                ' CargaHor_SolTre is text, VarChar of 50, and not a number. Aprovacao_SolTre uses
                ' the same length.
                Return UAUADODBUtil.CriaADODBAParameter("@CargaHor_SolTre", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Assunto_SolTre As UAUADODB.Parameter
            Get
                ' Assunto_SolTre and Justificativa_SolTre are the widest columns, both VarChar of
                ' 1500.
                Return UAUADODBUtil.CriaADODBAParameter("@Assunto_SolTre", SqlDbType.VarChar, 1500)
            End Get
        End Property

        ''' <summary>
        ''' Same declaration as Assunto_SolTre apart from the name.
        ''' </summary>
        Public Shared ReadOnly Property Justificativa_SolTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Justificativa_SolTre", SqlDbType.VarChar, 1500)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_SolTre As UAUADODB.Parameter
            Get
                ' VarChar of 8, the same length as UsrAlt_SolTre and UsrRespAprovar_SolTre.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_SolTre", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DtCad_SolTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtCad_SolTre", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_SolTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_SolTre", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DtAlt_SolTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtAlt_SolTre", SqlDbType.DateTime, 0)
            End Get
        End Property

        ''' <summary>
        ''' TinyInt is the SQL type paired with the Byte properties.
        ''' </summary>
        Public Shared ReadOnly Property Eficacia_SolTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Eficacia_SolTre", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Status_SolTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Status_SolTre", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar of 50, like CargaHor_SolTre.
        ''' </summary>
        Public Shared ReadOnly Property Aprovacao_SolTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Aprovacao_SolTre", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property RespAprovar_SolTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@RespAprovar_SolTre", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property DtAprovar_SolTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DtAprovar_SolTre", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ProcedeAprovar_SolTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ProcedeAprovar_SolTre", SqlDbType.TinyInt, 0)
            End Get
        End Property

        ''' <summary>
        ''' VarChar of 255, the third parameter with that size.
        ''' </summary>
        Public Shared ReadOnly Property ObsAprovar_SolTre As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@ObsAprovar_SolTre", SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property UsrRespAprovar_SolTre As UAUADODB.Parameter
            Get
                ' VarChar of 8, the last of the three 8-character parameters.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrRespAprovar_SolTre", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property CodSol_SolTre As UAUADODB.Parameter
            Get
                ' Int for CodSol_SolTre, the same shape as @NumTipTre_SolTre.
                Return UAUADODBUtil.CriaADODBAParameter("@CodSol_SolTre", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_SolTre As UAUADODB.Parameter
            Get
                ' TinyInt for the last Byte column.
                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_SolTre", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_SolTre As UAUADODB.Parameter
            Get
                ' VarChar of 5 for Obra_SolTre, the narrowest text column.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_SolTre", SqlDbType.VarChar, 5)
            End Get
        End Property


    End Class

#End Region	

#Region "ColumnNames"

    ''' <summary>
    ''' COM-visible class with instance properties, because COM interop does not expose Shared
    ''' members or constants. ColumnNames below holds the same names as constants for .NET code, and
    ''' the two must stay identical.
    ''' </summary>
    <ComClass()>
    Public Class SolicitarTreinamentoColumnNames


        ''' <summary>
        ''' Returns a fixed literal equal to ColumnNames.Emp_SolTre; COM callers read it through the
        ''' instance that ColumnNamesCOM returns.
        ''' </summary>
        Public ReadOnly Property Emp_SolTre() As String
            Get
                Return "Emp_SolTre"
            End Get
        End Property

        Public ReadOnly Property Num_SolTre() As String
            Get
                Return "Num_SolTre"
            End Get
        End Property

        Public ReadOnly Property Solicitante_SolTre() As String
            Get
                Return "Solicitante_SolTre"
            End Get
        End Property

        Public ReadOnly Property NumTipTre_SolTre() As String
            Get
                Return "NumTipTre_SolTre"
            End Get
        End Property

        Public ReadOnly Property Local_SolTre() As String
            Get
                Return "Local_SolTre"
            End Get
        End Property

        Public ReadOnly Property DtInicio_SolTre() As String
            Get
                Return "DtInicio_SolTre"
            End Get
        End Property

        Public ReadOnly Property DtFim_SolTre() As String
            Get
                Return "DtFim_SolTre"
            End Get
        End Property

        Public ReadOnly Property CargaHor_SolTre() As String
            Get
                Return "CargaHor_SolTre"
            End Get
        End Property

        Public ReadOnly Property Assunto_SolTre() As String
            Get
                Return "Assunto_SolTre"
            End Get
        End Property

        Public ReadOnly Property Justificativa_SolTre() As String
            Get
                Return "Justificativa_SolTre"
            End Get
        End Property

        Public ReadOnly Property UsrCad_SolTre() As String
            Get
                Return "UsrCad_SolTre"
            End Get
        End Property

        Public ReadOnly Property DtCad_SolTre() As String
            Get
                Return "DtCad_SolTre"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_SolTre() As String
            Get
                Return "UsrAlt_SolTre"
            End Get
        End Property

        Public ReadOnly Property DtAlt_SolTre() As String
            Get
                Return "DtAlt_SolTre"
            End Get
        End Property

        Public ReadOnly Property Eficacia_SolTre() As String
            Get
                Return "Eficacia_SolTre"
            End Get
        End Property

        Public ReadOnly Property Status_SolTre() As String
            Get
                Return "Status_SolTre"
            End Get
        End Property

        Public ReadOnly Property Aprovacao_SolTre() As String
            Get
                Return "Aprovacao_SolTre"
            End Get
        End Property

        Public ReadOnly Property RespAprovar_SolTre() As String
            Get
                Return "RespAprovar_SolTre"
            End Get
        End Property

        Public ReadOnly Property DtAprovar_SolTre() As String
            Get
                Return "DtAprovar_SolTre"
            End Get
        End Property

        Public ReadOnly Property ProcedeAprovar_SolTre() As String
            Get
                Return "ProcedeAprovar_SolTre"
            End Get
        End Property

        Public ReadOnly Property ObsAprovar_SolTre() As String
            Get
                Return "ObsAprovar_SolTre"
            End Get
        End Property

        Public ReadOnly Property UsrRespAprovar_SolTre() As String
            Get
                Return "UsrRespAprovar_SolTre"
            End Get
        End Property

        Public ReadOnly Property CodSol_SolTre() As String
            Get
                Return "CodSol_SolTre"
            End Get
        End Property

        Public ReadOnly Property Anexos_SolTre() As String
            Get
                Return "Anexos_SolTre"
            End Get
        End Property

        ''' <summary>
        ''' Last of the 25 name properties, matching the last constant in ColumnNames.
        ''' </summary>
        Public ReadOnly Property Obra_SolTre() As String
            Get
                Return "Obra_SolTre"
            End Get
        End Property


    End Class	

    ''' <summary>
    ''' Each constant must equal the matching Parameters name without "@". The insert builds its
    ''' column list from the parameter names, while null checks and field lookups use these
    ''' constants, so a mismatch would split the two.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class ColumnNames
        ''' <summary>
        ''' A Const value is copied into each compiled caller, so a change here takes effect in
        ''' other assemblies only after they are rebuilt.
        ''' </summary>
        Public Const Emp_SolTre As String = "Emp_SolTre"
        ''' <summary>
        ''' Second key name, also returned by GetPrimaryKeyFields.
        ''' </summary>
        Public Const Num_SolTre As String = "Num_SolTre"
        Public Const Solicitante_SolTre As String = "Solicitante_SolTre"
        Public Const NumTipTre_SolTre As String = "NumTipTre_SolTre"
        Public Const Local_SolTre As String = "Local_SolTre"
        Public Const DtInicio_SolTre As String = "DtInicio_SolTre"
        Public Const DtFim_SolTre As String = "DtFim_SolTre"
        Public Const CargaHor_SolTre As String = "CargaHor_SolTre"
        Public Const Assunto_SolTre As String = "Assunto_SolTre"
        Public Const Justificativa_SolTre As String = "Justificativa_SolTre"
        Public Const UsrCad_SolTre As String = "UsrCad_SolTre"
        Public Const DtCad_SolTre As String = "DtCad_SolTre"
        Public Const UsrAlt_SolTre As String = "UsrAlt_SolTre"
        Public Const DtAlt_SolTre As String = "DtAlt_SolTre"
        Public Const Eficacia_SolTre As String = "Eficacia_SolTre"
        Public Const Status_SolTre As String = "Status_SolTre"
        Public Const Aprovacao_SolTre As String = "Aprovacao_SolTre"
        Public Const RespAprovar_SolTre As String = "RespAprovar_SolTre"
        Public Const DtAprovar_SolTre As String = "DtAprovar_SolTre"
        Public Const ProcedeAprovar_SolTre As String = "ProcedeAprovar_SolTre"
        Public Const ObsAprovar_SolTre As String = "ObsAprovar_SolTre"
        Public Const UsrRespAprovar_SolTre As String = "UsrRespAprovar_SolTre"
        Public Const CodSol_SolTre As String = "CodSol_SolTre"
        Public Const Anexos_SolTre As String = "Anexos_SolTre"
        ''' <summary>
        ''' Last of 25 constants, one for each parameter appended by CreateParameters.
        ''' </summary>
        Public Const Obra_SolTre As String = "Obra_SolTre"
    End Class	

#End Region	

    ''' <summary>
    ''' One UAUADODB.Field per column, in the same set as ColumnNames. A new column needs a slot
    ''' here for its typed property.
    ''' </summary>
    Private Class MyFields
        ''' <summary>
        ''' Starts as Nothing and is handed to GetField on every access through Emp_SolTre and
        ''' s_Emp_SolTre.
        ''' </summary>
        Public Property Emp_SolTre As UAUADODB.Field
        Public Property Num_SolTre As UAUADODB.Field
        Public Property Solicitante_SolTre As UAUADODB.Field
        Public Property NumTipTre_SolTre As UAUADODB.Field
        Public Property Local_SolTre As UAUADODB.Field
        Public Property DtInicio_SolTre As UAUADODB.Field
        Public Property DtFim_SolTre As UAUADODB.Field
        Public Property CargaHor_SolTre As UAUADODB.Field
        Public Property Assunto_SolTre As UAUADODB.Field
        Public Property Justificativa_SolTre As UAUADODB.Field
        Public Property UsrCad_SolTre As UAUADODB.Field
        Public Property DtCad_SolTre As UAUADODB.Field
        Public Property UsrAlt_SolTre As UAUADODB.Field
        Public Property DtAlt_SolTre As UAUADODB.Field
        Public Property Eficacia_SolTre As UAUADODB.Field
        Public Property Status_SolTre As UAUADODB.Field
        Public Property Aprovacao_SolTre As UAUADODB.Field
        Public Property RespAprovar_SolTre As UAUADODB.Field
        Public Property DtAprovar_SolTre As UAUADODB.Field
        Public Property ProcedeAprovar_SolTre As UAUADODB.Field
        Public Property ObsAprovar_SolTre As UAUADODB.Field
        Public Property UsrRespAprovar_SolTre As UAUADODB.Field
        Public Property CodSol_SolTre As UAUADODB.Field
        Public Property Anexos_SolTre As UAUADODB.Field
        ''' <summary>
        ''' Last of 25 slots, one for each column constant.
        ''' </summary>
        Public Property Obra_SolTre As UAUADODB.Field

    End Class

#Region "Where Clause"
    ''' <summary>
    ''' Filter builder tied to one entity. Each column property creates its WhereParameter once and
    ''' caches it, so reading Where.Status_SolTre several times adds a single condition to the
    ''' query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class WhereClause

        ''' <summary>
        ''' Takes a BusinessEntity so the tear-off can reach entity.Query and QuerySource through
        ''' _clause._entity.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            ' Stored as BusinessEntity, so only members of that type, such as Query and
            ' QuerySource, are reached through it.
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' TearOff itself is created once per clause. Its properties, unlike the cached ones in
        ''' this class, register a new parameter on every read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                ' Created on the first read of TearOff or of any cached column property, since
                ' those delegate to TearOff.
                If _tearOff Is Nothing Then
                    ' The tear-off keeps a reference back to this clause to reach _entity when it
                    ' registers parameters.
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers an Equal condition on Emp_SolTre with the query. Later reads
        ''' return the same WhereParameter, so any value set on it is shared.
        ''' </summary>
        Public ReadOnly Property Emp_SolTre() As WhereParameter 
            Get
                If _Emp_SolTre_W Is Nothing Then
                    ' Delegating to TearOff.Emp_SolTre performs the registration; storing the
                    ' result here is what limits it to once per reset.
                    _Emp_SolTre_W = TearOff.Emp_SolTre
                End If
                Return _Emp_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Num_SolTre() As WhereParameter 
            Get
                If _Num_SolTre_W Is Nothing Then
                    ' Same delegate-and-cache step; a second read returns the stored parameter
                    ' without touching the query.
                    _Num_SolTre_W = TearOff.Num_SolTre
                End If
                Return _Num_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Solicitante_SolTre() As WhereParameter 
            Get
                If _Solicitante_SolTre_W Is Nothing Then
                    _Solicitante_SolTre_W = TearOff.Solicitante_SolTre
                End If
                Return _Solicitante_SolTre_W
            End Get
        End Property

        Public ReadOnly Property NumTipTre_SolTre() As WhereParameter 
            Get
                If _NumTipTre_SolTre_W Is Nothing Then
                    _NumTipTre_SolTre_W = TearOff.NumTipTre_SolTre
                End If
                Return _NumTipTre_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Local_SolTre() As WhereParameter 
            Get
                If _Local_SolTre_W Is Nothing Then
                    _Local_SolTre_W = TearOff.Local_SolTre
                End If
                Return _Local_SolTre_W
            End Get
        End Property

        Public ReadOnly Property DtInicio_SolTre() As WhereParameter 
            Get
                If _DtInicio_SolTre_W Is Nothing Then
                    _DtInicio_SolTre_W = TearOff.DtInicio_SolTre
                End If
                Return _DtInicio_SolTre_W
            End Get
        End Property

        Public ReadOnly Property DtFim_SolTre() As WhereParameter 
            Get
                If _DtFim_SolTre_W Is Nothing Then
                    _DtFim_SolTre_W = TearOff.DtFim_SolTre
                End If
                Return _DtFim_SolTre_W
            End Get
        End Property

        Public ReadOnly Property CargaHor_SolTre() As WhereParameter 
            Get
                If _CargaHor_SolTre_W Is Nothing Then
                    _CargaHor_SolTre_W = TearOff.CargaHor_SolTre
                End If
                Return _CargaHor_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Assunto_SolTre() As WhereParameter 
            Get
                If _Assunto_SolTre_W Is Nothing Then
                    _Assunto_SolTre_W = TearOff.Assunto_SolTre
                End If
                Return _Assunto_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Justificativa_SolTre() As WhereParameter 
            Get
                If _Justificativa_SolTre_W Is Nothing Then
                    _Justificativa_SolTre_W = TearOff.Justificativa_SolTre
                End If
                Return _Justificativa_SolTre_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_SolTre() As WhereParameter 
            Get
                If _UsrCad_SolTre_W Is Nothing Then
                    _UsrCad_SolTre_W = TearOff.UsrCad_SolTre
                End If
                Return _UsrCad_SolTre_W
            End Get
        End Property

        Public ReadOnly Property DtCad_SolTre() As WhereParameter 
            Get
                If _DtCad_SolTre_W Is Nothing Then
                    _DtCad_SolTre_W = TearOff.DtCad_SolTre
                End If
                Return _DtCad_SolTre_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_SolTre() As WhereParameter 
            Get
                If _UsrAlt_SolTre_W Is Nothing Then
                    _UsrAlt_SolTre_W = TearOff.UsrAlt_SolTre
                End If
                Return _UsrAlt_SolTre_W
            End Get
        End Property

        Public ReadOnly Property DtAlt_SolTre() As WhereParameter 
            Get
                If _DtAlt_SolTre_W Is Nothing Then
                    _DtAlt_SolTre_W = TearOff.DtAlt_SolTre
                End If
                Return _DtAlt_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Eficacia_SolTre() As WhereParameter 
            Get
                If _Eficacia_SolTre_W Is Nothing Then
                    _Eficacia_SolTre_W = TearOff.Eficacia_SolTre
                End If
                Return _Eficacia_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Status_SolTre() As WhereParameter 
            Get
                ' Reading Where.Status_SolTre after WhereClauseReset registers a new condition,
                ' because the reset set this slot back to Nothing.
                If _Status_SolTre_W Is Nothing Then
                    _Status_SolTre_W = TearOff.Status_SolTre
                End If
                Return _Status_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Aprovacao_SolTre() As WhereParameter 
            Get
                If _Aprovacao_SolTre_W Is Nothing Then
                    _Aprovacao_SolTre_W = TearOff.Aprovacao_SolTre
                End If
                Return _Aprovacao_SolTre_W
            End Get
        End Property

        Public ReadOnly Property RespAprovar_SolTre() As WhereParameter 
            Get
                If _RespAprovar_SolTre_W Is Nothing Then
                    _RespAprovar_SolTre_W = TearOff.RespAprovar_SolTre
                End If
                Return _RespAprovar_SolTre_W
            End Get
        End Property

        Public ReadOnly Property DtAprovar_SolTre() As WhereParameter 
            Get
                If _DtAprovar_SolTre_W Is Nothing Then
                    _DtAprovar_SolTre_W = TearOff.DtAprovar_SolTre
                End If
                Return _DtAprovar_SolTre_W
            End Get
        End Property

        Public ReadOnly Property ProcedeAprovar_SolTre() As WhereParameter 
            Get
                If _ProcedeAprovar_SolTre_W Is Nothing Then
                    _ProcedeAprovar_SolTre_W = TearOff.ProcedeAprovar_SolTre
                End If
                Return _ProcedeAprovar_SolTre_W
            End Get
        End Property

        Public ReadOnly Property ObsAprovar_SolTre() As WhereParameter 
            Get
                If _ObsAprovar_SolTre_W Is Nothing Then
                    _ObsAprovar_SolTre_W = TearOff.ObsAprovar_SolTre
                End If
                Return _ObsAprovar_SolTre_W
            End Get
        End Property

        Public ReadOnly Property UsrRespAprovar_SolTre() As WhereParameter 
            Get
                If _UsrRespAprovar_SolTre_W Is Nothing Then
                    _UsrRespAprovar_SolTre_W = TearOff.UsrRespAprovar_SolTre
                End If
                Return _UsrRespAprovar_SolTre_W
            End Get
        End Property

        Public ReadOnly Property CodSol_SolTre() As WhereParameter 
            Get
                If _CodSol_SolTre_W Is Nothing Then
                    _CodSol_SolTre_W = TearOff.CodSol_SolTre
                End If
                Return _CodSol_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Anexos_SolTre() As WhereParameter 
            Get
                If _Anexos_SolTre_W Is Nothing Then
                    _Anexos_SolTre_W = TearOff.Anexos_SolTre
                End If
                Return _Anexos_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Obra_SolTre() As WhereParameter 
            Get
                If _Obra_SolTre_W Is Nothing Then
                    _Obra_SolTre_W = TearOff.Obra_SolTre
                End If
                Return _Obra_SolTre_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slot for the Emp_SolTre condition; Nothing means none has been registered since
        ''' the clause was built or last reset.
        ''' </summary>
        Private _Emp_SolTre_W As WhereParameter = Nothing
        Private _Num_SolTre_W As WhereParameter = Nothing
        Private _Solicitante_SolTre_W As WhereParameter = Nothing
        Private _NumTipTre_SolTre_W As WhereParameter = Nothing
        Private _Local_SolTre_W As WhereParameter = Nothing
        Private _DtInicio_SolTre_W As WhereParameter = Nothing
        Private _DtFim_SolTre_W As WhereParameter = Nothing
        Private _CargaHor_SolTre_W As WhereParameter = Nothing
        Private _Assunto_SolTre_W As WhereParameter = Nothing
        Private _Justificativa_SolTre_W As WhereParameter = Nothing
        Private _UsrCad_SolTre_W As WhereParameter = Nothing
        Private _DtCad_SolTre_W As WhereParameter = Nothing
        Private _UsrAlt_SolTre_W As WhereParameter = Nothing
        Private _DtAlt_SolTre_W As WhereParameter = Nothing
        Private _Eficacia_SolTre_W As WhereParameter = Nothing
        Private _Status_SolTre_W As WhereParameter = Nothing
        Private _Aprovacao_SolTre_W As WhereParameter = Nothing
        Private _RespAprovar_SolTre_W As WhereParameter = Nothing
        Private _DtAprovar_SolTre_W As WhereParameter = Nothing
        Private _ProcedeAprovar_SolTre_W As WhereParameter = Nothing
        Private _ObsAprovar_SolTre_W As WhereParameter = Nothing
        Private _UsrRespAprovar_SolTre_W As WhereParameter = Nothing
        Private _CodSol_SolTre_W As WhereParameter = Nothing
        Private _Anexos_SolTre_W As WhereParameter = Nothing
        ''' <summary>
        ''' Last of 25 cache slots, matching the 25 column properties above.
        ''' </summary>
        Private _Obra_SolTre_W As WhereParameter = Nothing

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where list together. Clearing only
        ''' the caches would leave the old conditions in the query. Flushing only the query would
        ''' leave cached parameters that are no longer registered, and later reads would return them
        ''' without adding them again.
        ''' </summary>
        Public Sub WhereClauseReset()

            ' Each slot goes back to Nothing, so the next read of its property registers a new
            ' parameter.
            _Emp_SolTre_W = Nothing
            _Num_SolTre_W = Nothing
            _Solicitante_SolTre_W = Nothing
            _NumTipTre_SolTre_W = Nothing
            _Local_SolTre_W = Nothing
            _DtInicio_SolTre_W = Nothing
            _DtFim_SolTre_W = Nothing
            _CargaHor_SolTre_W = Nothing
            _Assunto_SolTre_W = Nothing
            _Justificativa_SolTre_W = Nothing
            _UsrCad_SolTre_W = Nothing
            _DtCad_SolTre_W = Nothing
            _UsrAlt_SolTre_W = Nothing
            _DtAlt_SolTre_W = Nothing
            _Eficacia_SolTre_W = Nothing
            _Status_SolTre_W = Nothing
            _Aprovacao_SolTre_W = Nothing
            _RespAprovar_SolTre_W = Nothing
            _DtAprovar_SolTre_W = Nothing
            _ProcedeAprovar_SolTre_W = Nothing
            _ObsAprovar_SolTre_W = Nothing
            _UsrRespAprovar_SolTre_W = Nothing
            _CodSol_SolTre_W = Nothing
            _Anexos_SolTre_W = Nothing
            _Obra_SolTre_W = Nothing
            ' The flush comes after the caches are cleared. The next property read then registers
            ' a fresh parameter with the emptied query.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Set once by the constructor; the tear-off reaches the query through it.
        ''' </summary>
        Private _entity As BusinessEntity
        ''' <summary>
        ''' Not cleared by WhereClauseReset, since the tear-off holds no conditions of its own.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter

        <System.Runtime.InteropServices.ComVisible(false)>
        Public class TearOffWhereParameter

            ''' <summary>
            ''' Holds only the clause; every property reads the entity and QuerySource through it at
            ''' the moment of the read.
            ''' </summary>
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

        
            ''' <summary>
            ''' Each read builds a new WhereParameter with the Equal operand and registers it under
            ''' QuerySource. Two reads give two conditions on the same column, which is the route
            ''' when one column needs two conditions.
            ''' </summary>
            Public ReadOnly Property Emp_SolTre() As WhereParameter
                Get
                    ' Built from the column constant, a new Parameter from Parameters and the
                    ' Equal operand.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Emp_SolTre, Parameters.Emp_SolTre, WhereParameter.Operand.Equal)
                    ' AddWhereParemeter files the condition under the entity's QuerySource as it
                    ' stands when the property is read.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Num_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_SolTre, Parameters.Num_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Solicitante_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Solicitante_SolTre, Parameters.Solicitante_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumTipTre_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTipTre_SolTre, Parameters.NumTipTre_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Local_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Local_SolTre, Parameters.Local_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtInicio_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtInicio_SolTre, Parameters.DtInicio_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtFim_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtFim_SolTre, Parameters.DtFim_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CargaHor_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CargaHor_SolTre, Parameters.CargaHor_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Assunto_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Assunto_SolTre, Parameters.Assunto_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Justificativa_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Justificativa_SolTre, Parameters.Justificativa_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_SolTre, Parameters.UsrCad_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtCad_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCad_SolTre, Parameters.DtCad_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_SolTre, Parameters.UsrAlt_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAlt_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAlt_SolTre, Parameters.DtAlt_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Eficacia_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Eficacia_SolTre, Parameters.Eficacia_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Status_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_SolTre, Parameters.Status_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Aprovacao_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Aprovacao_SolTre, Parameters.Aprovacao_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RespAprovar_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RespAprovar_SolTre, Parameters.RespAprovar_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DtAprovar_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DtAprovar_SolTre, Parameters.DtAprovar_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ProcedeAprovar_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ProcedeAprovar_SolTre, Parameters.ProcedeAprovar_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ObsAprovar_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ObsAprovar_SolTre, Parameters.ObsAprovar_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrRespAprovar_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrRespAprovar_SolTre, Parameters.UsrRespAprovar_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodSol_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodSol_SolTre, Parameters.CodSol_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Anexos_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_SolTre, Parameters.Anexos_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_SolTre() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_SolTre, Parameters.Obra_SolTre, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Reached by every property to get _clause._entity; the nested class can read this
            ''' private field of WhereClause because it is declared inside it.
            ''' </summary>
            Private _clause as WhereClause
        End Class
    End Class
#End Region	

#Region "Aggregate Clause"
    ''' <summary>
    ''' Caches aggregate parameters per column in the same way WhereClause caches filters. An
    ''' AggregateParameter is built from the column name and the parameter only, with no operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class AggregateClause

        ''' <summary>
        ''' Keeps the entity so the tear-off can call Query.AddAggregateParameter on it.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                ' One tear-off per clause, created on first need.
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Emp_SolTre() As AggregateParameter
            Get
                ' Cached in the same way as the where filters: the first read registers the
                ' aggregate, later reads return the stored parameter.
                If _Emp_SolTre_W Is Nothing Then
                    _Emp_SolTre_W = TearOff.Emp_SolTre
                End If
                Return _Emp_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Num_SolTre() As AggregateParameter
            Get
                If _Num_SolTre_W Is Nothing Then
                    _Num_SolTre_W = TearOff.Num_SolTre
                End If
                Return _Num_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Solicitante_SolTre() As AggregateParameter
            Get
                If _Solicitante_SolTre_W Is Nothing Then
                    _Solicitante_SolTre_W = TearOff.Solicitante_SolTre
                End If
                Return _Solicitante_SolTre_W
            End Get
        End Property

        Public ReadOnly Property NumTipTre_SolTre() As AggregateParameter
            Get
                If _NumTipTre_SolTre_W Is Nothing Then
                    _NumTipTre_SolTre_W = TearOff.NumTipTre_SolTre
                End If
                Return _NumTipTre_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Local_SolTre() As AggregateParameter
            Get
                If _Local_SolTre_W Is Nothing Then
                    _Local_SolTre_W = TearOff.Local_SolTre
                End If
                Return _Local_SolTre_W
            End Get
        End Property

        Public ReadOnly Property DtInicio_SolTre() As AggregateParameter
            Get
                If _DtInicio_SolTre_W Is Nothing Then
                    _DtInicio_SolTre_W = TearOff.DtInicio_SolTre
                End If
                Return _DtInicio_SolTre_W
            End Get
        End Property

        Public ReadOnly Property DtFim_SolTre() As AggregateParameter
            Get
                If _DtFim_SolTre_W Is Nothing Then
                    _DtFim_SolTre_W = TearOff.DtFim_SolTre
                End If
                Return _DtFim_SolTre_W
            End Get
        End Property

        Public ReadOnly Property CargaHor_SolTre() As AggregateParameter
            Get
                If _CargaHor_SolTre_W Is Nothing Then
                    _CargaHor_SolTre_W = TearOff.CargaHor_SolTre
                End If
                Return _CargaHor_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Assunto_SolTre() As AggregateParameter
            Get
                If _Assunto_SolTre_W Is Nothing Then
                    _Assunto_SolTre_W = TearOff.Assunto_SolTre
                End If
                Return _Assunto_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Justificativa_SolTre() As AggregateParameter
            Get
                If _Justificativa_SolTre_W Is Nothing Then
                    _Justificativa_SolTre_W = TearOff.Justificativa_SolTre
                End If
                Return _Justificativa_SolTre_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_SolTre() As AggregateParameter
            Get
                If _UsrCad_SolTre_W Is Nothing Then
                    _UsrCad_SolTre_W = TearOff.UsrCad_SolTre
                End If
                Return _UsrCad_SolTre_W
            End Get
        End Property

        Public ReadOnly Property DtCad_SolTre() As AggregateParameter
            Get
                If _DtCad_SolTre_W Is Nothing Then
                    _DtCad_SolTre_W = TearOff.DtCad_SolTre
                End If
                Return _DtCad_SolTre_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_SolTre() As AggregateParameter
            Get
                If _UsrAlt_SolTre_W Is Nothing Then
                    _UsrAlt_SolTre_W = TearOff.UsrAlt_SolTre
                End If
                Return _UsrAlt_SolTre_W
            End Get
        End Property

        Public ReadOnly Property DtAlt_SolTre() As AggregateParameter
            Get
                If _DtAlt_SolTre_W Is Nothing Then
                    _DtAlt_SolTre_W = TearOff.DtAlt_SolTre
                End If
                Return _DtAlt_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Eficacia_SolTre() As AggregateParameter
            Get
                If _Eficacia_SolTre_W Is Nothing Then
                    _Eficacia_SolTre_W = TearOff.Eficacia_SolTre
                End If
                Return _Eficacia_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Status_SolTre() As AggregateParameter
            Get
                If _Status_SolTre_W Is Nothing Then
                    ' After AggregateClauseReset this slot is Nothing again, so the next read
                    ' registers a new aggregate for Status_SolTre.
                    _Status_SolTre_W = TearOff.Status_SolTre
                End If
                Return _Status_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Aprovacao_SolTre() As AggregateParameter
            Get
                If _Aprovacao_SolTre_W Is Nothing Then
                    _Aprovacao_SolTre_W = TearOff.Aprovacao_SolTre
                End If
                Return _Aprovacao_SolTre_W
            End Get
        End Property

        Public ReadOnly Property RespAprovar_SolTre() As AggregateParameter
            Get
                If _RespAprovar_SolTre_W Is Nothing Then
                    _RespAprovar_SolTre_W = TearOff.RespAprovar_SolTre
                End If
                Return _RespAprovar_SolTre_W
            End Get
        End Property

        Public ReadOnly Property DtAprovar_SolTre() As AggregateParameter
            Get
                If _DtAprovar_SolTre_W Is Nothing Then
                    _DtAprovar_SolTre_W = TearOff.DtAprovar_SolTre
                End If
                Return _DtAprovar_SolTre_W
            End Get
        End Property

        Public ReadOnly Property ProcedeAprovar_SolTre() As AggregateParameter
            Get
                If _ProcedeAprovar_SolTre_W Is Nothing Then
                    _ProcedeAprovar_SolTre_W = TearOff.ProcedeAprovar_SolTre
                End If
                Return _ProcedeAprovar_SolTre_W
            End Get
        End Property

        Public ReadOnly Property ObsAprovar_SolTre() As AggregateParameter
            Get
                If _ObsAprovar_SolTre_W Is Nothing Then
                    _ObsAprovar_SolTre_W = TearOff.ObsAprovar_SolTre
                End If
                Return _ObsAprovar_SolTre_W
            End Get
        End Property

        Public ReadOnly Property UsrRespAprovar_SolTre() As AggregateParameter
            Get
                If _UsrRespAprovar_SolTre_W Is Nothing Then
                    _UsrRespAprovar_SolTre_W = TearOff.UsrRespAprovar_SolTre
                End If
                Return _UsrRespAprovar_SolTre_W
            End Get
        End Property

        Public ReadOnly Property CodSol_SolTre() As AggregateParameter
            Get
                If _CodSol_SolTre_W Is Nothing Then
                    _CodSol_SolTre_W = TearOff.CodSol_SolTre
                End If
                Return _CodSol_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Anexos_SolTre() As AggregateParameter
            Get
                If _Anexos_SolTre_W Is Nothing Then
                    _Anexos_SolTre_W = TearOff.Anexos_SolTre
                End If
                Return _Anexos_SolTre_W
            End Get
        End Property

        Public ReadOnly Property Obra_SolTre() As AggregateParameter
            Get
                If _Obra_SolTre_W Is Nothing Then
                    _Obra_SolTre_W = TearOff.Obra_SolTre
                End If
                Return _Obra_SolTre_W
            End Get
        End Property

        ''' <summary>
        ''' Cache slot for the Emp_SolTre aggregate; it shares the _W suffix with WhereClause, but
        ''' its type is AggregateParameter.
        ''' </summary>
        Private _Emp_SolTre_W As AggregateParameter = Nothing
        Private _Num_SolTre_W As AggregateParameter = Nothing
        Private _Solicitante_SolTre_W As AggregateParameter = Nothing
        Private _NumTipTre_SolTre_W As AggregateParameter = Nothing
        Private _Local_SolTre_W As AggregateParameter = Nothing
        Private _DtInicio_SolTre_W As AggregateParameter = Nothing
        Private _DtFim_SolTre_W As AggregateParameter = Nothing
        Private _CargaHor_SolTre_W As AggregateParameter = Nothing
        Private _Assunto_SolTre_W As AggregateParameter = Nothing
        Private _Justificativa_SolTre_W As AggregateParameter = Nothing
        Private _UsrCad_SolTre_W As AggregateParameter = Nothing
        Private _DtCad_SolTre_W As AggregateParameter = Nothing
        Private _UsrAlt_SolTre_W As AggregateParameter = Nothing
        Private _DtAlt_SolTre_W As AggregateParameter = Nothing
        Private _Eficacia_SolTre_W As AggregateParameter = Nothing
        Private _Status_SolTre_W As AggregateParameter = Nothing
        Private _Aprovacao_SolTre_W As AggregateParameter = Nothing
        Private _RespAprovar_SolTre_W As AggregateParameter = Nothing
        Private _DtAprovar_SolTre_W As AggregateParameter = Nothing
        Private _ProcedeAprovar_SolTre_W As AggregateParameter = Nothing
        Private _ObsAprovar_SolTre_W As AggregateParameter = Nothing
        Private _UsrRespAprovar_SolTre_W As AggregateParameter = Nothing
        Private _CodSol_SolTre_W As AggregateParameter = Nothing
        Private _Anexos_SolTre_W As AggregateParameter = Nothing
        Private _Obra_SolTre_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes the query's aggregate list. The next
        ''' property read then registers a new parameter, as on first use.
        ''' </summary>
        Public Sub AggregateClauseReset()

            ' Every slot is cleared before the flush below, so no cached parameter outlives its
            ' registration in the query.
            _Emp_SolTre_W = Nothing
            _Num_SolTre_W = Nothing
            _Solicitante_SolTre_W = Nothing
            _NumTipTre_SolTre_W = Nothing
            _Local_SolTre_W = Nothing
            _DtInicio_SolTre_W = Nothing
            _DtFim_SolTre_W = Nothing
            _CargaHor_SolTre_W = Nothing
            _Assunto_SolTre_W = Nothing
            _Justificativa_SolTre_W = Nothing
            _UsrCad_SolTre_W = Nothing
            _DtCad_SolTre_W = Nothing
            _UsrAlt_SolTre_W = Nothing
            _DtAlt_SolTre_W = Nothing
            _Eficacia_SolTre_W = Nothing
            _Status_SolTre_W = Nothing
            _Aprovacao_SolTre_W = Nothing
            _RespAprovar_SolTre_W = Nothing
            _DtAprovar_SolTre_W = Nothing
            _ProcedeAprovar_SolTre_W = Nothing
            _ObsAprovar_SolTre_W = Nothing
            _UsrRespAprovar_SolTre_W = Nothing
            _CodSol_SolTre_W = Nothing
            _Anexos_SolTre_W = Nothing
            _Obra_SolTre_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        <System.Runtime.InteropServices.ComVisible(false)>
        Public class TearOffAggregateParameter

        ''' <summary>
        ''' Keeps the owning clause to reach _entity.Query when a property registers an aggregate.
        ''' </summary>
        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
        
        ''' <summary>
        ''' Each read adds another aggregate parameter for the column. The cached properties of
        ''' AggregateClause are the way to add one per column.
        ''' </summary>
        Public ReadOnly Property Emp_SolTre() As AggregateParameter
            Get
        
                ' Unlike the where tear-off, AddAggregateParameter is not given QuerySource.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Emp_SolTre, Parameters.Emp_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property Num_SolTre() As AggregateParameter
            Get
        
                ' Built from the column name and a new @Num_SolTre parameter, then registered with
                ' the query.
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_SolTre, Parameters.Num_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property Solicitante_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Solicitante_SolTre, Parameters.Solicitante_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property NumTipTre_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTipTre_SolTre, Parameters.NumTipTre_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property Local_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Local_SolTre, Parameters.Local_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property DtInicio_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtInicio_SolTre, Parameters.DtInicio_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property DtFim_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtFim_SolTre, Parameters.DtFim_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property CargaHor_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CargaHor_SolTre, Parameters.CargaHor_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property Assunto_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Assunto_SolTre, Parameters.Assunto_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property Justificativa_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Justificativa_SolTre, Parameters.Justificativa_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property UsrCad_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_SolTre, Parameters.UsrCad_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property DtCad_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCad_SolTre, Parameters.DtCad_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property UsrAlt_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_SolTre, Parameters.UsrAlt_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property DtAlt_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAlt_SolTre, Parameters.DtAlt_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property Eficacia_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Eficacia_SolTre, Parameters.Eficacia_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property Status_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_SolTre, Parameters.Status_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property Aprovacao_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Aprovacao_SolTre, Parameters.Aprovacao_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property RespAprovar_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RespAprovar_SolTre, Parameters.RespAprovar_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property DtAprovar_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtAprovar_SolTre, Parameters.DtAprovar_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property ProcedeAprovar_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ProcedeAprovar_SolTre, Parameters.ProcedeAprovar_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property ObsAprovar_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObsAprovar_SolTre, Parameters.ObsAprovar_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property UsrRespAprovar_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrRespAprovar_SolTre, Parameters.UsrRespAprovar_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property CodSol_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodSol_SolTre, Parameters.CodSol_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property Anexos_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_SolTre, Parameters.Anexos_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

        Public ReadOnly Property Obra_SolTre() As AggregateParameter
            Get
        
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_SolTre, Parameters.Obra_SolTre)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where

            End Get
        End Property

            ''' <summary>
            ''' The owning AggregateClause, whose private _entity this nested class reads directly.
            ''' </summary>
            Private _clause as AggregateClause
    End Class
End Class
#End Region	

#Region "Join"
    ''' <summary>
    ''' Wraps one JoinParameter. Conditions live in that parameter's JoinConditions, keyed by source
    ''' column, so a new JoinClause over the same JoinParameter still finds the conditions added
    ''' before.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class JoinClause

        ''' <summary>
        ''' Copies nothing from the JoinParameter; every read and change goes straight to it.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Built once per JoinClause, over the same JoinParameter the clause wraps.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                ' Created once per JoinClause, and JoinsProxy.Item builds a new JoinClause on each
                ' read, so a tear-off lives only as long as the clause it belongs to.
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter, not the clause, so it works
                    ' directly on the shared JoinConditions.
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return Me._tearOff
            End Get
        End Property

        ''' <summary>
        ''' Result columns belong to the joined table and are passed straight to the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        ''' <summary>
        ''' Clears the joined table's result columns through the same JoinParameter that
        ''' AddResultColumn fills.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Protected, so only this class or a subclass can call it; it empties the shared
        ''' JoinConditions and this clause's own caches.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' Clears the shared dictionary; other JoinClause objects over the same JoinParameter
            ' keep whatever conditions they had cached.
            Me._joinparameter.JoinConditions.Clear()
            Me._Emp_SolTre_J = Nothing
            Me._Num_SolTre_J = Nothing
            Me._Solicitante_SolTre_J = Nothing
            Me._NumTipTre_SolTre_J = Nothing
            Me._Local_SolTre_J = Nothing
            Me._DtInicio_SolTre_J = Nothing
            Me._DtFim_SolTre_J = Nothing
            Me._CargaHor_SolTre_J = Nothing
            Me._Assunto_SolTre_J = Nothing
            Me._Justificativa_SolTre_J = Nothing
            Me._UsrCad_SolTre_J = Nothing
            Me._DtCad_SolTre_J = Nothing
            Me._UsrAlt_SolTre_J = Nothing
            Me._DtAlt_SolTre_J = Nothing
            Me._Eficacia_SolTre_J = Nothing
            Me._Status_SolTre_J = Nothing
            Me._Aprovacao_SolTre_J = Nothing
            Me._RespAprovar_SolTre_J = Nothing
            Me._DtAprovar_SolTre_J = Nothing
            Me._ProcedeAprovar_SolTre_J = Nothing
            Me._ObsAprovar_SolTre_J = Nothing
            Me._UsrRespAprovar_SolTre_J = Nothing
            Me._CodSol_SolTre_J = Nothing
            Me._Anexos_SolTre_J = Nothing
            Me._Obra_SolTre_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column of another clause's table, creating it only when its
        ''' key is new. Operand defaults to Equal and is used only at creation.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim _Condition As JoinCondition
            Dim sourceColumn As String

            ' FromJoinClause decides how the key is spelled: Nothing gives a bare column name, any
            ' clause gives an alias-qualified one.
            If FromJoinClause Is Nothing Then
                ' For a parameter named @Emp_SolTre the key is Emp_SolTre.
                sourceColumn = ColumnParameter.Name.Replace("@", "")
            Else
                ' For a source clause whose alias is T1, @Emp_SolTre gives the key
                ' [T1].[Emp_SolTre].
                sourceColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' A repeat call with the same source column returns the stored condition instead of
            ' adding a second one. The same column taken from two different aliases gives two keys
            ' and two conditions.
            If Me._joinparameter.JoinConditions.ContainsKey(sourceColumn) Then
                ' A stored condition is returned as it was created, so the Operand passed on this
                ' call has no effect on it.
                _Condition = Me._joinparameter.JoinConditions(sourceColumn)
            Else
                ' The empty string, False and the two Nothing arguments are passed as given; their
                ' meaning lies in JoinCondition.
                _Condition = New JoinCondition(sourceColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Stored in the JoinParameter, so the condition persists beyond this JoinClause.
                Me._joinparameter.AddJoinCondition(_Condition)
            End If

            Return _Condition
        End Function

        ''' <summary>
        ''' Caches the condition in this JoinClause. TearOff already returns the stored condition
        ''' for a known key, so the cache saves only the dictionary lookup.
        ''' </summary>
        Public ReadOnly Property Emp_SolTre() As JoinCondition
            Get
                If _Emp_SolTre_J Is Nothing Then
                    ' The tear-off looks up or adds the condition keyed Emp_SolTre in the shared
                    ' JoinConditions.
                    _Emp_SolTre_J = TearOff.Emp_SolTre
                End If
                Return _Emp_SolTre_J
            End Get
        End Property

        Public ReadOnly Property Num_SolTre() As JoinCondition
            Get
                If _Num_SolTre_J Is Nothing Then
                    _Num_SolTre_J = TearOff.Num_SolTre
                End If
                Return _Num_SolTre_J
            End Get
        End Property

        Public ReadOnly Property Solicitante_SolTre() As JoinCondition
            Get
                If _Solicitante_SolTre_J Is Nothing Then
                    _Solicitante_SolTre_J = TearOff.Solicitante_SolTre
                End If
                Return _Solicitante_SolTre_J
            End Get
        End Property

        Public ReadOnly Property NumTipTre_SolTre() As JoinCondition
            Get
                If _NumTipTre_SolTre_J Is Nothing Then
                    _NumTipTre_SolTre_J = TearOff.NumTipTre_SolTre
                End If
                Return _NumTipTre_SolTre_J
            End Get
        End Property

        Public ReadOnly Property Local_SolTre() As JoinCondition
            Get
                If _Local_SolTre_J Is Nothing Then
                    _Local_SolTre_J = TearOff.Local_SolTre
                End If
                Return _Local_SolTre_J
            End Get
        End Property

        Public ReadOnly Property DtInicio_SolTre() As JoinCondition
            Get
                If _DtInicio_SolTre_J Is Nothing Then
                    _DtInicio_SolTre_J = TearOff.DtInicio_SolTre
                End If
                Return _DtInicio_SolTre_J
            End Get
        End Property

        Public ReadOnly Property DtFim_SolTre() As JoinCondition
            Get
                If _DtFim_SolTre_J Is Nothing Then
                    _DtFim_SolTre_J = TearOff.DtFim_SolTre
                End If
                Return _DtFim_SolTre_J
            End Get
        End Property

        Public ReadOnly Property CargaHor_SolTre() As JoinCondition
            Get
                If _CargaHor_SolTre_J Is Nothing Then
                    _CargaHor_SolTre_J = TearOff.CargaHor_SolTre
                End If
                Return _CargaHor_SolTre_J
            End Get
        End Property

        Public ReadOnly Property Assunto_SolTre() As JoinCondition
            Get
                If _Assunto_SolTre_J Is Nothing Then
                    _Assunto_SolTre_J = TearOff.Assunto_SolTre
                End If
                Return _Assunto_SolTre_J
            End Get
        End Property

        Public ReadOnly Property Justificativa_SolTre() As JoinCondition
            Get
                If _Justificativa_SolTre_J Is Nothing Then
                    _Justificativa_SolTre_J = TearOff.Justificativa_SolTre
                End If
                Return _Justificativa_SolTre_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_SolTre() As JoinCondition
            Get
                If _UsrCad_SolTre_J Is Nothing Then
                    _UsrCad_SolTre_J = TearOff.UsrCad_SolTre
                End If
                Return _UsrCad_SolTre_J
            End Get
        End Property

        Public ReadOnly Property DtCad_SolTre() As JoinCondition
            Get
                If _DtCad_SolTre_J Is Nothing Then
                    _DtCad_SolTre_J = TearOff.DtCad_SolTre
                End If
                Return _DtCad_SolTre_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_SolTre() As JoinCondition
            Get
                If _UsrAlt_SolTre_J Is Nothing Then
                    _UsrAlt_SolTre_J = TearOff.UsrAlt_SolTre
                End If
                Return _UsrAlt_SolTre_J
            End Get
        End Property

        Public ReadOnly Property DtAlt_SolTre() As JoinCondition
            Get
                If _DtAlt_SolTre_J Is Nothing Then
                    _DtAlt_SolTre_J = TearOff.DtAlt_SolTre
                End If
                Return _DtAlt_SolTre_J
            End Get
        End Property

        Public ReadOnly Property Eficacia_SolTre() As JoinCondition
            Get
                If _Eficacia_SolTre_J Is Nothing Then
                    _Eficacia_SolTre_J = TearOff.Eficacia_SolTre
                End If
                Return _Eficacia_SolTre_J
            End Get
        End Property

        Public ReadOnly Property Status_SolTre() As JoinCondition
            Get
                If _Status_SolTre_J Is Nothing Then
                    ' After ClearJoinConditions this slot is Nothing, so the next read adds the
                    ' condition to the emptied dictionary.
                    _Status_SolTre_J = TearOff.Status_SolTre
                End If
                Return _Status_SolTre_J
            End Get
        End Property

        Public ReadOnly Property Aprovacao_SolTre() As JoinCondition
            Get
                If _Aprovacao_SolTre_J Is Nothing Then
                    _Aprovacao_SolTre_J = TearOff.Aprovacao_SolTre
                End If
                Return _Aprovacao_SolTre_J
            End Get
        End Property

        Public ReadOnly Property RespAprovar_SolTre() As JoinCondition
            Get
                If _RespAprovar_SolTre_J Is Nothing Then
                    _RespAprovar_SolTre_J = TearOff.RespAprovar_SolTre
                End If
                Return _RespAprovar_SolTre_J
            End Get
        End Property

        Public ReadOnly Property DtAprovar_SolTre() As JoinCondition
            Get
                If _DtAprovar_SolTre_J Is Nothing Then
                    _DtAprovar_SolTre_J = TearOff.DtAprovar_SolTre
                End If
                Return _DtAprovar_SolTre_J
            End Get
        End Property

        Public ReadOnly Property ProcedeAprovar_SolTre() As JoinCondition
            Get
                If _ProcedeAprovar_SolTre_J Is Nothing Then
                    _ProcedeAprovar_SolTre_J = TearOff.ProcedeAprovar_SolTre
                End If
                Return _ProcedeAprovar_SolTre_J
            End Get
        End Property

        Public ReadOnly Property ObsAprovar_SolTre() As JoinCondition
            Get
                If _ObsAprovar_SolTre_J Is Nothing Then
                    _ObsAprovar_SolTre_J = TearOff.ObsAprovar_SolTre
                End If
                Return _ObsAprovar_SolTre_J
            End Get
        End Property

        Public ReadOnly Property UsrRespAprovar_SolTre() As JoinCondition
            Get
                If _UsrRespAprovar_SolTre_J Is Nothing Then
                    _UsrRespAprovar_SolTre_J = TearOff.UsrRespAprovar_SolTre
                End If
                Return _UsrRespAprovar_SolTre_J
            End Get
        End Property

        Public ReadOnly Property CodSol_SolTre() As JoinCondition
            Get
                If _CodSol_SolTre_J Is Nothing Then
                    _CodSol_SolTre_J = TearOff.CodSol_SolTre
                End If
                Return _CodSol_SolTre_J
            End Get
        End Property

        Public ReadOnly Property Anexos_SolTre() As JoinCondition
            Get
                If _Anexos_SolTre_J Is Nothing Then
                    _Anexos_SolTre_J = TearOff.Anexos_SolTre
                End If
                Return _Anexos_SolTre_J
            End Get
        End Property

        Public ReadOnly Property Obra_SolTre() As JoinCondition
            Get
                If _Obra_SolTre_J Is Nothing Then
                    _Obra_SolTre_J = TearOff.Obra_SolTre
                End If
                Return _Obra_SolTre_J
            End Get
        End Property

        ''' <summary>
        ''' Local cache of the Emp_SolTre condition, cleared by ClearJoinConditions.
        ''' </summary>
        Private _Emp_SolTre_J As JoinCondition = Nothing
        Private _Num_SolTre_J As JoinCondition = Nothing
        Private _Solicitante_SolTre_J As JoinCondition = Nothing
        Private _NumTipTre_SolTre_J As JoinCondition = Nothing
        Private _Local_SolTre_J As JoinCondition = Nothing
        Private _DtInicio_SolTre_J As JoinCondition = Nothing
        Private _DtFim_SolTre_J As JoinCondition = Nothing
        Private _CargaHor_SolTre_J As JoinCondition = Nothing
        Private _Assunto_SolTre_J As JoinCondition = Nothing
        Private _Justificativa_SolTre_J As JoinCondition = Nothing
        Private _UsrCad_SolTre_J As JoinCondition = Nothing
        Private _DtCad_SolTre_J As JoinCondition = Nothing
        Private _UsrAlt_SolTre_J As JoinCondition = Nothing
        Private _DtAlt_SolTre_J As JoinCondition = Nothing
        Private _Eficacia_SolTre_J As JoinCondition = Nothing
        Private _Status_SolTre_J As JoinCondition = Nothing
        Private _Aprovacao_SolTre_J As JoinCondition = Nothing
        Private _RespAprovar_SolTre_J As JoinCondition = Nothing
        Private _DtAprovar_SolTre_J As JoinCondition = Nothing
        Private _ProcedeAprovar_SolTre_J As JoinCondition = Nothing
        Private _ObsAprovar_SolTre_J As JoinCondition = Nothing
        Private _UsrRespAprovar_SolTre_J As JoinCondition = Nothing
        Private _CodSol_SolTre_J As JoinCondition = Nothing
        Private _Anexos_SolTre_J As JoinCondition = Nothing
        Private _Obra_SolTre_J As JoinCondition = Nothing

        ''' <summary>
        ''' The wrapped parameter, set once by the constructor and shared with the tear-off.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Created on first use by TearOff.
        ''' </summary>
        Private _tearOff As TearOffJoinParameter

        <System.Runtime.InteropServices.ComVisible(false)>
        Public Class TearOffJoinParameter

        ''' <summary>
        ''' The argument is named clause but is the JoinParameter that holds the conditions.
        ''' </summary>
        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub

        ''' <summary>
        ''' Conditions are keyed by the bare column name. That is the same key AddJoinCondition uses
        ''' when FromJoinClause is Nothing, so both paths share one entry per column.
        ''' </summary>
        Public ReadOnly Property Emp_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                ' ContainsKey runs first, so the indexer below is used only for a key known to
                ' exist.
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Emp_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.Emp_SolTre)
                Else
                    ' The last argument is the literal SolicitarTreinamento rather than
                    ' QuerySource, and AddJoinCondition passes Nothing in that place; a condition
                    ' keeps whichever value it was created with, whichever path finds it later.
                    Condition = New JoinCondition(ColumnNames.Emp_SolTre, Parameters.Emp_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    ' Added through the JoinParameter, so a later lookup of the same key, from any
                    ' JoinClause over it, finds this entry.
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property Num_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.Num_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.Num_SolTre, Parameters.Num_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property Solicitante_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Solicitante_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.Solicitante_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.Solicitante_SolTre, Parameters.Solicitante_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property NumTipTre_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumTipTre_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.NumTipTre_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.NumTipTre_SolTre, Parameters.NumTipTre_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property Local_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Local_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.Local_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.Local_SolTre, Parameters.Local_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property DtInicio_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtInicio_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.DtInicio_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.DtInicio_SolTre, Parameters.DtInicio_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property DtFim_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtFim_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.DtFim_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.DtFim_SolTre, Parameters.DtFim_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property CargaHor_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.CargaHor_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.CargaHor_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.CargaHor_SolTre, Parameters.CargaHor_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property Assunto_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Assunto_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.Assunto_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.Assunto_SolTre, Parameters.Assunto_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property Justificativa_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Justificativa_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.Justificativa_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.Justificativa_SolTre, Parameters.Justificativa_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property UsrCad_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.UsrCad_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.UsrCad_SolTre, Parameters.UsrCad_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property DtCad_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtCad_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.DtCad_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.DtCad_SolTre, Parameters.DtCad_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property UsrAlt_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.UsrAlt_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.UsrAlt_SolTre, Parameters.UsrAlt_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property DtAlt_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtAlt_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.DtAlt_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.DtAlt_SolTre, Parameters.DtAlt_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property Eficacia_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Eficacia_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.Eficacia_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.Eficacia_SolTre, Parameters.Eficacia_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property Status_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Status_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.Status_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.Status_SolTre, Parameters.Status_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property Aprovacao_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Aprovacao_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.Aprovacao_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.Aprovacao_SolTre, Parameters.Aprovacao_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property RespAprovar_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.RespAprovar_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.RespAprovar_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.RespAprovar_SolTre, Parameters.RespAprovar_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property DtAprovar_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.DtAprovar_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.DtAprovar_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.DtAprovar_SolTre, Parameters.DtAprovar_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property ProcedeAprovar_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.ProcedeAprovar_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.ProcedeAprovar_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.ProcedeAprovar_SolTre, Parameters.ProcedeAprovar_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property ObsAprovar_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.ObsAprovar_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.ObsAprovar_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.ObsAprovar_SolTre, Parameters.ObsAprovar_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property UsrRespAprovar_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrRespAprovar_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.UsrRespAprovar_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.UsrRespAprovar_SolTre, Parameters.UsrRespAprovar_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property CodSol_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodSol_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.CodSol_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.CodSol_SolTre, Parameters.CodSol_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property Anexos_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Anexos_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.Anexos_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.Anexos_SolTre, Parameters.Anexos_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property

        Public ReadOnly Property Obra_SolTre() As JoinCondition
            Get

                Dim Condition As JoinCondition

                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_SolTre) Then
                    Condition = Me._clause.JoinConditions(ColumnNames.Obra_SolTre)
                Else
                    Condition = New JoinCondition(ColumnNames.Obra_SolTre, Parameters.Obra_SolTre, "", WhereParameter.Operand.Equal, False, Nothing, "SolicitarTreinamento")
                    Me._clause.AddJoinCondition(Condition)
                End If

                Return Condition
            End Get
        End Property


            ''' <summary>
            ''' The JoinParameter shared with the enclosing JoinClause.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
    End Class


#End Region	

#Region "Querys Dinamicamente tipadas - INNER, LEFT, RIGHT"

    ''' <summary>
    ''' The list of joins that Joins hands to the query. Items are looked up by joined alias.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(false)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
        ''' <summary>
        ''' Returns Nothing for an alias not in the list, so callers must check the result before
        ''' use. Each read wraps the stored JoinParameter in a new JoinClause: its property caches
        ''' start empty, but the conditions persist in the JoinParameter.
        ''' </summary>
        Default Public Shadows ReadOnly Property Item(JoinedAlias As String) As JoinClause		
            Get

                ' Contains is checked before MyBase.Item, so an unknown alias returns Nothing
                ' instead of reaching the base lookup.
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper on each read; conditions added through it go into the stored
                    ' JoinParameter and are seen through the next wrapper too.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If

            End Get
        End Property

    End Class

#End Region	

    ''' <summary>
    ''' Shared entry point for checks before AddNew, Insert and Alter. It currently forwards to
    ''' ValidaDadosNotNull.
    ''' </summary>
    Private Sub ValidaDados(ByVal objSolicitarTreinamentoInfo As SolicitarTreinamentoInfo)
        Try
            ' AddNew, Insert and Alter all call this, so an exception raised here stops each of
            ' them before any row or base call is touched.
            Me.ValidaDadosNotNull(objSolicitarTreinamentoInfo)
        Catch ex As Exception
            ' Throw without an argument rethrows with the original stack trace kept.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Called first by both Delete overloads, so a check placed here covers deletes by key and
    ''' deletes by info object.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Emp_SolTre As Int16, ByVal Num_SolTre As Int32)
    End Sub

    ''' <summary>
    ''' A non-empty mensagem is raised as ExceptionValoresInvalidos. Checks that append to mensagem
    ''' have to come before the test.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objSolicitarTreinamentoInfo As SolicitarTreinamentoInfo)
        Dim mensagem As String = ""
        Try
            If mensagem <> "" Then
                Throw New ExceptionValoresInvalidos("", mensagem)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Works as add-or-update against the rows already loaded in this entity. A key that is present
    ''' is overwritten in place, and a key that is absent gets a new row. Nothing is written to the
    ''' database by this method itself.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objSolicitarTreinamentoInfo As SolicitarTreinamentoInfo)

        Try

            ' Validation runs before this method adds or finds a row, so an exception from it
            ' leaves the cursor and the rowset as they were.
            Me.ValidaDados(objSolicitarTreinamentoInfo)

            ' With no rows loaded there is nothing to search, so a new row is started directly and
            ' FindByPrimaryKey is skipped.
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' Looks up the key among the loaded rows. On a match the cursor stays on that row,
                ' and the assignments below overwrite it instead of adding a second row with the
                ' same key.
                MyBase.FindByPrimaryKey(objSolicitarTreinamentoInfo)

                ' EOF after the lookup means no loaded row has this key, so a new row is added and
                ' receives the values below.
                If CType(Me.DefaultView, RecordsetClass).EOF Then
                    MyBase.AddNew()
                End If
            End If

            ' The two key columns are copied without any null check. Every other column follows
            ' the null flags of the info object, so a column that is null there clears the
            ' matching column here, even when the row being overwritten held a value.
            Me.Emp_SolTre = objSolicitarTreinamentoInfo.Emp_SolTre
            ' Num_SolTre is copied second; both key columns are set before any other column.
            Me.Num_SolTre = objSolicitarTreinamentoInfo.Num_SolTre
            ' Every column below follows the same rule. A null flag in the info becomes
            ' SetColumnNull on this row; otherwise the typed setter copies the value, which also
            ' runs any override of that property.
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Solicitante_SolTre) = True Then
                ' The column name comes from the info object's ColumnNames and is used for both
                ' the test and SetColumnNull, so both steps name the same column.
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Solicitante_SolTre)
            Else
                ' Assigns through the typed setter, not s_Solicitante_SolTre, so the
                ' empty-string-to-null rule of the s_ setters does not apply here.
                Me.Solicitante_SolTre = objSolicitarTreinamentoInfo.Solicitante_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.NumTipTre_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.NumTipTre_SolTre)
            Else
                Me.NumTipTre_SolTre = objSolicitarTreinamentoInfo.NumTipTre_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Local_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Local_SolTre)
            Else
                Me.Local_SolTre = objSolicitarTreinamentoInfo.Local_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.DtInicio_SolTre) = True Then
                ' For a date column the null flag decides; the info's DateTime value is never
                ' copied when the flag is set.
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.DtInicio_SolTre)
            Else
                ' Copies the DateTime only when the info marks the column as not null.
                Me.DtInicio_SolTre = objSolicitarTreinamentoInfo.DtInicio_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.DtFim_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.DtFim_SolTre)
            Else
                Me.DtFim_SolTre = objSolicitarTreinamentoInfo.DtFim_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.CargaHor_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.CargaHor_SolTre)
            Else
                Me.CargaHor_SolTre = objSolicitarTreinamentoInfo.CargaHor_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Assunto_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Assunto_SolTre)
            Else
                Me.Assunto_SolTre = objSolicitarTreinamentoInfo.Assunto_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Justificativa_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Justificativa_SolTre)
            Else
                Me.Justificativa_SolTre = objSolicitarTreinamentoInfo.Justificativa_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.UsrCad_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.UsrCad_SolTre)
            Else
                Me.UsrCad_SolTre = objSolicitarTreinamentoInfo.UsrCad_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.DtCad_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.DtCad_SolTre)
            Else
                Me.DtCad_SolTre = objSolicitarTreinamentoInfo.DtCad_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.UsrAlt_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.UsrAlt_SolTre)
            Else
                Me.UsrAlt_SolTre = objSolicitarTreinamentoInfo.UsrAlt_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.DtAlt_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.DtAlt_SolTre)
            Else
                Me.DtAlt_SolTre = objSolicitarTreinamentoInfo.DtAlt_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Eficacia_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Eficacia_SolTre)
            Else
                ' Byte column handled by the same null-flag rule as the rest.
                Me.Eficacia_SolTre = objSolicitarTreinamentoInfo.Eficacia_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Status_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Status_SolTre)
            Else
                Me.Status_SolTre = objSolicitarTreinamentoInfo.Status_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Aprovacao_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Aprovacao_SolTre)
            Else
                Me.Aprovacao_SolTre = objSolicitarTreinamentoInfo.Aprovacao_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.RespAprovar_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.RespAprovar_SolTre)
            Else
                Me.RespAprovar_SolTre = objSolicitarTreinamentoInfo.RespAprovar_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.DtAprovar_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.DtAprovar_SolTre)
            Else
                Me.DtAprovar_SolTre = objSolicitarTreinamentoInfo.DtAprovar_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.ProcedeAprovar_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.ProcedeAprovar_SolTre)
            Else
                Me.ProcedeAprovar_SolTre = objSolicitarTreinamentoInfo.ProcedeAprovar_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.ObsAprovar_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.ObsAprovar_SolTre)
            Else
                Me.ObsAprovar_SolTre = objSolicitarTreinamentoInfo.ObsAprovar_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.UsrRespAprovar_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.UsrRespAprovar_SolTre)
            Else
                Me.UsrRespAprovar_SolTre = objSolicitarTreinamentoInfo.UsrRespAprovar_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.CodSol_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.CodSol_SolTre)
            Else
                Me.CodSol_SolTre = objSolicitarTreinamentoInfo.CodSol_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Anexos_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Anexos_SolTre)
            Else
                Me.Anexos_SolTre = objSolicitarTreinamentoInfo.Anexos_SolTre
            End If
            If objSolicitarTreinamentoInfo.IsColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Obra_SolTre) = True Then
                Me.SetColumnNull(objSolicitarTreinamentoInfo.ColumnNames.Obra_SolTre)
            Else
                ' Last column copied; after this the row holds the info's values and the cursor
                ' still rests on it.
                Me.Obra_SolTre = objSolicitarTreinamentoInfo.Obra_SolTre
            End If
        Catch ex As Exception
            ' Rethrows unchanged; if a setter throws partway, the columns assigned before it keep
            ' their new values in the row.
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates and then hands the whole info object to MyBase.Insert. The rows loaded in this
    ''' entity are not touched here.
    ''' </summary>
    Public Sub Insert(ByVal objSolicitarTreinamentoInfo As SolicitarTreinamentoInfo)

        Try

            ' Validation runs first, so MyBase.Insert is not reached when it throws.
            Me.ValidaDados(objSolicitarTreinamentoInfo)
            ' Receives the info object as a whole; no column is copied into the loaded rows by
            ' this method.
            MyBase.Insert(objSolicitarTreinamentoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates and then hands the info object to MyBase.Alter. Unlike AddNew, it neither searches
    ''' for nor moves the loaded rows.
    ''' </summary>
    Public Sub Alter(ByVal objSolicitarTreinamentoInfo As SolicitarTreinamentoInfo)

        Try

            ' Validation must pass before MyBase.Alter is called.
            Me.ValidaDados(objSolicitarTreinamentoInfo)
            ' This method does not move the cursor or search the loaded rows itself.
            MyBase.Alter(objSolicitarTreinamentoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Wraps the key in a new info object that holds only Emp_SolTre and Num_SolTre, then hands it
    ''' to the overload below. ValidaDELETE runs in both overloads, so it is called twice for a
    ''' delete by key, and any check placed in it must tolerate that.
    ''' </summary>
    Public Sub Delete(ByVal Emp_SolTre As Int16, ByVal Num_SolTre As Int32)

        Try

            ' First ValidaDELETE call; the overload called below runs it again with the same key.
            Me.ValidaDELETE(Emp_SolTre, Num_SolTre)
            ' A fresh info object carrying only the key; its other columns hold whatever a new
            ' info object starts with.
            Dim objSolicitarTreinamentoToDelete As SolicitarTreinamentoInfo = New SolicitarTreinamentoInfo()
            objSolicitarTreinamentoToDelete.Emp_SolTre = Emp_SolTre
            objSolicitarTreinamentoToDelete.Num_SolTre = Num_SolTre

            ' Hands the key-only object to the overload that also removes the matching loaded row.
            Delete(objSolicitarTreinamentoToDelete)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Validates, calls MyBase.Delete, and then removes the same key from the loaded rows, so the
    ''' in-memory set no longer shows the deleted record.
    ''' </summary>
    Public Sub Delete(ByVal objSolicitarTreinamentoInfo As SolicitarTreinamentoInfo)

        Try

            ' Runs before the database delete, so a check added to ValidaDELETE can stop it.
            Me.ValidaDELETE(objSolicitarTreinamentoInfo.Emp_SolTre, objSolicitarTreinamentoInfo.Num_SolTre)
            ' The database delete comes first, so the local row is touched only after this call
            ' returns without an exception.
            MyBase.Delete(objSolicitarTreinamentoInfo)

            ' When no rows are loaded there is no local copy to remove, so only MyBase.Delete runs
            ' and the position and filter are left untouched.
            If Not MyBase.RowCount = 0 Then
                ' The lookup below moves the cursor of DefaultView. The position and filter are
                ' saved here and put back by RestaurarPosicaoFiltro once the local row is gone, so
                ' the caller's cursor is not left on the deleted key.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh info object holding only the two key fields is enough for
                ' FindByPrimaryKey. This keeps the caller's object out of the lookup.
                Dim objSolicitarTreinamentoToDelete As SolicitarTreinamentoInfo = New SolicitarTreinamentoInfo()
                objSolicitarTreinamentoToDelete.Emp_SolTre = objSolicitarTreinamentoInfo.Emp_SolTre
                objSolicitarTreinamentoToDelete.Num_SolTre = objSolicitarTreinamentoInfo.Num_SolTre
                ' Positions the cursor on the matching loaded row, or leaves it at EOF when none
                ' matches.
                MyBase.FindByPrimaryKey(objSolicitarTreinamentoToDelete)

                ' The local row is removed only when the key is found. A key that was never loaded
                ' is passed over without an error, because the database delete has already run.
                If Not CType(Me.DefaultView, RecordsetClass).EOF Then
                    ' Deletes only the current record, the one the lookup just found.
                    CType(Me.DefaultView, RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' AcceptChanges is limited to the current record with adAffectCurrent. Pending
                    ' edits on other loaded rows are left as they are.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)

                End If

                ' Runs only on the path where the position was saved, so each save is matched by
                ' exactly one restore.
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Builds a SolicitarTreinamentoInfo from the current row. The two key columns are copied
    ''' without a null check.
    ''' </summary>
    Public Function GetInfoData() As SolicitarTreinamentoInfo

        ' Created before the row test, so the method returns an object even when there is no
        ' current row.
        Dim objSolicitarTreinamentoInfo As SolicitarTreinamentoInfo = New SolicitarTreinamentoInfo()

        ' The copy is skipped when EOF or BOF is true, which ADO reports when there is no current
        ' row. In that case the returned info holds only the defaults of a new
        ' SolicitarTreinamentoInfo.
        If Not CType(Me.DefaultView, RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, RecordsetClass).BOF Then
            ' Key columns are copied first and unconditionally.
            objSolicitarTreinamentoInfo.Emp_SolTre = Me.Emp_SolTre
            objSolicitarTreinamentoInfo.Num_SolTre = Me.Num_SolTre
            ' A null column is not copied, so the info keeps its own default for that column, and
            ' its null flag is whatever a new info object starts with.
            If Not MyBase.IsColumnNull(ColumnNames.Solicitante_SolTre) Then
                ' Copied only when not null; the same test guards every non-key column below.
                objSolicitarTreinamentoInfo.Solicitante_SolTre = Me.Solicitante_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.NumTipTre_SolTre) Then
                objSolicitarTreinamentoInfo.NumTipTre_SolTre = Me.NumTipTre_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Local_SolTre) Then
                objSolicitarTreinamentoInfo.Local_SolTre = Me.Local_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.DtInicio_SolTre) Then
                ' A null date leaves the info's own DateTime default in place.
                objSolicitarTreinamentoInfo.DtInicio_SolTre = Me.DtInicio_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.DtFim_SolTre) Then
                objSolicitarTreinamentoInfo.DtFim_SolTre = Me.DtFim_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.CargaHor_SolTre) Then
                objSolicitarTreinamentoInfo.CargaHor_SolTre = Me.CargaHor_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Assunto_SolTre) Then
                objSolicitarTreinamentoInfo.Assunto_SolTre = Me.Assunto_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Justificativa_SolTre) Then
                objSolicitarTreinamentoInfo.Justificativa_SolTre = Me.Justificativa_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.UsrCad_SolTre) Then
                objSolicitarTreinamentoInfo.UsrCad_SolTre = Me.UsrCad_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.DtCad_SolTre) Then
                objSolicitarTreinamentoInfo.DtCad_SolTre = Me.DtCad_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.UsrAlt_SolTre) Then
                objSolicitarTreinamentoInfo.UsrAlt_SolTre = Me.UsrAlt_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.DtAlt_SolTre) Then
                objSolicitarTreinamentoInfo.DtAlt_SolTre = Me.DtAlt_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Eficacia_SolTre) Then
                objSolicitarTreinamentoInfo.Eficacia_SolTre = Me.Eficacia_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Status_SolTre) Then
                objSolicitarTreinamentoInfo.Status_SolTre = Me.Status_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Aprovacao_SolTre) Then
                objSolicitarTreinamentoInfo.Aprovacao_SolTre = Me.Aprovacao_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.RespAprovar_SolTre) Then
                objSolicitarTreinamentoInfo.RespAprovar_SolTre = Me.RespAprovar_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.DtAprovar_SolTre) Then
                objSolicitarTreinamentoInfo.DtAprovar_SolTre = Me.DtAprovar_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ProcedeAprovar_SolTre) Then
                objSolicitarTreinamentoInfo.ProcedeAprovar_SolTre = Me.ProcedeAprovar_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.ObsAprovar_SolTre) Then
                objSolicitarTreinamentoInfo.ObsAprovar_SolTre = Me.ObsAprovar_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.UsrRespAprovar_SolTre) Then
                objSolicitarTreinamentoInfo.UsrRespAprovar_SolTre = Me.UsrRespAprovar_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.CodSol_SolTre) Then
                objSolicitarTreinamentoInfo.CodSol_SolTre = Me.CodSol_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Anexos_SolTre) Then
                objSolicitarTreinamentoInfo.Anexos_SolTre = Me.Anexos_SolTre
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Obra_SolTre) Then
                ' Last guarded copy; the info now holds every non-null column of the current row.
                objSolicitarTreinamentoInfo.Obra_SolTre = Me.Obra_SolTre
            End If
        End If

        ' A new object is built on every call, so two calls on the same row return two separate
        ' objects.
        Return objSolicitarTreinamentoInfo

    End Function

End Class
